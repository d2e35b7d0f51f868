using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using EvlaTix.KMLib.WorkerDataLinkages;

namespace EvlaTix.KMLib.Operation
{
    /// <summary>One stretch of a machine's operating state (cutting, pause, stop…) and what it was running</summary>
    public class Operation : IDateTimeRange
    {
        public string McId { get; set; } = "";
        public int PathIndex { get; set; }
        public OperationType Type { get; set; }
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        public string MainPrgName { get; set; } = "";
        public string PartsCode { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string AlarmStr { get; set; } = "";
        public string PartsName { get; set; } = "";
        /// <summary>The work's material and heat treatment (optional columns of the log)</summary>
        public string Material { get; set; } = "";
        public string HeatTreatmentSymbol { get; set; } = "";
        /// <summary>The works (serial numbers) the operation machined</summary>
        public List<string> WorkIds { get; set; } = new List<string>();
        /// <summary>The program running now (a sub program of the main one); the main program when the log names none</summary>
        public string PrgName { get; set; } = "";
        /// <summary>A pause's comment (its stop reasons)</summary>
        public string PauseComment { get; set; } = "";
        public int ToolNo { get; set; } = -1;
        public string ToolNoStr => ToolNo < 0 ? "" : $"T{ToolNo}";
        public MachineInfo McInfo { get; set; } = new MachineInfo();

        /// <summary>The begin of the program run (the stretch of running states of one main program) the operation belongs to</summary>
        public DateTime CutBeginDate { get; set; }
        public bool CutBeginDateIsDefault => CutBeginDate == default(DateTime);
        public TimeSpan BeginTimeByCutBase => BeginDate - CutBeginDate;
        public TimeSpan EndTimeByCutBase => EndDate - CutBeginDate;

        /// <summary>The label of a bar in the simple mode: program, part and process</summary>
        public string SimpleLabel => GetProcessStr(false);
        /// <summary>The label of a bar in the detailed mode: the period first</summary>
        public string DetailLabel => GetProcessStr(true);

        public TimeSpan Span => EndDate - BeginDate;

        /// <summary>Program, part and process, on one line each (withTime: the period first)</summary>
        public string GetProcessStr(bool withTime)
        {
            var lines = new List<string>();
            if (withTime)
            {
                lines.Add($"{BeginDate:HH:mm:ss}-{EndDate:HH:mm:ss}");
            }
            lines.AddRange(new[] { MainPrgName, PartsCode, ProcessName }.Where(x => x.IsNullOrEmpty().Not()));
            return lines.JoinStr("\n");
        }

        public Operation Clone()
        {
            var ret = (Operation)MemberwiseClone();
            ret.WorkIds = WorkIds.ToList();
            return ret;
        }

        public override string ToString() => $"{Type} {BeginDate:yyyy/MM/dd HH:mm:ss}-{EndDate:HH:mm:ss}";
    }

    /// <summary>
    /// A machine's operating history: for each path, each day's operations in time order. Read from
    /// the server's daily operation logs, "Operations/{mcId}/{yyyyMMdd}.csv", one line an operation:
    /// path index, begin, end (yyyy/MM/dd HH:mm:ss), type, main program, part code, process, and
    /// optionally part name, work ids (separated by '|'), tool number, the running (sub) program, the work's
    /// material and heat treatment.
    /// </summary>
    public partial class Operations
    {
        public const string DateFormat = "yyyy/MM/dd HH:mm:ss";

        /// <summary>Operations of each path (by its index), by day</summary>
        public SortedDictionary<int, SortedDictionary<DateTime, List<Operation>>> PathItems { get; } = new SortedDictionary<int, SortedDictionary<DateTime, List<Operation>>>();

        public int PathCount => PathItems.Count;

        /// <summary>The path's operations by day</summary>
        public SortedDictionary<DateTime, List<Operation>> this[int pathIndex] => PathItems[pathIndex];

        public SortedDictionary<DateTime, List<Operation>> FirstPath => PathItems.Values.FirstOrDefault() ?? new SortedDictionary<DateTime, List<Operation>>();

        public static string GetServerPath(string mcId, DateTime date) => $"Operations/{mcId}/{date:yyyyMMdd}.csv";

        /// <summary>
        /// Read also the worker linkage of each day ("WorkerLinkages/{mcId}/{yyyyMMdd}.csv": area id, state,
        /// begin, end, optionally the human-detection camera's machine id) with the machine's areas
        /// ("WorkerLinkages/{mcId}/areas.csv": area id, name, kind of work, human-detection camera)
        /// </summary>
        public bool ReadWorkerLinkDataEnabled { get; set; }
        /// <summary>Read also the FANUC operator history of each day ("FanucOperations/{mcId}/{yyyyMMdd}.csv": state, begin, end)</summary>
        public bool ReadFanucOperationDataEnabled { get; set; }
        public Dictionary<DateTime, List<LinkageInfo>> WorkerLinkageInfoList { get; } = new Dictionary<DateTime, List<LinkageInfo>>();
        public Dictionary<DateTime, List<LinkAreaInfo>> WorkerLinkAreaInfo { get; } = new Dictionary<DateTime, List<LinkAreaInfo>>();
        public Dictionary<DateTime, List<FanucUserOpSpanInfo>> FanucOperationInfoList { get; } = new Dictionary<DateTime, List<FanucUserOpSpanInfo>>();

