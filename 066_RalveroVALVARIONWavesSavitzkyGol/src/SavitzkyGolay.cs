using NWaves.Filters;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.NWavesSavitzkyGolayLib
{
    public static class SavitzkyGolay
    {
        public static List<float> CalcRange(List<float> values, int filterCount)
        {
            var filterValues = new SavitzkyGolayFilter(filterCount).ProcessAllSamples(values.ToArray());
            var fixCount = filterCount / 2;
            if (fixCount > 0)
            {
                // Drops 2*(filterCount/2) samples from each end of the filter's output, which is
                // filterCount - 1 samples longer than the input: filterCount 5 trims 4 per side,
                // so 20 values yield 16, one per input sample with a full window around it.
                filterValues =
                    filterValues
                        .Skip(fixCount * 2)
                        .Reverse()
                        .Skip(fixCount * 2)
                        .Reverse()
                        .ToArray();
            }
            return filterValues.ToList();
        }

        /// <summary>
        /// Returns the first trimmed value, or 0 when trimming leaves nothing.
        /// </summary>
        public static float Calc(List<float> values, int filterCount)
        {
            return CalcRange(values, filterCount).FirstOrDefault();
        }
    }
}
