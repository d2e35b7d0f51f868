using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.KMLib.Work
{
    /// <summary>A span in which a tool cut</summary>
    public class CutSpan : IDateTimeRange
    {
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }

        public bool ContainsDate(DateTime date) => BeginDate <= date && date < EndDate;
    }

    /// <summary>
    /// The use of one tool in a path of a cut: from its change to the next (BeginDate, EndDate),
    /// with the spans it cut in, and the statistics of the path's trends over them.
    /// </summary>
    public class ToolSpan : IDateTimeRange
    {
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        public int ToolNo { get; set; }
        public string ToolNoStr => "T" + ToolNo;
        public List<CutSpan> CutSpans { get; } = new List<CutSpan>();
        /// <summary>The path whose trends the statistics are of</summary>
        public PathResult Path { get; set; }

        /// <summary>The time the tool cut</summary>
        public TimeSpan CutSpan => TimeSpan.FromTicks(CutSpans.Sum(x => (x.EndDate - x.BeginDate).Ticks));

        /// <summary>The cutting force while the tool cut</summary>
        public Statistics Load => GetStatics(new CutResultTrendInfo(CutResultTrendType.CutForce));

        /// <summary>The values of a trend while the tool cut</summary>
        public Statistics GetStatics(CutResultTrendInfo info)
        {
            var cut = Path?.Cut;
            var values = Path?.ListTrends.ValueOrDefault(info);
            if (cut == null || values == null) { return new Statistics(); }
            var interval = cut.TrendInterval > 0 ? cut.TrendInterval : 100;
            return new Statistics(values.Where((v, i) => double.IsNaN(v).Not() && CutSpans.Any(s => s.ContainsDate(cut.BeginDate.AddMilliseconds(i * interval)))));
        }
    }

    /// <summary>The tool uses of a path in time order</summary>
    public partial class ToolSpans : List<ToolSpan>
    {
        /// <summary>One use per tool, holding the cut spans of all its uses, in the order of first use</summary>
        public ToolSpans Join()
        {
            var joined = new ToolSpans();
            foreach (var group in this.GroupBy(x => x.ToolNo))
            {
                var span = new ToolSpan { ToolNo = group.Key, Path = group.First().Path, BeginDate = group.Min(x => x.BeginDate), EndDate = group.Max(x => x.EndDate) };
                span.CutSpans.AddRange(group.SelectMany(x => x.CutSpans));
                joined.Add(span);
            }
            return joined;
        }

        /// <summary>Sorted by tool number</summary>
        public List<ToolSpan> SortByNo() => this.OrderBy(x => x.ToolNo).ToList();
    }

    public partial class PathResult
    {
        /// <summary>The tools used, in time order</summary>
        public ToolSpans ToolSpans { get; } = new ToolSpans();
    }
}
