using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Operation;

namespace EvlaTix.KMLib.Work
{
    /// <summary>
    /// A path's high-speed samples: a measurement's recording (CutResultFileReader.ReadHighSamplingData) or the
    /// values a run recorded. Each trend's samples are kept under its HighSamplingIndex, taken every
    /// Info.TrendInterval msec from Info.MeasStartDate.
    /// </summary>
    public class HighSamplingResult
    {
        public HighSamplingMeasInfo Info { get; set; } = new HighSamplingMeasInfo();
        public Dictionary<int, List<float>> Trends { get; } = new Dictionary<int, List<float>>();
        public List<CutResultTrendInfo> CutResultTrendInfos { get; } = new List<CutResultTrendInfo>();
        /// <summary>The number of trends held (none until a recording is read)</summary>
        public int TrendCount => Trends.Count;

        /// <summary>Adds the values of a trend under the next index</summary>
        public void Add(CutResultTrendInfo info, List<float> values)
        {
            info.HighSamplingIndex = Trends.Count;
            Trends[info.HighSamplingIndex] = values;
            CutResultTrendInfos.Add(info);
        }

        /// <summary>The samples of a trend; null where the recording has none</summary>
        public List<float> GetTrends(CutResultTrendInfo info)
        {
            var held = CutResultTrendInfos.FirstOrDefault(x => x.Equals(info));
            return held == null ? null : Trends[held.HighSamplingIndex];
        }

        /// <summary>The time of each sample, one every intervalMsec from the measurement's begin</summary>
        public List<DateTime> GetDates(double intervalMsec)
        {
            var count = Trends.Values.Select(x => x.Count).DefaultIfEmpty(0).Max();
            return Enumerable.Range(0, count).Select(i => Info.MeasStartDate.AddMilliseconds(i * intervalMsec)).ToList();
        }
    }

    public partial class PathResult
    {
        /// <summary>The high-speed sampling recording read for this path (empty until read)</summary>
        public HighSamplingResult HighSamplingResult { get; set; } = new HighSamplingResult();
    }
}
