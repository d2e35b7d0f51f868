namespace GalleVio.LoadViews
{
    /// <summary>
    /// Values are explicit and dense from 0 to 19; groups added later take the next numbers.
    /// </summary>
    public enum LoadAggregateType
    {
        Week = 0,
        Day = 1,
        /// <summary>Per day: the name the operation tiles' menu gives it</summary>
        Days = Day,
        Hour = 2,
        Tool = 3,
        Prg = 4,
        ToolAndPrg = 5,
        Err = 6,
        Pause = 7,
        PausePrg = 8,
        Month = 9,

        OperationAggregateDay = 10,
        DayNightShift = 11,

        CutTimePrgMonth = 12,
        CutTimePrgWeek = 13,

        ToolProcess = 14,
        ToolProgramName = 15,
        PauseReasonProcess = 16,
        PauseReasonProgramName = 17,
        SubProcessPrgName = 18,
        SubProcessProcessName = 19,
        /// <summary>No aggregation: the recorded samples</summary>
        RawData = 20,

        /// <summary>The cut result's views: by program, by tool, by alarm</summary>
        CUTPGM = 20,
        CUTTOOL = 21,
        CUTERR = 22,

        /// <summary>The operation aggregate's kinds: the whole period as one bar (Unknown), by program (PRG, an alias of Prg),
        /// cutting time by program and day or period, pause reasons (alias of Pause), pause reasons by program (alias of PausePrg)</summary>
        Unknown = -1,
        PRG = Prg,
        DayCutPRG = 23,
        PeriodCutPRG = 24,
        PauseReason = Pause,
        PRGPauseReason = PausePrg,
    }
}
