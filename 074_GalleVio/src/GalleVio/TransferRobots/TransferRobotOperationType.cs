namespace GalleVio.TransferRobots
{
    /// <summary>
    /// 搬送ロボの動作状態の種類です。
    /// </summary>
    public enum TransferRobotOperationType
    {
        /// <summary>
        /// (値なし)
        /// </summary>
        None = 0,

        /// <summary>
        /// リンク制御：加工機化工再ロード指令（一般公開）
        /// </summary>
        Link_DoOperation = 1,

        /// <summary>
        /// リンク制御：機械工程待機位置帰還指令（一般公開）
        /// </summary>
        Link_Standby = 2,

        /// <summary>
        /// リンク制御：充電スポット帰還指令（一般公開）
        /// </summary>
        Link_Charging = 3,

        /// <summary>
        /// エラー停止
        /// </summary>
        ErrorStop = 4,

        /// <summary>
        /// リンク制御停止機能
        /// </summary>
        NoLinkage = 5,

        /// <summary>
        /// 機械 OFF.
        /// </summary>
        MachineryOff = 6,

        /// <summary>
        /// タブレット電源OFF　→ タブレットと有線で接続中のみに検査用とする
        /// </summary>
        TabletPowerOff = 7,
        /// <summary>The logger lost the robot's connection (or stopped)</summary>
        ConnectionError = 8,
        Offline = ConnectionError,
        /// <summary>The logger's link runs by hand (no link sequence of its own)</summary>
        Manual = 9,
    }
}
