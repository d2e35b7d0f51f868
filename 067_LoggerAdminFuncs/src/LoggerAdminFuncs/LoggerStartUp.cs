namespace LoggerAdminFuncs
{
    class LoggerStartUp : StartUp
    {
        protected override string TaskName => "KOM-MICS Logger";
    }
}
