using System.Linq;
using EvlaTix.KMVL.KaizenApps;
using GalleVio;

namespace EvlaTix.KaizenApp
{
    internal partial class KaizenStepSeq
    {
        /// <summary>
        /// The step after step 2A for the graph chosen there: a machining centre's potential goes to its potential by
        /// process; the alarms (which step 2B does not break down: GraphDatas.GetStep2BData)
        /// and another machine's potential to step 2C, by alarm (Step2CData) or by process (GetStep2CData); anything else to
        /// step 2B. Step 2C goes on from a welder's alarm to the welder alarm step (GetNextView).
        /// </summary>
        private KaizenStepType GetStep2ANextType(GraphDataType type)
        {
            var mc = CurrentMcs.FirstOrDefault();
            if ((type == GraphDataType.Potential || type.IsPotentialType()) && mc != null && mc.MajorType.IsMc())
                return KaizenStepType.Step2B_P;
            if (type == GraphDataType.VisualAlarm || type.IsPotentialType())
                return KaizenStepType.Step2C;
            return KaizenStepType.Step2B;
        }

        /// <summary>The tools can be exported when the first selected machine keeps a tool table (a machining centre)</summary>
        public bool CanExportToolInfo() => CurrentMcs.FirstOrDefault()?.MajorType.ToolSupport() ?? false;
    }
}
