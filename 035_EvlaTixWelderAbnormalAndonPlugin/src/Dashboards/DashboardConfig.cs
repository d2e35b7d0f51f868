/*
 * Holds the dashboard's stored settings and works out the date window from them: machine IDs, the
 * graph variable chosen for each trend, the day span, the slideshow interval and the current
 * machine. Reads and writes go through the ReadInner and WriteInner overrides. Each one builds a
 * fresh IniFlow bound to this instance, which lists the same keys and defaults under one section.
 * StartDate, EndDate and DateList are not stored; they are recomputed from the clock on every
 * access.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.WelderAbnormalAndonPlugin.Enums;
using GalleVio.AzureDb;

namespace EvlaTix.WelderAbnormalAndonPlugin.Dashboards
{
    /// <summary>
    /// ダッシュボードの設定値
    /// </summary>
    internal class DashboardConfig : ConfigBase
    {
        /// <summary>
        /// MC
        /// </summary>
        public List<string> McIds { get; set; } = new List<string>();

        /// <summary>
        /// グラフの横軸に表示する変数
        /// </summary>
        public Dictionary<CutResultTrendType, GraphVariableValueType> GraphValueTypes { get; set; } = new Dictionary<CutResultTrendType, GraphVariableValueType>();

        /// <summary>
        /// 表示日付の範囲（日数）
        /// </summary>
        public int DisplayDaySpan { get; set; }

        /// <summary>
        /// スライドショー間隔（秒）
        /// </summary>
        public int SlideShowInterval { get; set; } = 20;

        /// <summary>
        /// 現在のMC
        /// </summary>
        public string CurrentMcId { get; set; } = "";

        /// <summary>
        /// 表示開始日
        /// </summary>
        public DateTime StartDate => this.EndDate.AddDays(-this.DisplayDaySpan).Date;

        /// <summary>
        /// 表示終了日
        /// </summary>
        public DateTime EndDate => DateTime.Now.Date;

        /// <summary>
        /// 日付リスト
        /// </summary>
        public List<DateTime> DateList
        {
            get
            {
                // A new list is built on every read, so changes made to a returned list are not
                // kept.
                var list = new List<DateTime>();

                // Both ends are inclusive, so the list holds DisplayDaySpan + 1 dates: a span of
                // 30 runs from today minus 30 days through today, 31 entries. A span of 0 gives
                // only today. A negative span puts StartDate after EndDate and returns an empty
                // list.
                for (var d = this.StartDate; d <= this.EndDate; d = d.AddDays(1))
                {
                    list.Add(d);
                }

                return list;
            }
        }

        /// <summary>
        /// 表示日数設定値の範囲
        /// </summary>
        public Range<int> DisplayDaySpanRange => new Range<int>(1, 9999);

        /// <summary>
        /// スライドショー間隔設定値の範囲
        /// </summary>
        public Range<int> SlideShowIntervalRange => new Range<int>(10, 9999);

        /// <summary>
        /// Ini Flow
        /// </summary>
        private IniFlow<DashboardConfig> Flow
        {
            get
            {
                // A new flow is built on each access and bound to this instance, so reading and
                // writing use whatever the properties hold at that moment.
                var flow = new IniFlow<DashboardConfig>(this);

                flow.AddSection(nameof(DashboardConfig));
                flow.Add(x => x.McIds, new List<string>());
                // GraphValueTypes gets a factory rather than a value, and each call builds a new
                // dictionary seeded from AbnormalLvTypes, so no dictionary is shared as a default.
                flow.Add(x => x.GraphValueTypes, () =>
                {
                    var dict = new Dictionary<CutResultTrendType, GraphVariableValueType>();
                    dict.Initialize(WelderAbnormalDetData.AbnormalLvTypes, type => type.GetDefaultType());
                    return dict;
                });
                // The flow's default span is 30 days, while the property's own initial value is 0.
                // The 20-second interval matches the property initializer.
                flow.Add(x => x.DisplayDaySpan, 30);
                flow.Add(x => x.SlideShowInterval, 20);
                flow.Add(x => x.CurrentMcId, "");

                return flow;
            }
        }

        /// <summary>
        /// 値を初期化
        /// </summary>
        public DashboardConfig()
        {
            // GraphValueTypes is seeded for each AbnormalLvTypes entry before the base Clear runs,
            // so the extension methods have entries to index for those trend types.
            GraphValueTypes.Initialize(WelderAbnormalDetData.AbnormalLvTypes, type => type.GetDefaultType());
            this.Clear();
        }

        /// <summary>
        /// Ini から読み込み
        /// </summary>
        /// <param name="ini"></param>
        protected override bool ReadInner(IniBase ini)
        {
            // Returns whatever the flow's Read reports, using a flow created for this call alone.
            return this.Flow.Read(ini);
        }

        /// <summary>
        /// Ini に出力
        /// </summary>
        /// <param name="ini"></param>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // The all flag is passed unchanged to the flow's Write, and its result is returned.
            return this.Flow.Write(ini, all);
        }
    }
}
