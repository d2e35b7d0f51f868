/*
 * Lists DayOfWeek values from a cached EnumInfo, and names a day by formatting a date of that
 * weekday with the "dddd" pattern.
 */
using System;
using System.Collections.Generic;

namespace Ralvero.Common.Data {
	public static class DayOfWeekMixIn {
		private static readonly EnumInfo<DayOfWeek> Info = new EnumInfo<DayOfWeek>();

		public static List<DayOfWeek> GetAll() =>
			Info.GetAll();

		public static string Name(this DayOfWeek dayOfWeek) =>
			(DateTime.Now.ToSunday() + dayOfWeek.ToInt().Day()).ToString("dddd");
	}
}
