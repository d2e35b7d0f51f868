namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    /// <summary>
    /// The graph's drill level: the whole, a factory, a building, a line (ForecastGraphFilterTypeMixin steps through them)
    /// </summary>
    internal enum ForecastGraphFilterType
    {
        None,
        Factory,
        Building,
        LineName,
    }

    /// <summary>
    /// The graph over the months, or one month's machines
    /// </summary>
    internal enum AutoForecastGraphType
    {
        Monthly,
        SingleMonth,
    }
}
