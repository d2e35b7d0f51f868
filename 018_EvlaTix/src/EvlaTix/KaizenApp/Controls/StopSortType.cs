namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>How the stop work time graph sums the stops: per month, changeovers, work changes</summary>
    public enum StopSortType
    {
        SumMonth,
        Changeover,
        WorkChange,
    }
}
