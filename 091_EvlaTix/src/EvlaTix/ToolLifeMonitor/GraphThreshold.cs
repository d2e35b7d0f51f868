/*
 * Holds a graph's change and pre-change thresholds and saves or loads them through an IniFlow
 * built once in the constructor, with defaults of 80 and 70.
 */
using Ralvero.Common.Data;

namespace EvlaTix.ToolLifeMonitor
{
    class GraphThreshold : ConfigBase
    {
        public int ChangeThreshold { get; set; }

        private IniFlow<GraphThreshold> Flow { get; }

        public int PreChangeThreshold { get; set; }

        public GraphThreshold()
        {
            Flow = new IniFlow<GraphThreshold>(this);
            Flow.Add(x => x.ChangeThreshold, 80);
            Flow.Add(x => x.PreChangeThreshold, 70);
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// No checks are made here, so any pair of integers is kept as it is.
        /// </summary>
        public override void Validate()
        {

        }
    }
}
