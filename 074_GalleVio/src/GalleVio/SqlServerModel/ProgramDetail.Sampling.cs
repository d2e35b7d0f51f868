using System.Collections.Generic;
using System.Linq;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// A program watched by a high-speed sampling setting: the program, its rows and where the measuring starts
    /// (the abnormal chip-fragmentation setting's macro program; stored by the flow in SensingToolDetail.cs).
    /// </summary>
    public partial class ProgramDetail
    {
        public string PrgName { get; set; } = "";
        public bool ContainsMultiPrg { get; set; }
        public bool IsMainPrg { get; set; }
        /// <summary>The program's estimated run time [s]</summary>
        public double EstimatedTime { get; set; }
        public List<int> PrgRowNoList { get; set; } = new List<int>();
        public bool MainRowEndFlag { get; set; }
        public bool StartIsSub { get; set; }
        public int StartPrgRowNo { get; set; }

        /// <summary>Whether this detail watches the program named (an empty name matches none)</summary>
        public bool HasSamePrg(string prgName) =>
            !string.IsNullOrEmpty(prgName) && (PrgName == prgName || VerifiedPrgRowNoSet.ContainsKey(prgName));

        /// <summary>Whether this detail watches a block that the other detail also watches, in the same program</summary>
        public bool HasSameBlockNo(ProgramDetail other) =>
            other.VerifiedPrgRowNoSet.Any(x => VerifiedPrgRowNoSet.TryGetValue(x.Key, out var rows) && rows.Intersect(x.Value).Any());
    }
}
