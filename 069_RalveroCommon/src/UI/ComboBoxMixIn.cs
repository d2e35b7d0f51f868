/*
 * Extension helpers for a WinForms ComboBox: they fill its item collection, read and set the
 * selection, and widen the drop-down. The Set overloads skip the refill when the collection
 * already matches, so the current selection is kept. The converter overloads wrap each value in a
 * Nameable<T> and pass it to the Nameable overload. SelectedItem and SelectItem accept both raw T
 * items and Nameable<T> wrappers, so a list filled by any Set overload can be read back as T.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public static class ComboBoxMixIn
    {
        #region - Alignment -
        #endregion
        #region - Font -
        #endregion
        #region - Items -
        #region - Set -
        /// <summary>
        /// The collection is left untouched when it already holds the same strings in the same
        /// order. For example, ["a","b"] against items ["a","b"] reaches i == 1 and returns, while
        /// ["a","c"] breaks at i == 1 and is refilled. When both are empty the loop never runs, so
        /// Clear still happens.
        /// </summary>
        public static void Set(this ComboBox.ObjectCollection collection, IList<string> items)
        {
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    if (collection[i] is string && collection[i].ToString() == items[i])
                    {
                        // The refill is skipped only once the last index has matched.
                        if (i == collection.Count - 1)
                        {
                            return;
                        }
                        continue;
                    }
                    else
                    {
                        // The first mismatch, or any item that is not a string, ends the check and
                        // falls through to clear and refill.
                        break;
                    }
                }
            }

            //--Clear
            collection.Clear();

            //--Set
            foreach (var item in items)
            {
                collection.Add(item);
            }
        }

        /// <summary>
        /// This uses the same skip-when-equal rule. An existing item matches only when it is a
        /// Nameable&lt;T&gt; with the same Name and a Value that EqualsPreferIComparable accepts.
        /// </summary>
        public static void Set<T>(this ComboBox.ObjectCollection collection, IList<Nameable<T>> items)
        {
            //--Check
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    if (collection[i] is Nameable<T> && ((Nameable<T>)collection[i]).Name == items[i].Name && ((Nameable<T>)collection[i]).Value.EqualsPreferIComparable(items[i].Value))
                    {
                        if (i == collection.Count - 1)
                        {
                            return;
                        }
                        continue;
                    }
                    else
                    {
                        break;
                    }
                }
            }

            //--Clear
            collection.Clear();

            //--Set
            foreach (var item in items)
            {
                collection.Add(item);
            }
        }

        /// <summary>
        /// Each item is paired with the name from nameConvertFunc, and the list goes to the
        /// Nameable overload, so the equality check and the refill happen there.
        /// </summary>
        public static void Set<T>(this ComboBox.ObjectCollection collection, Func<T, string> nameConvertFunc, IList<T> items)
        {
            //--Convert
            List<Nameable<T>> nameableItems = new List<Nameable<T>>();
            foreach (var item in items)
            {
                nameableItems.Add(new Nameable<T>(nameConvertFunc(item), item));
            }

            //--Set
            collection.Set(nameableItems);
        }

        /// <summary>
        /// The arguments are swapped, so this call binds to the converter-first overload rather
        /// than to itself.
        /// </summary>
        public static void Set<T>(this ComboBox.ObjectCollection collection, IList<T> items, Func<T, string> nameConvertFunc)
        {
            collection.Set<T>(nameConvertFunc, items);
        }
        #endregion
        #endregion
        #region - Index -
        /// <summary>
        /// SelectedIndex is -1 when nothing is selected, so any index of 0 or above counts as a
        /// selection.
        /// </summary>
        public static bool IsSelected(this ComboBox cbo)
        {
            return cbo.SelectedIndex >= 0;
        }
        #endregion
        #region - Selected -
        public static T SelectedItem<T>(this ComboBox cbo)
        {
            return cbo.SelectedItem<T>(default(T));
        }

        /// <summary>
        /// The result is the selected item itself if it is a T, otherwise the Value of a
        /// Nameable&lt;T&gt; wrapper, otherwise defaultItem. With no selection SelectedItem is
        /// null, both is-checks fail, and defaultItem is returned.
        /// </summary>
        public static T SelectedItem<T>(this ComboBox cbo, T defaultItem)
        {
            var obj = cbo.SelectedItem;
            if (obj is T)
            {
                return (T)obj;
            }
            else if (obj is Nameable<T>)
            {
                return ((Nameable<T>)obj).Value;
            }
            else
            {
                return defaultItem;
            }
        }

        /// <summary>
        /// The first matching index is selected. Raw T items are compared directly and
        /// Nameable&lt;T&gt; items by their Value. When nothing matches, the selection is left
        /// unchanged.
        /// </summary>
        public static void SelectItem<T>(this ComboBox cbo, T item)
        {
            for (int i = 0; i < cbo.Items.Count; i++)
            {
                if (cbo.Items[i] is T && ((T)cbo.Items[i]).EqualsPreferIComparable(item))
                {
                    cbo.SelectedIndex = i;
                    return;
                }
                else if (cbo.Items[i] is Nameable<T> && ((Nameable<T>)cbo.Items[i]).Value.EqualsPreferIComparable(item))
                {
                    cbo.SelectedIndex = i;
                    return;
                }
            }
        }
        #endregion
        #region - Add -
        public static void Add<T>(this ComboBox.ObjectCollection collection, string name, T item)
        {
            collection.Add(new Nameable<T>(name, item));
        }
        #endregion
        #region - DropDown -
        /// <summary>
        /// The width starts at the control's own width. Each item's text width in the control font,
        /// plus a 30 pixel margin, is folded in through ToOver. A null item passes null text to
        /// PreferredWidth.
        /// </summary>
        public static void RefreshDropDownWidth(this ComboBox cbo)
        {
            //-width
            var width = cbo.Width;
            foreach (var item in cbo.Items)
            {
                width = width.ToOver(cbo.Font.PreferredWidth(item?.ToString()) + 30);
            }
            cbo.DropDownWidth = width;
        }
        #endregion
    }
}
