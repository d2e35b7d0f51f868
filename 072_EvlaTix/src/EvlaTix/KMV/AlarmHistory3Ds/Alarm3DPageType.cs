using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.KMV.AlarmHistory3Ds
{
    /// <summary>
    /// 3Dアラーム履歴画面内のページ
    /// </summary>
    public enum Alarm3DPageType
    {
        /// <summary>
        /// 工作機械選択画面
        /// </summary>
        McSelect,

        /// <summary>
        /// 3Dモデルのアラーム履歴表示画面
        /// </summary>
        View3D,

        // The same pages under the names the sequence and the form use
        MachineSelect = McSelect, Alarm3dMcSelect = McSelect, Alarm3dConfigSelect = View3D
    }
}
