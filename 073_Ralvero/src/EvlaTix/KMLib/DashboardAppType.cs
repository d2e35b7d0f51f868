namespace EvlaTix.KMLib
{
    /// <summary>Kind of an app on the app dashboard</summary>
    public enum DashboardAppType
    {
        Default = 0,
        OperatingRateHistory,
        FactoriesComparison,
        OperationForecast,
        ToolLifeMonitor,
        ALARM,
        WebApp,
    }
}
