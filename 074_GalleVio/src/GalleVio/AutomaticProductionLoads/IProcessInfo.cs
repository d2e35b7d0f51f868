using Ralvero.Common.Data;
using Ralvero.Data;
using Ralvero.Text;
using Ralvero.Win.Forms;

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
