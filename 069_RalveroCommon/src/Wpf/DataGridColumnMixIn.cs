/*
 * Adds an extension that shows or hides a DataGrid column; hidden columns are Collapsed, so they
 * also give up their space.
 */
using Ralvero.Common.Data;
using System.Windows;
using System.Windows.Controls;
using Ralvero.Common.UI;

namespace Ralvero.Common.Wpf
{
    public static class DataGridColumnMixIn
    {
        public static void SetVisible(this DataGridColumn obj, bool visible)
        {
            obj.Visibility = visible ? Visibility.Visible : Visibility.Collapsed;
        }
    }
}
