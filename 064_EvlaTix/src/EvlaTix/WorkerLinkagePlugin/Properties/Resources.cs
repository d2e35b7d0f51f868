using System.Drawing;

namespace EvlaTix.WorkerLinkagePlugin.Properties
{
    /// <summary>
    /// The plug-in's button images. The pictures are not in the tree: each is a blank placeholder.
    /// </summary>
    internal static class Resources
    {
        static Bitmap Blank() => new Bitmap(16, 16);

        public static Bitmap Excel20 => Blank();
        public static Bitmap down32 => Blank();
        public static Bitmap Download => Blank();
    }
}
