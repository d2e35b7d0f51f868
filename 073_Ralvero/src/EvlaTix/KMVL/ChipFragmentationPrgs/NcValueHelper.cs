using System.Globalization;

namespace EvlaTix.KMVL
{
    /// <summary>Numbers as an NC program writes them</summary>
    public static class NcValueHelper
    {
        /// <summary>Always with a decimal point, so the NC does not read least increments: 10 gives "10.", 10.25 gives "10.25" (at most 4 decimals)</summary>
        public static string GetDotString(this double value)
        {
            var s = System.Math.Round(value, 4).ToString("0.####", CultureInfo.InvariantCulture);
            return s.Contains(".") ? s : s + ".";
        }
    }
}
