using System;
using EvlaTix.KMLib;
using GalleVio;

namespace EvlaTix.KMV
{
    /// <summary>What the cutting result overlay screen draws: a machine's process, its period and how many results</summary>
    public class CutResultOverlayConfig
    {
        public MachineInfo TargetMc { get; set; }
        public PipeProcessInfo TargetProcess { get; set; }
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        /// <summary>The result selected first</summary>
        public DateTime SelectedBeginDate { get; set; }
        /// <summary>At most this many results are drawn</summary>
        public int MaxCount { get; set; }
        /// <summary>The tool drawn; Tool.InvalidNo for all</summary>
        public int ToolNo { get; set; }
    }
}
