using System.Drawing;
using System.Resources;

namespace EvlaTix.ToolMakerShareAnalyze.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.ToolMakerShareAnalyze.Properties.Resources", typeof(Resources).Assembly);
        internal static Bitmap ToolMakerShareAnalyzeMenu => (Bitmap)ResourceManager.GetObject(nameof(ToolMakerShareAnalyzeMenu));
    }
}
