namespace GalleVio.TransferRobots
{
    /// <summary>
    /// 搬送ロボ機械I/O試験実行状態の種類です。
    /// </summary>
    public enum TransferRobotMcIoTestResultState
    {
        /// <summary>
        /// 未実行
        /// </summary>
        None = 0,

        /// <summary>
        /// 試験完了
        /// </summary>
        Completed = 1,

        /// <summary>
        /// エラー発生
        /// </summary>
        Error = 2,
        Ok = Completed,
        NG = Error,
    }
}
