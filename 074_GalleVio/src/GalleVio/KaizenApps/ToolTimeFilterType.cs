namespace GalleVio.KaizenApps
{
    /// <summary>
    /// Grouping key for tool times, by process name or by program name.
    /// </summary>
    public enum ToolTimeFilterType
    {
        ProcessName = 0,
        ProgramName = 1,
        // other names of the members above (the Kaizen app names them so): by the process, by the program number
        Process = ProcessName,
        ByNo = ProgramName,
    }
}
