using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;

namespace Ralvero.Common.Wpf
{
    /// <summary>
    /// A DataGrid whose cells are addressed by column and row index (this[col, row]), that keeps
    /// cell spans (a base cell covering colSpan x rowSpan cells), and that raises CellDoubleClick
    /// with the cell double-clicked.
    /// </summary>
    public class DataGridEx : DataGrid
    {
        private Dictionary<(int Col, int Row), DataGridCellSpan> Spans { get; } = new Dictionary<(int Col, int Row), DataGridCellSpan>();

        public static readonly RoutedEvent CellDoubleClickEvent = EventManager.RegisterRoutedEvent(
            "CellDoubleClick", RoutingStrategy.Bubble, typeof(DataGridCellDoubleClickEventHandler), typeof(DataGridEx));

        public event DataGridCellDoubleClickEventHandler CellDoubleClick
        {
            add { AddHandler(CellDoubleClickEvent, value); }
            remove { RemoveHandler(CellDoubleClickEvent, value); }
        }

        public DataGridCellIndex this[int colIndex, int rowIndex]
        {
            get { return new DataGridCellIndex(this, colIndex, rowIndex); }
        }

        protected override void OnMouseDoubleClick(MouseButtonEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            var element = e.OriginalSource as DependencyObject;
            while (element != null && !(element is DataGridCell))
            {
                element = VisualTreeHelper.GetParent(element);
            }
            if (element is DataGridCell cell)
            {
                RaiseEvent(new DataGridCellDoubleClickEventArgs(CellDoubleClickEvent, cell));
            }
        }

        /// <summary>A span of 1 x 1 removes the cell's span.</summary>
        internal void SetCellSpan(DataGridCellIndex index, int colSpan, int rowSpan)
        {
            var key = (index.ColIndex, index.RowIndex);
            if (colSpan <= 1 && rowSpan <= 1)
            {
                Spans.Remove(key);
                return;
            }
            Spans[key] = new DataGridCellSpan(colSpan, rowSpan);
        }

        internal DataGridCellSpan GetCellSpan(DataGridCellIndex index)
        {
            DataGridCellSpan span;
            return Spans.TryGetValue((index.ColIndex, index.RowIndex), out span) ? span : new DataGridCellSpan(1, 1);
        }

        internal bool HasCellSpan(DataGridCellIndex index)
        {
            return Spans.ContainsKey((index.ColIndex, index.RowIndex));
        }

        /// <summary>The base cell of the span that covers the cell, or null when none does.</summary>
        internal DataGridCellIndex? GetCellSpanBaseIndex(DataGridCellIndex index)
        {
            foreach (var span in Spans.Where(x =>
                x.Key.Col <= index.ColIndex && index.ColIndex < x.Key.Col + x.Value.ColSpan &&
                x.Key.Row <= index.RowIndex && index.RowIndex < x.Key.Row + x.Value.RowSpan))
            {
                return new DataGridCellIndex(this, span.Key.Col, span.Key.Row);
            }
            return null;
        }
    }

    /// <summary>How many columns and rows a base cell covers.</summary>
    internal struct DataGridCellSpan
    {
        public int ColSpan { get; }
        public int RowSpan { get; }

        public DataGridCellSpan(int colSpan, int rowSpan)
        {
            ColSpan = colSpan;
            RowSpan = rowSpan;
        }
    }
}
