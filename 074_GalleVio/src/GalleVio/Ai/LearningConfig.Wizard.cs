using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using GalleVio.SqlServerModel;

namespace GalleVio.Ai
{
    /// <summary>
    /// The learning wizard's settings of a learning: how it started (new, from a result, test only, machine diagnosis), the
    /// data's columns and division, the high sampling and sensing tool settings, the filters; which of them the data type offers.
    /// </summary>
    public partial class LearningConfig
    {
        public const int InvalidLogNo = -1;

        public bool IsTestOnly { get; set; }
        public bool IsMachineDiagnosis { get; set; }
        /// <summary>The learning result the wizard began from ("" when new)</summary>
        public string PrevResultId { get; set; } = "";
        /// <summary>The server's compute name for the data type and machine</summary>
        public string CalculationName { get; set; } = "";
        public List<int> CsvColIndexes { get; set; } = new List<int>();
        public List<string> CsvColNames { get; set; } = new List<string>();
        /// <summary>The data points of a division (a learning row)</summary>
        public int Division { get; set; } = 100;
        public Range<int> DivisionRange => new Range<int>(10, 10000);
        /// <summary>The division the user dragged on the graph, kept within DivisionRange</summary>
        public int RealDivision => Division;
        public void SetRealDivision(int division) => Division = DivisionRange.ValidateValue(division);
        /// <summary>Keeps one data point in ThinnedCount</summary>
        public int ThinnedCount { get; set; } = 1;
        public Range<int> ThinnedCountRange => new Range<int>(1, 100);
        public bool ThinnedCountSupport => SrcDataType.IsHighSamplingGroup();
        /// <summary>Unset until the search takes the machine's setting</summary>
        public bool? ExcludeDelay { get; set; }
        public bool ExcludeDelaySupport => SrcDataType.IsCutResult();
        public bool ExcludeDelayValue { get => ExcludeDelaySupport && ExcludeDelay == true; set => ExcludeDelay = value; }
        public bool IncludeAllOperationType2 { get; set; }
        public bool OperationTypeSelectSupport => SrcDataType.IsProcess();
        public int LogNo { get; set; } = InvalidLogNo;
        public string LogNoStr => LogNo == InvalidLogNo ? "" : LogNo.ToString();
        public bool LogNoSupport => SrcDataType.IsProcess();
        public bool ToolNoSupport => SrcDataType.IsCutResult();
        public bool ToolNoEditable => SensingToolSettingId.IsNullOrEmpty();
        public bool ToolNoValid => ToolNo != -1;
        public bool TrendInfosSupport => SrcDataType.IsProcess();
        public string HighSamplingSettingId { get; set; } = "";
        public string HighSamplingSettingName { get; set; } = "";
        public TimeSpan HighSamplingInterval { get; set; }
        public string SensingToolSettingId { get; set; } = "";
        public SensingToolSetting SensingToolSetting { get; set; } = new SensingToolSetting();
        /// <summary>The learning item whose program spans cut the data, and whether they do</summary>
        public string PrgSpansItemKey { get; set; } = "";
        public bool PrgSpansUse { get; set; }
        public ZeroCorrectionType ZeroCorrectionType { get; set; }
        public bool ZeroCorrectionTypeSupport => SrcDataType.IsHighSamplingGroup();
        public bool WaveMatchingLightSupport => SrcDataType.IsHighSampling();

        public List<string> GetItemKeys(bool isOk) => isOk ? OkItemKeys : NgItemKeys;
        public bool IsOkKey(string key) => OkItemKeys.Contains(key);
        public bool IsNgKey(string key) => NgItemKeys.Contains(key);
        /// <summary>An item neither OK nor NG is left out of the learning</summary>
        public bool IsExceptKey(string key) => !IsOkKey(key) && !IsNgKey(key);
        /// <summary>The items left out among itemCount items</summary>
        public int GetExceptItemCount(int itemCount) => itemCount - OkItemKeys.Count - NgItemKeys.Count;
    }
}
