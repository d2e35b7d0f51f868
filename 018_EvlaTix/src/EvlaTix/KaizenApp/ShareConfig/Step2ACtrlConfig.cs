/*
 * Stores step 2A's selections: the graph data type, machine id, pause aggregation type, stop graph
 * layout and stop graph value. Its flow writes them in that order and reads them back through the
 * same flow, without calling the StepCtrlConfig base.
 */
using Ralvero.Common.Data;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KMVL.KaizenApps;

namespace EvlaTix.KaizenApp.ShareConfig
{
    internal partial class Step2ACtrlConfig : StepCtrlConfig
    {
        public GraphDataType SelectedGraphType { get; set; }

        public PauseAggregateType SelectedPauseAggregateType { get; set; }

        public StopGraphType SelectedStopGraphType { get; set; }

        public StopGraphValueType SelectedStopGraphValue { get; set; }

        private IniFlow<Step2ACtrlConfig> Flow
        {
            get
            {
                var f = new IniFlow<Step2ACtrlConfig>(this);
                f.Add(x => x.SelectedGraphType);
                // Passes the same empty string that the property in the second partial declaration
                // is initialized with.
                f.Add(x => x.SelectedMcId, "");
                f.Add(x => x.SelectedPauseAggregateType);
                
                f.Add(x => x.SelectedStopGraphType);
                f.Add(x => x.SelectedStopGraphValue);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }   
    }

    partial class Step2ACtrlConfig
    {
        public string SelectedMcId { get; set; } = "";
    }
}
