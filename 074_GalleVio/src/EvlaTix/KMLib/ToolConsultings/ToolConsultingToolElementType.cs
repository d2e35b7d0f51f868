using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolConsultings
{
    /// <summary>
    /// 切削相談消耗品要素種別を表す列挙体。
    /// </summary>
    public enum ToolConsultingToolElementType
    {
        /// <summary>
        /// 未定義
        /// </summary>
        [KeyValue("Name", "")]
        None = 0,

        /// <summary>
        /// カッタ
        /// </summary>
        [KeyValue("Name", 5)]
        Cutter = 1,

        /// <summary>
        /// アダプタ
        /// </summary>
        [KeyValue("Name", 6)]
        Adaptor = 2,

        /// <summary>
        /// その他
        /// </summary>
        [KeyValue("Name", 7)]
        Other = 3
    }
}
