using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace EvlaTix.KMLib.Operation
{
    /// <summary>
    /// A high-speed sampling measurement the logger made during a cut: its sampling setting (CondId), the cut's
    /// begin, and the measured span and sample interval. The day's measurements are "HighSamplings/{mcId}/{yyyyMMdd}.csv"
    /// (condition id, cut begin, begin, end, interval msec, and the tool number where the setting measures one tool); each
    /// recording is the cut's "HighSampling/{condition id}.csv".
    /// </summary>
    public partial class HighSamplingMeasInfo
    {
        public string McId { get; set; } = "";
        public string CondId { get; set; } = "";
        public DateTime CutBeginDate { get; set; }
        public DateTime MeasStartDate { get; set; }
        public DateTime EndDate { get; set; }
        public double TrendInterval { get; set; }
        /// <summary>The tool measured ("" where the setting names none)</summary>
        public string ToolNo { get; set; } = "";
    }

    public partial class Operations
    {
        List<HighSamplingMeasInfo> highSamplingMeasInfos = new List<HighSamplingMeasInfo>();
        Func<List<HighSamplingMeasInfo>> readHighSamplingMeasInfos;

        /// <summary>The high-speed sampling measurements of the days read (their files are read on first use)</summary>
        public List<HighSamplingMeasInfo> HighSamplingMeasInfos
        {
            get
            {
                if (readHighSamplingMeasInfos != null)
                {
                    highSamplingMeasInfos = readHighSamplingMeasInfos();
                    readHighSamplingMeasInfos = null;
                }
                return highSamplingMeasInfos;
            }
        }

        void ReadHighSamplingMeasInfos(FileCache cache, MachineInfo mc, List<DateTime> dates)
        {
            readHighSamplingMeasInfos = () => dates.SelectMany(d => ReadHighSamplingMeasInfos(cache, mc.McId, d)).ToList();
        }

        /// <summary>The high-speed sampling measurements of the machine's day</summary>
        internal static List<HighSamplingMeasInfo> ReadHighSamplingMeasInfos(FileCache cache, string mcId, DateTime date) =>
            ReadRows(cache, $"HighSamplings/{mcId}/{date:yyyyMMdd}.csv").Select(c => new HighSamplingMeasInfo
            {
                McId = mcId, CondId = c[0], CutBeginDate = ParseDate(c[1]), MeasStartDate = ParseDate(c[2]), EndDate = ParseDate(c[3]),
                TrendInterval = double.Parse(c[4], CultureInfo.InvariantCulture), ToolNo = c.ElementAtOrDefault(5)?.Trim() ?? "",
            }).ToList();
    }
}
