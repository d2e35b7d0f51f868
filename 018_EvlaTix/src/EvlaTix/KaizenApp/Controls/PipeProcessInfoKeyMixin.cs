/*
 * Picks which string of a PipeProcessInfoKey labels a header for a given GraphDataType, as an
 * extension method callable on any key.
 */
using GalleVio;
using System;
using EvlaTix.KMVL.KaizenApps;

namespace EvlaTix.KaizenApp.Controls
{
    internal static class PipeProcessInfoKeyMixin
    {
        public static string Get2BHeaderStr(this PipeProcessInfoKey key, GraphDataType type)
        {
            switch(type)
            {
                case GraphDataType.Tact:
                case GraphDataType.EquipmentAllocationRate:
                case GraphDataType.EquipmentPartsLoadRatio:
                case GraphDataType.UnadjustedProcessingTime:
                case GraphDataType.OperationName:
                case GraphDataType.CountValPerProcessing:
                case GraphDataType.ProcessingPartsNum:
                    return key.ProcessDisplayStr;
                case GraphDataType.EquipmentNo:
                case GraphDataType.PartsNumber:
                case GraphDataType.ProcessNo:
                    // The equipment, parts and process-number types take PartsNum, ProcessNo
                    // included, rather than the process display string.
                    return key.PartsNum;
                default:
                    // Any type not listed here, including enum members added later, throws instead
                    // of falling back to a header.
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
    }
}
