using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolConsultings
{
    /// <summary>
    /// 切削相談トライ状態を表す列挙体。
    /// </summary>
    public enum ToolConsultingTrialState
    {
        /// <summary>
        /// 未定義
        /// </summary>
        [KeyValue("Name", "")]
        [KeyValue("IsTrial", false)]
        [KeyValue("IsTried", false)]
        None = 0,

        /// <summary>
        /// 進行中
        /// </summary>
        [KeyValue("Name", 1)]
        [KeyValue("IsTrial", true)]
        [KeyValue("IsTried", false)]
        Doing = 1,

        /// <summary>
        /// サンプル追加
        /// </summary>
        [KeyValue("Name", 2)]
        [KeyValue("IsTrial", true)]
        [KeyValue("IsTried", false)]
        AddSample = 2,

        /// <summary>
        /// 次回追加提案
        /// </summary>
        [KeyValue("Name", 3)]
        [KeyValue("IsTrial", true)]
        [KeyValue("IsTried", false)]
        NextProposal = 3,

        /// <summary>
        /// 不採用
        /// </summary>
        [KeyValue("Name", 4)]
        [KeyValue("IsTrial", false)]
        [KeyValue("IsTried", true)]
        NotAdopted = 4,

        /// <summary>
        /// 採用
        /// </summary>
        [KeyValue("Name", 5)]
        [KeyValue("IsTrial", false)]
        [KeyValue("IsTried", true)]
        Adopted = 5,
        // Members the callers name (declared as their union).
        [KeyValue("Name", "試作品")]
        [KeyValue("IsTrial", false)]
        [KeyValue("IsTried", false)]
        試作品 = 6,
        // The trial view's name of the client's request for a next proposal (its Next proposal button)
        [KeyValue("Name", 3)]
        [KeyValue("IsTrial", true)]
        [KeyValue("IsTried", false)]
        Proposed = NextProposal,
        // The trial view's name of the adopted trial (its proposed tool is then registered to the machine)
        [KeyValue("Name", 5)]
        [KeyValue("IsTrial", false)]
        [KeyValue("IsTried", true)]
        Decided = Adopted,
        [KeyValue("Name", "Share2 Mc CD Logger S")]
        [KeyValue("IsTrial", false)]
        [KeyValue("IsTried", false)]
        Share2McCDLoggerS = 9,
    }
}
