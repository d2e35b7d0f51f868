using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 物体検知AI学習の対象とする判定結果の種類です。
    /// </summary>
    public enum ObjectAiLearnTagType
    {
        /// <summary>
        /// 通常ＮＧ
        /// </summary>
        Normal = 0,

        /// <summary>
        /// 光りすぎＮＧ
        /// </summary>
        Bright = 1,
    }
}
