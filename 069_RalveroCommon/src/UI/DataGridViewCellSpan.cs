using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>A merged area of a <see cref="DataGridViewEx"/>: ColSpan × RowSpan cells from its base cell, the value drawn with Alignment</summary>
    public class DataGridViewCellSpan
    {
        public DataGridViewCellSpan(int colSpan, int rowSpan, DataGridViewContentAlignment alignment)
        {
            ColSpan = colSpan;
            RowSpan = rowSpan;
            Alignment = alignment;
        }

        public int ColSpan { get; }
        public int RowSpan { get; }
        public DataGridViewContentAlignment Alignment { get; }
    }
}
