namespace EvlaTix.KMLib
{
    /// <summary>
    /// Groups of <see cref="OperationType"/> the data contracts ask about.
    /// </summary>
    public static class OperationTypeMixIn
    {
        /// <summary>The machine stands stopped (a stop, planned or not)</summary>
        public static bool IsStop(this OperationType type) => type == OperationType.Stop || type == OperationType.PlanStop;

        /// <summary>The machine pauses within a process</summary>
        public static bool IsPause(this OperationType type) => type == OperationType.Pause;
    }
}
