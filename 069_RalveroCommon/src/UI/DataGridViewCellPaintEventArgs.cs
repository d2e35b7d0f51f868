/*
 * Bundles the inputs of one cell paint (cell, drawing surface, clip and cell rectangles, raw and
 * formatted value, and style) as read-only properties that are set once in the constructor.
 */
using System.Drawing;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    public class DataGridViewCellPaintEventArgs
    {
        public DataGridViewCell Cell
        {
            get;
        }
        public Graphics Graphics
        {
            get;
        }
        public Rectangle ClipBounds
        {
            get;
        }
        public Rectangle CellBounds
        {
            get;
        }
        public object Value
        {
            get;
        }
        public object FormattedValue
        {
            get;
        }
        public DataGridViewCellStyle CellStyle
        {
            get;
        }
        /// <summary>
        /// Arguments are stored as given without checks; Graphics and CellStyle are the caller's
        /// own objects, not copies.
        /// </summary>
        public DataGridViewCellPaintEventArgs(DataGridViewCell cell, Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, object value, object formattedValue, DataGridViewCellStyle cellStyle)
        {
            this.Cell = cell;
            this.Graphics = graphics;
            this.ClipBounds = clipBounds;
            this.CellBounds = cellBounds;
            this.Value = value;
            this.FormattedValue = formattedValue;
            this.CellStyle = cellStyle;
        }
    }
}
