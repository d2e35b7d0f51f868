namespace GalleVio.TransferRobots
{
    /// <summary>
    /// 搬送ロボ制御区分の種類です。
    /// </summary>
    public enum TransferRobotControlType
    {
        /// <summary>
        /// リンク制御停止指令
        /// </summary>
        StopLink = 0,

        /// <summary>
        /// スキップ指令
        /// </summary>
        Skip = 1,

        /// <summary>
        /// 工程中のスキップ要求対応
        /// </summary>
        SkipMcWhenProcess = 2,
        // the names the viewer's robot control uses
        LinkDisable = StopLink,
        CurrentWorkSkip = Skip,
        TargetMcSkip = SkipMcWhenProcess,
        // the names the logger's link uses
        ActionSkip = Skip,
        ProcessSkip = SkipMcWhenProcess,
    }
}
