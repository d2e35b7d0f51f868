namespace EvlaTix.HighSpeedSamplingPlugin
{
    /// <summary>
    /// The wizard's steps, in their order: the step an edit starts at (EditSeq.StartEdit, EditCtrl.Navigate)
    /// </summary>
    public enum EditType
    {
        ProcessSelect,
        PathSelect,
        SamplingSetting,
        ThresholdSetting,
    }
}
