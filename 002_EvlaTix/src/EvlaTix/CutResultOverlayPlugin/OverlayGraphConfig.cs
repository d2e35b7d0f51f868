/*
 * Holds the overlay graph's Y-axis settings (automatic or fixed, with a lower and upper bound) and
 * reads and writes them through an INI object.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.CutResultOverlayPlugin
{
    /// <summary>
    /// オーバレイグラフ設定
    /// </summary>
    internal class OverlayGraphConfig : ConfigBase
    {
        /// <summary>
        /// Y軸最小値
        /// </summary>
        public double YMin { get; set; } = 0;
        /// <summary>
        /// Y軸開始自動判定
        /// </summary>
        public bool YAxisIsAuto { get; set; } = true;
        /// <summary>
        /// Y軸最大値
        /// </summary>
        public double YMax { get; set; } = 100;

        /// <summary>
        /// Gives a range of -99999999 to 99999999 for Y-axis input, as a new instance on each read.
        /// </summary>
        public Range<double> YAxisInputRange => new Range<double>(-99999999, 99999999);

        private IniFlow<OverlayGraphConfig> Flow
        {
            get
            {
                // Built anew on each access, pairing each property with its default (auto on, 0,
                // 100) so that reading and writing use the same set of keys.
                var result = new IniFlow<OverlayGraphConfig>(this);
                result.Add(x => x.YAxisIsAuto, true);
                result.Add(x => x.YMin, 0.0);
                result.Add(x => x.YMax, 100.0);
                return result;
            }
        }

        protected override bool ReadInner(IniBase ini)
            => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all)
            => Flow.Write(ini, all);
    }
}
