using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Mc
{
    /// <summary>
    /// A machine's alarms of some days, per path and day, read from the server's alarm logs
    /// (Alarms/{mcId}/{yyyyMMdd}.csv through the file cache, as the operation logs are). A log line
    /// is "path,begin,end,program,abnormal(0/1),number:message|number:message…".
    /// </summary>
    public class McAlarms
    {
        public string McId { get; private set; } = "";
        public List<SortedDictionary<DateTime, List<McAlarm>>> PathItems { get; } = new List<SortedDictionary<DateTime, List<McAlarm>>>();

        public static string GetServerPath(string mcId, DateTime date) => $"Alarms/{mcId}/{date:yyyyMMdd}.csv";

        /// <summary>Replaces the alarms with those of the machine from beginDate's day to endDate's day</summary>
        public void Read(string mcId, DateTime beginDate, DateTime endDate)
        {
            McId = mcId;
            PathItems.Clear();
            var cache = FileCache.Default;
            for (var date = beginDate.Date; date <= endDate.Date; date = date.AddDays(1))
            {
                var file = cache.GetFile(GetServerPath(mcId, date));
                var lines = file == null ? new string[0] : File.ReadAllLines(file);
                foreach (var line in lines.Where(x => x.Trim() != "" && x.StartsWith("#").Not()))
                {
                    var (path, alarm) = Parse(line);
                    while (PathItems.Count <= path) PathItems.Add(new SortedDictionary<DateTime, List<McAlarm>>());
                    if (PathItems[path].TryGetValue(date, out var day).Not()) PathItems[path].Add(date, day = new List<McAlarm>());
                    day.Add(alarm);
                }
            }
            PathItems.ForEach(p => p.Values.ToList().ForEach(d => d.Sort((x, y) => x.BeginDate.CompareTo(y.BeginDate))));
        }

        static (int, McAlarm) Parse(string line)
        {
            var c = line.Split(new[] { ',' }, 6);
            string Cell(int i) => i < c.Length ? c[i].Trim() : "";
            DateTime Date(int i) => DateTime.ParseExact(Cell(i), Operation.Operations.DateFormat, CultureInfo.InvariantCulture);
            return (int.Parse(Cell(0), CultureInfo.InvariantCulture), new McAlarm
            {
                BeginDate = Date(1),
                EndDate = Date(2),
                PrgName = Cell(3),
                AlmIsAbnormality = Cell(4) == "1",
                AlmMsgs = Cell(5).Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries).Select(x => x.Trim()).ToList(),
            });
        }

        /// <summary>The alarms of the day logged for the path</summary>
        public List<McAlarm> GetPart(DateTime date, int pathIndex)
            => PathItems.ElementAtOrDefault(pathIndex)?.ValueOrDefault(date.Date)?.ToList() ?? new List<McAlarm>();

        /// <summary>The alarms that overlap beginDate–endDate, of the path (of every path when pathIndex is negative), in time order</summary>
        public List<McAlarm> GetErrors(DateTime beginDate, DateTime endDate, int pathIndex = -1)
            => PathItems.Where((p, i) => pathIndex < 0 || i == pathIndex)
                .SelectMany(p => p.Values.SelectMany(x => x))
                .Where(x => x.BeginDate < endDate && x.EndDate > beginDate)
                .OrderBy(x => x.BeginDate)
                .ToList();

        /// <summary>
        /// Joins alarms with the same messages that follow on or overlap each other into one
        /// (copies: the given ones stay as they are).
        /// </summary>
        public static List<McAlarm> Join(IEnumerable<McAlarm> alarms)
        {
            var ret = new List<McAlarm>();
            foreach (var alarm in (alarms ?? Enumerable.Empty<McAlarm>()).OrderBy(x => x.BeginDate))
            {
                var last = ret.LastOrDefault();
                if (last != null && last.AlmMsgs.SequenceEqual(alarm.AlmMsgs) && last.EndDate >= alarm.BeginDate)
                {
                    last.EndDate = alarm.EndDate > last.EndDate ? alarm.EndDate : last.EndDate;
                    last.AlmIsAbnormality |= alarm.AlmIsAbnormality;
                }
                else
                {
                    ret.Add(new McAlarm { BeginDate = alarm.BeginDate, EndDate = alarm.EndDate, PrgName = alarm.PrgName, AlmMsgs = alarm.AlmMsgs.ToList(), AlmIsAbnormality = alarm.AlmIsAbnormality });
                }
            }
            return ret;
        }
    }
}
