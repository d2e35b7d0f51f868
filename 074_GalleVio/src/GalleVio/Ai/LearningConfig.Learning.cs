using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLL.Configs;
using Ralvero.Common.Data;

namespace GalleVio.Ai
{
    /// <summary>
    /// What the learning wizard's search reads of a learning: the machine's kind, its trends' names, the operation states
    /// and program spans whose data is learned (with the programs' texts), the high sampling setting.
    /// </summary>
    public partial class LearningConfig
    {
        public MachineMajorType MajorType { get; set; } = MachineMajorType.Unknown;
        /// <summary>The names the machine's recording gives its trends</summary>
        public TrendNames TrendNames { get; set; } = new TrendNames();
        /// <summary>The program spans (of the item PrgSpansItemKey) whose data is learned, while PrgSpansUse</summary>
        public List<AiPrgSpan> PrgSpans { get; set; } = new List<AiPrgSpan>();
        /// <summary>The programs' texts by program name, of the cut the spans were chosen in</summary>
        public Dictionary<string, List<string>> PrgCodes { get; set; } = new Dictionary<string, List<string>>();
        public List<OperationType> SubOperationTypes { get; set; } = new List<OperationType>();

        /// <summary>The operation states whose data is learned: cutting, with rapid feed, or all (none named)</summary>
        public List<OperationType> OperationTypes =>
            IncludeAllOperationType ? new List<OperationType>()
            : IncludeFastFeed ? new List<OperationType> { OperationType.Cut, OperationType.FastFeed }
            : new List<OperationType> { OperationType.Cut };

        public bool LogNoValid => LogNo != InvalidLogNo;

        /// <summary>The high sampling setting whose recordings are learned (the CSV import's for a high sampling CSV)</summary>
        public string SettingId => SrcDataType.IsHighSamplingCsv() ? HighSamplingCsvDevice.CsvDir.SettingId() : HighSamplingSettingId;

        /// <summary>The msec cut off the begin of each recording: none where the wave matching finds the begin</summary>
        public static int HighSamplingTrimmingMsec(bool useWaveMatching) => useWaveMatching ? 0 : 100;

        /// <summary>The trends learned when none is chosen: the cutting force</summary>
        public List<CutResultTrendInfo> DefaultTrendInfos() => new List<CutResultTrendInfo> { new CutResultTrendInfo(CutResultTrendType.CutForce) };

        /// <summary>Each trend chosen once</summary>
        public void RefreshTrendInfos() => TrendInfos = TrendInfos.Distinct().ToList();

        /// <summary>The spans of the items for the high sampling CSV's request (one list of the spans chosen)</summary>
        public List<List<AiPrgSpan>> GetPrgSpansListForHighSamplingCsv() =>
            PrgSpansUse && PrgSpans.Any() ? new List<List<AiPrgSpan>> { PrgSpans } : null;
    }

    /// <summary>A program span chosen for learning: the program and block, and when it ran in the item it was chosen in</summary>
    public class AiPrgSpan : ConfigBase, IDateTimeRange
    {
        public string PrgName { get; set; } = "";
        public int BlockNo { get; set; }
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }

        private IniFlow<AiPrgSpan> Flow
        {
            get
            {
                var flow = new IniFlow<AiPrgSpan>(this);
                flow.Add(x => x.PrgName, "");
                flow.Add(x => x.BlockNo, 0);
                flow.Add(x => x.BeginDate, "BeginDate", default(DateTime));
                flow.Add(x => x.EndDate, "EndDate", default(DateTime));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The names a recording gives its trend kinds; a kind it does not name is called by its member name</summary>
    public class TrendNames : Dictionary<CutResultTrendType, string>
    {
        public string Get(CutResultTrendType type, CutTorqueSrc torqueSrc = CutTorqueSrc.All) =>
            TryGetValue(type, out var name) && name != "" ? name : type.ToString();

        public void CopyFrom(TrendNames names)
        {
            Clear();
            foreach (var x in names) this[x.Key] = x.Value;
        }
    }
}

namespace EvlaTix.KMLL.Configs
{
    public static class HighSamplingCsvDeviceMixIn
    {
        public static string SettingId(this HighSamplingCsvDevice device) => new Ralvero.Common.Data.EnumInfo<HighSamplingCsvDevice>()[device].GetValue<string>("SettingId");
    }
}

namespace GalleVio.SqlServerModel
{
    // A sampling setting names its process by part, process and main program, as the learning wizard filters them
    public partial class HighSpeedSamplingSetting : AutomaticProductionLoads.IProcessInfo
    {
        string AutomaticProductionLoads.IProcessInfo.PartsNum => WorkPartsNo;
        string AutomaticProductionLoads.IProcessInfo.MainProgramName => MainPrgNo;
    }

    public partial class SensingToolSetting : AutomaticProductionLoads.IProcessInfo
    {
        string AutomaticProductionLoads.IProcessInfo.PartsNum => WorkPartsNo;
        string AutomaticProductionLoads.IProcessInfo.MainProgramName => MainPrgNo;
    }
}

namespace GalleVio.Ai
{
    public static class LearningDataPatternMixIn
    {
        private static Ralvero.Common.Data.EnumInfo<LearningDataPattern> Info { get; } =
            new Ralvero.Common.Data.EnumInfo<LearningDataPattern>(PipeApp.ResStr, "LearningDataPattern");

        public static List<LearningDataPattern> GetAll() => Info.GetAll();

        public static string Name(this LearningDataPattern pattern) => Info[pattern].GetName();
    }
}
