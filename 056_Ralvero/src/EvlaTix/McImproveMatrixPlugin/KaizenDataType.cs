namespace EvlaTix.McImproveMatrixPlugin
{
    /// <summary>
    /// The Kaizen app's data a matrix column opens (the columns' Tag; None for a column that opens none)
    /// </summary>
    enum KaizenDataType
    {
        None,
        ToolPotential,
        PauseTime,
        ChipRemovePauseTime,
        EqualizePotential,
        TapPotential,
    }
}
