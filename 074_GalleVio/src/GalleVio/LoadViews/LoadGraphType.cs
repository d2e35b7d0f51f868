namespace GalleVio.LoadViews
{
    /// <summary>
    /// Load view graph kinds, with the member name spelled as it stands.
    /// </summary>
    public enum LoadGraphType
    {
        OperationAggeregate = 0,
        Operation = 1,
        TimeChart = 2,
        Load = 3,
        Volume = 4,
        /// <summary>The load result with both of its graphs to choose from (the time chart first)</summary>
        Both = 5,
        Timechart = TimeChart,
        /// <summary>The time chart: the name the operation tiles' menu gives it</summary>
        Time = TimeChart,
        /// <summary>The operation aggregate is drawn as bars: the name its view checks</summary>
        Bar = OperationAggeregate,
        /// <summary>The time chart: the name a time chart's share file opens it with</summary>
        Sequencial = TimeChart,
    }
}
