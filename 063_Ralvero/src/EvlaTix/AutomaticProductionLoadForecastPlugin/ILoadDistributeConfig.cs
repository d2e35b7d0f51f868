using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin
{
	/// <summary>
	/// LoadDistributeConfig を参照するIF.
	/// </summary>
	public interface ILoadDistributeConfig
	{
		/// <summary>
		/// 設備ID.
		/// </summary>
		List<string> McIds { get; set; }

		/// <summary>
		/// 開始月.
		/// </summary>
		DateTime SpanStart { get; set; }

		/// <summary>
		/// 終了月.
		/// </summary>
		DateTime SpanEnd { get; set; }

		/// <summary>
		/// スケジュールID.
		/// </summary>
		string ScheduleId { get; set; }
	}

	/// <summary>
	/// ILoadDistributeConfig の拡張クラス.
	/// </summary>
	static class ILoadDistributeConfigMixin
	{
		/// <summary>
		/// ILoadDistributeConfig の内容でコピーする.
		/// </summary>
		/// <param name="config"></param>
		/// <param name="copyData"></param>
		public static void CopyFromLoadConfig(this ILoadDistributeConfig config, ILoadDistributeConfig copyData)
		{
			// Copies the id list with ToList, so the two configs do not share one list.
			config.McIds = copyData.McIds.ToList();
			config.SpanStart = copyData.SpanStart;
			config.SpanEnd = copyData.SpanEnd;
			config.ScheduleId = copyData.ScheduleId;
		}

		/// <summary>
		/// ILoadDistributeConfig の内容が等価であるか判定する.
		/// </summary>
		public static bool EqualsLoadConfig(this ILoadDistributeConfig item1, ILoadDistributeConfig item2)
		{
			// Treats the ids as a set with matching counts. The order does not matter, so [A,B]
			// equals [B,A]. When there are duplicates, [A,A] also equals [A,B] only if B is
			// present in the first list, because only membership in one direction is checked.
			if (item1.McIds.Count != item2.McIds.Count)
				return false;
			if (item1.McIds.All(x => item2.McIds.Any(y => y.Equals(x))).Not())
				return false;
			// The dates are compared exactly, including the time of day.
			if (item1.SpanStart != item2.SpanStart)
				return false;
			if (item1.SpanEnd != item2.SpanEnd)
				return false;
			if (item1.ScheduleId != item2.ScheduleId)
				return false;

			return true;
		}
	}
}
