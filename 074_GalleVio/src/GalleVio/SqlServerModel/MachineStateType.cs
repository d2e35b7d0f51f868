namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 機械状態の種類です。
    /// </summary>
    public enum MachineStateType
    {
        /// <summary>
        /// 不明
        /// </summary>
        None = 0,

        /// <summary>
        /// 生産開始(機械運転開始)。
        /// </summary>
        Started = 1,

        /// <summary>
        /// 抜け検知。
        /// </summary>
        Exit = 2,
    }
}
