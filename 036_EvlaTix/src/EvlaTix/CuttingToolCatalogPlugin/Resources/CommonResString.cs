using System.Resources;

namespace EvlaTix.CuttingToolCatalogPlugin.Resources
{
    /// <summary>The plug-in's string table (CommonResString.resx), read by ViewerPlugin.ResStr</summary>
    internal static class CommonResString
    {
        internal static ResourceManager ResourceManager { get; } =
            new ResourceManager("EvlaTix.CuttingToolCatalogPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
