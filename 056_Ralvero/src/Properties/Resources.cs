using System.Drawing;
using System.Resources;

namespace EvlaTix.McImproveMatrixPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx: blank placeholders)</summary>
    internal static class Resources
    {
        static readonly ResourceManager Manager = new ResourceManager("EvlaTix.McImproveMatrixPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap McMatrixMenu => (Bitmap)Manager.GetObject(nameof(McMatrixMenu));
        internal static Bitmap Select20 => (Bitmap)Manager.GetObject(nameof(Select20));
    }
}
