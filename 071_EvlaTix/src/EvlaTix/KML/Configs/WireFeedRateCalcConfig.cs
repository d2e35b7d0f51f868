/*
 * Stores a calibration table of (current, wire feed rate) points as a list of itself, and
 * interpolates a feed rate for a given current. The IniFlow runs two actions in order. The first
 * reads "Count" and rebuilds the list, or writes the current Count. The second binds one
 * "Current.i" and one "WireFeedRate.i" key per item. Validate removes duplicate currents, sorts by
 * current and clamps each item.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KML.Configs
{
    public class WireFeedRateCalcConfig : List<WireFeedRateCalcItemConfig>
    {
        private IniFlow<WireFeedRateCalcConfig> Flow { get; }

        public WireFeedRateCalcConfig()
        {
            Flow = new IniFlow<WireFeedRateCalcConfig>(this);
            // This step must come first, because the second action's loop depends on Count.
            // Initialize receives the stored count and a factory that makes empty items.
            Flow.AddAction(() =>
            {
                var count = Flow.Ini.GetValue("Count", 0);
                this.Initialize<WireFeedRateCalcItemConfig>(count,
                    (int i) => new WireFeedRateCalcItemConfig());
            },
                () =>
                {
                    Flow.Ini.SetValue("Count", Count);
                });
            // Keys are suffixed by position, for example Current.0 and WireFeedRate.0 for the
            // first point.
            Flow.AddAction(() =>
            {
                for (var i = 0; i < Count; i++)
                {
                    // The for variable is shared across iterations, so each lambda needs its own
                    // copy of the index. Otherwise every binding would use the final value of i.
                    var index = i;
                    Flow.Add(x => this[index].Current, $"{nameof(WireFeedRateCalcItemConfig.Current)}.{i}", 0.0);
                    Flow.Add(x => this[index].WireFeedRate, $"{nameof(WireFeedRateCalcItemConfig.WireFeedRate)}.{i}", 0.0);
                }
            });
        }

        /// <summary>
        /// An empty table gives 0. Otherwise the currents are the x values and the rates the y
        /// values, in list order, which Validate leaves sorted by current.
        /// </summary>
        public double CalcWireFeedRate(double currect)
        {
            if (Count <= 0)
            {
                return 0;
            }

            return Interpolation.Find(
                this.Select(x => x.Current).ToList(),
                this.Select(x => x.WireFeedRate).ToList(),
                currect);
        }

        public bool Write(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public bool Read(IniBase ini)
        {
            return Flow.Read(ini);
        }

        public void Validate()
        {
            // Points sharing a Current collapse to one, then the rest are sorted ascending and
            // replace the list contents.
            var order =
                this.Distinct((x, y) => x.Current.Equals(y.Current)).OrderBy(x => x.Current).ToList();
            Clear();
            AddRange(order);
            foreach (var item in this)
            {
                item.Validate();
            }
        }
    }

    public class WireFeedRateCalcItemConfig
    {
        public double Current { get; set; }

        public double WireFeedRate { get; set; }

        /// <summary>
        /// Both ranges span 0 to 999 in steps of 0.0001.
        /// </summary>
        public static Range<double> CurrentRange => Range.New(0, 999, 0.0001);

        public static Range<double> WireFeedRateRange => Range.New(0, 999, 0.0001);

        public void Validate()
        {
            Current = CurrentRange.ValidateValue(Current);
            WireFeedRate = WireFeedRateRange.ValidateValue(WireFeedRate);
        }

        /// <summary>
        /// A fresh item with both values NaN on every access.
        /// </summary>
        public static WireFeedRateCalcItemConfig NaN => new WireFeedRateCalcItemConfig
        {
            Current = double.NaN,
            WireFeedRate = double.NaN
        };

        public string CurrentStr
        {
            get { return Current.ToString("", ""); }
            // Text that does not convert becomes NaN.
            set { Current = value.ToDbl(double.NaN); }
        }
        public string WireFeedRateStr
        {
            get { return WireFeedRate.ToString("", ""); }
            set { WireFeedRate = value.ToDbl(double.NaN); }
        }
    }
}
