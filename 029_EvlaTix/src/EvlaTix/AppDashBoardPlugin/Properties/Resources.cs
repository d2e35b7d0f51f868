using System.Drawing;

namespace EvlaTix.AppDashBoardPlugin.Properties
{
    /// <summary>The plug-in's icons: blank placeholders (the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static Bitmap AppDashBoardMenuIcon => new Bitmap(16, 16);
        internal static Bitmap WebBrowserIcon => new Bitmap(16, 16);
        internal static Bitmap DragPoint => new Bitmap(16, 16);
        internal static Bitmap close => new Bitmap(16, 16);
        internal static Bitmap link => new Bitmap(16, 16);
        internal static Bitmap config => new Bitmap(16, 16);
    }
}
