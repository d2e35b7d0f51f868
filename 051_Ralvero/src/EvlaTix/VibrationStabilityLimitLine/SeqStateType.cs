namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// The state MainSeq is in: the list of measurements, a measurement (new, or a saved result), the limit line
    /// </summary>
    public enum SeqStateType
    {
        MeasDataList,
        Meas,
        LimitLine,
    }

    /// <summary>
    /// A screen MainForm shows for one state: it is handed the sequence and told of each change of state
    /// </summary>
    internal interface IStabilityForm
    {
        MainSeq Seq { get; set; }

        void StateChangeAction(StateChangeEventArgs args);
    }
}
