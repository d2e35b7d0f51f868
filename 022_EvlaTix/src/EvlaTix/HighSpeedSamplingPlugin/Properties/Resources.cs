using System.Drawing;

namespace EvlaTix.HighSpeedSamplingPlugin.Properties
{
    /// <summary>The plug-in's icons: blank placeholders (the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static Bitmap HighSamplingMenuIcon => new Bitmap(16, 16);
        internal static Bitmap Window => new Bitmap(16, 16);
        internal static Bitmap WindowClose => new Bitmap(16, 16);
    }
}
