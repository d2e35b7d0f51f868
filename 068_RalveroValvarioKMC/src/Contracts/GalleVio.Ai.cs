// Data contracts of the trend requests the abnormal detection AI's learning wizard sends (GetProcessTrends3,
// GetHighSamplingTrends), written from their use in its search result.
using System;
using System.Collections.Generic;
using EvlaTix.KMLib;
using GalleVio.Ai;

namespace GalleVio
{
    public partial class GetProcessTrendsArgs
    {
        /// <summary>The values a trend may hold at most (the server thins a longer one)</summary>
        public int MaxValueCount { get; set; } = int.MaxValue;
        /// <summary>Only the samples within these program spans (their program and block in each process); null: all</summary>
        public List<AiPrgSpan> PrgSpans { get; set; }
        public Dictionary<string, List<string>> PrgCodes { get; set; } = new Dictionary<string, List<string>>();
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class GetHighSamplingTrendsArgsItem
    {
        public DateTime StartDate { get; set; }
        public int ToolNo { get; set; } = -1;
        public string SettingId { get; set; } = "";
        /// <summary>The columns (axes) of the recording asked for</summary>
        public List<int> Indexes { get; set; } = new List<int>();
        public List<OperationType> OperationTypes { get; set; } = new List<OperationType>();
        public List<OperationType> SubOperationTypes { get; set; } = new List<OperationType>();
    }

    public partial class GetHighSamplingTrendsArgs
    {
        public int MaxValueCount { get; set; } = int.MaxValue;
        public TimeSpan Interval { get; set; }
        public int ThinnedCount { get; set; } = 1;
        public int TrimmingCount { get; set; }
        public WaveMatchingConfig WaveMatchingConfig { get; set; }
        public ZeroCorrectionType ZeroCorrectionType { get; set; }
        public int Division { get; set; } = int.MaxValue;
        public SrcDataType SrcDataType { get; set; } = SrcDataType.HighSampling;
        public List<List<AiPrgSpan>> PrgSpansList { get; set; }
    }
}
