using System.Drawing;

namespace EvlaTix.ObjectAiLearnPlugin.Properties
{
    /// <summary>The plug-in's icons (menu item, add/remove, arrows): blank placeholders</summary>
    internal static class Resources
    {
        internal static Bitmap ObjectAiLearn => new Bitmap(32, 32);
        internal static Bitmap Add20 => new Bitmap(20, 20);
        internal static Bitmap Remove20 => new Bitmap(20, 20);
        internal static Bitmap up20 => new Bitmap(20, 20);
        internal static Bitmap down20 => new Bitmap(20, 20);
        internal static Bitmap left20 => new Bitmap(20, 20);
        internal static Bitmap right20 => new Bitmap(20, 20);
    }
}
