/*
 * Bundles one machine's per-alarm summaries and top lists, and computes machine-wide totals from
 * the summaries when constructed.
 */
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    public class AlarmAnalyzeResult
    {
        public string McId { get; }
        public Dictionary<AlarmKey, AlarmSummary> SummaryDatas { get; }
        public Dictionary<AlarmAggregateType, List<AlarmAggregateData>> TopData { get; }
        private CountIncreaseRate CountIncreaseRate { get; set; }
        public double AllCountIncreaseRate => CountIncreaseRate.Value;
        public int AllTotalCount { get; }
        public double AllTotalTime { get; }

        public AlarmAnalyzeResult(string mcId, Dictionary<AlarmKey, AlarmSummary> summarys, 
            Dictionary<AlarmAggregateType, List<AlarmAggregateData>> topDatas)
        {
            (McId, SummaryDatas, TopData) = (mcId, summarys, topDatas);
            // The overall rate uses summed early and late counts rather than an average of
            // per-alarm rates: early 1/late 3 plus early 9/late 7 gives (10/10 − 1) × 100 = 0.
            CalcIncreaseRateInfo();
            AllTotalCount = SummaryDatas.Values.Select(x => x.AggregateData.TotalCount).Sum();
            AllTotalTime = SummaryDatas.Values.Select(x => x.AggregateData.TotalTime).Sum();
        }

        private void CalcIncreaseRateInfo()
        {
            var early = SummaryDatas.Values.Select(x => x.AggregateData.EarlyCount).Sum();
            var late = SummaryDatas.Values.Select(x => x.AggregateData.LateCount).Sum();
            CountIncreaseRate = new CountIncreaseRate
            {
                EarlyCount = early,
                LateCount = late
            };
        }
    }

    /// <summary>
    /// Key for an alarm kind in summaries and lookups; as a struct, two keys are equal when both
    /// number and message match.
    /// </summary>
    public struct AlarmKey
    {
        public AlarmKey(string alarmNo, string alarmMsg) => (AlarmNo, AlarmMsg) = (alarmNo, alarmMsg);
        public string AlarmNo { get; set; }
        public string AlarmMsg { get; set; }

        /// <summary>
        /// Produces the number, a period and a space, then the message.
        /// </summary>
        public string ToGraphSeriesTitle() => $"{AlarmNo}. {AlarmMsg}";
    }
}
