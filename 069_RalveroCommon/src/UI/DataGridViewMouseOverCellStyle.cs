using System.ComponentModel;
using System.Drawing;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// The colours a <see cref="DataGridViewEx"/> gives the cells under the mouse: the cell, its row,
    /// its column or both, as <see cref="Target"/> says; an Empty colour leaves the cell's own.
    /// Frozen rows or columns are left alone when RowFrozenIgnore or ColumnFrozenIgnore is set.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class DataGridViewMouseOverCellStyle
    {
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
        public Color SelectionBackColor { get; set; } = Color.Empty;
        public Color SelectionForeColor { get; set; } = Color.Empty;
        public DataGridViewMouseOverCellStyleTarget Target { get; set; } = DataGridViewMouseOverCellStyleTarget.None;
        public bool RowFrozenIgnore { get; set; }
        public bool ColumnFrozenIgnore { get; set; }

        /// <summary>Whether the target covers the whole row of the cell under the mouse</summary>
        internal bool CoversRow => Target == DataGridViewMouseOverCellStyleTarget.Row || Target == DataGridViewMouseOverCellStyleTarget.RowCell || CoversBoth;

        /// <summary>Whether the target covers the whole column of the cell under the mouse</summary>
        internal bool CoversColumn => Target == DataGridViewMouseOverCellStyleTarget.Column || Target == DataGridViewMouseOverCellStyleTarget.EntireColumn || CoversBoth;

        internal bool CoversBoth => Target == DataGridViewMouseOverCellStyleTarget.ColumnAndRow || Target == DataGridViewMouseOverCellStyleTarget.Both || Target == DataGridViewMouseOverCellStyleTarget.All;

        /// <summary>Whether the target covers just the cell under the mouse</summary>
        internal bool CoversCell => Target == DataGridViewMouseOverCellStyleTarget.Cell || Target == DataGridViewMouseOverCellStyleTarget.MouseOverCell || Target == DataGridViewMouseOverCellStyleTarget.CellValue || Target == DataGridViewMouseOverCellStyleTarget.MouseOver;
    }
}
