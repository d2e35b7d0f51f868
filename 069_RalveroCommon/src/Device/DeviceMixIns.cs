using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

namespace Ralvero.Common.Data
{
    // Extension members that the device classes call and the core's mixins lack.

    /// <summary>A read-only view of a dictionary that its subclasses reach as BaseDictionary.</summary>
    public class ReadOnlyDictionary<TKey, TValue> : System.Collections.ObjectModel.ReadOnlyDictionary<TKey, TValue>
    {
        public ReadOnlyDictionary(IDictionary<TKey, TValue> dictionary) : base(dictionary) { }

        protected IDictionary<TKey, TValue> BaseDictionary => Dictionary;
    }

    public static class ReadOnlyDictionaryMixIn
    {
        /// <summary>A read-only view of the dictionary (it shows the dictionary's later changes)</summary>
        public static ReadOnlyDictionary<TKey, TValue> AsReadOnly<TKey, TValue>(this IDictionary<TKey, TValue> dictionary) => new ReadOnlyDictionary<TKey, TValue>(dictionary);
    }

    public static class DeviceValueMixIn
    {
        /// <summary>"ON" or "OFF"</summary>
        public static string ToOnOff(this bool value) => value ? "ON" : "OFF";
        /// <summary>"1" or "0"</summary>
        public static string To01Str(this bool value) => value ? "1" : "0";
        public static int ToInt(this short value) => value;
        public static short ToShort(this double value) => (short)Math.Round(value);
        public static bool IsNaN(this float value) => float.IsNaN(value);
        public static List<T> Times<T>(this short value, Func<int, T> func) => ((int)value).Times(func);
        /// <summary>Whether the text holds value, case aside</summary>
        public static bool ContainsIgnoreCase(this string str, string value) => str.IndexOf(value, StringComparison.OrdinalIgnoreCase) >= 0;
        /// <summary>1 or 0</summary>
        public static int To01(this bool value) => value ? 1 : 0;
        /// <summary>The number in the text, or defaultValue when it holds none</summary>
        public static double ToDbl(this string str, double defaultValue)
            => double.TryParse(str, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out var v) ? v : defaultValue;
        public static System.IO.DirectoryInfo GetDirectory(this System.IO.DirectoryInfo dir, string name) => new System.IO.DirectoryInfo(System.IO.Path.Combine(dir.FullName, name));
        /// <summary>The text without its trailing null characters</summary>
        public static string DeleteNullBack(this string str) => str.TrimEnd('\0');
    }

    public static class DeviceListMixIn
    {
        /// <summary>Replaces the list's items by count copies of value</summary>
        public static void Initialize<T>(this IList<T> list, T value, int count) => list.Initialize(Enumerable.Repeat(value, count));
        /// <summary>Cuts the list to count items or pads it with value</summary>
        public static void Resize<T>(this IList<T> list, int count, T value) => list.Resize(count, () => value);
        /// <summary>Removes and returns the first item</summary>
        public static T Pop<T>(this List<T> list)
        {
            var item = list[0];
            list.RemoveAt(0);
            return item;
        }
        /// <summary>Removes and returns the first count items</summary>
        public static List<T> PopRange<T>(this List<T> list, int count)
        {
            var items = list.GetRange(0, count);
            list.RemoveRange(0, count);
            return items;
        }
        public static void EnqueueRange<T>(this Queue<T> queue, IEnumerable<T> items)
        {
            foreach (var item in items) { queue.Enqueue(item); }
        }
        public static void ForEach<T>(this IEnumerable<T> items, Action<T> action)
        {
            foreach (var item in items) { action(item); }
        }
        /// <summary>The item with the smallest key (the first of equals); default when empty</summary>
        public static T GetMinItem<T, TKey>(this IEnumerable<T> items, Func<T, TKey> keyOf)
            => items.OrderBy(keyOf).FirstOrDefault();
        /// <summary>The item with the largest key (the first of equals); default when empty</summary>
        public static T GetMaxItem<T, TKey>(this IEnumerable<T> items, Func<T, TKey> keyOf)
            => items.OrderByDescending(keyOf).FirstOrDefault();
        /// <summary>The first item; default when empty</summary>
        public static T GetFirst<T>(this IEnumerable<T> items) => items == null ? default(T) : items.FirstOrDefault();
        public static double AverageOrDefault(this IEnumerable<double> items) => items.AverageOrDefault(0);
        public static string ToHexStr(this IEnumerable<byte> bytes) => bytes == null ? "" : bytes.ToArray().ToHexStr();
        /// <summary>Adds a row of the given cells</summary>
        public static void Add(this Csv csv, params string[] cells) => csv.Add(cells.ToList());
    }

    public static class DeviceMiscMixIn
    {
        /// <summary>The action run inside a log of msg (Skin.Log)</summary>
        public static Action Log(this Action act, string msg) => () => Skin.Log(msg, act);
        /// <summary>The action started on a worker thread, not awaited</summary>
        public static Action Async(this Action act) => () => Skin.Async(act);

        public static bool CancelableSleep(this AsyncWork work, TimeSpan time) => work.CancelableSleep((int)time.TotalMilliseconds);
        /// <summary>Sleeps msec in short steps; false once the work is cancelled</summary>
        public static bool CancelableSleep(this AsyncWork work, int msec)
        {
            var end = DateTime.Now.AddMilliseconds(msec);
            while (DateTime.Now < end)
            {
                if (work.CancellationPending) { return false; }
                Thread.Sleep(Math.Max(1, Math.Min(10, (int)(end - DateTime.Now).TotalMilliseconds)));
            }
            return !work.CancellationPending;
        }
    }
}
