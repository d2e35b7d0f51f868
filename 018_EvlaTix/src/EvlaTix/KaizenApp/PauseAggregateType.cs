namespace EvlaTix.KaizenApp
{
    /// <summary>What the pause times of step 2A are summed by: the pause reason or the tool</summary>
    public enum PauseAggregateType
    {
        PauseReason,
        ToolNum,
    }
}
