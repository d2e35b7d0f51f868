using System.Drawing;

namespace EvlaTix.KMLib.Properties
{
    /// <summary>
    /// The library's shared menu images, which the plug-ins use too. The pictures are not in the
    /// tree: each is a blank 16x16 placeholder.
    /// </summary>
    public static class Resources
    {
        static Bitmap Blank() => new Bitmap(16, 16);

        public static Bitmap Andon => Blank();
        public static Bitmap Cancel20 => Blank();
        public static Bitmap Picture => Blank();
        public static Bitmap Pin => Blank();
        public static Bitmap Refresh24 => Blank();
        public static Bitmap TimeChart => Blank();
    }
}
