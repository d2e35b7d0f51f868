/*
 * Holds one graph axis setting, either automatic or fixed to a Min–Max range, and reads or writes
 * it through one property list shared by ReadInner and WriteInner.
 */
using Ralvero.Common.Data;

namespace EvlaTix.KMV.HistoryDataSearches
{
    /// <summary>A graph axis: automatic, or fixed between Min and Max</summary>
    public class GraphScaleConfig : ConfigBase
    {
        public bool IsAutoScale { get; set; } = true;
        public double Min { get; set; }
        public double Max { get; set; }
        /// <summary>
        /// These are read-only mirrors, so changing Min or Max changes them too.
        /// </summary>
        public double Minimum => Min;
        public double Maximum => Max;

        public new GraphScaleConfig Clone() => (GraphScaleConfig)base.Clone();

        /// <summary>
        /// A new list is built around this instance on each access, so reading and writing always
        /// cover the same three properties.
        /// </summary>
        private IniFlow<GraphScaleConfig> Flow
        {
            get
            {
                var ret = new IniFlow<GraphScaleConfig>(this);
                ret.Add(x => x.IsAutoScale, true);
                ret.Add(x => x.Min, 0.0);
                ret.Add(x => x.Max, 0.0);
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
