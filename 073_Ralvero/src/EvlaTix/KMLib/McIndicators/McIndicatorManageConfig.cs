using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using GalleVio;
using GalleVio.McIndicators;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.McIndicators
{
    /// <summary>
    /// The detail settings of one machine indicator: the machine, the value it aggregates (a
    /// process trend or sensor data), over which processes and program blocks, the aggregations,
    /// their notify limits and the exclude limits. It travels as the ConfigBinary of its
    /// McIndicatorInfo row.
    /// </summary>
    public class McIndicatorManageConfig : ConfigBase
    {
        /// <summary>Seconds before the process end that CalcBeforeEnd leaves out</summary>
        public const int ProcessEndCalcSec = 60;

        public string IndicatorId { get; set; } = Guid.NewGuid().ToString("N");
        public string McId { get; set; } = "";
        public string IndicatorName { get; set; } = "";
        public IndicatorTargetType TargetType { get; set; }
        public CutResultTrendType TrendType { get; set; }
        public string TrendName { get; set; } = "";
        public CutResultTrendInfo TrendInfo { get; set; } = new CutResultTrendInfo();
        /// <summary>The process run whose data the target was picked from</summary>
        public DateTime ProcessStartDate { get; set; }
        public PipeProcessInfo ProcessInfo { get; set; } = new PipeProcessInfo();
        /// <summary>The runs picked when the target is every cut of several processes</summary>
        public List<DateTime> ProcessStartDateList { get; set; } = new List<DateTime>();
        public List<PipeProcessInfo> ProcessInfos { get; set; } = new List<PipeProcessInfo>();
        public CalcRangeForProcessAll CalcRangeForProcessAll { get; set; }
        /// <summary>The program blocks the value is aggregated over</summary>
        public List<PrgSpan> TargetSpans { get; set; } = new List<PrgSpan>();
        /// <summary>The program rows picked in the program view, by block number</summary>
        public List<PrgSpan> CodePrgSpans { get; set; } = new List<PrgSpan>();
        public bool WillAggregateOnlyOperatingSensorData { get; set; }
        public List<IndicatorAggregateType> AggregateTypes { get; set; } = new List<IndicatorAggregateType> { IndicatorAggregateType.Mean };
        public Dictionary<IndicatorAggregateType, McIndicatorNotifyConfig> NotifyConfig { get; set; }
            = IndicatorAggregateTypeMixIn.GetAll().ToDictionary(x => x, x => new McIndicatorNotifyConfig());
        public McIndicatorExcludeConfig ExcludeConfig { get; set; } = new McIndicatorExcludeConfig();

        public string TargetPrgName => (CodePrgSpans.FirstOrDefault() ?? TargetSpans.FirstOrDefault())?.PrgName ?? "";
        public string TargetPrgRowNosStr => CodePrgSpans.Select(x => x.BlockNo).Distinct().JoinStr(",");

        /// <summary>True while no trend has been picked (a config saved with only its TrendType)</summary>
        public bool TrendInfoIsDefault() => TrendInfo == null || TrendInfo.Equals(new CutResultTrendInfo());

        /// <summary>
        /// Brings a config saved by an older version up to this one: a trend named only by its
        /// TrendType gets its TrendInfo, and each aggregation gets its notify settings.
        /// </summary>
        public void ConvertNewConfig()
        {
            if (TrendInfoIsDefault() && TrendName.IsNullOrWhiteSpace().Not())
            {
                TrendInfo = new CutResultTrendInfo(TrendType) { Name = TrendName };
            }
            foreach (var type in IndicatorAggregateTypeMixIn.GetAll().Where(x => NotifyConfig.ContainsKey(x).Not()))
            {
                NotifyConfig[type] = new McIndicatorNotifyConfig();
            }
        }

        /// <summary>
        /// The row that stores this config: the machine's place from getMcInfo, the process from
        /// ProcessInfo (the first of ProcessInfos for every cut) and this config as ConfigBinary.
        /// updateDate is the row's date the server compares on update; default gives now.
        /// </summary>
        public McIndicatorInfo ToIndicatorInfo(Func<string, MachineInfo> getMcInfo, DateTime updateDate = default)
        {
            var mc = getMcInfo(McId) ?? new MachineInfo();
            var process = TargetType == IndicatorTargetType.ProcessDataAll ? (ProcessInfos.FirstOrDefault() ?? new PipeProcessInfo()) : ProcessInfo;
            return new McIndicatorInfo
            {
                Id = IndicatorId,
                McId = McId,
                Country = mc.Country ?? "",
                Company = mc.Company ?? "",
                Factory = mc.Factory ?? "",
                Building = mc.Building ?? "",
                LineName = mc.LineName ?? "",
                MachineryName = mc.Name ?? "",
                IndicatorName = IndicatorName,
                UpdateDate = updateDate == default ? DateTime.Now : updateDate,
                TargetType = (int)TargetType,
                TargetValue = (int)TrendType,
                PartsNum = process.PartsNum ?? "",
                PartsName = process.PartsName ?? "",
                ProcessName = process.ProcessName ?? "",
                MainPrgName = process.PrgName ?? "",
                ConfigBinary = ToConfigString(),
            };
        }

        IniFlow<McIndicatorManageConfig> Flow
        {
            get
            {
                var f = new IniFlow<McIndicatorManageConfig>(this);
                f.Add(x => x.IndicatorId, "");
                f.Add(x => x.McId, "");
                f.Add(x => x.IndicatorName, "");
                f.Add(x => x.TargetType, IndicatorTargetType.ProcessData);
                f.Add(x => x.TrendType, default(CutResultTrendType));
                f.Add(x => x.TrendName, "");
                f.AddChildConfig(() => TrendInfo, nameof(TrendInfo));
                f.Add(x => x.ProcessStartDate, nameof(ProcessStartDate), default(DateTime), true);
                f.AddChildConfig(() => ProcessInfo, nameof(ProcessInfo));
                f.AddList(() => ProcessStartDateList, nameof(ProcessStartDateList));
                f.AddChildConfigList(() => ProcessInfos, nameof(ProcessInfos));
                f.Add(x => x.CalcRangeForProcessAll, CalcRangeForProcessAll.CalcInAll);
                f.AddChildConfigList(() => TargetSpans, nameof(TargetSpans));
                f.AddChildConfigList(() => CodePrgSpans, nameof(CodePrgSpans));
                f.Add(x => x.WillAggregateOnlyOperatingSensorData, false);
                f.AddList(() => AggregateTypes, nameof(AggregateTypes));
                f.AddChildConfigDictionary(() => NotifyConfig, nameof(NotifyConfig));
                f.AddChildConfig(() => ExcludeConfig, nameof(ExcludeConfig));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The part of each run that an indicator over every cut aggregates</summary>
    public enum CalcRangeForProcessAll
    {
        /// <summary>The whole run</summary>
        [KeyValue("Name", 1)]
        CalcInAll = 0,
        /// <summary>The run without its last ProcessEndCalcSec seconds</summary>
        [KeyValue("Name", 2)]
        CalcBeforeEnd = 1,
    }

    public static class CalcRangeForProcessAllMixIn
    {
        public static string Name(this CalcRangeForProcessAll type) => Info[type].GetValue<string>("Name");
        static EnumInfo<CalcRangeForProcessAll> Info { get; } = new EnumInfo<CalcRangeForProcessAll>(App.ResStr, nameof(CalcRangeForProcessAll));
    }

    /// <summary>When an aggregated value is notified: above NotifyMaxValue or below NotifyMinValue</summary>
    public class McIndicatorNotifyConfig : ConfigBase
    {
        /// <summary>A limit that is not set</summary>
        public const double InvalidValue = double.NaN;

        public bool NotifyEnabled { get; set; }
        public double NotifyMaxValue { get; set; } = InvalidValue;
        public double NotifyMinValue { get; set; } = InvalidValue;

        public static bool NotifyValueIsValid(double value) => double.IsNaN(value).Not() && double.IsInfinity(value).Not();

        /// <summary>A disabled notify is valid; an enabled one needs a limit, and max not below min</summary>
        public bool NotifyConfigIsValid()
        {
            if (NotifyEnabled.Not())
                return true;
            var maxValid = NotifyValueIsValid(NotifyMaxValue);
            var minValid = NotifyValueIsValid(NotifyMinValue);
            if (maxValid && minValid)
                return NotifyMaxValue >= NotifyMinValue;
            return maxValid || minValid;
        }

        IniFlow<McIndicatorNotifyConfig> Flow
        {
            get
            {
                var f = new IniFlow<McIndicatorNotifyConfig>(this);
                f.Add(x => x.NotifyEnabled, false);
                f.Add(x => x.NotifyMaxValue, InvalidValue);
                f.Add(x => x.NotifyMinValue, InvalidValue);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>Values left out of the aggregation: above UpperLimit and/or below LowerLimit</summary>
    public class McIndicatorExcludeConfig : ConfigBase
    {
        public bool IsEnabled { get; set; }
        public McIndicatorExcludeType ExcludeType { get; set; } = McIndicatorExcludeType.Upper;
        public double UpperLimit { get; set; }
        public double LowerLimit { get; set; }

        IniFlow<McIndicatorExcludeConfig> Flow
        {
            get
            {
                var f = new IniFlow<McIndicatorExcludeConfig>(this);
                f.Add(x => x.IsEnabled, false);
                f.Add(x => x.ExcludeType, McIndicatorExcludeType.Upper);
                f.Add(x => x.UpperLimit, 0.0);
                f.Add(x => x.LowerLimit, 0.0);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    public enum McIndicatorExcludeType
    {
        [KeyValue("Name", 1)]
        Upper = 0,
        [KeyValue("Name", 2)]
        Lower = 1,
        [KeyValue("Name", 3)]
        UpperAndLower = 2,
    }

    public static class McIndicatorExcludeTypeMixIn
    {
        public static List<McIndicatorExcludeType> GetAll() => Info.GetAll();
        public static string Name(this McIndicatorExcludeType type) => Info[type].GetValue<string>("Name");
        public static bool IsUpper(this McIndicatorExcludeType type) => type != McIndicatorExcludeType.Lower;
        public static bool IsLower(this McIndicatorExcludeType type) => type != McIndicatorExcludeType.Upper;
        static EnumInfo<McIndicatorExcludeType> Info { get; } = new EnumInfo<McIndicatorExcludeType>(App.ResStr, nameof(McIndicatorExcludeType));
    }

    /// <summary>Named by the indicator editor's alias only; it calls no member of it</summary>
    public static class McIndicatorManegeCommands
    {
    }

    /// <summary>The indicator rows' detail config and the copies the indicator editor makes of them</summary>
    public static class McIndicatorInfoMixIn
    {
        /// <summary>The detail config stored in the row (a new one parsed on each call)</summary>
        public static McIndicatorManageConfig GetConfig(this McIndicatorInfo info)
        {
            var config = new McIndicatorManageConfig();
            config.FromConfigString(info.ConfigBinary);
            return config;
        }

        public static McIndicatorInfo Clone(this McIndicatorInfo info) => NameBasedConverter.Clone<McIndicatorInfo>(info);

        public static void CopyFrom(this McIndicatorInfo info, McIndicatorInfo src)
        {
            foreach (var p in typeof(McIndicatorInfo).GetProperties().Where(x => x.CanRead && x.CanWrite))
            {
                p.SetValue(info, p.GetValue(src));
            }
        }

        /// <summary>A copy under a new id; its config carries the new id too</summary>
        public static McIndicatorInfo CloneWithNewId(this McIndicatorInfo info)
        {
            var ret = info.Clone();
            var config = info.GetConfig();
            config.IndicatorId = ret.Id = Guid.NewGuid().ToString("N");
            ret.ConfigBinary = config.ToConfigString();
            return ret;
        }

        /// <summary>Renames the row and its config</summary>
        public static void SetName(this McIndicatorInfo info, string name)
        {
            var config = info.GetConfig();
            config.IndicatorName = info.IndicatorName = name;
            info.ConfigBinary = config.ToConfigString();
        }
    }
}
