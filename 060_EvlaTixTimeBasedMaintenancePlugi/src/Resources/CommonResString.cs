using System.Resources;

namespace EvlaTix.TimeBasedMaintenancePlugin.Resources
{
    /// <summary>The plug-in's string table (Resources/CommonResString.resx)</summary>
    internal static class CommonResString
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.TimeBasedMaintenancePlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
