using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;

namespace EvlaTix.KaizenApp
{
    /// <summary>A process and a tool (its T/H number as text) that a potential belongs to</summary>
    internal class ProcessAndToolInfoKey
    {
        public PipeProcessInfoKey ProcessInfoKey { get; }
        public string ToolNo { get; }

        public ProcessAndToolInfoKey(PipeProcessInfoKey processInfoKey, string toolNo)
        {
            ProcessInfoKey = processInfoKey;
            ToolNo = toolNo ?? "";
        }

        /// <summary>The same tool in the same process: a process key reduced to a filter's level (the step 2B times' keys)
        /// holds the fields that filter keeps, and only the fields both keys hold are compared</summary>
        public override bool Equals(object obj) => obj is ProcessAndToolInfoKey k && k.ToolNo == ToolNo
            && new[] { (k.ProcessInfoKey.PartsNum, ProcessInfoKey.PartsNum), (k.ProcessInfoKey.PartsName, ProcessInfoKey.PartsName),
                (k.ProcessInfoKey.ProcessName, ProcessInfoKey.ProcessName), (k.ProcessInfoKey.PrgName, ProcessInfoKey.PrgName) }
                .All(x => string.IsNullOrEmpty(x.Item1) || string.IsNullOrEmpty(x.Item2) || x.Item1 == x.Item2);
        public override int GetHashCode() => ToolNo.GetHashCode();
    }

    /// <summary>A potential of a machine: its kind, the machine, the process and tool; equal keys are one potential
    /// (a consideration result saved for it covers every month's aggregate of it)</summary>
    internal class KaizenPotentialInfoKey
    {
        public PotentialItemType Type { get; }
        public string McId { get; }
        public ProcessAndToolInfoKey ProcessAndToolInfoKey { get; }

        public KaizenPotentialInfoKey(PotentialItemType type, string mcId, ProcessAndToolInfoKey processAndToolInfoKey)
        {
            Type = type;
            McId = mcId;
            ProcessAndToolInfoKey = processAndToolInfoKey;
        }

        public override bool Equals(object obj) => obj is KaizenPotentialInfoKey k && k.Type == Type && k.McId == McId
            && Equals(k.ProcessAndToolInfoKey, ProcessAndToolInfoKey);
        public override int GetHashCode() => (Type, McId, ProcessAndToolInfoKey).GetHashCode();
    }

    internal static class KaizenPotentialInfoKeyMixIn
    {
        private static PipeProcessInfoKey ProcessKey(string partsNum, string partsName, string processName, string prgName)
            => new PipeProcessInfoKey { PartsNum = partsNum, PartsName = partsName, ProcessName = processName, PrgName = prgName };

        public static KaizenPotentialInfoKey ToKaizenPotentialInfoKey(this PotentialAggregate p)
            => new KaizenPotentialInfoKey(p.PotentialItemType, p.McId,
                new ProcessAndToolInfoKey(ProcessKey(p.PartsNum, p.PartsName, p.ProcessName, p.MainPrgName), p.ToolNo));

        public static KaizenPotentialInfoKey ToKaizenPotentialInfoKey(this KaizenConsiderResult r)
            => new KaizenPotentialInfoKey(r.PotentialItemType, r.McId,
                new ProcessAndToolInfoKey(ProcessKey(r.PartsNum, r.PartsName, r.ProcessName, r.MainPrgName), r.ToolNo));

        /// <summary>The newest consideration result of each potential</summary>
        public static Dictionary<KaizenPotentialInfoKey, KaizenConsiderResult> CreateNewestDict(this IEnumerable<KaizenConsiderResult> results)
            => results.GroupBy(x => x.ToKaizenPotentialInfoKey())
                .ToDictionary(g => g.Key, g => g.OrderBy(x => x.ConsideredDate).Last());

        /// <summary>The machine's place and name into the result</summary>
        public static KaizenConsiderResult CopyFromMcInfo(this KaizenConsiderResult r, MachineInfo mc)
        {
            r.McId = mc.McId;
            r.Country = mc.Country;
            r.Company = mc.Company;
            r.Factory = mc.Factory;
            r.Building = mc.Building;
            r.LineName = mc.LineName;
            r.MachineryName = mc.Name;
            return r;
        }

        /// <summary>The potential's kind, process and tool into the result</summary>
        public static KaizenConsiderResult CopyFromKaizenInfo(this KaizenConsiderResult r, KaizenPotentialInfoKey key)
        {
            var p = key.ProcessAndToolInfoKey.ProcessInfoKey;
            r.PotentialItemType = key.Type;
            r.PartsNum = p.PartsNum;
            r.PartsName = p.PartsName;
            r.ProcessName = p.ProcessName;
            r.MainPrgName = p.PrgName;
            r.ToolNo = key.ProcessAndToolInfoKey.ToolNo;
            return r;
        }

        /// <summary>Keeps of the process key what the filter groups by: the process (part and process name) or the program</summary>
        public static void ValidateFromFilterType(ref this PipeProcessInfoKey key, ToolTimeFilterType filterType)
        {
            if (filterType == ToolTimeFilterType.ProcessName)
            {
                key.PrgName = "";
            }
            else
            {
                key.PartsNum = key.PartsName = key.ProcessName = "";
            }
        }
    }

    /// <summary>The potentials of one process, one total a kind</summary>
    internal class PotentialData
    {
        public double ToolPotential { get; set; }
        public double TapPotential { get; set; }
        public double EqualizePotential { get; set; }
        public double ChatterControlPotential { get; set; }
        public double ChipFragmentPotential { get; set; }

        public double TotalPotential => ToolPotential + TapPotential + EqualizePotential + ChatterControlPotential + ChipFragmentPotential;
    }

    /// <summary>The potentials of step 2B, by process</summary>
    internal class PotentialDataSet : Dictionary<PipeProcessInfoKey, PotentialData>
    {
    }
}
