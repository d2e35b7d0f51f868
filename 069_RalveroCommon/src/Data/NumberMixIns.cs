using System;
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
    /// <summary>The number, string and collection helpers the NC plug-ins call as extensions</summary>
    public static class NumberMixIns
    {
        /// <summary>A random value from min to max (Utils.GetRandom)</summary>
        public static T GetRandom<T>(this T min, T max) where T : struct, IComparable<T> => Utils.GetRandom(min, max);
        public static bool NotNullOrEmpty(this string value) => !string.IsNullOrEmpty(value);
        public static int Abs(this int value) => Math.Abs(value);
        public static double? ToNullable(this double value) => double.IsNaN(value) ? null : value;
        public static bool AnyBitOn(this byte value, int bitMask) => (value & bitMask) != 0;
        public static TimeSpan Minute(this short value) => TimeSpan.FromMinutes(value);

        /// <summary>Sets every element of the array to the value</summary>
        public static void Initialize<T>(this T[] array, T value)
        {
            for (var i = 0; i < array.Length; i++) array[i] = value;
        }

        /// <summary>Sets every element to its index's value</summary>
        public static void Initialize<T>(this IList<T> list, Func<int, T> valueOf)
        {
            for (var i = 0; i < list.Count; i++) list[i] = valueOf(i);
        }

        public static void AddMany<TKey, TValue>(this IDictionary<TKey, TValue> dic, IEnumerable<KeyValuePair<TKey, TValue>> items)
        {
            foreach (var item in items) dic.Add(item.Key, item.Value);
        }
    }
}