        static List<string[]> ReadRows(FileCache cache, string serverPath)
        {
            var file = cache.GetFile(serverPath);
            var lines = file == null ? new string[0] : File.ReadAllLines(file);
            return lines.Where(x => x.Trim() != "" && x.StartsWith("#").Not()).Select(x => x.Split(',').Select(y => y.Trim()).ToArray()).ToList();
        }

        static DateTime ParseDate(string s) => DateTime.ParseExact(s, DateFormat, CultureInfo.InvariantCulture);

        void ReadLinkages(FileCache cache, MachineInfo mc, List<DateTime> dates)
        {
            WorkerLinkageInfoList.Clear();
            WorkerLinkAreaInfo.Clear();
            FanucOperationInfoList.Clear();
            var areas = ReadWorkerLinkDataEnabled ? ReadRows(cache, $"WorkerLinkages/{mc.McId}/areas.csv").Select(c => new LinkAreaInfo
            {
                AreaId = c[0], Name = c[1], WorkType = (AreaWorkType)Enum.Parse(typeof(AreaWorkType), c[2], true),
                HumanDetectMcId = c.Length > 3 ? c[3] : "",
            }).ToList() : new List<LinkAreaInfo>();
            foreach (var date in dates)
            {
                if (ReadWorkerLinkDataEnabled)
                {
                    WorkerLinkAreaInfo[date] = areas;
                    WorkerLinkageInfoList[date] = ReadRows(cache, $"WorkerLinkages/{mc.McId}/{date:yyyyMMdd}.csv").Select(c => new LinkageInfo
                    {
                        AreaType = c[0], StateType = (WorkerStateType)Enum.Parse(typeof(WorkerStateType), c[1], true),
                        StartDate = ParseDate(c[2]), EndDate = ParseDate(c[3]), HumanDetectMcId = c.Length > 4 ? c[4] : "",
                    }).ToList();
                }
                if (ReadFanucOperationDataEnabled)
                {
                    FanucOperationInfoList[date] = ReadRows(cache, $"FanucOperations/{mc.McId}/{date:yyyyMMdd}.csv").Select(c => new FanucUserOpSpanInfo
                    {
                        UserOperationState = (WorkerStateType)Enum.Parse(typeof(WorkerStateType), c[0], true), StartDate = ParseDate(c[1]), EndDate = ParseDate(c[2]),
                    }).ToList();
                }
            }
        }

        public void Read(MachineInfo mc, DateTime beginDate, DateTime endDate)
        {
            var dates = new List<DateTime>();
            for (var d = beginDate.Date; d <= endDate.Date; d = d.AddDays(1))
            {
                dates.Add(d);
            }
            Read(mc, dates);
        }

        /// <summary>Replaces the history with that of the given days; a day without a log has no operations</summary>
        public void Read(MachineInfo mc, List<DateTime> dates)
        {
            PathItems.Clear();
            var cache = FileCache.Default;
            foreach (var date in dates.Select(x => x.Date).Distinct())
            {
                var file = cache.GetFile(GetServerPath(mc.McId, date));
                var lines = file == null ? new string[0] : File.ReadAllLines(file);
                foreach (var ope in lines.Where(x => x.Trim() != "" && x.StartsWith("#").Not()).Select(x => Parse(mc.McId, x)))
                {
                    ope.McInfo = mc;
                    while (PathItems.Count <= ope.PathIndex)
                    {
                        PathItems[PathItems.Count] = new SortedDictionary<DateTime, List<Operation>>();
                    }
                    GetDay(ope.PathIndex, date).Add(ope);
                }
                for (int p = 0; p < Math.Max(1, PathItems.Count); p++)
                {
                    if (PathItems.Count <= p)
                    {
                        PathItems[p] = new SortedDictionary<DateTime, List<Operation>>();
                    }
                    GetDay(p, date).Sort((x, y) => x.BeginDate.CompareTo(y.BeginDate));
                }
            }
            SetCutBeginDates();
            ReadLinkages(cache, mc, dates.Select(x => x.Date).Distinct().ToList());
            ReadHighSamplingMeasInfos(cache, mc, dates.Select(x => x.Date).Distinct().ToList());
        }

        List<Operation> GetDay(int pathIndex, DateTime date)
        {
            if (PathItems[pathIndex].TryGetValue(date, out var ret).Not())
            {
                ret = new List<Operation>();
                PathItems[pathIndex].Add(date, ret);
            }
            return ret;
        }

