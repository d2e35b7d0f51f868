using System.Drawing;
using System.Resources;

namespace EvlaTix.WelderAbnormalAndonPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx: blank placeholders)</summary>
    internal static class Resources
    {
        static readonly ResourceManager Manager = new ResourceManager("EvlaTix.WelderAbnormalAndonPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap WelderDashboard => (Bitmap)Manager.GetObject(nameof(WelderDashboard));
        internal static Bitmap play => (Bitmap)Manager.GetObject(nameof(play));
        internal static Bitmap stop => (Bitmap)Manager.GetObject(nameof(stop));
        internal static Bitmap right => (Bitmap)Manager.GetObject(nameof(right));
        internal static Bitmap left => (Bitmap)Manager.GetObject(nameof(left));
    }
}
