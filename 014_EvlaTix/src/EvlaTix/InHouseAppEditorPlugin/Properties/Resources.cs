using System.Drawing;
using System.Resources;

namespace EvlaTix.InHouseAppEditorPlugin.Properties
{
    /// <summary>The plug-in's images (Resources.resx: blank placeholders, the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.InHouseAppEditorPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap InHouseAppEditor => (Bitmap)ResourceManager.GetObject(nameof(InHouseAppEditor));
        internal static Bitmap down20 => (Bitmap)ResourceManager.GetObject(nameof(down20));
        internal static Bitmap up20 => (Bitmap)ResourceManager.GetObject(nameof(up20));
    }
}
