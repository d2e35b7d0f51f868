using System;
using System.Collections.Generic;
using System.Drawing;
using EvlaTix.KMLib.Forms;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart.Styles;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>Small helpers the history search graph uses</summary>
    internal static class HistorySearchMixIns
    {
        /// <summary>The index of the last item (-1 when empty)</summary>
        public static int LastIndex(this ComboBox.ObjectCollection items) => items.Count - 1;

        /// <summary>Takes the series that match out of the chart</summary>
        public static void RemoveAll(this SeriesCollection series, Predicate<Series> match)
        {
            foreach (var s in series.Cast<Series>().Where(x => match(x)).ToList()) series.Remove(s);
        }

        /// <summary>Adds a context menu entry: its text, what it opens and its image</summary>
        public static void Add(this List<KmSelectFormItem<System.Action>> items, string name, System.Action action, Image image)
            => items.Add(new KmSelectFormItem<System.Action>(name, action, image));

        /// <summary>Frees the bitmaps and empties the dictionary</summary>
        public static void ClearAndDispose<TKey>(this Dictionary<TKey, Bitmap> images)
        {
            foreach (var image in images.Values) image?.Dispose();
            images.Clear();
        }

        /// <summary>Runs action value times</summary>
        public static void Times(this int value, Action action)
        {
            for (var i = 0; i < value; i++) action();
        }
    }
}
