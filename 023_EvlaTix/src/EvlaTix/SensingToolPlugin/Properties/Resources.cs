using System.Drawing;

namespace EvlaTix.SensingToolPlugin.Properties
{
    /// <summary>The plug-in's icons: blank placeholders (the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static Bitmap SensingToolMenu => new Bitmap(16, 16);
        internal static Bitmap ArrowLeft => new Bitmap(16, 16);
        internal static Bitmap ArrowBottom14B => new Bitmap(14, 14);
    }
}
