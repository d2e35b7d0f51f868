/*
 * States of a chip-fragmentation auto-tune run; several names alias one value, so TuneEnd,
 * FinOrStop, Completed and CancelDone all equal 5 and cannot be told apart.
 */
namespace GalleVio.ChipFragmentationPrgs
{
    public enum ChipFragAutoTuneState
    {
        Ini = 0,
        None = Ini,
        StartWaiting = 1,
        MacroWaiting = 2,
        MeasWaiting = 3,
        Measuring = 4,
        Monitoring = Measuring,
        TuneEnd = 5,
        FinOrStop = TuneEnd,
        Completed = TuneEnd,
        CancelDone = TuneEnd,
        Abort = 6,
        Aborted = Abort,
        Error = 7,
        WarnTimeout = Error,
        /// <summary>Prepared, not started yet</summary>
        Ready = 8,
    }
}
