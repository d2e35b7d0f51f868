/*
 * Extension helpers for RateAggregateType. They list every value and give each one a display name
 * from the "RateAggregateType" resource section, using entry 1 for Month and entry 2 for Year.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using ViewerPlugin = EvlaTix.OperatingRateHistoryPlugin.ViewerPlugin;

namespace EvlaTix.OperatingRateHistoryPlugin
{
	internal static class RateAggregateTypeMixin
	{
		public static List<RateAggregateType> GetAll
		{
			get
			{
				return EnumMixIn.GetAll<RateAggregateType>();
			}
		}

		public static string Name(this RateAggregateType type)
		{
			switch (type)
			{
				case RateAggregateType.Month:
					return ResStr(1);
				case RateAggregateType.Year:
					return ResStr(2);
				default:
					// Any value other than Month or Year throws.
					throw new System.ArgumentOutOfRangeException("type", type, null);
			}
		}

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("RateAggregateType", no);
		}
	}
}
