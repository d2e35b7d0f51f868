using System.Drawing;

namespace EvlaTix.CalcCutConditionOnHob.Properties {
    /// <summary>The menu item's icon and the arrow picture: blank placeholders (the pictures are not in the tree)</summary>
    internal static class Resources {
        internal static Bitmap CalcCutConditionOnHob_Menu => new Bitmap(1, 1);
        internal static Bitmap ArrowBottom14B => new Bitmap(1, 1);
    }
}
