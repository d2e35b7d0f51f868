namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 高サンプリング測定の測定終了トリガの種類です。
    /// </summary>
    public enum HighSpeedingSamplingMeasEndType
    {
        /// <summary>
        /// 経過時間
        /// </summary>
        Time = 0,

        /// <summary>
        /// プログラム出力
        /// </summary>
        PgOut = 1,

        PuOut = PgOut,
    }
}
