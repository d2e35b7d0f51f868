using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.Operation;
using GalleVio.Ai;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Work
{
    // What the abnormal detection AI's learning wizard reads of a cut: its trends' names
    public partial class CutResult
    {
        /// <summary>The names the target path's recording gives its trend kinds</summary>
        public TrendNames TrendNames
        {
            get
            {
                var names = new TrendNames();
                foreach (var x in TargetPathResult?.ListTrends.Keys.Where(x => x.TrendType != null && x.AddAxisIndex < 0 && x.PmcAddressIndex < 0 && x.Name != "")
                    ?? Enumerable.Empty<CutResultTrendInfo>())
                {
                    names[x.TrendType.Value] = x.Name;
                }
                return names;
            }
        }
    }
}

namespace EvlaTix.KMLib.Operation
{
    public partial class HighSamplingMeasInfo
    {
        /// <summary>The sampling setting measured under (CondId)</summary>
        public string HighSamplingConfigId => CondId;
    }
}

namespace EvlaTix.KMLib.Mc
{
    /// <summary>A program span as the abnormal detection AI's learning keeps it, and back</summary>
    public static class PrgSpanAiMixIn
    {
        public static AiPrgSpan ToAiPrgSpan(this PrgSpan span, Work.ICutResult result, Work.PathResult path) =>
            new AiPrgSpan { PrgName = span.PrgName, BlockNo = span.BlockNo, BeginDate = span.BeginDate, EndDate = span.EndDate };

        public static PrgSpan ToPrgSpan(this AiPrgSpan span) =>
            new PrgSpan { PrgName = span.PrgName, BlockNo = span.BlockNo, BeginDate = span.BeginDate, EndDate = span.EndDate };
    }
}

namespace EvlaTix.KMLib.Work
{
    public partial class PathResult
    {
        public bool GetTrendExist(Enums.CutResultTrendType type) => GetTrendExist(new CutResultTrendInfo(type));
    }
}
