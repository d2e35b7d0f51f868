/*
 * Turns one cycle-time history record and a chosen kaizen data type into a kaizen condition, then
 * has the viewer open the kaizen form with it. OpenKaizenForm calls both mapping methods while
 * building the condition. A type missing from either switch therefore throws before the viewer is
 * reached, and no form opens.
 */
using System;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.McImproveMatrixPlugin
{
    static class ToKaizenSeq
    {
        /// <summary>
        /// The machine ID and month come straight from the record. The pause-reason filter is
        /// switched on only for chip-removal pause time, which is what separates it from plain
        /// pause time.
        /// </summary>
        public static void OpenKaizenForm(CycleTimeAnalysisHistoryData data, KaizenDataType type)
        {
            // Null process, program and part names become empty strings so the key never holds
            // null.
            var cod = new KaizenCondition
            {
                McId = data.McId,
                StepType = KaizenDataTypeMixin.ToStepType(type),
                TargetDate = data.AggregateMonth.Date,
                TargetDataType = KaizenDataTypeMixin.ToGraphDataType(type),
                ProcessInfo = new PipeProcessInfoKey() { ProcessName = data.ProcessName ?? "", PrgName = data.MainProgramName ?? "", PartsNum = data.PartsNum ?? "" },
                PauseReasonFilterEnabled = type == KaizenDataType.ChipRemovePauseTime,
            };
            Program.Viewer.OpenKaizenForm(cod);
        }
    }

    static class KaizenDataTypeMixin
    {
        public static KaizenStepType ToStepType(this KaizenDataType type)
        {
            switch (type)
            {
                case KaizenDataType.ToolPotential:
                case KaizenDataType.PauseTime:
                case KaizenDataType.ChipRemovePauseTime:
                    return KaizenStepType.OperationSituation;

                case KaizenDataType.EqualizePotential:
                case KaizenDataType.TapPotential:
                    return KaizenStepType.ProcessCapability;
            }

            // Any type not listed here has no step and throws, so a new KaizenDataType needs a
            // case here and in ToGraphDataType.
            throw new ArgumentOutOfRangeException(nameof(type), type, null);
        }

        /// <summary>
        /// Both pause kinds map to the same PauseTime graph, so in the condition they differ only
        /// by the pause-reason filter set in OpenKaizenForm.
        /// </summary>
        public static GraphDataType ToGraphDataType(this KaizenDataType type)
        {
            switch (type)
            {
                case KaizenDataType.ToolPotential: return GraphDataType.ImpPotential;
                case KaizenDataType.EqualizePotential: return GraphDataType.EqualizePotential;
                case KaizenDataType.TapPotential: return GraphDataType.TapFastRewindPotential;
                case KaizenDataType.PauseTime:
                case KaizenDataType.ChipRemovePauseTime:
                    return GraphDataType.PauseTime;
            }
            throw new ArgumentOutOfRangeException(nameof(type), type, null);
        }
    }
}
