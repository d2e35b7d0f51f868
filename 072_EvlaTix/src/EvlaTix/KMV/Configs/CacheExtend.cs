/*
 * Defines the cache retention periods along with extension methods that turn each period into a
 * display name, taken from the CacheConfig resource table, and into a TimeSpan. Both switches
 * cover every enum member and throw ArgumentOutOfRangeException for any other value, for example
 * an integer cast to the enum.
 */
using System;
using System.Collections.Generic;
using Ionic.Zip;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;

namespace EvlaTix.KMV.Configs
{
	public enum SaveLimitType
	{
		OneDay,
		OneWeek,
		TwoWeek,
		OneMonth,
		ThreeMonth,
		SixMonth,
		OneYear,
	}

	public static class SaveLimitTypeMixin
	{
		
		/// <summary>
		/// 保存期間の列挙型リストを取得します。
		/// </summary>
		public static List<SaveLimitType> GetAll()
		{
			// Returns every member of the enum through EnumMixIn, for example to fill a selection
			// list.
			return EnumMixIn.GetAll<SaveLimitType>();
		}


		/// <summary>
		/// 保存期間設定を文字列に変換します。
		/// </summary>
		/// <param name="type">変換対象の保存期間。</param>
		public static string Name(this SaveLimitType type)
		{
			// Resource numbers 1 to 7 follow the declaration order of the enum.
			switch (type)
			{
				case SaveLimitType.OneDay:
					return ResStr(1);
				case SaveLimitType.OneWeek:
					return ResStr(2);
				case SaveLimitType.TwoWeek:
					return ResStr(3);
				case SaveLimitType.OneMonth:
					return ResStr(4);
				case SaveLimitType.ThreeMonth:
					return ResStr(5);
				case SaveLimitType.SixMonth:
					return ResStr(6);
				case SaveLimitType.OneYear:
					return ResStr(7);
				default:
					throw new ArgumentOutOfRangeException("type");
			}
		}

		
		/// <summary>
		/// 保存期間をTimeSpanに変換します。
		/// </summary>
		/// <param name="type">変換対象の保存期間。</param>
		public static TimeSpan ToTimeSpan(this SaveLimitType type)
		{
			// Months are counted as 30 days, so ThreeMonth is 90 days, SixMonth is 180 and OneYear
			// is 12 × 30 = 360 days.
			switch (type)
			{
				case SaveLimitType.OneDay:
					return new TimeSpan(1, 0, 0, 0);
				case SaveLimitType.OneWeek:
					return new TimeSpan(7, 0, 0, 0);
				case SaveLimitType.TwoWeek:
					return new TimeSpan(14, 0, 0, 0);
				case SaveLimitType.OneMonth:
					return new TimeSpan(30, 0, 0, 0);
				case SaveLimitType.ThreeMonth:
					return new TimeSpan(90, 0, 0, 0);
				case SaveLimitType.SixMonth:
					return new TimeSpan(180, 0, 0, 0);
				case SaveLimitType.OneYear:
					return new TimeSpan(360, 0, 0, 0);
				default:
					throw new ArgumentOutOfRangeException("type");
			}
		}

		private static string ResStr(int no)
		{
			return Program.ResStr.Get("CacheConfig", no);
		}
	}
}
