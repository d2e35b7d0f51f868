/*
 * Integer minimum and maximum persisted as the INI keys Min and Max through ConfigBase, with
 * missing keys read as 0.
 */
using Ralvero.Common.Data;

namespace GalleVio.WcfClass
{
    public class RangeInt : ConfigBase
    {
        public int Min { get; set; }
        public int Max { get; set; }

        public RangeInt()
        {
            Min = 0;
            Max = 0;
        }

        public RangeInt(int min, int max)
        {
            Min = min;
            Max = max;
        }

        public RangeInt((decimal min, decimal max) minMax)
        {
            // The explicit cast truncates toward zero, so 2.9 becomes 2 and -2.9 becomes -2, and a
            // value outside int range throws OverflowException.
            Min = (int)minMax.min;
            Max = (int)minMax.max;
        }

        protected override bool ReadInner(IniBase ini)
        {
            Min = ini.GetValue<int>("Min", 0);
            Max = ini.GetValue<int>("Max", 0);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("Min", Min);
            ini.SetValue("Max", Max);
            return true;
        }
    }
}
