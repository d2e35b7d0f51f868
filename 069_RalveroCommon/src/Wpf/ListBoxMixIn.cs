/*
 * ListBox helpers that read and set the selection whether the items are plain T values or
 * Nameable<T> wrappers.
 */
using System.Windows.Controls;
using Ralvero.Common.Data;

namespace Ralvero.Common.Wpf
{
    public static class ListBoxMixIn
    {
        public static bool IsSelected(this ListBox obj)
        {
            return obj.SelectedIndex >= 0;
        }

        public static T SelectedItem<T>(this ListBox obj)
        {
            // A plain T is checked first, then the Value of a Nameable<T>; no selection or any
            // other item type yields default(T).
            if (obj.SelectedItem is T) { return (T)obj.SelectedItem; }
            else if (obj.SelectedItem is Nameable<T>) { return ((Nameable<T>)obj.SelectedItem).Value; }
            
            return default(T);
        }

        public static void SelectItem<T>(this ListBox obj, T item)
        {
            // Selects the first item that matches directly or through its Nameable Value; if none
            // matches, the selection is left unchanged.
            for (int i = 0; i < obj.Items.Count; i++)
            {
                if (obj.Items[i] is T && ((T)obj.Items[i]).EqualsPreferIComparable(item))
                {
                    obj.SelectedIndex = i; return;
                }
                else if (obj.Items[i] is Nameable<T> && ((Nameable<T>)obj.Items[i]).Value.EqualsPreferIComparable(item))
                {
                    obj.SelectedIndex = i; return;
                }
            }
        }
        public static void ScrollIntoSelected(this ListBox obj)
        {
            obj.ScrollIntoView(obj.SelectedItem);
        }
    }
}
