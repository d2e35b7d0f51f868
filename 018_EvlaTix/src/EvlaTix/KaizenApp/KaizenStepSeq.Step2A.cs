using System.Linq;
using EvlaTix.KMVL.KaizenApps;
using GalleVio;

namespace EvlaTix.KaizenApp
{
    internal partial class KaizenStepSeq
    {
        /// <summary>
        /// The step after step 2A for the graph chosen there: a machining centre's potential goes to its potential by
        /// process, the stop work time to its summary, a welder's alarms to the welder alarm step, anything else to
        /// step 2B.
        /// </summary>
        private KaizenStepType GetStep2ANextType(GraphDataType type)
        {
            var mc = CurrentMcs.FirstOrDefault();
            if ((type == GraphDataType.Potential || type.IsPotentialType()) && mc != null && mc.MajorType.IsMc())
                return KaizenStepType.Step2B_P;
            if (type == GraphDataType.StopWorkerWorkingTime)
                return KaizenStepType.StopWorkTimeSummry;
            if (type == GraphDataType.VisualAlarm && mc != null && mc.MajorType.IsWelderGroup())
                return KaizenStepType.Step3WelderAlarm;
            return KaizenStepType.Step2B;
        }

        /// <summary>The tools can be exported when the first selected machine keeps a tool table (a machining centre)</summary>
        public bool CanExportToolInfo() => CurrentMcs.FirstOrDefault()?.MajorType.ToolSupport() ?? false;
    }
}
