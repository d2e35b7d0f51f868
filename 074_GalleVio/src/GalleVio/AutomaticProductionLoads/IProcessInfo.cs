/*
 * Read-only part number, process name and main program name identifying one process.
 */
using Ralvero.Common.Data;

namespace GalleVio.AutomaticProductionLoads
{
    /// <summary>
    /// 品番、工程、メインプログラム名
    /// </summary>
    public interface IProcessInfo
    {
        string PartsNum { get; }
        string ProcessName { get; }
        string MainProgramName { get; }
    }
}
