using System.Drawing;

namespace EvlaTix.HighSpeedSamplingPlugin.Properties
{
    /// <summary>The plug-in's icons: blank placeholders (the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static Bitmap HighSamplingMenuIcon => new Bitmap(16, 16);
    }
}
