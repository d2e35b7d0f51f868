using System.Resources;

namespace EvlaTix.InHouseAppEditorPlugin.Resources
{
    /// <summary>The plug-in's string table (CommonResString.resx), read through ViewerPlugin.ResStr</summary>
    internal static class CommonResString
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.InHouseAppEditorPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
