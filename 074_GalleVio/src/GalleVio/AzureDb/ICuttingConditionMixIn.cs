using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Copying and merging of cutting-condition records through <see cref="ICuttingCondition"/>.
    /// </summary>
    public static class ICuttingConditionMixIn
    {
        /// <summary>
        /// Copies every settable member of <see cref="ICuttingCondition"/> from src; a list is
        /// copied into a new list.
        /// </summary>
        public static void CopyFrom(this ICuttingCondition target, ICuttingCondition src)
        {
            foreach (var p in typeof(ICuttingCondition).GetProperties().Where(x => x.CanRead && x.CanWrite))
            {
                var value = p.GetValue(src);
                if (value is List<string> list) value = new List<string>(list);
                p.SetValue(target, value);
            }
        }

        /// <summary>
        /// Merges data1 and data2 into target: the times, lengths, potentials, cutting-force
        /// distance, chip discharge and override changes are summed, the cut-margin estimate is
        /// averaged, the tool forces at the end come from the record that began last, and the
        /// update date is the latest. Other members are left as they are.
        /// </summary>
        public static void Aggregate(ICuttingCondition target, ICuttingCondition data1, List<ICuttingCondition> data2)
        {
            var all = new List<ICuttingCondition> { data1 };
            all.AddRange(data2);
            target.CutTime = SumOrNull(all.Select(x => x.CutTime));
            target.CutLength = SumOrNull(all.Select(x => x.CutLength));
            target.RealCutTime = all.Sum(x => x.RealCutTime);
            target.ImpPotential = all.Sum(x => x.ImpPotential);
            target.PotentialAirCut = all.Sum(x => x.PotentialAirCut);
            target.SumCutForceDist = all.Sum(x => x.SumCutForceDist);
            target.ChipDischargeEstValueSum = all.Sum(x => x.ChipDischargeEstValueSum);
            target.MainAxisOverrideChangeCount = all.Sum(x => x.MainAxisOverrideChangeCount);
            target.CutMarginEstValueAve = all.Average(x => x.CutMarginEstValueAve);
            var last = all.OrderBy(x => x.ProcessBeginDate).Last();
            target.ToolCutForceWhenEnd = last.ToolCutForceWhenEnd;
            target.ToolCutForceDistWhenEnd = last.ToolCutForceDistWhenEnd;
            target.UpdateDate = all.Max(x => x.UpdateDate);
        }

        private static double? SumOrNull(IEnumerable<double?> values)
        {
            var list = values.Where(x => x.HasValue).ToList();
            return list.Count == 0 ? null : list.Sum(x => x.Value);
        }
    }
}
