using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Operation;

namespace EvlaTix.KMLib.Work
{
    /// <summary>
    /// A path's high-speed sampling recording of one measurement (CutResultFileReader.ReadHighSamplingData):
    /// the measurement it is, and each trend's samples, taken every Info.TrendInterval msec from Info.BeginDate
    /// </summary>
    public class HighSamplingResult
    {
        public HighSamplingMeasInfo Info { get; set; } = new HighSamplingMeasInfo();
        public Dictionary<CutResultTrendInfo, List<double>> Trends { get; } = new Dictionary<CutResultTrendInfo, List<double>>();

        public IEnumerable<CutResultTrendInfo> CutResultTrendInfos => Trends.Keys;

        /// <summary>The samples of a trend; null where the recording has none</summary>
        public List<float> GetTrends(CutResultTrendInfo info) => Trends.ValueOrDefault(info)?.Select(x => (float)x).ToList();

        /// <summary>The time of each sample, one every intervalMsec from the measurement's begin</summary>
        public List<DateTime> GetDates(double intervalMsec)
        {
            var count = Trends.Values.Select(x => x.Count).DefaultIfEmpty(0).Max();
            return Enumerable.Range(0, count).Select(i => Info.BeginDate.AddMilliseconds(i * intervalMsec)).ToList();
        }
    }

    public partial class PathResult
    {
        /// <summary>The high-speed sampling recording read for this path (empty until read)</summary>
        public HighSamplingResult HighSamplingResult { get; set; } = new HighSamplingResult();
    }
}
