using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using GalleVio;

namespace EvlaTix.KMLib.Work
{
    /// <summary>A path's tool and log numbers at given times (the cut result overlay filters its samples by them)</summary>
    public partial class PathResult
    {
        /// <summary>The tool cutting at each date; ToolRelated.Tool.InvalidNo where none cuts</summary>
        public List<int> GetToolNos(IEnumerable<DateTime> dates)
            => dates.Select(d => ToolSpans.FirstOrDefault(t => t.CutSpans.Any(c => c.BeginDate <= d && d <= c.EndDate))?.ToolNo ?? ToolRelated.Tool.InvalidNo).ToList();

        /// <summary>The log number of the span running at each date; PrgSpan.InvalidLogNo where none runs</summary>
        public List<int> GetLogNos(IEnumerable<DateTime> dates)
            => GetPrgSpans(dates).Select(x => x.LogNo).ToList();
    }

    public static class MachineMajorTypeTrendMixIn
    {
        /// <summary>The trend a machine kind records first: the welding current for welders, the cutting force for others</summary>
        public static CutResultTrendType DefaultCutResultTrendType(this MachineMajorType type)
            => MachineMajorTypeMixIn.IsWelderGroup(type) ? CutResultTrendType.Current1 : CutResultTrendType.CutForce;
    }
}
