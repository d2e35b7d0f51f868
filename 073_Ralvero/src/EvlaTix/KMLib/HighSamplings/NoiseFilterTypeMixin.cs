using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.HighSamplings
{
    public static class NoiseFilterTypeMixin
    {
        /// <summary>The filters, each once (the enum's aliases left out)</summary>
        public static List<NoiseFilterType> GetAll() => new List<NoiseFilterType> { NoiseFilterType.MovingAverage, NoiseFilterType.MovingMedian, NoiseFilterType.SavitzkyGolay };

        /// <summary>The filter's name (its KeyValue "Name" number in GalleVio's string table)</summary>
        public static string Name(this NoiseFilterType type) => GalleVio.PipeApp.ResStr.Get(nameof(NoiseFilterType), (int)type + 1);

        /// <summary>The number of samples a filter may use: the Savitzky-Golay filter an odd 5 to 31, the moving ones 1 to 100</summary>
        public static Range<int> GetWindowSizeRange(this NoiseFilterType type) =>
            type == NoiseFilterType.SavitzkyGolay ? new Range<int>(5, 31, 2) : new Range<int>(1, 100);
    }
}
