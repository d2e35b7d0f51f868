namespace EvlaTix.OperationForecastPlugin
{
    /// <summary>The kind of a row of the work schedule (WorkScheduleInfo)</summary>
    public enum WorkType
    {
        Work,
        ProcessEnd,
        /// <summary>A maintenance request is work on the machine: it reads as Work</summary>
        MtRequest = Work,
    }
}
