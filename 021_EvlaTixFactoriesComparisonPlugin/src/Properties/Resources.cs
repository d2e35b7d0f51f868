using System.Drawing;
using System.Resources;

namespace EvlaTix.FactoriesComparisonPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.FactoriesComparisonPlugin.Properties.Resources", typeof(Resources).Assembly);
        internal static Bitmap MenuIcon => (Bitmap)ResourceManager.GetObject(nameof(MenuIcon));
        internal static Bitmap Excel => (Bitmap)ResourceManager.GetObject(nameof(Excel));
        internal static Bitmap ArrowBottom14B => (Bitmap)ResourceManager.GetObject(nameof(ArrowBottom14B));
        internal static Bitmap Refresh24 => (Bitmap)ResourceManager.GetObject(nameof(Refresh24));
        internal static Bitmap Menu20 => (Bitmap)ResourceManager.GetObject(nameof(Menu20));
        internal static Bitmap BarGraphFile => (Bitmap)ResourceManager.GetObject(nameof(BarGraphFile));
    }
}
