using System.Collections.Generic;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.CutResults
{
    /// <summary>
    /// What a cut result's graphs and views are drawn from: the cut, the path and tool shown, and
    /// the machines' paths drawn together with it.
    /// </summary>
    public class CutResultSeq
    {
        public ICutResult Result { get; }
        public int PathIndex { get; set; }
        /// <summary>The tool shown, -1 for all</summary>
        public int ToolNo { get; set; }
        /// <summary>Several machines may be drawn together</summary>
        public bool MultiMcEnabled { get; set; }
        /// <summary>Set by a view that cannot draw several machines</summary>
        public bool MultiMcForcedUnsupport { get; set; }
        /// <summary>The machines drawn, each with its path of the cut</summary>
        public List<CutResultSeqMc> Mcs { get; } = new List<CutResultSeqMc>();

        public CutResultSeq(ICutResult result, int pathIndex, int toolNo, bool multiMcEnabled)
        {
            Result = result;
            PathIndex = pathIndex;
            ToolNo = toolNo;
            MultiMcEnabled = multiMcEnabled;
            Mcs.Add(new CutResultSeqMc(result.Mc, result.PathResults.Count > pathIndex && pathIndex >= 0 ? result.PathResults[pathIndex] : null));
        }
    }

    /// <summary>One machine drawn in a cut result view, with its path</summary>
    public class CutResultSeqMc
    {
        public MachineInfo McInfo { get; }
        public PathResult PathResult { get; }

        public CutResultSeqMc(MachineInfo mcInfo, PathResult pathResult)
        {
            McInfo = mcInfo;
            PathResult = pathResult;
        }
    }
}
