namespace GalleVio.ChipFragmentationPrgs
{
    /// <summary>
    /// Numeric values are explicit; new states should take new numbers rather than renumber old
    /// ones.
    /// </summary>
    public enum ChipFragAutoTuneState
    {
        Ini = 0,
        StartWaiting = 1,
        MacroWaiting = 2,
        MeasWaiting = 3,
        Measuring = 4,
        TuneEnd = 5,
        FinOrStop = TuneEnd,
        Completed = TuneEnd,
        Abort = 6,
        Error = 7,
    }
}
