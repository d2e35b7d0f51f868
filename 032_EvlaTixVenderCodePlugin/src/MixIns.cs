using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.VenderCodePlugin
{
    /// <summary>The helpers the plug-in's files call that Ralvero.Common and EvlaTix.KMLib do not hold</summary>
    internal static class MixIns
    {
        static readonly Random _random = new Random();

        /// <summary>The items in a random order</summary>
        public static IEnumerable<T> Shuffle<T>(this IEnumerable<T> items)
        {
            lock (_random)
                return items.Select(x => (Item: x, Key: _random.Next())).ToList().OrderBy(x => x.Key).Select(x => x.Item);
        }

        public static void AddMany<T>(this ICollection<T> list, params T[] items)
        {
            foreach (var item in items)
                list.Add(item);
        }

        public static IOrderedEnumerable<T> OrderBy<T>(this IEnumerable<T> items) => items.OrderBy(x => x);
    }
}
