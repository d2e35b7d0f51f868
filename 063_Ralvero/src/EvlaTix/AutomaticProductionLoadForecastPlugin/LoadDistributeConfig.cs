using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using Ralvero.Common.Data;
using EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin
{
	/// <summary>
	/// アプリケーションコンフィグで参照するプロパティ値を一元管理するコンフィグ
	/// </summary>
	public class LoadDistributeConfig : ConfigBase, ILoadDistributeConfig
	{
		/// <summary>
		/// 開始月 <see cref="ILoadDistributeConfig.SpanStart"/>.
		/// </summary>
		public DateTime SpanStart { get; set; }

		/// <summary>
		/// 終了月 <see cref="ILoadDistributeConfig.SpanEnd"/>.
		/// </summary>
		public DateTime SpanEnd { get; set; }

		IniFlow<LoadDistributeConfig> Flow { get; }

		/// <summary>
		/// 設備ID <see cref="ILoadDistributeConfig.McIds"/>.
		/// </summary>
		public List<string> McIds { get; set; } = new List<string>();

		internal LoadOperationRateConfig RateConfig { get; set; } = new LoadOperationRateConfig();

		/// <summary>
		/// 設置台数予測スケジュールID.
		/// </summary>
		public string ScheduleId { get; set; } = "";

		/// <summary>
		/// 設置台数予測スケジュール名.
		/// </summary>
		public string ScheduleName { get; set; } = "";

		/// <summary>
		/// 設置台数予測月表示項目.
		/// </summary>
		public Dictionary<string, bool> MonthlyVisibleColList2 { get; set; } = new Dictionary<string, bool>();

		public Dictionary<string, bool> OperationRateVisibleColList2 { get; set; } = new Dictionary<string, bool>();

		/// <summary>
		/// 稼働率結果月表示項目.
		/// </summary>
		public Dictionary<string, bool> LoadVisibleColList2 { get; set; } = new Dictionary<string, bool>();

		/// <summary>
		/// Initializes a new instance of the class.
		/// </summary>
		public LoadDistributeConfig()
		{
			// Each property must be registered with the flow to be read and written; a property
			// left out is never persisted.
			Flow = new IniFlow<LoadDistributeConfig>(this);
			Flow.Add(x => x.McIds);
			Flow.Add(x => x.SpanStart);
			Flow.Add(x => x.SpanEnd);
			Flow.Add(x => x.ScheduleId, "");
			Flow.Add(x => x.ScheduleName, "");
			Flow.Add(x => x.MonthlyVisibleColList2, new Dictionary<string, bool>());
			Flow.Add(x => x.OperationRateVisibleColList2, new Dictionary<string, bool>());
			Flow.Add(x => x.LoadVisibleColList2, new Dictionary<string, bool>());
			// RateConfig is saved as a child section named after the property.
			Flow.AddChildConfig(RateConfig, nameof(RateConfig));

			Clear();
		}

		protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
		protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

		/// <inheritdoc/>
		public override void Validate()
		{
			// Both bounds are trimmed to the first of their month, so a stored 15 March becomes 1
			// March.
			SpanStart = new DateTime(SpanStart.Year, SpanStart.Month, 1); // 日付は １日者であること
			SpanEnd = new DateTime(SpanEnd.Year, SpanEnd.Month, 1); // 日付は１日ものであること

			// A default date gets replaced by the first of the month six months back from now.
			if (SpanStart.IsDefault()) {
				SpanStart = DateTime.Now.AddMonths(-6).ToFirstDayOfMonth(); // デフォルト値は-6ヶ月
			}

			if (SpanEnd.IsDefault()) {
				SpanEnd = DateTime.Now.AddMonths(6).ToFirstDayOfMonth(); // デフォルト値は+6ヶ月
			}

			// After the defaults, the end is kept after the start. For example, with a start of
			// 2024/05 and an end of 2024/03, the end becomes 2024/06.
			if (SpanStart > SpanEnd) {
				SpanEnd = SpanStart.AddMonths(1); // SpanStart が SpanEnd より後ろに移動した場合、SpanEndを強制的に後ろへ移動させる。
			}
		}

		/// <summary>
		/// Copies only the search keys: machines, span and schedule id. The schedule name and the
		/// column visibility settings stay as they were.
		/// </summary>
		internal void CopySearchData(LoadDistributeConfig config)
		{
			// Takes a new list, so a later change to the source list does not affect this config.
			McIds = new List<string>(config.McIds);
			SpanStart = config.SpanStart;
			SpanEnd = config.SpanEnd;
			ScheduleId = config.ScheduleId;
		}
	}
}
