using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolConsultings
{
    /// <summary>
    /// 切削相談の状態を内部ステート番号コードを基に表す列挙体
    /// </summary>
    public enum ToolConsultingState
    {
        /// <summary>
        /// 設定中
        /// </summary>
        [KeyValue("Name", 1)]
        Setting,

        /// <summary>
        /// 配信待ち
        /// </summary>
        [KeyValue("Name", 2)]
        ShareWait,

        /// <summary>
        /// 相談中
        /// </summary>
        [KeyValue("Name", 3)]
        Consulting,

        /// <summary>
        /// 相談回答済
        /// </summary>
        [KeyValue("Name", 4)]
        Proposed,

        /// <summary>
        /// トライ実施中
        /// </summary>
        [KeyValue("Name", 5)]
        Trial,

        /// <summary>
        /// トライ実施済
        /// </summary>
        [KeyValue("Name", 6)]
        Tried,

        /// <summary>
        /// 完了
        /// </summary>
        [KeyValue("Name", 7)]
        Completed,
        // Members the callers name (declared as their union).
        [KeyValue("Name", "Consigned")]
        Consigned = 7,
        [KeyValue("Name", "Turnback")]
        Turnback = 8,
        [KeyValue("Name", "Evaluated")]
        Evaluated = 9,
        [KeyValue("Name", "Processing")]
        Processing = 10,
        [KeyValue("Name", "Consulted")]
        Consulted = 11,
        [KeyValue("Name", "提案準備中")]
        提案準備中 = 12,
        // The consulting page names the same seven states, last first: its names are aliases of them
        [KeyValue("Name", 6)]
        Started = Tried,
        [KeyValue("Name", 5)]
        Approved = Trial,
        [KeyValue("Name", 4)]
        Responded = Proposed,
        [KeyValue("Name", 3)]
        Shared = Consulting,
        [KeyValue("Name", 2)]
        Requested = ShareWait,
        [KeyValue("Name", 1)]
        Unrequested = Setting,
    }
}
