using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Work;
using Ralvero.Common.Data;

// The abnormal-detection AI's settings and results, which the AI records of GalleVio carry as
// bytes; the AI plug-in, the viewer and the WCF client all name them through GalleVio.Ai.
namespace GalleVio.Ai
{
    /// <summary>
    /// Which data to search for learning: machine, source kind, period, tool, log and process,
    /// and the keys of the items taken as OK and as NG.
    /// </summary>
    public class SearchConfig : ConfigBase
    {
        public string McId { get; set; } = "";
        public SrcDataType SrcDataType { get; set; } = SrcDataType.Process;
        public DateTime DateMin { get; set; }
        public DateTime DateMax { get; set; }
        public int ToolNo { get; set; } = -1;
        public int LogNo { get; set; } = -1;
        public PipeProcessInfo ProcessInfo { get; set; } = new PipeProcessInfo();
        /// <summary>The date keys of the process ends chosen for learning</summary>
        public List<string> ProcessEndDateKeys { get; set; } = new List<string>();
        /// <summary>Whether a long process end is cut into items of an hour each</summary>
        public bool CanDividByHour { get; set; }
        public bool IncludeFastFeed { get; set; }
        public bool IncludeAllOperationType { get; set; }
        public List<string> OkItemKeys { get; set; } = new List<string>();
        public List<string> NgItemKeys { get; set; } = new List<string>();
        /// <summary>The CSV source's folders of OK and NG files and its file of column names</summary>
        public DirectoryInfo OkCsvDir { get; set; }
        public DirectoryInfo NgCsvDir { get; set; }
        public FileInfo CsvLabelFile { get; set; }
        public List<DirectoryInfo> CsvTargetDirs => new List<DirectoryInfo> { OkCsvDir, NgCsvDir };

