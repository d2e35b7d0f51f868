using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Interop;

namespace Ralvero.Common.Wpf
{
    /// <summary>Extension members that the WPF helpers call and no other mixin holds.</summary>
    public static class WpfMixIns
    {
        /// <summary>Collapsed rather than Hidden, as DataGridColumnMixIn.SetVisible does.</summary>
        public static void SetVisible(this UIElement obj, bool visible)
        {
            obj.Visibility = visible ? Visibility.Visible : Visibility.Collapsed;
        }

        /// <summary>Clicks the button as a user would: its Click handlers, then its command.</summary>
        public static void PerformClick(this Button btn)
        {
            if (!btn.IsEnabled) { return; }
            btn.RaiseEvent(new RoutedEventArgs(ButtonBase.ClickEvent, btn));
            if (btn.Command != null && btn.Command.CanExecute(btn.CommandParameter))
            {
                btn.Command.Execute(btn.CommandParameter);
            }
        }

        /// <summary>The window as an owner for WinForms dialogs and Win32 calls.</summary>
        public static System.Windows.Forms.IWin32Window ToWin32Window(this Window window)
        {
            return new Win32Window(new WindowInteropHelper(window).Handle);
        }

        private class Win32Window : System.Windows.Forms.IWin32Window
        {
            public IntPtr Handle { get; }
            public Win32Window(IntPtr handle) { Handle = handle; }
        }

        /// <summary>Replaces the collection's items by the given ones.</summary>
        public static void CopyFrom<T>(this ObservableCollection<T> collection, IEnumerable<T> items)
        {
            var list = items.ToList();
            collection.Clear();
            foreach (var item in list) { collection.Add(item); }
        }

        /// <summary>Removes the tab that is the item or that shows it.</summary>
        public static void RemoveItem(this TabControl tab, object item)
        {
            var found = tab.Items.Cast<object>().FirstOrDefault(x => x == item || (x as TabItem)?.Content == item);
            if (found != null) { tab.Items.Remove(found); }
        }
    }
}
