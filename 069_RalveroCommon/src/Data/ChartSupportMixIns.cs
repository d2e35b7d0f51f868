using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;

namespace Ralvero.Common.Data
{
    // Members the charts (UI/TeeChartMixIn, LegendView, CrSubject, Wpf/TChartEx, ToolsCollectionMixIn) call.
    public static partial class IListMixIn
    {
        /// <summary>Removes the items of a (non-generic) list that match; the number removed</summary>
        public static int RemoveAll<T>(IList list, Predicate<T> match)
        {
            var removed = list.Cast<T>().Where(x => match(x)).ToList();
            foreach (var item in removed) list.Remove(item);
            return removed.Count;
        }

        /// <summary>The items as a list: the list itself when it is one, else a new one</summary>
        public static List<T> CastOrToList<T>(this IEnumerable<T> items) => items as List<T> ?? items.ToList();
    }

    public static partial class TimeSpanMixIn
    {
        /// <summary>A task that ends after this long</summary>
        public static Task Delay(this TimeSpan t) => Task.Delay(t);
    }

    public static class ChartColorMixIn
    {
        /// <summary>The colour with another alpha</summary>
        public static Color ChangeA(this Color color, int alpha) => Color.FromArgb(alpha, color);

        public static bool IsDark(this Color color) => !color.IsLight();

        /// <summary>The colour with its brightness turned over (V to 1 - V), hue and saturation kept</summary>
        public static Color InvertBrightness(this Color color)
        {
            var hsv = color.ToHsv();
            hsv.V = 1F - hsv.V;
            return Color.FromArgb(color.A, hsv.ToColor());
        }
    }

    public static class ChartFontMixIn
    {
        /// <summary>A copy of the font, bold or not</summary>
        public static Font CreateBoldChangedFont(this Font font, bool bold) =>
            new Font(font, bold ? font.Style | FontStyle.Bold : font.Style & ~FontStyle.Bold);
    }
}
