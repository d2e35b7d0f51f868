using System.Drawing;

namespace EvlaTix.RemoteCameraPlugin.Properties
{
    /// <summary>The plug-in's icons: blank placeholders (the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static Bitmap RemoteCamera => new Bitmap(16, 16);
    }
}
