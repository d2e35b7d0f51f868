using System.Resources;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.Resources
{
    /// <summary>The plug-in's string table (Resources/CommonResString.resx)</summary>
    internal static class CommonResString
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.AutomaticProductionLoadForecastPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
