using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;

namespace EvlaTix.KMLib.Work
{
    // The members the NC program editor (NcProgramEditPlugin) reads of a cut: a trend's samples and their times, the
    // executed blocks of a program line, the tool of a block
    public partial class PathResult
    {
        /// <summary>The minutes from the cut's begin of each sample of a trend</summary>
        public List<double> GetTrendMinutes(CutResultTrendInfo info)
            => Enumerable.Range(0, ListTrends.ValueOrDefault(info)?.Count ?? 0).Select(i => i * Interval / 60000).ToList();

        /// <summary>The minutes from the cut's begin of a trend's samples, those without a value (NaN) only with includeNoValue (the welder's 3D playback)</summary>
        public List<double> GetTrendMinutes(CutResultTrendType type, bool includeNoValue)
            => (ListTrends.ValueOrDefault(new CutResultTrendInfo(type)) ?? new List<double>()).Select((v, i) => (v, i))
                .Where(x => includeNoValue || !double.IsNaN(x.v)).Select(x => x.i * Interval / 60000).ToList();

        /// <summary>The executed blocks (spans) of one line (block number) of a program, in time order</summary>
        public List<PrgSpan> GetPrgSpans(string prgName, int blockNo)
            => PrgSpans.Where(x => x.PrgName == prgName && x.BlockNo == blockNo).OrderBy(x => x.BeginDate).ToList();

        /// <summary>The span running at each date (an empty span where none runs)</summary>
        public List<PrgSpan> GetPrgSpans(IEnumerable<DateTime> dates)
            => dates.Select(d => PrgSpans.FirstOrDefault(x => x.BeginDate <= d && d <= x.EndDate) ?? new PrgSpan()).ToList();

        /// <summary>The indexes of a trend's samples within span</summary>
        public List<int> GetIndexListFromSpan(CutResultTrendType type, IDateTimeRange span)
        {
            var count = ListTrends.ValueOrDefault(new CutResultTrendInfo(type))?.Count ?? 0;
            var begin = Cut?.BeginDate ?? span.BeginDate;
            var first = Math.Max(0, (int)Math.Ceiling((span.BeginDate - begin).TotalMilliseconds / Interval));
            var last = Math.Min(count - 1, (int)Math.Floor((span.EndDate - begin).TotalMilliseconds / Interval));
            return last < first ? new List<int>() : Enumerable.Range(first, last - first + 1).ToList();
        }

        double Interval => Cut?.TrendInterval > 0 ? Cut.TrendInterval : 100;
    }

    public partial class ToolSpans
    {
        /// <summary>The tool in use when the span began (null: none)</summary>
        public ToolSpan FindByCutSpan(IDateTimeRange span)
            => span == null ? null : this.FirstOrDefault(x => x.BeginDate <= span.BeginDate && span.BeginDate < x.EndDate);
    }

    public partial interface ICutResult
    {
        /// <summary>The programs are written in inches (G20)</summary>
        bool IsInchInput { get; }
        /// <summary>The length unit the position trends are shown in (CreateDisplayTrends)</summary>
        GalleVio.Enums.LengthUnitType GetLengthUnitType();
    }

    public partial class CutResult
    {
        public bool IsInchInput { get; set; }
        public GalleVio.Enums.LengthUnitType GetLengthUnitType() => displayUnit;
    }

    /// <summary>No cut: what a screen opened without a process shows until one is searched (IsNull)</summary>
    public class CutResultNull : CutResult
    {
    }
}
