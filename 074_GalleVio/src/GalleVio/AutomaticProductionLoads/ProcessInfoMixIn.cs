namespace GalleVio.AutomaticProductionLoads
{
    public static class ProcessInfoMixIn
    {
        /// <summary>The same part, process and main program</summary>
        public static bool EqualsInfo(this IProcessInfo info, IProcessInfo other)
            => other != null && info.PartsNum == other.PartsNum && info.ProcessName == other.ProcessName && info.MainProgramName == other.MainProgramName;
    }
}
