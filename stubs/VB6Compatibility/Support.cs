// Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support (the VB6 compatibility library's helper
// module): twips/pixel conversion, array copy, font charset, list item text, default button.
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    [StandardModule]
    public static class Support
    {
        const double TwipsPerInch = 1440.0;
        static float dpiX, dpiY;

        static void ReadDpi()
        {
            if (dpiX > 0) return;
            try
            {
                using (var g = Graphics.FromHwnd(IntPtr.Zero)) { dpiX = g.DpiX; dpiY = g.DpiY; }
            }
            catch { }
            if (dpiX <= 0) dpiX = 96;
            if (dpiY <= 0) dpiY = 96;
        }

        public static float TwipsPerPixelX() { ReadDpi(); return (float)(TwipsPerInch / dpiX); }
        public static float TwipsPerPixelY() { ReadDpi(); return (float)(TwipsPerInch / dpiY); }
        public static double TwipsToPixelsX(double X) { return X / TwipsPerPixelX(); }
        public static double TwipsToPixelsY(double Y) { return Y / TwipsPerPixelY(); }
        public static double PixelsToTwipsX(double X) { return X * TwipsPerPixelX(); }
        public static double PixelsToTwipsY(double Y) { return Y * TwipsPerPixelY(); }

        /// <summary>A shallow copy of the array (VB6 array assignment copies).</summary>
        public static Array CopyArray(Array SourceArray)
        {
            return SourceArray == null ? null : (Array)SourceArray.Clone();
        }

        /// <summary>The same font with the given GDI character set.</summary>
        public static Font FontChangeGdiCharSet(Font CurrentFont, byte GdiCharSet)
        {
            if (CurrentFont == null || CurrentFont.GdiCharSet == GdiCharSet) return CurrentFont;
            return new Font(CurrentFont.FontFamily, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit, GdiCharSet, CurrentFont.GdiVerticalFont);
        }

        static System.Collections.IList ItemsOf(Control lst)
        {
            if (lst is ListBox lb) return lb.Items;
            if (lst is ComboBox cb) return cb.Items;
            throw new ArgumentException("Not a ListBox or ComboBox", nameof(lst));
        }

        public static string GetItemString(Control LB, int Item)
        {
            var items = ItemsOf(LB);
            if (Item < 0 || Item >= items.Count) return "";
            object o = items[Item];
            return o == null ? "" : (LB is ListControl lc ? lc.GetItemText(o) : o.ToString());
        }

        public static void SetItemString(Control LB, int Item, string Value)
        {
            ItemsOf(LB)[Item] = Value;
        }

        /// <summary>Makes the button its form's AcceptButton (VB6 Default = True), or clears it.</summary>
        public static void SetDefault(Button btn, bool Value)
        {
            Form f = btn.FindForm();
            if (f == null) return;
            if (Value) f.AcceptButton = btn;
            else if (f.AcceptButton == btn) f.AcceptButton = null;
        }

        /// <summary>The folder the program was started from (VB6 App.Path).</summary>
        public static string GetPath
        {
            get { return System.IO.Path.GetDirectoryName(Application.ExecutablePath); }
        }
    }
}
