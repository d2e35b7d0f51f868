using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace System.Drawing
{
    /// <summary>
    /// Extensions that convert colours to the Win32 BGR integer form and keep one process-wide
    /// custom colour list for the colour dialog.
    /// </summary>
    public static class ColorMixIn
    {
        static int[] CustomColors { get; set; } = new int[0];

        /// <summary>The Turbo colour map (dark blue, cyan, green, yellow, red, dark red): its colours at 65 points from min to max</summary>
        public static KeyValueList<double, Color> GetColorMapTurbo(double min, double max) =>
            new KeyValueList<double, Color>(Enumerable.Range(0, 65).Select(i =>
            {
                // A polynomial fit of the map: each channel is c0 + c1 x + … + c5 x^5
                var x = i / 64.0;
                int Channel(params double[] c) => (int)(Enumerable.Range(0, 6).Sum(n => c[n] * Math.Pow(x, n)).ToBetween(0, 1) * 255);
                return new KeyValuePair<double, Color>(min + (max - min) * x, Color.FromArgb(
                    Channel(0.13572138, 4.61539260, -42.66032258, 132.13108234, -152.94239396, 59.28637943),
                    Channel(0.09140261, 2.19418839, 4.84296658, -14.18503333, 4.27729857, 2.82956604),
                    Channel(0.10667330, 12.64194608, -60.58204836, 110.36276771, -89.90310912, 27.34824973)));
            }));

        /// <summary>The colour map's colour at the value: mixed from its two nearest points; outside the map, the nearer end's</summary>
        public static Color GetColor(this KeyValueList<double, Color> map, double value)
        {
            var upper = map.FindIndex(x => x.Key >= value);
            if (upper <= 0) return upper == 0 ? map[0].Value : map.Last().Value;
            var (a, b) = (map[upper - 1], map[upper]);
            return a.Value.Blend(b.Value, (value - a.Key) / (b.Key - a.Key));
        }
        /// <summary>The colour ratio (0..1) of the way from color to the other (UiMixIns.Blend)</summary>
        public static Color Blend(Color color, Color other, double ratio) => UiMixIns.Blend(color, other, ratio);

        public static Color BackToFore(Color color) => UiMixIns.BackToFore(color);
        /// <summary>The colour with the alpha a (0..255)</summary>
        public static Color ChangeA(Color color, int a) => Color.FromArgb(a, color);

        public static void AddToCustomColor(this Color color)
        {
            var list = CustomColors.ToList();
            // Duplicates are skipped, so adding the same colour twice leaves the list unchanged.
            if (list.Contains(color.ToBgr())) return;
            // A white entry counts as a free slot and the first one is overwritten; only when none
            // exists does the list grow.
            var i = list.FindIndex((c) => { return c == 0x00FFFFFF; });
            if (i >= 0)
            {
                list[i] = color.ToBgr();
            }
            else
            {
                list.Add(color.ToBgr());
            }
            CustomColors = list.ToArray();
        }
        public static List<Color> GetCustomColors()
        {
            // Unpacks BGR: 0x00336699 gives R=0x99, G=0x66, B=0x33.
            return CustomColors?.ToList((x) => { return Color.FromArgb(x & 0x000000FF, (x & 0x0000FF00) >> 8, (x & 0x00FF0000) >> 16); }) 
                ?? new List<Color>();
        }
        public static void SetCustomColors(List<Color> colors)
        {
            CustomColors = colors?.ToArray((x) => { return x.ToBgr(); }) ?? new int[0];
        }
        public static SuccessAnd<Color> Select(this Color color, IWin32Window owner)
        {
            using ColorDialog dlg = new ColorDialog();
            dlg.Color = color;
            dlg.FullOpen = true;
            dlg.CustomColors = CustomColors;
            // On cancel the custom colours are kept as they were and the original colour is
            // returned with a false flag.
            if (dlg.ShowDialog(owner).IsNotOk()) return SuccessAnd.New(false, color);
            // Stores any custom colours the user edited in the dialog, even if the selected colour
            // did not change.
            CustomColors = dlg.CustomColors;
            return SuccessAnd.New(true, dlg.Color);
        }
        public static int ToBgr(this Color color)
        {
            // Alpha is dropped; R=0x99, G=0x66, B=0x33 gives 0x00336699.
            return (color.B << 16) + (color.G << 8) + (color.R);
        }
        public static Brush ToBrush(this Color color)
        {
            return new SolidBrush(color);
        }
    }
}
