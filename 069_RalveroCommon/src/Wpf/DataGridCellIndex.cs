/*
 * Names one cell of a DataGridEx by its column and row position and forwards every span query or
 * update to that grid, so all span state is held by the grid, not by this value. Column and Item
 * look the two indices up in the grid's current Columns and Items lists on each read.
 */
using Ralvero.Common.Data;
using System.Windows.Controls;

namespace Ralvero.Common.Wpf
{
    /// <summary>
    /// A default value of this struct has a null DataGrid, so only ColIndex and RowIndex can be
    /// read from it.
    /// </summary>
    public struct DataGridCellIndex
    {
        public int ColIndex { get; }
        public int RowIndex { get; }
        public DataGridEx DataGrid { get; }

        internal DataGridCellIndex(DataGridEx dataGrid, int colIndex, int rowIndex)
        {
            this.DataGrid = dataGrid;
            this.ColIndex = colIndex;
            this.RowIndex = rowIndex;
        }

        public void SetSpan(int colSpan, int rowSpan)
        {
            DataGrid.SetCellSpan(this, colSpan, rowSpan);
        }

        internal DataGridCellSpan GetSpan()
        {
            return DataGrid.GetCellSpan(this);
        }

        public bool HasSpan()
        {
            return DataGrid.HasCellSpan(this);
        }

        internal DataGridCellIndex? GetSpanBaseIndex()
        {
            return DataGrid.GetCellSpanBaseIndex(this);
        }

        public DataGridColumn Column
        {
            get
            {
                return DataGrid.Columns[ColIndex];
            }
        }

        public object Item
        {
            get
            {
                return DataGrid.Items[RowIndex];
            }
        }
    }
}
