using System.Drawing;

namespace EvlaTix.KMV.Properties
{
    /// <summary>
    /// The viewer's button and menu images. The pictures are not in the tree: each is a blank 16x16
    /// placeholder.
    /// </summary>
    internal static class Resources
    {
        static Bitmap Blank() => new Bitmap(16, 16);

        public static Bitmap Ok15 => Blank();
        public static Bitmap Cancel15 => Blank();
        public static Bitmap Administrator => Blank();
        public static Bitmap AccountRestriction => Blank();
        public static Bitmap AtcEvent => Blank();
        public static Bitmap ToolCatalogSetting => Blank();
        public static Bitmap PcAuthentication => Blank();
        public static Bitmap MachineryInfo => Blank();
        public static Bitmap DataAttribution => Blank();
        public static Bitmap MachineDataSharing => Blank();
        public static Bitmap MesLinkMenu => Blank();
        public static Bitmap DbReplication => Blank();
    }
}
