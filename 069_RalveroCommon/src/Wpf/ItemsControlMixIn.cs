/*
 * Keeps an ItemsControl bound to a single ObservableCollection<TValue>. Both methods replace any
 * other ItemsSource with a new empty collection, so even the getter can change the control's
 * source; SetItemsSource then fills that collection from items with CopyFrom.
 */
using System.Collections.Generic;
using System.Windows.Controls;
using System.Collections.ObjectModel;
using Ralvero.Common.Data;

namespace Ralvero.Common.Wpf
{
    public static class ItemsControlMixIn
    {
        public static void SetItemsSource<TValue>(this ItemsControl ctl, IList<TValue> items)
        {
            if ((ctl.ItemsSource is ObservableCollection<TValue>).Not()) { ctl.ItemsSource = new ObservableCollection<TValue>(); }
            (ctl.ItemsSource as ObservableCollection<TValue>).CopyFrom(items);
        }
        public static IList<TValue> GetItemsSource<TValue>(this ItemsControl ctl)
        {
            if ((ctl.ItemsSource is ObservableCollection<TValue>).Not()) { ctl.ItemsSource = new ObservableCollection<TValue>(); }
            return (ctl.ItemsSource as ObservableCollection<TValue>);
        }
    }
}
