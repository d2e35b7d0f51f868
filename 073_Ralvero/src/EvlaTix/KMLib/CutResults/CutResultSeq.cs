using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.CutResults
{
    /// <summary>
    /// What a cut result's graphs and views are drawn from: the cut, the path and tool shown, and
    /// the machines' paths drawn together with it.
    /// </summary>
    public class CutResultSeq
    {
        public ICutResult Result { get; private set; }
        public int PathIndex { get; set; }
        /// <summary>The tool shown, -1 for all</summary>
        public int ToolNo { get; set; }
        /// <summary>Several machines may be drawn together</summary>
        public bool MultiMcEnabled { get; set; }
        /// <summary>Set by a view that cannot draw several machines</summary>
        public bool MultiMcForcedUnsupport { get; set; }
        /// <summary>The machines drawn, each with its path of the cut</summary>
        public List<CutResultSeqMcInfo> Mcs { get; } = new List<CutResultSeqMcInfo>();
        int selectedIndex;
        /// <summary>The machine the views show</summary>
        public CutResultSeqMcInfo SelectedMc => Mcs.ElementAtOrDefault(selectedIndex) ?? Mcs.FirstOrDefault();
        public PathResult PathResult => SelectedMc?.PathResult;
        /// <summary>The server's tool catalogue, read when first needed</summary>
        public Lazy<ToolInfos> ToolInfos { get; } = new Lazy<ToolInfos>(() =>
        {
            var infos = new ToolInfos();
            infos.GetFromServer(PluginHost.Service);
            return infos;
        });

        public event EventHandler SelectedMcChanged;

        /// <summary>No cut yet</summary>
        public CutResultSeq() : this(new CutResult(), 0, -1, false)
        {
        }

        public CutResultSeq(ICutResult result, int pathIndex, int toolNo, bool multiMcEnabled)
        {
            PathIndex = pathIndex;
            ToolNo = toolNo;
            MultiMcEnabled = multiMcEnabled;
            SetResult(result);
        }

        void SetResult(ICutResult result)
        {
            Result = result;
            Mcs.Clear();
            Mcs.Add(new CutResultSeqMcInfo(result, PathIndex));
            selectedIndex = 0;
        }

        /// <summary>Why the last RefreshCutResult read no cut ("" when it read one)</summary>
        public string LastErrMsg { get; private set; } = "";

        /// <summary>
        /// Reads the cut of the machine that began at the time and shows it; when there is none the cut is
        /// empty (IsNull, no machine's path for the views) and LastErrMsg says why
        /// </summary>
        public void RefreshCutResult(DateTime beginDate, MachineInfo mc, LoadResultConfig config)
        {
            var load = new LoadResult();
            load.Config.CopyFrom(config);
            load.Config.TargetMc = mc;
            var result = new CutResult(load) { TargetPathNo = PathIndex };
            LastErrMsg = "";
            using (var reader = new CutResultFileReader(beginDate))
            {
                if (reader.ReadAll(result, mc.McId).Not())
                {
                    LastErrMsg = reader.LastErrMsg;
                    result = new CutResult(mc);
                }
            }
            SetResult(result);
            if (result.IsNull) { return; }
            SelectedMcChanged?.Invoke(this, EventArgs.Empty);
        }

        public List<string> GetMcIds() => Mcs.Select(x => x.Result.Mc.McId).ToList();

        /// <summary>Shows the machine of the index</summary>
        public void SelectMc(IWin32Window owner, int index)
        {
            if (Mcs.ContainsIndex(index).Not()) { return; }
            selectedIndex = index;
            SelectedMcChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Removes a machine drawn with the cut (the cut's own machine stays)</summary>
        public void RemoveMc(IWin32Window owner, int index)
        {
            if (index <= 0 || index >= Mcs.Count) { return; }
            Mcs.RemoveAt(index);
            selectedIndex = Math.Min(selectedIndex, Mcs.Count - 1);
            SelectedMcChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>The path shown must be one of the cut's</summary>
        public void Validate()
        {
            if (Result.IsNull.Not() && Result.PathResults.ContainsIndex(PathIndex).Not())
            {
                throw new InvalidOperationException($"The cut has no path {PathIndex + 1}");
            }
        }
    }

    /// <summary>One machine drawn in a cut result view, with its path</summary>
    public class CutResultSeqMcInfo
    {
        public ICutResult Result { get; }
        public int PathIndex { get; }
        public MachineInfo McInfo => Result.Mc;
        public PathResult PathResult => Result.PathResults.ElementAtOrDefault(PathIndex);

        public CutResultSeqMcInfo(ICutResult result, int pathIndex)
        {
            Result = result;
            PathIndex = pathIndex;
        }
    }
}
