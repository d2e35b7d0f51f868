namespace LoggerAdminFuncs
{
    class OpcServerStartUp : StartUp
    {
        protected override string TaskName => "KOM-MICS OpcServer";
    }
}
