/*
 * Works out how many watt-meter channels to show, taking newline-separated meter names and energy
 * records into account.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.EnOcenas;

namespace EvlaTix.IpcExcelLinkage
{
    static class IWattMeterInfoMixIn
    {
        public static List<string> WattMeterNameList(this IWattMeterInfo info) => info.WattMeterNames.IsNullOrEmpty() ? new List<string>() : info.WattMeterNames.Split('\n').ToList();
        public static int WattMeterChCount(this IWattMeterInfo info)
        {
            var e = info.WattMeterNameList().Count;
            // This is one past the highest energy index whose Sum is not nearly zero. For example,
            // names "A\nB" give 2 and a nonzero sum at index 4 gives 5, so the result is 5.
            var m = info.Energies.Indexes().Where(i => info.Energies[i].Sum.Nearly0().Not()).MaxOrDefault(i => i + 1, 0);
            return new[]
            {
                e, m,
            }.Max();
        }
    }
}
