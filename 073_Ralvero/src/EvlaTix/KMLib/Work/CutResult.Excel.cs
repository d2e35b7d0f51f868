using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.KMLib.Work
{
    // The members the cut result's Excel output (EvlaTix.KMV's CutResultExcel) reads of a cut and its paths
    public partial interface ICutResult
    {
        /// <summary>Where the cut's torque values come from (the interpolation torque's and raw cut force's columns depend on it)</summary>
        CutTorqueSrc TorqueSource { get; }
        /// <summary>The work ids and the persons of the cut</summary>
        List<string> WorkIds { get; }
        List<string> PersonIds { get; }
        string TrendName(CutResultTrendType type);
        string TrendNameWithUnit(CutResultTrendType type, GalleVio.Enums.LengthUnitType unit);
        /// <summary>The programs the path ran, in order (withMain: the main program first)</summary>
        List<string> PrgNames(int pathIndex, bool withMain);
        Operation.Operations GetOperations();
    }

    public partial class CutResult
    {
        public CutTorqueSrc TorqueSource { get; set; } = CutTorqueSrc.Func;
        public List<string> WorkIds { get; } = new List<string>();
        public List<string> PersonIds { get; } = new List<string>();

        /// <summary>The recorded name of the target path's trend (its kind's name where the recording names none), with its unit</summary>
        public string TrendNameWithUnit(CutResultTrendType type, GalleVio.Enums.LengthUnitType unit)
            => TargetPathResult?.ListTrends.Keys.FirstOrDefault(x => x.TrendType == type && x.AddAxisIndex < 0 && x.PmcAddressIndex < 0)?.NameWithUnit
                ?? type.NameWithUnit(TorqueSource, unit);

        public List<string> PrgNames(int pathIndex, bool withMain)
            => (withMain ? new[] { MainPrgName } : new string[0])
                .Concat((PathResults.ElementAtOrDefault(pathIndex)?.PrgSpans ?? new List<Mc.PrgSpan>()).Select(x => x.PrgName))
                .Where(x => x.IsNullOrEmpty().Not()).ToList();

        /// <summary>The program, part and process of the cut, on one line each</summary>
        public string ProcessStr => new[] { MainPrgName, MainPgInfo.PartCode, MainPgInfo.ProcessName }.Where(x => x.IsNullOrEmpty().Not()).JoinStr("\n");
    }

    public partial class PathResult
    {
        /// <summary>Whether the path recorded a trend of the kind</summary>
        public TrendKinds TrendFileExists => new TrendKinds(this);
        /// <summary>The kinds whose abnormal values the recording holds (none are recorded yet)</summary>
        public Dictionary<CutResultTrendType, bool> AbnormalValueTrendFileExists { get; } = new Dictionary<CutResultTrendType, bool>();
        public GalleVio.LoadViews.LoadMeasValueType LoadMeasValueType { get; set; } = GalleVio.LoadViews.LoadMeasValueType.CutForce;
        /// <summary>The welder's function job codes over the cut</summary>
        public List<ValueSpan> WelderFuncJobCodeSpans { get; } = new List<ValueSpan>();

        /// <summary>The trend sample at date (as an index from the cut's begin, in samples)</summary>
        public double DateToTrendIndex(DateTime date) => (date - Cut.BeginDate).TotalMilliseconds / (Cut.TrendInterval > 0 ? Cut.TrendInterval : 100);

        /// <summary>The kind's value at date, or null where the path recorded none</summary>
        public object GetTrendToObject(CutResultTrendType type, DateTime date, bool isAbnormalValue = false)
        {
            var v = GetTrend(new CutResultTrendInfo(type), date);
            return double.IsNaN(v) ? null : v;
        }

        /// <summary>The kind's value at date, NaN where the path recorded none</summary>
        public float GetTrend(CutResultTrendType type, DateTime date) => (float)GetTrend(new CutResultTrendInfo(type), date);

        public double GetTrend(CutResultTrendInfo info, DateTime date)
        {
            var values = ListTrends.ValueOrDefault(info);
            var i = (int)Math.Round(DateToTrendIndex(date));
            return values != null && i >= 0 && i < values.Count ? values[i] : double.NaN;
        }

        /// <summary>The list sample at date (empty where none)</summary>
        public List<float> GetListTrend(CutResultTrendType type, DateTime date)
        {
            var values = ListValueTrends.ValueOrDefault(type);
            var i = (int)Math.Round(DateToTrendIndex(date));
            return values != null && i >= 0 && i < values.Count ? values[i] : new List<float>();
        }

        /// <summary>The string trends are not recorded: empty</summary>
        public string GetTrendStr(GalleVio.CutResults.CutResultTrendStrType type, DateTime date) => "";

        /// <summary>A trend's sample at date as text (empty where none)</summary>
        public string GetTrendStr(CutResultTrendType type, DateTime date)
        {
            var v = GetTrend(new CutResultTrendInfo(type), date);
            return double.IsNaN(v) ? "" : v.ToString("0.###");
        }

        public ValueSpan GetWelderFuncJobCodeSpan(DateTime date) => WelderFuncJobCodeSpans.FirstOrDefault(x => x.BeginDate <= date && date < x.EndDate);

        /// <summary>The spindle's name (spindleIndex 0 is the first spindle)</summary>
        public string GetSpindleName(int spindleIndex, ICutResult result) => $"S{spindleIndex + 1}";

        /// <summary>The numbers of the tools the path used, in order of use</summary>
        public List<int> ToolNos => ToolSpans.Select(x => x.ToolNo).Distinct().ToList();

        List<CutResultTrendInfo> AddAxisKeys => ListTrends.Keys.Where(x => x.AddAxisIndex >= 0).OrderBy(x => x.AddAxisIndex).ToList();
        List<CutResultTrendInfo> PmcKeys => ListTrends.Keys.Where(x => x.PmcAddressIndex >= 0).OrderBy(x => x.PmcAddressIndex).ToList();

        /// <summary>The additional axes' trends (their names and units, their values)</summary>
        public int AddAxisCount => AddAxisKeys.Count;
        public List<CutResultTrendInfo> AddAxisInfos => AddAxisKeys;
        public List<List<double>> AddAxisTrends => AddAxisKeys.Select(x => ListTrends[x]).ToList();

        /// <summary>The PMC addresses' trends ("name:description", values)</summary>
        public int PmcAddressCount => PmcKeys.Count;
        public List<string> PmcAddressNameDescs => PmcKeys.Select(x => x.NameWithUnit).ToList();
        public List<List<double>> PmcAddressTrends => PmcKeys.Select(x => ListTrends[x]).ToList();

        /// <summary>The recorded trend kinds of a path, by kind</summary>
        public class TrendKinds
        {
            readonly PathResult path;
            public TrendKinds(PathResult path) { this.path = path; }
            public bool this[CutResultTrendType type] => path.ListTrends.Keys.Any(x => x.TrendType == type) || path.ListValueTrends.ContainsKey(type);
        }
    }

    /// <summary>A text value held over a span of the cut</summary>
    public class ValueSpan : IDateTimeRange
    {
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        public string Value { get; set; } = "";
    }
}
