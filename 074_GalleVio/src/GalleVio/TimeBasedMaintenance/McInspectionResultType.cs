namespace GalleVio.TimeBasedMaintenance
{
    /// <summary>
    /// 機械点検結果の種類です。
    /// </summary>
    public enum McInspectionResultType
    {
        /// <summary>
        /// 未入力
        /// </summary>
        None = 0,

        /// <summary>
        /// OK
        /// </summary>
        Ok = 1,

        /// <summary>
        /// NG
        /// </summary>
        Ng = 2,
    }
}
