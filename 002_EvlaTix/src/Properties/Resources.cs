using System.Drawing;
using System.Resources;

namespace EvlaTix.CutResultOverlayPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx: blank placeholders)</summary>
    internal static class Resources
    {
        static readonly ResourceManager Manager = new ResourceManager("EvlaTix.CutResultOverlayPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap SuperimposeData => (Bitmap)Manager.GetObject(nameof(SuperimposeData));
        internal static Bitmap ArrowBottom14B => (Bitmap)Manager.GetObject(nameof(ArrowBottom14B));
        internal static Bitmap Excel20 => (Bitmap)Manager.GetObject(nameof(Excel20));
        internal static Bitmap Graph24 => (Bitmap)Manager.GetObject(nameof(Graph24));
    }
}
