using System.Drawing;
using System.Resources;

namespace EvlaTix.ExcelLinkagePlugin.Properties
{
    /// <summary>The plug-in's images (Resources.resx: blank placeholders, the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.ExcelLinkagePlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap ExcelLinkage => (Bitmap)ResourceManager.GetObject(nameof(ExcelLinkage));

        internal static Bitmap Hint => (Bitmap)ResourceManager.GetObject(nameof(Hint));
    }
}
