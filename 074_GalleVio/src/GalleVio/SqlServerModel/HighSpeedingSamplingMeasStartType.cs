namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 高サンプリング測定の測定開始トリガの種類です。
    /// </summary>
    public enum HighSpeedingSamplingMeasStartType
    {
        /// <summary>
        /// 評価対象とする開始位置指令行の最初の行より▲○行前 
        /// </summary>
        BeforeStartRow = 0,

        /// <summary>
        /// 評価対象の指定行目
        /// </summary>
        InnerRow = 1,

        BeforeFirst = BeforeStartRow,

        SettingRangeFirst = InnerRow,
    }
}
