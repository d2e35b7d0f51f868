namespace GalleVio.AutomaticProductionLoads
{
    /// <summary>
    /// One row of a production schedule: part number, process and main program (a dictionary key of ScheduleDataList)
    /// </summary>
    public class ScheduleDataKey : IProcessInfo
    {
        public string PartsNum { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainProgramName { get; set; } = "";

        public override bool Equals(object obj) => obj is ScheduleDataKey other && this.EqualsInfo(other);
        public override int GetHashCode() => this.GetInfoHashCode();
    }
}
