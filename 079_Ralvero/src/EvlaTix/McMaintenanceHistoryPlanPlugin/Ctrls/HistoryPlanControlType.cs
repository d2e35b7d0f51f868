namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls
{
    /// <summary>The view the screen shows the history and plan in</summary>
    public enum HistoryPlanControlType
    {
        Table,
        Calendar,
        /// <summary>The form's name for the calendar (the plan by date)</summary>
        Plan = Calendar,
    }
}
