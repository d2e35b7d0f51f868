using System.Collections.Generic;

namespace GalleVio
{
    /// <summary>
    /// Compares processes (<see cref="IProcessInfo"/>) by their part, process and program fields.
    /// </summary>
    public static class IProcessInfoMixin
    {
        /// <summary>Part code, part name, process name, material and main program, joined by commas</summary>
        public static string GetIProcessComparisonStr(this IProcessInfo info) =>
            string.Join(",", new List<string> { info.PartsCode, info.PartsName, info.ProcessName, info.Material, info.MainPrgName });

        /// <summary>As <see cref="GetIProcessComparisonStr"/>, without the main program</summary>
        public static string GetIProcessComparisonStrIgnoreMainPrg(this IProcessInfo info) =>
            string.Join(",", new List<string> { info.PartsCode, info.PartsName, info.ProcessName, info.Material });

        /// <summary>True when both name the same process (all five fields equal)</summary>
        public static bool EqualsInfo(IProcessInfo x, IProcessInfo y) =>
            x.GetIProcessComparisonStr() == y.GetIProcessComparisonStr();
    }
}
