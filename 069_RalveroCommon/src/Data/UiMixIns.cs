using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Ralvero.Common.Data
{
    /// <summary>Extension methods the UI files call (colours, numbers, queues, lists, docking, grids, per-object values)</summary>
    public static class UiMixIns
    {
        /// <summary>The colour ratio (0..1) of the way from color to the other</summary>
        public static Color Blend(this Color color, Color other, double ratio)
        {
            ratio = Math.Max(0, Math.Min(1, ratio));
            int Mix(int a, int b) => (int)Math.Round(a + (b - a) * ratio);
            return Color.FromArgb(Mix(color.A, other.A), Mix(color.R, other.R), Mix(color.G, other.G), Mix(color.B, other.B));
        }

        /// <summary>Whether the colour is light (perceived brightness over half)</summary>
        public static bool IsLight(this Color color) => (color.R * 299 + color.G * 587 + color.B * 114) / 1000 >= 128;

        /// <summary>A text colour readable on the background: black on light, white on dark; none (the default) on no background</summary>
        public static Color BackToFore(this Color backColor) => backColor.IsEmpty ? Color.Empty : backColor.IsLight() ? Color.Black : Color.White;

        /// <summary>value / divisor, or defaultValue when the divisor is 0</summary>
        public static int Div(this int value, int divisor, int defaultValue) => divisor == 0 ? defaultValue : value / divisor;

        public static int ToInt(this float value) => (int)Math.Round(value);

        public static float ToFloat(this string str, float defaultValue) =>
            float.TryParse(str, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out var v) ? v : defaultValue;

        /// <summary>The value kept within the limits that are given (null: no limit)</summary>
        public static int ToBetween(this int value, int? min, int? max)
        {
            if (max.HasValue) value = Math.Min(value, max.Value);
            if (min.HasValue) value = Math.Max(value, min.Value);
            return value;
        }

        /// <summary>The size with negative sides raised to 0</summary>
        public static SizeF ToOver(this SizeF size) => size.ToOver(SizeF.Empty);

        public static DateTime ToDateTime(this TimeSpan time) => DateTime.Today.Add(time);

        public static T PeekOrDefault<T>(this Queue<T> queue, T defaultValue) => queue.Count > 0 ? queue.Peek() : defaultValue;

        public static T DequeueOrDefault<T>(this Queue<T> queue, T defaultValue) => queue.Count > 0 ? queue.Dequeue() : defaultValue;

        /// <summary>Removes the item at the index and returns it</summary>
        public static T Pop<T>(this List<T> list, int index)
        {
            var item = list[index];
            list.RemoveAt(index);
            return item;
        }

        public static TResult MinOrDefault<T, TResult>(this IEnumerable<T> items, Func<T, TResult> selector) => items.MinOrDefault(selector, default(TResult));

        public static TResult MaxOrDefault<T, TResult>(this IEnumerable<T> items, Func<T, TResult> selector) => items.Any() ? items.Max(selector) : default(TResult);

        public static bool IsHorizontal(this DockStyle dock) => dock == DockStyle.Left || dock == DockStyle.Right;

        /// <summary>Another spelling of IsHorizontal</summary>
        public static bool IsHorizontall(this DockStyle dock) => dock.IsHorizontal();

        public static bool IsVertical(this DockStyle dock) => dock == DockStyle.Top || dock == DockStyle.Bottom;

        /// <summary>The opposite side: Top and Bottom, Left and Right swap</summary>
        public static DockStyle Reverse(this DockStyle dock) =>
            dock == DockStyle.Top ? DockStyle.Bottom : dock == DockStyle.Bottom ? DockStyle.Top
            : dock == DockStyle.Left ? DockStyle.Right : dock == DockStyle.Right ? DockStyle.Left : dock;

        /// <summary>The column offset places to the right of this one (null past the last)</summary>
        public static DataGridViewColumn Offset(this DataGridViewColumn column, int offset)
        {
            var index = column.Index + offset;
            return index >= 0 && index < column.DataGridView.ColumnCount ? column.DataGridView.Columns[index] : null;
        }

        /// <summary>The row offset places below this one (null past the last)</summary>
        public static DataGridViewRow Offset(this DataGridViewRow row, int offset)
        {
            var index = row.Index + offset;
            return index >= 0 && index < row.DataGridView.RowCount ? row.DataGridView.Rows[index] : null;
        }

        /// <summary>The column's cell in the row</summary>
        public static DataGridViewCell Cell(this DataGridViewColumn column, int rowIndex) => column.DataGridView[column.Index, rowIndex];

        /// <summary>The column's cell in the row</summary>
        public static DataGridViewCell Cell(this DataGridViewColumn column, DataGridViewRow row) => row.Cells[column.Index];

        /// <summary>The row's cell of the column</summary>
        public static DataGridViewCell Cell(this DataGridViewRow row, DataGridViewColumn column) => row.Cells[column.Index];

        /// <summary>The row's cell of the column index</summary>
        public static DataGridViewCell Cell(this DataGridViewRow row, int columnIndex) => row.Cells[columnIndex];

        /// <summary>A NumericUpDown takes numbers only</summary>
        public static bool GetCanInputText(this NumericUpDown ctl) => false;

        /// <summary>Shows the drop-down under the control (over it when above is set)</summary>
        public static void ShowLower(this ToolStripDropDown dropDown, Control control, bool above)
        {
            var pt = above ? new Point(0, -dropDown.Height) : new Point(0, control.Height);
            dropDown.Show(control, pt);
        }

        /// <summary>The items grouped by their key (in first-seen order), one dictionary level for each key function</summary>
        public static Dictionary<string, List<T>> ToTree<T>(this IEnumerable<T> items, Func<T, string> key1) =>
            items.GroupBy(key1).ToDictionary(g => g.Key, g => g.ToList());

        public static Dictionary<string, Dictionary<string, List<T>>> ToTree<T>(this IEnumerable<T> items, Func<T, string> key1, Func<T, string> key2) =>
            items.GroupBy(key1).ToDictionary(g => g.Key, g => g.ToTree(key2));

        public static Dictionary<string, Dictionary<string, Dictionary<string, List<T>>>> ToTree<T>(this IEnumerable<T> items, Func<T, string> key1, Func<T, string> key2, Func<T, string> key3) =>
            items.GroupBy(key1).ToDictionary(g => g.Key, g => g.ToTree(key2, key3));

        public static Dictionary<string, Dictionary<string, Dictionary<string, Dictionary<string, List<T>>>>> ToTree<T>(this IEnumerable<T> items, Func<T, string> key1, Func<T, string> key2, Func<T, string> key3, Func<T, string> key4) =>
            items.GroupBy(key1).ToDictionary(g => g.Key, g => g.ToTree(key2, key3, key4));

        public static Dictionary<string, Dictionary<string, Dictionary<string, Dictionary<string, Dictionary<string, List<T>>>>>> ToTree<T>(this IEnumerable<T> items, Func<T, string> key1, Func<T, string> key2, Func<T, string> key3, Func<T, string> key4, Func<T, string> key5) =>
            items.GroupBy(key1).ToDictionary(g => g.Key, g => g.ToTree(key2, key3, key4, key5));

        /// <summary>
        /// Makes the program's browser controls render as the mode says (the per-program browser
        /// emulation setting of the current user); takes effect for browsers created afterwards.
        /// </summary>
        public static void SetRenderingMode(this WebBrowser browser, Ralvero.Common.UI.WebBrowserRenderingMode mode)
        {
            var exe = System.IO.Path.GetFileName(System.Diagnostics.Process.GetCurrentProcess().MainModule?.FileName ?? "");
            if (string.IsNullOrEmpty(exe)) return;
            using (var key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@"Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"))
            {
                key?.SetValue(exe, (int)mode, Microsoft.Win32.RegistryValueKind.DWord);
            }
        }

        private static readonly ConditionalWeakTable<object, Dictionary<string, object>> ExtensionValues = new ConditionalWeakTable<object, Dictionary<string, object>>();

        /// <summary>A value kept for the object under the key (defaultValue when none was set)</summary>
        public static T GetExtensionValue<T>(this object obj, string key, T defaultValue)
        {
            lock (ExtensionValues)
            {
                return ExtensionValues.TryGetValue(obj, out var values) && values.TryGetValue(key, out var value) && value is T t ? t : defaultValue;
            }
        }

        public static void SetExtensionValue<T>(this object obj, string key, T value)
        {
            lock (ExtensionValues)
            {
                ExtensionValues.GetOrCreateValue(obj)[key] = value;
            }
        }
    }

    public static class IComparableMixIn
    {
        /// <summary>The values in their natural order</summary>
        public static IOrderedEnumerable<T> OrderBy<T>(this IEnumerable<T> source) => source.OrderBy(x => x);

        /// <summary>The value kept within min..max (min wins when max is below it)</summary>
        public static T ToBetween<T>(this T value, T min, T max) where T : IComparable<T>
        {
            if (value.CompareTo(max) > 0) value = max;
            if (value.CompareTo(min) < 0) value = min;
            return value;
        }
    }
}
