using System.Drawing;

namespace EvlaTix.DataDisclosureToMakerPlugin.Properties
{
    /// <summary>
    /// The plug-in's button and menu images. The pictures are not in the tree: each is a blank 16x16
    /// placeholder.
    /// </summary>
    internal static class Resources
    {
        static Bitmap Blank() => new Bitmap(16, 16);

        public static Bitmap Ok15 => Blank();
        public static Bitmap Cancel15 => Blank();
        public static Bitmap DataDisclosure => Blank();
    }
}
