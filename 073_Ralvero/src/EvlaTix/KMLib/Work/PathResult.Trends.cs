using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;

namespace EvlaTix.KMLib.Work
{
    // The members the chip fragmentation programs (EvlaTix.KMVL) read of a cut's path
    public partial class PathResult
    {
        /// <summary>The cut this path belongs to (its begin time and sample interval give the trends' times)</summary>
        public ICutResult Cut { get; set; }

        public MachineInfo Mc => Cut?.Mc;
        /// <summary>The values of a trend kind (empty where the path recorded none)</summary>
        public TrendValues Trends => new TrendValues(this);

        public class TrendValues
        {
            readonly PathResult path;
            public TrendValues(PathResult path) { this.path = path; }
            public List<double> this[CutResultTrendType type] => path.ListTrends.ValueOrDefault(new CutResultTrendInfo(type)) ?? new List<double>();
        }

        public int TrendInterval => (int)(Cut?.TrendInterval ?? 100);
        public DateTime BeginDate => Cut?.BeginDate ?? default;
        public DateTime EndDate => Cut?.EndDate ?? default;

        /// <summary>Trends whose samples are lists (e.g. the modal G codes active at each sample)</summary>
        public Dictionary<CutResultTrendType, List<List<float>>> ListValueTrends { get; } = new Dictionary<CutResultTrendType, List<List<float>>>();

        public List<CutResultTrendInfo> TrendInfos(ICutResult result) => ListTrends.Keys.ToList();

        /// <summary>The samples of a trend within span (all of them without a span); an unrecorded trend gives an empty list</summary>
        public List<float> GetTrend(CutResultTrendType type, IDateTimeRange span = null) => GetTrend(new CutResultTrendInfo(type), span);

        public List<float> GetTrend(CutResultTrendInfo info, IDateTimeRange span = null)
            => Slice(ListTrends.ValueOrDefault(info) ?? new List<double>(), span).Select(x => (float)x).ToList();

        public List<List<float>> GetListTrend(CutResultTrendType type, IDateTimeRange span = null)
            => Slice(ListValueTrends.ValueOrDefault(type) ?? new List<List<float>>(), span);

        List<T> Slice<T>(List<T> values, IDateTimeRange span)
        {
            if (span == null || Cut == null)
            {
                return values.ToList();
            }
            var interval = Cut.TrendInterval > 0 ? Cut.TrendInterval : 100;
            var first = Math.Max(0, (int)Math.Ceiling((span.BeginDate - Cut.BeginDate).TotalMilliseconds / interval));
            var last = Math.Min(values.Count - 1, (int)Math.Floor((span.EndDate - Cut.BeginDate).TotalMilliseconds / interval));
            return last < first ? new List<T>() : values.GetRange(first, last - first + 1);
        }
    }

    public partial interface ICutResult
    {
        /// <summary>X positions of the path are radii (not diameters)</summary>
        bool XPtIsRadius { get; }
        string MainPrgNoStr { get; }
        void CheckPrgNonShare();
    }

    public partial class CutResult
    {
        public bool XPtIsRadius { get; set; }
        public string MainPrgNoStr => MainPgInfo.Name.IsNullOrEmpty() ? McPrgFuncs.PrgNoToStr(MainPgInfo.MainPrgNo) : MainPgInfo.Name;
    }

    /// <summary>The values of a trend over a program span</summary>
    public static class TrendValuesMixIn
    {
        /// <summary>The first value of the span (0 without values)</summary>
        public static float CutAndFirst(this IList<float> values) => values.Count > 0 ? values[0] : 0;

        /// <summary>The last value of the span (0 without values)</summary>
        public static float CutAndLast(this IList<float> values) => values.Count > 0 ? values[values.Count - 1] : 0;

        /// <summary>The values without the first and the last sample (the block's transitions)</summary>
        public static List<float> CutFirstAndLast(this IList<float> values) => values.Skip(1).Take(Math.Max(0, values.Count - 2)).ToList();

        /// <summary>The value seen most often (0 without values)</summary>
        public static float MostDetectValue(this IEnumerable<float> values)
            => values.GroupBy(x => x).OrderByDescending(x => x.Count()).Select(x => x.Key).FirstOrDefault();
    }
}
