/*
 * Extension methods that fill a WPF ItemCollection from a list, but leave it untouched when it
 * already holds equal items in the same order. The generic overloads store Nameable<T> pairs of
 * display name and value, and the Func overload builds those pairs and then uses the Nameable
 * comparison.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Controls;
using Ralvero.Common.Data;

namespace Ralvero.Common.Wpf
{
    public static class ItemCollectionMixIn
    {
        public static void Set(this ItemCollection collection, IList<string> items)
        {
            // Only equal counts are compared item by item: the first mismatch breaks out to
            // rebuild, and a full match returns at the last index. For example, ["a","b"] against
            // ["a","c"] breaks at i=1 and rebuilds; two empty lists skip the loop and clear an
            // empty collection.
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    if (collection[i] is string == false || collection[i].ToString() != items[i]) { break; }
                    if (i == collection.Count - 1) { return; }
                }
            }
            collection.Clear();
            foreach (string o in items)
            {
                collection.Add(o);
            }
        }

        public static void Set<T>(this ItemCollection collection, IList<Nameable<T>> items)
        {
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    // An entry matches only if it is a Nameable<T> with the same Name and a Value
                    // equal by EqualsPreferIComparable.
                    if (collection[i] is Nameable<T> == false || ((Nameable<T>)collection[i]).Name != items[i].Name || ((Nameable<T>)collection[i]).Value.EqualsPreferIComparable(items[i].Value).Not()) { break; }
                    if (i == collection.Count - 1) { return; }
                }
            }
            collection.Clear();
            foreach (Nameable<T> o in items)
            {
                collection.Add(o);
            }
        }

        public static void Set<T>(this ItemCollection collection, IList<T> items, Func<T, string> nameConvertFunc)
        {
            Set(collection, nameConvertFunc, items);
        }

        /// <summary>
        /// The parameter order is swapped so the public overload above resolves to this one instead
        /// of calling itself.
        /// </summary>
        static void Set<T>(this ItemCollection collection, Func<T, string> nameConvertFunc, IList<T> items)
        {
            List<Nameable<T>> li = new List<Nameable<T>>();
            foreach (T o in items)
            {
                li.Add(new Nameable<T>(nameConvertFunc(o), o));
            }
            Set(collection, li);
        }
        
        public static void Add<T>(this ItemCollection collection, string name, T item)
        {
            collection.Add(new Nameable<T>(name, item));
        }
    }
}
