using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
    /// <summary>Small helpers over sequences, texts and periods that the plug-ins call</summary>
    public static class SequenceMixIn
    {
        /// <summary>The items of all the lists, one after another</summary>
        public static List<T> Flat<T>(this IEnumerable<IEnumerable<T>> lists) => lists.SelectMany(x => x).ToList();

        /// <summary>The first item that matches, else defaultValue</summary>
        public static T FirstOrDefault<T>(this IEnumerable<T> items, Func<T, bool> predicate, T defaultValue)
        {
            foreach (var item in items)
            {
                if (predicate(item)) return item;
            }
            return defaultValue;
        }

        /// <summary>"" for null</summary>
        public static string EmptyIfNull(this string text) => text ?? "";

        /// <summary>The length of the period</summary>
        public static TimeSpan Span(this Range<DateTime> period) => period.Max - period.Min;

        /// <summary>A new T holding the source's values (its properties of the same names)</summary>
        public static T Clone<T>(this object source) where T : new() => NameBasedConverter.Clone<T>(source);
    }
}
