using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// バーコード文字列種別を表す列挙体
    /// </summary>
    public enum BarcodeTextType
    {
        /// <summary>
        /// 氏名
        /// </summary>
        [KeyValue("Prefix", "%")]
        [KeyValue("IsMatchAll", false)]
        PersonId,

        /// <summary>
        /// 作業内容
        /// </summary>
        [KeyValue("Prefix", "")]
        [KeyValue("IsMatchAll", false)]
        WorkId,

        /// <summary>
        /// 設定号機
        /// </summary>
        [KeyValue("Prefix", "%%S")]
        [KeyValue("IsMatchAll", false)]
        McId,

        /// <summary>
        /// 計画項目
        /// </summary>
        [KeyValue("Prefix", "%%PLAN")]
        [KeyValue("IsMatchAll", false)]
        PlanId,

        /// <summary>
        /// 生産数
        /// </summary>
        [KeyValue("Prefix", "%%COUNT")]
        [KeyValue("IsMatchAll", false)]
        Count,

        /// <summary>
        /// 作業開始
        /// </summary>
        [KeyValue("Prefix", "%%START")]
        [KeyValue("IsMatchAll", true)]
        Start,

        /// <summary>
        /// 作業終了
        /// </summary>
        [KeyValue("Prefix", "%%EXIT")]
        [KeyValue("IsMatchAll", true)]
        Exit,

        /// <summary>
        /// 加工不良発生種別
        /// </summary>
        [KeyValue("Prefix", "%%NG")]
        [KeyValue("IsMatchAll", true)]
        Ng,

        /// <summary>
        /// ストア情報初期化
        /// </summary>
        [KeyValue("Prefix", "%%RESET-ALL")]
        [KeyValue("IsMatchAll", true)]
        ResetAll,

        /// <summary>
        /// 作業内容情報初期化
        /// </summary>
        [KeyValue("Prefix", "%%RESET-WID")]
        [KeyValue("IsMatchAll", true)]
        ResetWorkId,

        /// <summary>
        /// 氏名情報初期化
        /// </summary>
        [KeyValue("Prefix", "%%RESET-PID")]
        [KeyValue("IsMatchAll", true)]
        ResetPersonId,

        /// <summary>
        /// 消耗品名
        /// </summary>
        [KeyValue("Prefix", "")]
        [KeyValue("IsMatchAll", false)]
        ToolId,

        /// <summary>
        /// [ろう付]部品コード
        /// </summary>
        [KeyValue("Prefix", "")]
        [KeyValue("IsMatchAll", false)]
        PartCode,

        /// <summary>
        /// 一時停止
        /// </summary>
        [KeyValue("Prefix", "%%PAUSE")]
        [KeyValue("IsMatchAll", true)]
        Pause,

        /// <summary>
        /// 再開
        /// </summary>
        [KeyValue("Prefix", "%%RESUME")]
        [KeyValue("IsMatchAll", true)]
        Resume
    }
}
