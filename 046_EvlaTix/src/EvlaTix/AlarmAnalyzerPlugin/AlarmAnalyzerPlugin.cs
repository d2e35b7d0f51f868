/*
 * Runs one alarm analysis. AlarmAnalyzeSeq edits a working copy of the plugin configuration,
 * searches alarms with its condition and hands the hits to an AggregateSeq, which returns
 * per-machine results keyed by McId. GetDgvData, GetGraphDatas and DisplayTimeChartIncludingAlarm
 * all read those results, so Analyze must run first. Machine selection is kept only as McId
 * strings in the condition and is mapped back to MachineInfo objects from the lazily loaded
 * machine list.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using ViewerProgram = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    public class AlarmAnalyzeSeq
    {
        public static readonly int TopCount = 3; 

        /// <summary>
        /// Working copy of the plugin settings; changes reach ViewerPlugin.Config only through
        /// SaveConfig.
        /// </summary>
        internal Config CurrentConfig { get; } = new Config();

        AggregateSeq AggregateSeq { get; }

        private readonly Lazy<List<MachineInfo>> _AllMcs;
        /// <summary>
        /// Filled by Analyze and null until it has completed once.
        /// </summary>
        private Dictionary<string, AlarmAnalyzeResult> ResultsByMcId { get; set; }


        public List<MachineInfo> AllMc => _AllMcs.Value;

        internal GalleVio.AzureDb.SearchConditions.AlarmSearchCondition CurrentCondition => CurrentConfig.SearchCondition;

        /// <summary>
        /// Copy of the condition the last search used, so later edits to CurrentCondition do not
        /// alter it.
        /// </summary>
        GalleVio.AzureDb.SearchConditions.AlarmSearchCondition SearchCondition { get; set; } = new GalleVio.AzureDb.SearchConditions.AlarmSearchCondition();

        long SearchTimeOutMsec = 50000;

        /// <summary>
        /// Compares the last search's duration with the threshold; before any search the elapsed
        /// time is 0, so this is false.
        /// </summary>
        public bool SearchAlarmTimeOut => SearchAlarmElapsedMsec > SearchTimeOutMsec;


        long SearchAlarmElapsedMsec { get; set; }


        public AlarmAnalyzeSeq()
        {
            CurrentConfig.CopyFrom(ViewerPlugin.Config);
            // The viewer's machine list is fetched on first access and then reused.
            _AllMcs = Lazy.New(() => ViewerProgram.Viewer.MachineInfos.ToList());

            AggregateSeq = new AggregateSeq(TopCount);
        }

        public void Analyze()
        {
            // Drops selected ids that match no known machine before the search uses them.
            ValidateConfig();
            SearchAlarmElapsedMsec = 0;
            System.Diagnostics.Stopwatch alarmSw = new System.Diagnostics.Stopwatch();

            try
            {
                // The search and the aggregation both run under the progress display, but the
                // stopwatch times only the search.
                Skin.Progress(ResStr(1), () =>
               {
                   CurrentCondition.McIdFilterEnabled = true;
                   CurrentCondition.SortColumn = "AlarmStartDate";
                   alarmSw.Restart();
                   var result = SearchAlarm(CurrentCondition);
                   alarmSw.Stop();
                   // Copied after the filter and sort overrides above, so the copy includes them.
                   SearchCondition.CopyFrom(CurrentCondition);

                   //計算
                   ResultsByMcId = AggregateSeq.Aggregate(SearchCondition, result.ResultList);
               });
            }
            finally
            {
                // If the search throws, the stopwatch can still be running; stopping it here still
                // records the failed attempt's time for SearchAlarmTimeOut.
                if (alarmSw.IsRunning)
                {
                    alarmSw.Stop();
                }
                SearchAlarmElapsedMsec = alarmSw.ElapsedMilliseconds;
            }
        }

        void ValidateConfig()
        {
            CurrentCondition.SelectedMcIdList = CurrentCondition.SelectedMcIdList.Where(x => AllMc.Any(y => y.McId.Equals(x))).ToList();
        }

        internal void ShowForm()
        {
            var form = new Forms.SearchForm(this);
            ViewerProgram.Viewer.AddChildForm(form);
        }

        GalleVio.SearchResult<GalleVio.AzureDb.Plugin.IAlarm> SearchAlarm(GalleVio.AzureDb.SearchConditions.AlarmSearchCondition searchCondition)
        {
            var result = ViewerProgram.Viewer.Service.SearchDwhAlarm(searchCondition, int.MaxValue, 0);
            return result;
        }

        public void McSelect(System.Windows.Forms.IWin32Window owner)
        {
            try
            {
                // Opens the machine picker seeded with the current selection. An empty result
                // leaves the selection unchanged, and exceptions go to ViewerProgram.SetErr.
                var selectedMcs = KMLib.MachineInfoMixIn.SelectItems(_AllMcs.Value, owner, SelectedMcInfos, false, topOnly: true);
                if (selectedMcs.Count <= 0)
                {
                    return;
                }
                SelectedMcInfos = selectedMcs;
            }
            catch (Exception e)
            {
                ViewerProgram.SetErr(e);
            }
        }

        internal void SaveConfig()
        {
            ViewerPlugin.Config.CopyFrom(CurrentConfig);
        }

        public List<MachineInfo> SelectedMcInfos

        {
            get
            {
                // Returns machines in AllMc order, not stored id order, and omits ids that have no
                // matching machine.
                return _AllMcs.Value.Where(x => CurrentCondition.SelectedMcIdList.Contains(x.McId)).ToList();
            }

            private set
            {
                CurrentCondition.SelectedMcIdList = new List<string>(value.Select(x => x.McId));
            }
        }

        internal List<AlarmAnalyzeResult> GetDgvData()
        {
            return ResultsByMcId.Select(x => x.Value).ToList();
        }

        public void DisplayTimeChartIncludingAlarm(string mcId, AlarmKey key)
        {
            // Both lookups throw if mcId or key is not in the last results. The chart spans the
            // calendar dates of the most recent alarm for that key.
            var data = ResultsByMcId[mcId].SummaryDatas[key].RecentAlarm;
            var mcInfo = AllMc.First(x => x.McId == mcId);
            Skin.Progress(ResStr(2), () => ViewerProgram.Viewer.OpenTimeChart(mcInfo, new List<MachineInfo>(), data.AlarmStartDate.Date, data.AlarmEndDate.Date));
        }

        /// <summary>
        /// 期間内アラーム集計情報からグラフを描画するためのデータを作成する。
        /// </summary>
        /// <returns>使用したアラームキー、識列ラベルリスト、累計値リストのタプルリスト。</returns>
        public List<(AlarmKey key, List<string>, List<int>)> GetGraphDatas(string graphTargetMc, AggregateInterval type, AlarmLegendOrderType orderType)
        {
            var summary = ResultsByMcId[graphTargetMc].SummaryDatas;

            List<(AlarmKey key, List<string>, List<int>)> returnDatas;
            // AlarmNo sorts by numeric alarm number and then by message. TotalCount sorts by each
            // series' last running total, largest first, with the same tie-breakers. A null
            // message sorts as empty.
            switch (orderType)
            {
                case AlarmLegendOrderType.AlarmNo:
                    returnDatas =
                        summary.OrderBy(x => x.Key.AlarmNo.ToInt()).ThenBy(x => x.Key.AlarmMsg ?? "").Select(
                           x => ToGraphData(key: x.Key, alarmSummary: x.Value)).ToList();
                    break;
                case AlarmLegendOrderType.TotalCount:
                    returnDatas =
                       summary.Select(x => ToGraphData(key: x.Key, alarmSummary: x.Value))
                       .OrderByDescending(x => x.Item3.LastOrDefault())
                       .ThenBy(x => x.Item1.AlarmNo.ToInt())
                       .ThenBy(x => x.Item1.AlarmMsg ?? "").ToList();
                    break;
                default:
                    throw new ArgumentOutOfRangeException(nameof(orderType), orderType, null);
            }

            return returnDatas;

            (AlarmKey key, List<string> xLabels, List<int> totalCounts) ToGraphData(AlarmKey key, AlarmSummary alarmSummary)
            {
                // Labels and counts enumerate the same dictionary, so index i refers to the same
                // period in both lists. Counts become a running sum: 2, 0, 3 gives 2, 2, 5.
                var occuredCounts = alarmSummary.OccuredCounts[type];
                var xLabels = (occuredCounts.Keys.Select(k => type.GetXLabel(k.Item1, k.Item2)).ToList());
                int aggCount = 0;
                var counts = occuredCounts.Values.Select(v => aggCount += v).ToList();

                return (key, xLabels, counts);
            }
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(AlarmAnalyzeSeq), no);
        }

    }

    /// <summary>
    /// Per-alarm-key data for one machine: the aggregate figures, the occurrence counts per
    /// interval for each (from, to) period, and the latest alarm.
    /// </summary>
    public class AlarmSummary
    {
        public AlarmAggregateData AggregateData { get; set; }
        public Dictionary<AggregateInterval, Dictionary<(DateTime, DateTime), int>> OccuredCounts { get; set; }
        public GalleVio.AzureDb.Plugin.IAlarm RecentAlarm { get; set; }
    }
}
