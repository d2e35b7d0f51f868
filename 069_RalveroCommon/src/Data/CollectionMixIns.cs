using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace Ralvero.Common.Data
{
    /// <summary>Small helpers on numbers, times, sequences, dictionaries and control collections</summary>
    public static class CollectionMixIns
    {
        public static bool IsEven(this int value) => value % 2 == 0;

        /// <summary>The time without its milliseconds</summary>
        public static DateTime WithoutMsec(this DateTime date) => date.AddTicks(-(date.Ticks % TimeSpan.TicksPerSecond));

        /// <summary>The items in a random order that the seed fixes (the same seed, the same order)</summary>
        public static List<T> Shuffle<T>(this IEnumerable<T> items, int seed)
        {
            var random = new Random(seed);
            return items.Select(x => (x, random.Next())).OrderBy(x => x.Item2).Select(x => x.Item1).ToList();
        }

        /// <summary>Sorts the list in place by the key, ascending</summary>
        public static void Sort<T, TKey>(this List<T> list, Func<T, TKey> key) where TKey : IComparable<TKey> =>
            list.Sort((x, y) => key(x).CompareTo(key(y)));

        /// <summary>Replaces the entries with those of items</summary>
        public static void Initialize<TKey, TValue>(this IDictionary<TKey, TValue> dic, IDictionary<TKey, TValue> items)
        {
            dic.Clear();
            dic.AddRange(items);
        }

        public static void AddRange<TKey, TValue>(this IDictionary<TKey, TValue> dic, IEnumerable<KeyValuePair<TKey, TValue>> items)
        {
            foreach (var item in items.ToList()) dic.Add(item.Key, item.Value);
        }

        /// <summary>The colour with its brightness (HSV value) multiplied by rate, hue and saturation kept</summary>
        public static System.Drawing.Color MulV(this System.Drawing.Color color, double rate)
        {
            int Mul(byte c) => (int)Math.Max(0, Math.Min(255, Math.Round(c * rate)));
            return System.Drawing.Color.FromArgb(color.A, Mul(color.R), Mul(color.G), Mul(color.B));
        }

        public static int LastIndex(this Control.ControlCollection controls) => controls.Count - 1;
        public static int LastIndex(this DataGridViewRowCollection rows) => rows.Count - 1;
        public static bool ContainsIndex(this DataGridViewRowCollection rows, int index) => index >= 0 && index < rows.Count;
    }
}