        private IniFlow<SearchConfig> Flow
        {
            get
            {
                var flow = new IniFlow<SearchConfig>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.SrcDataType, SrcDataType.Process);
                flow.Add(x => x.DateMin, "BeginDate", default(DateTime));
                flow.Add(x => x.DateMax, "EndDate", default(DateTime));
                flow.Add(x => x.ToolNo, -1);
                flow.Add(x => x.LogNo, -1);
                flow.AddChildConfig(() => ProcessInfo, "ProcessInfo");
                flow.Add(x => x.IncludeFastFeed, false);
                flow.Add(x => x.IncludeAllOperationType, false);
                flow.AddList(() => OkItemKeys, "OkItemKey");
                flow.AddList(() => NgItemKeys, "NgItemKey");
                flow.AddList(() => ProcessEndDateKeys, "ProcessEndDateKey");
                flow.Add(x => x.CanDividByHour, false);
                flow.AddSetGet(v => OkCsvDir = v == "" ? null : new DirectoryInfo(v), () => OkCsvDir?.FullName ?? "", "OkCsvDir", () => "");
                flow.AddSetGet(v => NgCsvDir = v == "" ? null : new DirectoryInfo(v), () => NgCsvDir?.FullName ?? "", "NgCsvDir", () => "");
                flow.AddSetGet(v => CsvLabelFile = v == "" ? null : new FileInfo(v), () => CsvLabelFile?.FullName ?? "", "CsvLabelFile", () => "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// How a model is learned: the trends and data patterns it learns from, normalization, the OK
    /// and NG items, and the parameter and model evaluations run before the result counts.
    /// </summary>
    public partial class LearningConfig : ConfigBase, ILearningCommonConfig
    {
        public SrcDataType SrcDataType { get; set; } = SrcDataType.Process;
        public List<CutResultTrendInfo> TrendInfos { get; set; } = new List<CutResultTrendInfo>();
        public bool NormalizationManualMode { get; set; }
        public List<NormalizationParam> NormalizationParams { get; set; } = new List<NormalizationParam>();
        public bool IncludeAllOperationType { get; set; }
        public List<LearningDataPattern> DataPatterns { get; set; } = new List<LearningDataPattern>();
        public LearningModelEvaluationConfig ModelEvaluation { get; set; } = new LearningModelEvaluationConfig();
        /// <summary>One column per learned trend</summary>
        public int ColCount => TrendInfos.Count;
        public bool DataPatternAuto { get; set; }
        public bool DivisionAuto { get; set; }
        public SimulatedNgDataConfig SimulatedNgData { get; set; } = new SimulatedNgDataConfig();
        public ValueFilterConfig ValueFilter { get; set; } = new ValueFilterConfig();
        public FileInfo NormalizationParamFile { get; set; }
        public double LearningRatio { get; set; } = 1;
        public string ProgramName { get; set; } = "";
        public bool ShuffleDisable { get; set; }
        public bool IncludeFastFeed { get; set; }
        public string DisplayName { get; set; } = "";
        public int ToolNo { get; set; } = -1;
        public List<string> OkItemKeys { get; set; } = new List<string>();
        public List<string> NgItemKeys { get; set; } = new List<string>();
        /// <summary>Whether the learned-parameter evaluation runs first</summary>
        public bool ParamEvaluationEnabled { get; set; }
        /// <summary>Learnings the parameter evaluation takes</summary>
        public int ParamEvaluationLearnCount { get; set; }
        public WaveMatchingConfig WaveMatching { get; set; } = new WaveMatchingConfig();

        private IniFlow<LearningConfig> Flow
        {
            get
            {
                var flow = new IniFlow<LearningConfig>(this);
                flow.Add(x => x.SrcDataType, SrcDataType.Process);
                flow.AddChildConfigList(() => TrendInfos, "TrendInfo");
                flow.Add(x => x.NormalizationManualMode, false);
                flow.AddChildConfigList(() => NormalizationParams, "NormalizationParam");
                flow.Add(x => x.IncludeAllOperationType, false);
                flow.AddList(() => DataPatterns, "DataPattern");
                flow.AddChildConfig(() => ModelEvaluation, "ModelEvaluation");
                flow.Add(x => x.DataPatternAuto, false);
                flow.Add(x => x.DivisionAuto, false);
                flow.AddChildConfig(() => SimulatedNgData, "SimulatedNgData");
                flow.AddChildConfig(() => ValueFilter, "ValueFilter");
                flow.AddSetGet(v => NormalizationParamFile = v == "" ? null : new FileInfo(v), () => NormalizationParamFile?.FullName ?? "", "NormalizationParamFile", () => "");
                flow.Add(x => x.LearningRatio, 1d);
                flow.Add(x => x.ProgramName, "");
                flow.Add(x => x.ShuffleDisable, false);
                flow.Add(x => x.IncludeFastFeed, false);
                flow.Add(x => x.DisplayName, "");
                flow.Add(x => x.ToolNo, -1);
                flow.AddList(() => OkItemKeys, "OkItemKey");
                flow.AddList(() => NgItemKeys, "NgItemKey");
                flow.Add(x => x.ParamEvaluationEnabled, false);
                flow.Add(x => x.ParamEvaluationLearnCount, 0);
                flow.AddChildConfig(() => WaveMatching, "WaveMatching");
                flow.Add(x => x.IsTestOnly, false);
                flow.Add(x => x.IsMachineDiagnosis, false);
                flow.Add(x => x.PrevResultId, "");
                flow.Add(x => x.CalculationName, "");
                flow.AddList(() => CsvColIndexes, "CsvColIndex");
                flow.AddList(() => CsvColNames, "CsvColName");
                flow.Add(x => x.Division, 100);
                flow.Add(x => x.ThinnedCount, 1);
                flow.AddSetGet(v => ExcludeDelay = v == "" ? null : v == "True", () => ExcludeDelay?.ToString() ?? "", "ExcludeDelay", () => "");
                flow.Add(x => x.IncludeAllOperationType2, false);
                flow.Add(x => x.LogNo, InvalidLogNo);
                flow.Add(x => x.HighSamplingSettingId, "");
                flow.Add(x => x.HighSamplingSettingName, "");
                flow.Add(x => x.HighSamplingInterval, TimeSpan.Zero);
                flow.Add(x => x.SensingToolSettingId, "");
                flow.AddChildConfig(() => SensingToolSetting, "SensingToolSetting");
                flow.Add(x => x.PrgSpansItemKey, "");
                flow.Add(x => x.PrgSpansUse, false);
                flow.Add(x => x.ZeroCorrectionType, ZeroCorrectionType.None);
                flow.Add(x => x.MajorType, MachineMajorType.Unknown);
                flow.AddChildConfigList(() => PrgSpans, "PrgSpan");
                flow.AddDictionary(() => PrgCodes, nameof(PrgCodes));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// One learning input: a process end, or for CSV sources a file, with the period it covers and
    /// the abnormality score the model gave it.
    /// </summary>
    public partial class LearningItem : ConfigBase
    {
        public string Key { get; set; } = "";
        public LearningItemProcessEnd ProcessEnd { get; set; } = new LearningItemProcessEnd();
        public FileInfo File { get; set; }
        public string DataCsvText { get; set; } = "";
        public DateTimeRange TargetDateRange { get; set; } = new DateTimeRange();
        /// <summary>Largest abnormality value the model gave this item</summary>
        public double MaxY { get; set; }
        /// <summary>The item's data: times in seconds from its start (Xs) and values (Ys)</summary>
        public List<float> Xs { get; private set; } = new List<float>();
        public List<float> Ys { get; private set; } = new List<float>();

        public void SetXys(List<float> xs, List<float> ys)
        {
            Xs = xs.ToList();
            Ys = ys.ToList();
        }

        public void ClearXys() => SetXys(new List<float>(), new List<float>());

        /// <summary>The values from index start to end (both included, cut to the data)</summary>
        public List<float> GetYs(int start, int end) =>
            Ys.Skip(Math.Max(0, start)).Take(Math.Max(0, Math.Min(end, Ys.Count - 1) - Math.Max(0, start) + 1)).ToList();

        public DateTime TargetStartDate => TargetDateRange.BeginDate != default ? TargetDateRange.BeginDate : ProcessEnd.StartDate;
        public DateTime TargetEndDate => TargetDateRange.EndDate != default ? TargetDateRange.EndDate : ProcessEnd.EndDate;
        public string TargetStartDateStr => File != null ? "" : TargetStartDate.ToString("yyyy/MM/dd HH:mm:ss");
        public string TargetEndDateStr => File != null ? "" : TargetEndDate.ToString("yyyy/MM/dd HH:mm:ss");
        public string TargetTimeStr => File != null ? "" : (TargetEndDate - TargetStartDate).ToString(@"hh\:mm\:ss");
        /// <summary>The CSV file's name, else the start of the item's span</summary>
        public string Name => File?.Name ?? TargetStartDateStr;

        /// <summary>Whether a CSV row is a header (a column that is no number)</summary>
        public bool IsHeaderCsvRow(IList<string> cols) => cols.Any(x => !double.TryParse(x, out _));

        protected virtual IniFlow<LearningItem> Flow
        {
            get
            {
                var flow = new IniFlow<LearningItem>(this);
                flow.Add(x => x.Key, "");
                flow.AddChildConfig(() => ProcessEnd, "ProcessEnd");
                flow.AddSetGet(v => File = v == "" ? null : new FileInfo(v), () => File?.FullName ?? "", "File", () => "");
                flow.Add(x => x.DataCsvText, "");
                flow.Add(x => TargetDateRange.BeginDate, default(DateTime), false);
                flow.Add(x => TargetDateRange.EndDate, default(DateTime), false);
                flow.Add(x => x.MaxY, 0d);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// The process end a learning item was taken from: its machine and time span.
    /// </summary>
    public class LearningItemProcessEnd : ConfigBase
    {
        public string McId { get; set; } = "";
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public double? AverageFeedOverride { get; set; }
        public string AverageFeedOverrideStr => AverageFeedOverride?.ToString("0.000") ?? "";

        /// <summary>Takes the machine and span of a process end of the server</summary>
        public void CopyFrom(AzureDb.ProcessEnd processEnd)
        {
            McId = processEnd.McId;
            StartDate = processEnd.StartDate;
            EndDate = processEnd.EndDate;
        }

        private IniFlow<LearningItemProcessEnd> Flow
        {
            get
            {
                var flow = new IniFlow<LearningItemProcessEnd>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.StartDate, "StartDate", default(DateTime));
                flow.Add(x => x.EndDate, "EndDate", default(DateTime));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// The outcome of one learning: its record, its settings and every item with its score.
    /// </summary>
    public partial class LearningResult
    {
        public LearningResultInfo Info { get; set; } = new LearningResultInfo();
        public LearningConfig Config { get; set; } = new LearningConfig();
        public List<LearningItem> Items { get; set; } = new List<LearningItem>();
        /// <summary>Score from which an item counts as abnormal</summary>
        public double Threshold { get; set; }

        /// <summary>
        /// F1 score of the OK/NG split at Threshold: the NG items are the positives, an item at or
        /// above Threshold is judged NG. 0 when nothing is judged or nothing is NG.
        /// </summary>
        public double CalcF1()
        {
            var ng = new HashSet<string>(Config.NgItemKeys);
            int tp = Items.Count(x => ng.Contains(x.Key) && x.MaxY >= Threshold);
            int fp = Items.Count(x => !ng.Contains(x.Key) && x.MaxY >= Threshold);
            int fn = Items.Count(x => ng.Contains(x.Key) && x.MaxY < Threshold);
            return tp == 0 ? 0 : 2.0 * tp / (2 * tp + fp + fn);
        }
    }

    /// <summary>
    /// Settings of an automatic learning run over several machines of one kind: the learning settings (as the wizard's),
    /// the machines, the period, which processes and tools come first and the limits of what is learned.
    /// </summary>
    public class MultiAutoLearningConfig : LearningConfig
    {
        public string Id { get; set; } = "";
        public List<string> McIds { get; set; } = new List<string>();
        public List<string> LearningMcIds { get; set; } = new List<string>();
        public DateTime DateMin { get; set; }
        public DateTime DateMax { get; set; }
        public string NormalizationParamFileText { get; set; } = "";
        public LearningPriorityConfig ProcessPriority { get; set; } = new LearningPriorityConfig { ValueType = LearningPriorityValueType.ProcessEndCount };
        public LearningPriorityConfig ToolPriority { get; set; } = new LearningPriorityConfig { ValueType = LearningPriorityValueType.UseCount };
        public List<LearningPriorityValueType> ProcessPriorityValueTypes => new List<LearningPriorityValueType> { LearningPriorityValueType.ProcessEndCount, LearningPriorityValueType.NetWorkTime };
        public List<LearningPriorityValueType> ToolPriorityValueTypes => new List<LearningPriorityValueType> { LearningPriorityValueType.UseCount, LearningPriorityValueType.NetWorkTime };
        /// <summary>The runs learned: those whose cycle time is within these percents of the process's median</summary>
        public int CycleTimeMinPer { get; set; } = 50;
        public int CycleTimeMaxPer { get; set; } = 150;
        public Range<int> CycleTimeMinPerRange => new Range<int>(0, 100);
        public Range<int> CycleTimeMaxPerRange => new Range<int>(100, 1000);
        /// <summary>The process ends a process needs to be learned, and the most learned</summary>
        public int ProcessCountMin { get; set; } = 10;
        public int ProcessCountMax { get; set; } = 1000;
        public Range<int> ProcessCountMinRange => new Range<int>(1, 10000);
        public Range<int> ProcessCountMaxRange => new Range<int>(1, 10000);
        public bool ValueFilterSupport => SrcDataType.IsProcess();

        private IniFlow<MultiAutoLearningConfig> MultiFlow
        {
            get
            {
                var flow = new IniFlow<MultiAutoLearningConfig>(this);
                flow.Add(x => x.Id, "");
                flow.AddList(() => McIds, "McId");
                flow.AddList(() => LearningMcIds, "LearningMcId");
                flow.Add(x => x.DateMin, "DateMin", default(DateTime));
                flow.Add(x => x.DateMax, "DateMax", default(DateTime));
                flow.Add(x => x.NormalizationParamFileText, "");
                flow.AddChildConfig(() => ProcessPriority, "ProcessPriority");
                flow.AddChildConfig(() => ToolPriority, "ToolPriority");
                flow.Add(x => x.CycleTimeMinPer, 50);
                flow.Add(x => x.CycleTimeMaxPer, 150);
                flow.Add(x => x.ProcessCountMin, 10);
                flow.Add(x => x.ProcessCountMax, 1000);
                return flow;
            }
        }

        /// <summary>A new setting gets its Id (32 hex digits, as the server's records)</summary>
        public override void Validate()
        {
            base.Validate();
            if (Id == "") { Id = Guid.NewGuid().ToString("N"); }
        }

        protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) & MultiFlow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => base.WriteInner(ini, all) & MultiFlow.Write(ini, all);
    }

    /// <summary>Which processes or tools are learned first: those above Value of ValueType (in percent of the total, or a count)</summary>
    public class LearningPriorityConfig : ConfigBase
    {
        public LearningPriorityValueType ValueType { get; set; }
        public int Value { get; set; } = 80;
        public LearningPriorityValueUnit ValueUnit { get; set; } = LearningPriorityValueUnit.Per;
        public Range<int> ValueRange => new Range<int>(1, ValueUnit == LearningPriorityValueUnit.Per ? 100 : 1000);

        private IniFlow<LearningPriorityConfig> Flow
        {
            get
            {
                var flow = new IniFlow<LearningPriorityConfig>(this);
                flow.Add(x => x.ValueType, LearningPriorityValueType.ProcessEndCount);
                flow.Add(x => x.Value, 80);
                flow.Add(x => x.ValueUnit, LearningPriorityValueUnit.Per);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// Progress of an automatic learning run: when it last ran and the results it made.
    /// </summary>
    public class MultiAutoLearningInfo : ConfigBase
    {
        public DateTime LastRunDate { get; set; }
        public List<string> LearningResultIds { get; set; } = new List<string>();

        private IniFlow<MultiAutoLearningInfo> Flow
        {
            get
            {
                var flow = new IniFlow<MultiAutoLearningInfo>(this);
                flow.Add(x => x.LastRunDate, "LastRunDate", default(DateTime));
                flow.AddList(() => LearningResultIds, "LearningResultId");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>Model evaluation: learn BlockCount times more and compare the models</summary>
    public class LearningModelEvaluationConfig : ConfigBase
    {
        public bool Enabled { get; set; }
        public int BlockCount { get; set; }

        private IniFlow<LearningModelEvaluationConfig> Flow
        {
            get
            {
                var flow = new IniFlow<LearningModelEvaluationConfig>(this);
                flow.Add(x => x.Enabled, false);
                flow.Add(x => x.BlockCount, 0);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>Simulated NG data added to the learning: which kind of fault is simulated</summary>
    public class SimulatedNgDataConfig : ConfigBase
    {
        public bool Enabled { get; set; }
        public AiSimulatedNgType Type { get; set; } = AiSimulatedNgType.None;
        /// <summary>The simulated NG items made</summary>
        public int CreationCount { get; set; } = 10;
        public Range<int> CreationCountRange => new Range<int>(1, 1000);

        private IniFlow<SimulatedNgDataConfig> Flow
        {
            get
            {
                var flow = new IniFlow<SimulatedNgDataConfig>(this);
                flow.Add(x => x.Enabled, false);
                flow.Add(x => x.Type, AiSimulatedNgType.None);
                flow.Add(x => x.CreationCount, 10);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>Filter on the learned values: two conditions on trends joined by LogicalOp</summary>
    public class ValueFilterConfig : ConfigBase
    {
        public bool Enabled { get; set; }
        public LogicalOperator LogicalOp { get; set; }
        public List<LogicalOperator> LogicalOps => new List<LogicalOperator> { LogicalOperator.And, LogicalOperator.Or };
        public ValueFilterItemConfig Item1 { get; set; } = new ValueFilterItemConfig();
        public ValueFilterItemConfig Item2 { get; set; } = new ValueFilterItemConfig();
        public List<CutResultTrendType> Item1TrendTypes => ValueFilterItemConfig.TrendTypes;
        public List<CutResultTrendType> Item2TrendTypes => ValueFilterItemConfig.TrendTypes;

        private IniFlow<ValueFilterConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ValueFilterConfig>(this);
                flow.Add(x => x.Enabled, false);
                flow.Add(x => x.LogicalOp, default(LogicalOperator));
                flow.AddChildConfig(() => Item1, "Item1");
                flow.AddChildConfig(() => Item2, "Item2");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>A condition of the value filter: Value1 ComparisonOp1 the trend ComparisonOp2 Value2</summary>
    public class ValueFilterItemConfig : ConfigBase
    {
        public static List<CutResultTrendType> TrendTypes => new List<CutResultTrendType> { CutResultTrendType.CutForce, CutResultTrendType.Current1 };
        public CutResultTrendType TrendType { get; set; } = CutResultTrendType.CutForce;
        public double Value1 { get; set; }
        public double Value2 { get; set; } = 100;
        public ComparisonOperator ComparisonOp1 { get; set; } = ComparisonOperator.LessThanOrEqual;
        public ComparisonOperator ComparisonOp2 { get; set; } = ComparisonOperator.LessThanOrEqual;
        public List<ComparisonOperator> ComparisonOps => new List<ComparisonOperator> { ComparisonOperator.LessThan, ComparisonOperator.LessThanOrEqual };
        public Range<double> ValueRange => new Range<double>(-1e6, 1e6);

        private IniFlow<ValueFilterItemConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ValueFilterItemConfig>(this);
                flow.Add(x => x.TrendType, CutResultTrendType.CutForce);
                flow.Add(x => x.Value1, 0d);
                flow.Add(x => x.Value2, 100d);
                flow.Add(x => x.ComparisonOp1, ComparisonOperator.LessThanOrEqual);
                flow.Add(x => x.ComparisonOp2, ComparisonOperator.LessThanOrEqual);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
