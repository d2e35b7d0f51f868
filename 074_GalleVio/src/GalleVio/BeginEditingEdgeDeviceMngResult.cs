using System.Collections.Generic;

namespace GalleVio
{
    /// <summary>
    /// EdgeDeviceMngの編集開始の返答値
    /// </summary>
    public class BeginEditingEdgeDeviceMngResult
    {
        /// <summary>
        /// セッションIDです。失敗した場合は IsEmpty の値が true になります。
        /// </summary>
        public RemoteSessionId SessionId { get; set; }

        /// <summary>
        /// 設定が正常に登録されたMCのIDリスト。
        /// </summary>
        public List<string> TargetIds { get; set; } = new List<string>();

        /// <summary>
        /// ロックに失敗したデータ群のMCIDリスト。
        /// （Keyがmc_id、Valueがロック成功ならfalse・失敗ならtrue。）
        /// </summary>
        public Dictionary<string, bool> IdAndIsErrorByLocked { get; set; } = new Dictionary<string, bool>();
    }
}
