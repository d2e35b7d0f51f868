using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;

namespace EvlaTix.KMLib.Work
{
    // A path's trends sample by sample (the tool consulting's process summary, 090): each sample's time, its
    // program span
    public partial class PathResult
    {
        /// <summary>The time of each sample of the longest trend, from the cut's start at the trend interval</summary>
        public List<DateTime> GetTrendDates()
        {
            var count = ListTrends.Values.Select(x => x.Count).DefaultIfEmpty(0).Max();
            return Enumerable.Range(0, count).Select(i => BeginDate.AddMilliseconds((double)i * TrendInterval)).ToList();
        }

        /// <summary>The program span running at date (an empty span outside all)</summary>
        public PrgSpan GetPrgSpan(DateTime date) =>
            PrgSpans.FirstOrDefault(x => x.BeginDate <= date && date <= x.EndDate) ?? new PrgSpan();
    }
}
