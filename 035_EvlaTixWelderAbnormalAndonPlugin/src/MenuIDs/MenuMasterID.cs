namespace EvlaTix.MenuIDs
{
    /// <summary>The menu master ids the plug-in's menu ids are made from</summary>
    public static class MenuMasterID
    {
        public const string MachineryMaintenance = "MachineryMaintenance";
    }
}
