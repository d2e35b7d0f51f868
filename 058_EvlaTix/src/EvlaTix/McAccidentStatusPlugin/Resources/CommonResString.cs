using System.Resources;

namespace EvlaTix.McAccidentStatusPlugin.Resources
{
    /// <summary>The plug-in's string table (CommonResString.resx), read through ViewerPlugin.ResStr</summary>
    internal static class CommonResString
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.McAccidentStatusPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
