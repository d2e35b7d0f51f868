namespace EvlaTix.ScheduleRegistrationPlugin
{
    /// <summary>The columns of a schedule CSV that the import reads (their names and default columns in CsvColumnTypeMixin)</summary>
    internal enum CsvColumnType
    {
        Order,
        ProcessName,
        StartDate,
        EndDate,
        MachineryName,
        PartsNum,
    }
}
