namespace EvlaTix.McImproveMatrixPlugin
{
    /// <summary>
    /// The value columns of the improvement matrix (DataForm's ValueClmSet), each read from a row by DgvValueTypeMixin
    /// </summary>
    enum DgvValueType
    {
        None,
        Volume,
        CycleTimeMed,
        ProductionLoad,
        ToolPotentialSum,
        LoadEqSum,
        TapFastRewindSum,
        AirCutSum,
        PauseTimeSum,
        ChipRemovePauseSum,
        ToolPotentialMed,
        LoadEqMed,
        TapFastRewindMed,
        AirCutMed,
        PauseTimeMed,
        ChipRemovePauseMed,
        ToolPotentialResultSum,
        LoadEqResultSum,
        TapFastRewindResultSum,
        ChipFragPrgCount,
        ChatterPotentialSum,
        ChatterPotentialMed,
        ChipFragmentPotentialSum,
        ChipFragmentPotentialMed,
    }
}
