/*
 * Copies a process model's MainPrgNo into PrgName, and its ProcessName and PartsNum into the same
 * fields of a new PipeProcessInfo.
 */
using GalleVio.SqlServerModel;
using GalleVio;

namespace EvlaTix.OperationForecastPlugin
{
    static class McProcessModelInfoMixin
    {
        public static PipeProcessInfo ToProcessInfo(this GalleVio.McProcessModelInfo src) =>
            new PipeProcessInfo
            {
                PrgName = src.MainPrgNo,
                ProcessName = src.ProcessName,
                PartsNum = src.PartsNum
            };
    }
}
