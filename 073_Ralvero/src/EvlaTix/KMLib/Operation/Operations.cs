using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;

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

        public Operation Clone() => (Operation)MemberwiseClone();

        public override string ToString() => $"{Type} {BeginDate:yyyy/MM/dd HH:mm:ss}-{EndDate:HH:mm:ss}";
    }

    /// <summary>
    /// A machine's operating history: for each path, each day's operations in time order. Read from
    /// the server's daily operation logs, "Operations/{mcId}/{yyyyMMdd}.csv", one line an operation:
    /// path index, begin, end (yyyy/MM/dd HH:mm:ss), type, main program, part code, process.
    /// </summary>
    public class Operations
    {
        public const string DateFormat = "yyyy/MM/dd HH:mm:ss";

        /// <summary>Operations of each path, by day</summary>
        public List<SortedDictionary<DateTime, List<Operation>>> PathItems { get; } = new List<SortedDictionary<DateTime, List<Operation>>>();

        public int PathCount => PathItems.Count;

        public SortedDictionary<DateTime, List<Operation>> FirstPath => PathItems.FirstOrDefault() ?? new SortedDictionary<DateTime, List<Operation>>();

        public static string GetServerPath(string mcId, DateTime date) => $"Operations/{mcId}/{date:yyyyMMdd}.csv";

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
                    while (PathItems.Count <= ope.PathIndex)
                    {
                        PathItems.Add(new SortedDictionary<DateTime, List<Operation>>());
                    }
                    GetDay(ope.PathIndex, date).Add(ope);
                }
                for (int p = 0; p < Math.Max(1, PathItems.Count); p++)
                {
                    if (PathItems.Count <= p)
                    {
                        PathItems.Add(new SortedDictionary<DateTime, List<Operation>>());
                    }
                    GetDay(p, date).Sort((x, y) => x.BeginDate.CompareTo(y.BeginDate));
                }
            }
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
            };
        }

        /// <summary>The operation of the path at the time, or null</summary>
        public Operation GetOperation(DateTime date, int pathIndex)
            => PathItems.ElementAtOrDefault(pathIndex)?.ValueOrDefault(date.Date)?.FirstOrDefault(x => x.BeginDate <= date && date < x.EndDate);

        /// <summary>The operation type of the path at each time (None where no operation was logged)</summary>
        public List<OperationType> GetOperationTypes(IEnumerable<DateTime> dates, int pathIndex)
            => dates.Select(x => GetOperation(x, pathIndex)?.Type ?? OperationType.None).ToList();

        /// <summary>
        /// Joins neighbouring operations of the same type, program, part and process into one
        /// (copies: the given ones stay as they are).
        /// </summary>
        public static List<Operation> Join(IEnumerable<Operation> operations)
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
