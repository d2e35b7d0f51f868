using System.Drawing;
using System.Resources;

namespace EvlaTix.MakerChatPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx: blank placeholders)</summary>
    internal static class Resources
    {
        static readonly ResourceManager Manager = new ResourceManager("EvlaTix.MakerChatPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap MakerChat => (Bitmap)Manager.GetObject(nameof(MakerChat));
        internal static Bitmap Cancel20 => (Bitmap)Manager.GetObject(nameof(Cancel20));
        internal static Bitmap Send32 => (Bitmap)Manager.GetObject(nameof(Send32));
        internal static Bitmap ArrowRight30 => (Bitmap)Manager.GetObject(nameof(ArrowRight30));
    }
}
