using System.Drawing;

namespace EvlaTix.EnOceanSensorInfoPlugin.Properties
{
    /// <summary>
    /// The plug-in's button and menu images. The pictures are not in the tree: each is a blank 16x16
    /// placeholder.
    /// </summary>
    internal static class Resources
    {
        static Bitmap Blank() => new Bitmap(16, 16);

        public static Bitmap Select20 => Blank();
        public static Bitmap Excel20 => Blank();
        public static Bitmap EnOceanSensorInfo => Blank();
    }
}
