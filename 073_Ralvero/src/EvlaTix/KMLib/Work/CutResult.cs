using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMLib.Work
{
    /// <summary>The recorded data of one cut (one run of a machining program)</summary>
    public partial interface ICutResult
    {
        MachineInfo Mc { get; }
        DateTime BeginDate { get; set; }
        DateTime EndDate { get; set; }
        /// <summary>Milliseconds between two trend samples</summary>
        double TrendInterval { get; set; }
        int TargetPathNo { get; set; }
        List<PathResult> PathResults { get; }
        /// <summary>Program texts of each path, by program name</summary>
        List<PathPrgCodes> PrgCodes { get; }
        McPrgInfo MainPgInfo { get; set; }
        List<int> DataAttributeIds { get; }
        /// <summary>The load result view the cut was opened from</summary>
        LoadResult LoadResult { get; }
        PathResult FirstPath { get; }
        PathResult TargetPathResult { get; }
        /// <summary>No cut was read into it</summary>
        bool IsNull { get; }
        string MainPrgName { get; }
        MachineMajorType MachineMajorType { get; }
        Tools Tools { get; }
        /// <summary>The part, process and program of the cut</summary>
        PipeProcessInfo GetProcessInfo();
        /// <summary>Shows the position trends in the account's length unit</summary>
        void CreateDisplayTrends(GalleVio.Enums.LengthUnitType unit);
    }

    /// <summary>
    /// The recorded data of one cut: the trends and program blocks of each path, the programs, the
    /// main program's part, and the tools. A CutResultFileReader fills it.
    /// </summary>
    public partial class CutResult : ICutResult
    {
        /// <summary>The feed per revolution (per cutter with cutters above 1), 0 without a spindle speed</summary>
        public static double CalcFeedPerRev(double feedPerMin, double rev, int cutters) => rev > 0 ? feedPerMin / rev / cutters.ToOver(1) : 0;

        public LoadResult LoadResult { get; }
        public LoadResultConfig Config => LoadResult.Config;
        public MachineInfo Mc => Config.TargetMc;
        public MachineMajorType MachineMajorType => Mc.MajorType;

        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        public double TrendInterval { get; set; } = 100;
        public int TargetPathNo { get; set; }
        public List<PathResult> PathResults { get; } = new List<PathResult>();
        public List<PathPrgCodes> PrgCodes { get; } = new List<PathPrgCodes>();
        public McPrgInfo MainPgInfo { get; set; } = new McPrgInfo();
        /// <summary>The data attributes the process was given</summary>
        public List<int> DataAttributeIds { get; set; } = new List<int>();
        public Tools Tools { get; set; } = new Tools();
        /// <summary>Programs the recording holds no text of (see CheckPrgNonShare)</summary>
        public List<string> NonSharePrgNames { get; } = new List<string>();

        public string MainPrgName => MainPgInfo.Name;
        public PathResult TargetPathResult => PathResults.ElementAtOrDefault(TargetPathNo);
        public PathResult FirstPath => PathResults.FirstOrDefault();
        public bool IsNull => PathResults.Count == 0;
        GalleVio.Enums.LengthUnitType displayUnit = GalleVio.Enums.LengthUnitType.Mill;
        static readonly CutResultTrendType[] PositionTrends = { CutResultTrendType.WarkX, CutResultTrendType.WarkY, CutResultTrendType.WarkZ };

        public PipeProcessInfo GetProcessInfo() => new PipeProcessInfo
        {
            PartsNum = MainPgInfo.PartCode,
            PartsName = MainPgInfo.PartName,
            ProcessName = MainPgInfo.ProcessName,
            PrgName = MainPrgName,
            Material = MainPgInfo.Material,
            StartDate = BeginDate,
            EndDate = EndDate,
        };

        public void CreateDisplayTrends(GalleVio.Enums.LengthUnitType unit)
        {
            if (unit == displayUnit) { return; }
            // The position trends are read in millimeters; back to millimeters first, then into the unit
            var factor = GalleVio.Enums.LengthUnitTypeMixin.MmToInch(unit, 1) / GalleVio.Enums.LengthUnitTypeMixin.MmToInch(displayUnit, 1);
            foreach (var trend in PathResults.SelectMany(p => p.ListTrends).Where(x => PositionTrends.Any(t => t == x.Key.TrendType)))
            {
                for (int i = 0; i < trend.Value.Count; i++) { trend.Value[i] *= factor; }
            }
            displayUnit = unit;
        }

        public CutResult() : this(new MachineInfo())
        {
        }

        public CutResult(MachineInfo mc) : this(new LoadResult())
        {
            LoadResult.Config.TargetMc = mc ?? new MachineInfo();
        }

        public CutResult(LoadResult loadResult)
        {
            LoadResult = loadResult;
        }

        /// <summary>The sample times of the cut</summary>
        public List<DateTime> GetDates(double intervalMsec) => new DateTimeRange(BeginDate, EndDate).GetDates(intervalMsec);

        /// <summary>The values of a trend of the target path within span; an unrecorded trend gives an empty list</summary>
        public List<double> GetTrend(CutResultTrendType type, IDateTimeRange span = null) => GetTrend(new CutResultTrendInfo(type), span);

        public List<double> GetTrend(CutResultTrendInfo info, IDateTimeRange span = null)
        {
            var values = TargetPathResult?.ListTrends.ValueOrDefault(info) ?? new List<double>();
            if (span == null)
            {
                return values.ToList();
            }
            var first = Math.Max(0, (int)Math.Ceiling((span.BeginDate - BeginDate).TotalMilliseconds / TrendInterval));
            var last = Math.Min(values.Count - 1, (int)Math.Floor((span.EndDate - BeginDate).TotalMilliseconds / TrendInterval));
            return last < first ? new List<double>() : values.GetRange(first, last - first + 1);
        }

        /// <summary>The machine's operating history over the days of the cut</summary>
        public Operation.Operations GetOperations()
        {
            var ops = new Operation.Operations();
            ops.Read(Mc, BeginDate, EndDate);
            return ops;
        }

        public string TrendName(CutResultTrendType type) => new CutResultTrendInfo(type).NameWithUnit;

        /// <summary>The program texts of the target path</summary>
        public PathPrgCodes TargetPathPrgCodes => PrgCodes.ElementAtOrDefault(TargetPathNo) ?? new PathPrgCodes();

        /// <summary>
        /// Notes the programs that the blocks of the target path name and whose text the recording
        /// does not hold (programs the machine did not share).
        /// </summary>
        public void CheckPrgNonShare()
        {
            NonSharePrgNames.Clear();
            var codes = TargetPathPrgCodes;
            NonSharePrgNames.AddRange((TargetPathResult?.PrgSpans ?? new List<PrgSpan>())
                .Select(x => x.PrgName).Distinct().Where(x => codes.ContainsKey(x).Not()));
        }
    }

    /// <summary>The data of one path (NC channel) of a cut: its trends and its program blocks</summary>
    public partial class PathResult
    {
        public int PathIndex { get; set; }
        /// <summary>The sampled values of each trend</summary>
        public Dictionary<CutResultTrendInfo, List<double>> ListTrends { get; } = new Dictionary<CutResultTrendInfo, List<double>>();
        /// <summary>The program blocks run, in time order</summary>
        public List<PrgSpan> PrgSpans { get; } = new List<PrgSpan>();

        public bool GetTrendExist(CutResultTrendInfo info) => ListTrends.ContainsKey(info);

        /// <summary>The trends recorded in this path</summary>
        public List<CutResultTrendInfo> TrendInfos(CutResult result) => ListTrends.Keys.ToList();

        public List<CutResultTrendInfo> TrendInfosOfTrendType(CutResult result, IEnumerable<CutResultTrendType> types)
            => ListTrends.Keys.Where(x => types.Any(t => t == x.TrendType)).ToList();

        public List<CutResultTrendInfo> TrendInfosOfAddAxis(ICutResult result) => ListTrends.Keys.Where(x => x.AddAxisIndex >= 0).ToList();

        public List<CutResultTrendInfo> TrendInfosOfPmc(CutResult result) => ListTrends.Keys.Where(x => x.PmcAddressIndex >= 0).ToList();
    }
}
