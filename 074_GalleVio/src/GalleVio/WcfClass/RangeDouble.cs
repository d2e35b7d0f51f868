/*
 * Holds a double minimum and maximum. The tuple constructor converts decimal bounds to double,
 * which can lose precision beyond double's roughly 15 to 17 significant digits.
 */
using System;

namespace GalleVio.WcfClass
{
    public class RangeDouble
    {
        public double Min { get; set; }

        public double Max { get; set; }

        public RangeDouble()
        {
            Min = 0;
            Max = 0;
        }

        public RangeDouble(double min, double max)
        {
            Min = min;
            Max = max;
        }

        public RangeDouble((decimal min, decimal max) minMax)
        {
            Min = Convert.ToDouble(minMax.min);
            Max = Convert.ToDouble(minMax.max);
        }
    }
}