        static Operation Parse(string mcId, string line)
        {
            var c = line.Split(',');
            string Cell(int i) => i < c.Length ? c[i].Trim() : "";
            return new Operation
            {
                McId = mcId,
                PathIndex = int.Parse(Cell(0), CultureInfo.InvariantCulture),
                BeginDate = DateTime.ParseExact(Cell(1), DateFormat, CultureInfo.InvariantCulture),
                EndDate = DateTime.ParseExact(Cell(2), DateFormat, CultureInfo.InvariantCulture),
                Type = (OperationType)Enum.Parse(typeof(OperationType), Cell(3), true),
                MainPrgName = Cell(4),
                PartsCode = Cell(5),
                ProcessName = Cell(6),
                PartsName = Cell(7),
                WorkIds = Cell(8).Split('|').Where(x => x != "").ToList(),
                ToolNo = Cell(9) == "" ? -1 : int.Parse(Cell(9), CultureInfo.InvariantCulture),
                PrgName = Cell(10) == "" ? Cell(4) : Cell(10),
                Material = Cell(11),
                HeatTreatmentSymbol = Cell(12),
            };
        }

        /// <summary>
        /// Sets each operation's CutBeginDate: the begin of its program run, the neighbouring
        /// program-running operations of one main program (any other operation begins its own).
        /// </summary>
        private void SetCutBeginDates()
        {
            foreach (var path in PathItems.Values)
            {
                Operation prev = null;
                foreach (var ope in path.Values.SelectMany(x => x))
                {
                    var sameRun = prev != null && ope.Type.IsPrgExec(true) && prev.Type.IsPrgExec(true)
                        && prev.MainPrgName == ope.MainPrgName && prev.EndDate >= ope.BeginDate;
                    ope.CutBeginDate = sameRun ? prev.CutBeginDate : ope.BeginDate;
                    prev = ope;
                }
            }
        }

        /// <summary>The operations of the path's program run that began at cutBeginDate, in time order</summary>
        public List<Operation> GetPart(DateTime cutBeginDate, int pathIndex)
            => (PathItems.ValueOrDefault(pathIndex)?.Values.SelectMany(x => x) ?? Enumerable.Empty<Operation>())
                .Where(x => x.CutBeginDate == cutBeginDate && x.Type.IsPrgExec(true)).OrderBy(x => x.BeginDate).ToList();

        /// <summary>The dates of the path that have operations logged</summary>
        public List<DateTime> PathDates(int pathIndex) => PathItems.ValueOrDefault(pathIndex)?.Keys.ToList() ?? new List<DateTime>();

        /// <summary>
        /// The simple view of the history: each operation of the same kind as type (running a program,
        /// or stopped) becomes type, except the types in keep; neighbours of one type, program, part
        /// and process are joined.
        /// </summary>
        public Operations GetSimple(OperationType type, List<OperationType> keep = null)
        {
            bool SameKind(OperationType t) => type.IsPrgExec(true) ? t.IsPrgExec(true) : type.IsStop() ? t.IsStop() : t == type;
            var ret = new Operations();
            foreach (var path in PathItems)
            {
                var days = new SortedDictionary<DateTime, List<Operation>>();
                foreach (var day in path.Value)
                {
                    days[day.Key] = Join(day.Value.Select(x =>
                    {
                        var ope = x.Clone();
                        if (SameKind(ope.Type) && (keep == null || keep.Contains(ope.Type).Not())) ope.Type = type;
                        return ope;
                    }));
                }
                ret.PathItems[path.Key] = days;
            }
            ret.SetCutBeginDates();
            return ret;
        }

        /// <summary>The operation of the path at the time, or null</summary>
        public Operation GetOperation(DateTime date, int pathIndex)
            => PathItems.ValueOrDefault(pathIndex)?.ValueOrDefault(date.Date)?.FirstOrDefault(x => x.BeginDate <= date && date < x.EndDate);

        /// <summary>The operation type of the path at each time (None where no operation was logged)</summary>
        public List<OperationType> GetOperationTypes(IEnumerable<DateTime> dates, int pathIndex)
            => dates.Select(x => GetOperation(x, pathIndex)?.Type ?? OperationType.None).ToList();

        /// <summary>
        /// Joins neighbouring operations of the same type, program, part and process into one
        /// (copies: the given ones stay as they are).
        /// </summary>
        public static List<Operation> Join(IEnumerable<Operation> operations) => operations.Join();
    }

    public static class OperationListMixIn
    {
        /// <summary>As Operations.Join</summary>
        public static List<Operation> Join(this IEnumerable<Operation> operations)
        {
            var ret = new List<Operation>();
            foreach (var ope in (operations ?? Enumerable.Empty<Operation>()).OrderBy(x => x.BeginDate))
            {
                var last = ret.LastOrDefault();
                if (last != null && last.Type == ope.Type && last.MainPrgName == ope.MainPrgName
                    && last.PartsCode == ope.PartsCode && last.ProcessName == ope.ProcessName && last.EndDate >= ope.BeginDate)
                {
                    last.EndDate = ope.EndDate > last.EndDate ? ope.EndDate : last.EndDate;
                }
                else
                {
                    ret.Add(ope.Clone());
                }
            }
            return ret;
        }
    }
}
