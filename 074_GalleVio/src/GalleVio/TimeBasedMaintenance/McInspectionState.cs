namespace GalleVio.TimeBasedMaintenance
{
    /// <summary>
    /// 機械点検の状態の種類です。
    /// </summary>
    public enum McInspectionState
    {
        /// <summary>
        /// 予定
        /// </summary>
        Scheduled = 0,

        /// <summary>
        /// 開始
        /// </summary>
        Started = 1,

        /// <summary>
        /// 完了
        /// </summary>
        Completed = 2,

        /// <summary>
        /// 異常
        /// </summary>
        Abnormal = 3,
    }
}
