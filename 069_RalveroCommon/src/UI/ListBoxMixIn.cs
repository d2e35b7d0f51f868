/*
 * Extension methods for a WinForms ListBox. They fill its item collection and skip the rebuild
 * when the contents already match. They wrap values with display names in Nameable<T>. They read
 * or set the selection by value, accepting items stored either directly as T or wrapped in
 * Nameable<T>.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    // =========================================================
    // ListBoxクラス用拡張メソッド
    // =========================================================
    public static class ListBoxMixIn
    {
        /// <summary>
        /// Replaces the contents with items only when they differ. If the counts match and every
        /// entry is a string equal to the item at the same position, it returns without clearing,
        /// so the current selection is kept.
        /// </summary>
        public static void Set(this ListBox.ObjectCollection collection, IList<string> items)
        {
            // Two empty lists have equal counts, but the loop never runs, so they fall through to
            // the clear-and-add path.
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    if (collection[i] is string && collection[i].ToString() == items[i])
                    {
                        // The method returns only once the last index has matched. With 3 entries,
                        // positions 0, 1 and 2 must all match, and the return happens at i == 2.
                        if (i == collection.Count - 1) return;
                    }
                    else
                    {
                        break;
                    }
                }
            }

            collection.Clear();
            foreach (var item in items)
            {
                collection.Add(item);
            }
        }

        /// <summary>
        /// Same skip-if-equal logic as the string overload. Here an entry matches only if it is a
        /// Nameable&lt;T&gt; with the same Name, and its Value agrees with the item's Value under
        /// EqualsPreferIComparable.
        /// </summary>
        public static void Set<T>(this ListBox.ObjectCollection collection, IList<Nameable<T>> items)
        {
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    if (collection[i] is Nameable<T> &&
                        (collection[i] as Nameable<T>).Name == items[i].Name &&
                        (collection[i] as Nameable<T>).Value.EqualsPreferIComparable(items[i].Value))
                    {
                        if (i == collection.Count - 1) return;
                    }
                    else
                    {
                        break;
                    }
                }
            }

            collection.Clear();
            foreach (var item in items)
            {
                collection.Add(item);
            }
        }

        /// <summary>
        /// Wraps each item in a Nameable&lt;T&gt;, taking its display name from nameConvertFunc. It
        /// then hands off to the Nameable overload, so an unchanged list is still not rebuilt.
        /// </summary>
        public static void Set<T>(this ListBox.ObjectCollection collection, Func<T, string> nameConvertFunc, IList<T> items)
        {
            List<Nameable<T>> NameableItems = new List<Nameable<T>>();

            foreach (var item in items)
            {
                NameableItems.Add(new Nameable<T>(nameConvertFunc(item), item));
            }

            collection.Set(NameableItems);
        }

        /// <summary>
        /// Same as the overload above, with the arguments in the other order.
        /// </summary>
        public static void Set<T>(this ListBox.ObjectCollection collection, IList<T> items, Func<T, string> nameConvertFunc)
        {
            collection.Set(nameConvertFunc, items);
        }

        //============ コレクション終わり ============


        public static bool IsSelected(this ListBox lst)
        {
            // SelectedIndex is -1 when nothing is selected.
            return lst.SelectedIndex >= 0;
        }

        public static T SelectedItem<T>(this ListBox lst)
        {
            return lst.SelectedItem<T>(default(T));
        }

        /// <summary>
        /// Returns defaultItem when nothing is selected, because a null SelectedItem fails both
        /// type tests. It also returns defaultItem when the selected entry is neither a T nor a
        /// Nameable&lt;T&gt;.
        /// </summary>
        public static T SelectedItem<T>(this ListBox lst, T defaultItem)
        {
            if (lst.SelectedItem is T) return (T)lst.SelectedItem;

            var item = lst.SelectedItem as Nameable<T>;
            if (item != null) return item.Value;

            return defaultItem;
        }

        /// <summary>
        /// Selects the first entry that equals item, either directly or through a Nameable&lt;T&gt;
        /// wrapper. If no entry matches, the selection is left unchanged.
        /// </summary>
        public static void SelectItem<T>(this ListBox lst, T item)
        {
            for (int i = 0; i < lst.Items.Count; i++)
            {
                if (lst.Items[i] is T && ((T)lst.Items[i]).EqualsPreferIComparable(item))
                {
                    lst.SelectedIndex = i;
                    return;
                }

                if (lst.Items[i] is Nameable<T> && ((Nameable<T>)lst.Items[i]).Value.EqualsPreferIComparable(item))
                {
                    lst.SelectedIndex = i;
                    return;
                }
            }
        }

        //============ アイテム取得・選択終わり ============

        public static void Add<T>(this ListBox.ObjectCollection collection, string name, T item)
        {
            // Stores the name and value together so that SelectedItem<T> and SelectItem<T> can
            // later unwrap the value.
            collection.Add(new Nameable<T>(name, item));
        }
    }
}
