namespace GalleVio.AutomaticProductionLoads
{
    public static class ProcessInfoMixIn
    {
        /// <summary>The same part, process and main program</summary>
        public static bool EqualsInfo(this IProcessInfo info, IProcessInfo other)
            => other != null && info.PartsNum == other.PartsNum && info.ProcessName == other.ProcessName && info.MainProgramName == other.MainProgramName;

        /// <summary>A hash of the part, process and main program (equal for EqualsInfo)</summary>
        public static int GetInfoHashCode(this IProcessInfo info)
            => (info.PartsNum ?? "").GetHashCode() ^ (info.ProcessName ?? "").GetHashCode() ^ (info.MainProgramName ?? "").GetHashCode();

        /// <summary>The process is told by its main program (one is named)</summary>
        public static bool UseMainProgram(this IProcessInfo info) => !string.IsNullOrEmpty(info.MainProgramName);

        /// <summary>The schedule row of the part, process and main program</summary>
        public static ScheduleDataKey ToScheduleKey(this IProcessInfo info)
            => new ScheduleDataKey { PartsNum = info.PartsNum ?? "", ProcessName = info.ProcessName ?? "", MainProgramName = info.MainProgramName ?? "" };
    }
}
