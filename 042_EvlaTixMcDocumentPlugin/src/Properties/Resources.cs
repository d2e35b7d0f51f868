using System.Drawing;
using System.Resources;

namespace EvlaTix.McDocumentPlugin.Properties
{
    /// <summary>The plug-in's images (Resources.resx: a blank placeholder, the picture is not in the tree)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.McDocumentPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap McDocument => (Bitmap)ResourceManager.GetObject(nameof(McDocument));
    }
}
