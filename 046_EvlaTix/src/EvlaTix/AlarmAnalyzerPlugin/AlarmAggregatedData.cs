/*
 * Holds the counters that AggregateSeq fills in for one alarm kind and derives the ranking metrics
 * from them.
 */
using System;
using Ralvero.Common.Data;
using GalleVio.AzureDb.Plugin;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    public class AlarmAggregateData
    {
        public string No { get; set; } = "";
        public int TotalCount { get; set; }
        public string Content { get; set; } = "";
        public double CountIncreaseRate => CountIncreaseRateInfo.Value;
        /// <summary>
        /// Early and late counts are stored here, so CountIncreaseRate is recomputed from the
        /// current counts on each read.
        /// </summary>
        private CountIncreaseRate CountIncreaseRateInfo { get; } = new CountIncreaseRate();

        public int EarlyCount
        {
            get => CountIncreaseRateInfo.EarlyCount;
            set => CountIncreaseRateInfo.EarlyCount = value;
        }

        public int LateCount
        {
            get => CountIncreaseRateInfo.LateCount;
            set => CountIncreaseRateInfo.LateCount = value;
        }
        public double TotalTime => TotalTimeSpan.TotalHours;
        public TimeSpan TotalTimeSpan { get; set; } = TimeSpan.Zero;
    }

    internal class CountIncreaseRate
    {
        public int EarlyCount { get; set; }
        public int LateCount { get; set; }

        /// <summary>
        /// Percent change from the early half to the late half: early 4 and late 6 give (6/4 − 1) ×
        /// 100 = 50. Results that IsValue rejects become NaN.
        /// </summary>
        public double Value
        {
            get
            {
                var ret = (LateCount.ToDbl() / EarlyCount - 1) * 100;
                return ret.IsValue() ? ret : double.NaN;
            }
        }
    }
}
