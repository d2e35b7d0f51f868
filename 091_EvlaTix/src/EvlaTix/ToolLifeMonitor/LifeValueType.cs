namespace EvlaTix.ToolLifeMonitor
{
    /// <summary>The value a tool's life is shown in (each has its own graph thresholds)</summary>
    public enum LifeValueType
    {
        Percent,
        CountValue,
        MinuteValue,
        CutForce,
        CutForceDist,
    }

    /// <summary>Where a tool's life limit falls against one process</summary>
    internal enum ToolLifeStateType
    {
        NoLimitOver,
        LimitOverInProcess,
        AlreadyLimitOver,
    }
}
