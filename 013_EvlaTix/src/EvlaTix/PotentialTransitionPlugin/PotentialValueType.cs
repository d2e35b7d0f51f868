namespace EvlaTix.PotentialTransitionPlugin
{
    /// <summary>The kinds of improvement potential of a cycle-time row (None: all of them together)</summary>
    public enum PotentialValueType
    {
        None,
        ToolPotential,
        LoadEqualize,
        TapFastExtraction,
        AirCutPotential,
        Positioner,
        Search40,
    }

    /// <summary>Which of a row's values is shown: the sum or the median</summary>
    public enum GraphValueType
    {
        Sum,
        Median,
        Med = Median,
    }
}
