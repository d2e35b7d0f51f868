using System;

using cf = Ralvero.Common.Data;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>
    /// The indoor WBGT table: the WBGT [℃] of each whole temperature (21–40 ℃) and relative humidity (20–100 %),
    /// rounded to whole degrees. Indoors, with no radiant source, the globe temperature is the air temperature, so
    /// WBGT = 0.7 × Tw + 0.3 × Ta, with the natural wet-bulb temperature Tw of Stull's formula (J. Appl. Meteor.
    /// Climatol. 50, 2011) from Ta and RH. E.g. 30 ℃, 60 %: Tw 24.0 ℃, WBGT 0.7 × 24.0 + 9.0 = 25.8, so 26.
    /// </summary>
    internal static class WbgtTable
    {
        public static cf.Range<int> TempRange { get; } = new cf.Range<int>(21, 40);
        public static cf.Range<int> HumiRange { get; } = new cf.Range<int>(20, 100);

        private static int[,] Values { get; } = CreateValues();

        public static float Get(int temp, int humi)
        {
            return Values[temp - TempRange.Min, humi - HumiRange.Min];
        }

        private static int[,] CreateValues()
        {
            var ret = new int[TempRange.Max - TempRange.Min + 1, HumiRange.Max - HumiRange.Min + 1];
            for (var t = TempRange.Min; t <= TempRange.Max; t++)
            {
                for (var rh = HumiRange.Min; rh <= HumiRange.Max; rh++)
                {
                    var tw = t * Math.Atan(0.151977 * Math.Sqrt(rh + 8.313659)) + Math.Atan(t + rh) - Math.Atan(rh - 1.676331)
                        + 0.00391838 * Math.Pow(rh, 1.5) * Math.Atan(0.023101 * rh) - 4.686035;
                    ret[t - TempRange.Min, rh - HumiRange.Min] = (int)Math.Round(0.7 * tw + 0.3 * t, MidpointRounding.AwayFromZero);
                }
            }
            return ret;
        }
    }
}
