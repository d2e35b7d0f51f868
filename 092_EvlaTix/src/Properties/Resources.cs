using System.Drawing;
using System.Resources;

namespace EvlaTix.WelderProductivityPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx: blank placeholders)</summary>
    internal static class Resources
    {
        static readonly ResourceManager Manager = new ResourceManager("EvlaTix.WelderProductivityPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap WelderProductivity => (Bitmap)Manager.GetObject(nameof(WelderProductivity));
    }
}
