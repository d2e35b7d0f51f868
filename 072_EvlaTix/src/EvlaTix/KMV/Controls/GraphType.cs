namespace EvlaTix.KMV.Controls
{
    /// <summary>The kinds of graph the history search's graph tab draws (names: "CuttingCondGraphCtrl" section)</summary>
    public enum GraphType
    {
        Point,
        Line,
        Pie,
        Pareto,
        Trend,
        Bubble,
    }
}
