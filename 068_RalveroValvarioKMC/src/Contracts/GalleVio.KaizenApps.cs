// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio.KaizenApps
{
    public partial class GetToolPotentialTimeArgs
    {
        public string McId { get; set; }
    }

    /// <summary>The alarms of one machine in a period: each alarm's total seconds, and its count per day.</summary>
    public partial class KaizenAlarmInfo
    {
        public string McId { get; set; }
        public Dictionary<string, double> Duration { get; set; } = new Dictionary<string, double>();
        public Dictionary<string, Dictionary<DateTime, int>> Occurrence { get; set; } = new Dictionary<string, Dictionary<DateTime, int>>();
    }

    /// <summary>The alarm infos of SearchKaizenAlarmInfos by machine (the server's items are KaizenAlarmInfo).</summary>
    public partial class KaizenAlarmInfos : Dictionary<string, KaizenAlarmInfo>
    {
        public KaizenAlarmInfos()
        {
        }
        public KaizenAlarmInfos(IEnumerable<object> items)
        {
            foreach (var info in (items ?? new List<object>()).OfType<KaizenAlarmInfo>())
                this[info.McId] = info;
        }

        /// <summary>One series an alarm: its count on each day from from to to (both included).</summary>
        public List<AlarmGraphData> GetAlarmGraphData(DateTime from, DateTime to)
        {
            var days = new List<DateTime>();
            for (var d = from.Date; d <= to.Date; d = d.AddDays(1))
                days.Add(d);
            return Values.SelectMany(x => x.Occurrence).GroupBy(x => x.Key).Select(g => new AlarmGraphData
            {
                SerName = g.Key,
                XValueList = days,
                YValueList = days.Select(d => (double)g.Sum(x => x.Value.TryGetValue(d, out var n) ? n : 0)).ToList(),
            }).ToList();
        }
    }

    /// <summary>A line of the alarm graph: an alarm's count per day.</summary>
    public class AlarmGraphData
    {
        public string SerName { get; set; }
        public List<DateTime> XValueList { get; set; } = new List<DateTime>();
        public List<double> YValueList { get; set; } = new List<double>();
    }
}
