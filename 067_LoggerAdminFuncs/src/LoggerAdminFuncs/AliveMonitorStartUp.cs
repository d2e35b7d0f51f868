namespace LoggerAdminFuncs
{
    /// <summary>
    /// Log-on task of the logger's alive monitor; Program creates it through the static Create.
    /// </summary>
    class AliveMonitorStartUp : LoggerStartUp
    {
        protected override string TaskName => base.TaskName + " AliveMonitor";

        public static new void Create(string exePath) => ((StartUp)new AliveMonitorStartUp()).Create(exePath);
    }
}
