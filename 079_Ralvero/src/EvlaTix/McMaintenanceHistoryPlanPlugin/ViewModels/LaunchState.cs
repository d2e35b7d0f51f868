namespace EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels
{
    /// <summary>How far an accident's repair or an inspection has gone</summary>
    public enum LaunchState
    {
        None,
        Scheduled,
        NotStarted,
        Started,
        Completed,
        Abnormal,
    }
}
