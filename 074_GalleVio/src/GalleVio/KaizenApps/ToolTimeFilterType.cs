namespace GalleVio.KaizenApps
{
    /// <summary>
    /// Grouping key for tool times, by process name or by program name.
    /// </summary>
    public enum ToolTimeFilterType
    {
        ProcessName = 0,
        ProgramName = 1,
    }
}
