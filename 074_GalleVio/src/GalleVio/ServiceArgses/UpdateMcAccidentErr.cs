namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 故障履歴更新結果の種類です。
    /// </summary>
    public enum UpdateMcAccidentErr
    {
        /// <summary>
        /// 処理完了
        /// </summary>
        None = 0,

        /// <summary>
        /// 使用ロック中
        /// </summary>
        Locked = 1,

        /// <summary>
        /// 同一IDの故障履歴データ無し
        /// </summary>
        NoExists = 2,

        /// <summary>
        /// 同一IDの故障履歴データ、発生日時が最新より前
        /// </summary>
        AlreadyStarted = 3,

        /// <summary>
        /// 同一IDの故障履歴データが最新
        /// </summary>
        AlreadyCompleted = 4,
    }
}
