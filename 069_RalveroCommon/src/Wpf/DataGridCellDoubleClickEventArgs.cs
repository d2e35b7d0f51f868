/*
 * Carries a routed event together with the DataGrid cell it concerns, so handlers can read the
 * double-clicked cell.
 */
using System.Windows;
using System.Windows.Controls;

namespace Ralvero.Common.Wpf
{
    public class DataGridCellDoubleClickEventArgs : RoutedEventArgs
    {
        public DataGridCell Cell { get; }
        public DataGridCellDoubleClickEventArgs(RoutedEvent routedEvent, DataGridCell cell) : base(routedEvent)
        {
            this.Cell = cell;
        }
    }
}
