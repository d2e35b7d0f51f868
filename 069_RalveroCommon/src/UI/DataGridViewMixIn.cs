/*
 * Extension methods for whole grids. They check row and column indexes against the grid, copy its
 * collections into List objects, and turn the top rows or left columns into frozen, read-only
 * header areas. They also export cell text as a table of strings and map grid alignments to text
 * drawing flags or to ContentAlignment. The bounds checks are built on the ToList copies, so each
 * check copies a collection once. InitColumnHeader replaces non-text cells in the header rows with
 * new empty text cells, so values held there beforehand are not kept.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// DataGridView를 쉽게 사용하기 위한 기능들을 제공하는 정적 클래스입니다.
    /// </summary>
    public static class DataGridViewMixIn
    {
        /// <summary>
        /// A cell counts as inside the grid only when both its column index and its row index do.
        /// </summary>
        public static bool ContainsCell(this DataGridView grid, int colIndex, int rowIndex) { return grid.ContainsColumn(colIndex) && grid.ContainsRow(rowIndex); }
        public static bool ContainsRow(this DataGridView grid, int rowIndex) { return grid.Rows.ToList().ContainsIndex(rowIndex); }
        public static bool ContainsColumn(this DataGridView grid, int colIndex) { return grid.Columns.ToList().ContainsIndex(colIndex); }

        /// <summary>
        /// Each ToList copies a collection into a new List in enumeration order, so LINQ can be
        /// used on it; adding or removing rows afterwards doesn't change the list.
        /// </summary>
        public static List<DataGridViewColumn> ToList(this DataGridViewColumnCollection items)
        {
            var list = new List<DataGridViewColumn>();
            foreach (DataGridViewColumn o in items)
                list.Add(o);
            return list;
        }

        public static List<DataGridViewRow> ToList(this DataGridViewRowCollection items)
        {
            var list = new List<DataGridViewRow>();
            foreach (DataGridViewRow o in items)
                list.Add(o);
            return list;
        }

        public static List<DataGridViewCell> ToList(this DataGridViewCellCollection items)
        {
            var list = new List<DataGridViewCell>();
            foreach (DataGridViewCell o in items)
                list.Add(o);
            return list;
        }

        public static List<DataGridViewCell> ToList(this DataGridViewSelectedCellCollection items)
        {
            var list = new List<DataGridViewCell>();
            foreach (DataGridViewCell o in items)
                list.Add(o);
            return list;
        }

        public static List<DataGridViewColumn> ToList(this DataGridViewSelectedColumnCollection items)
        {
            var list = new List<DataGridViewColumn>();
            foreach (DataGridViewColumn o in items)
                list.Add(o);
            return list;
        }

        public static List<DataGridViewRow> ToList(this DataGridViewSelectedRowCollection items)
        {
            var list = new List<DataGridViewRow>();
            foreach (DataGridViewRow o in items)
                list.Add(o);
            return list;
        }

        /// <summary>
        /// grid의 맨 윗줄부터 rowCount개의 행을 Fixed Row로 지정하고, 열 머리글처럼 가운데 정렬합니다.
        /// </summary>
        /// <param name="grid">그리드 객체</param>
        /// <param name="rowCount">머리글 행 수</param>
        public static void InitColumnHeader(this DataGridView grid, int rowCount)
        {
            grid.InitColumnHeader(rowCount, false);
        }

        /// <summary>
        /// grid의 맨 윗줄부터 rowCount개의 행을 Fixed Row로 지정하고, 열 머리글처럼 가운데 정렬합니다.
        /// </summary>
        /// <param name="grid">그리드 객체</param>
        /// <param name="rowCount">머리글 행 수</param>
        /// <param name="copyHeaderText">머리글 열 이름을 셀로 복사합니다.</param>
        public static void InitColumnHeader(this DataGridView grid, int rowCount, bool copyHeaderText)
        {
            // The grid is grown to at least rowCount rows but never shrunk; for example, an empty
            // grid with rowCount 2 gets two rows, while a grid of 10 keeps 10.
            if (grid.RowCount < rowCount)
                grid.RowCount = rowCount;

            for (int i = 0; i < grid.ColumnCount; i++)
            {
                for (int row = 0; row < rowCount; row++)
                {
                    // Numeric cells are kept but allowed to take text. Any other non-text cell,
                    // such as a checkbox, is replaced by a new text box cell so the header row can
                    // show text.
                    if (grid[i, row] is DataGridViewNumericCell)
                        grid[i, row].AsNumeric().CanInputText = true;
                    else if (!(grid[i, row] is DataGridViewTextBoxCell))
                        grid[i, row] = new DataGridViewTextBoxCell();
                }
            }

            if (copyHeaderText)
            {
                for (int col = 0; col < grid.ColumnCount; col++)
                    grid[col, 0].Value = grid.Columns[col].HeaderText ?? "";
            }

            for (int row = 0; row < rowCount; row++)
            {
                // Each header row is centred, wrapped and given the column header colors for both
                // normal and selected states. It is then made read-only and frozen so it stays in
                // place while scrolling.
                grid.Rows[row].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                grid.Rows[row].DefaultCellStyle.WrapMode = DataGridViewTriState.True;
                grid.Rows[row].DefaultCellStyle.SetColors(grid.ColumnHeadersDefaultCellStyle.ForeColor, grid.ColumnHeadersDefaultCellStyle.BackColor);
                grid.Rows[row].ReadOnly = true;
                grid.Rows[row].Frozen = true;
            }
        }

        /// <summary>
        /// grid의 맨 왼쪽부터 columnCount개의 열을 Fixed Column으로 지정하고, 행 머리글처럼 가운데 정렬합니다.
        /// </summary>
        /// <param name="grid">그리드 객체</param>
        /// <param name="columnCount">머리글 열 수</param>
        public static void InitRowHeader(this DataGridView grid, int columnCount)
        {
            // Columns 0 through columnCount-1 are indexed directly, so columnCount must not exceed
            // ColumnCount. Unlike InitColumnHeader, no cells are replaced here.
            for (int i = 0; i < columnCount; i++)
            {
                grid.Columns[i].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                grid.Columns[i].DefaultCellStyle.WrapMode = DataGridViewTriState.True;
                grid.Columns[i].DefaultCellStyle.SetColors(grid.RowHeadersDefaultCellStyle.ForeColor, grid.RowHeadersDefaultCellStyle.BackColor);
                grid.Columns[i].ReadOnly = true;
                grid.Columns[i].Frozen = true;
            }
        }

        /// <summary>
        /// Builds one list of cell text per row, with an optional header line first. A null cell
        /// value or row header value stays null rather than becoming an empty string.
        /// </summary>
        public static List<List<string>> GetValueStrings(this DataGridView view, bool withColumnHeader = false, bool withRowHeader = false, bool visibleOnly = false)
        {
            var table = new List<List<string>>();
            if (withColumnHeader)
            {
                List<string> line = new List<string>();
                // The empty corner entry keeps the header line the same width as the data rows
                // when row headers are included.
                if (withRowHeader) line.Add("");
                // The !visibleOnly term lets every column through when visibleOnly is false; when
                // it is true, only visible columns appear.
                line.AddRange(view.Columns.ToList().Where(x => x.Visible || !visibleOnly).Select(x => x.HeaderText));
                table.Add(line);
            }
            foreach (DataGridViewRow row in view.Rows.ToList())
            {
                if (row.Visible || !visibleOnly)
                {
                    List<string> line = new List<string>();
                    if (withRowHeader)
                        line.Add(row.HeaderCell.Value?.ToString());
                    // The same column filter is used as for the header line, so every data row has
                    // as many entries as the header line.
                    line.AddRange(row.Cells.ToList().Where(x => x.OwningColumn.Visible || !visibleOnly).Select(x => x.Value?.ToString()));
                    table.Add(line);
                }
            }
            return table;
        }

        public static TextFormatFlags ToTextFormatFlags(this DataGridViewContentAlignment alignment, bool rightToLeft, DataGridViewTriState wrapMode)
        {
            // This overload passes false for multiLine, so non-wrapping text is drawn on a single
            // line.
            return alignment.ToTextFormatFlags(rightToLeft, wrapMode, false);
        }

        public static TextFormatFlags ToTextFormatFlags(this DataGridViewContentAlignment alignment, bool rightToLeft, DataGridViewTriState wrapMode, bool multiLine)
        {
            TextFormatFlags flag;
            // Top and Left are zero-valued flags, which is why Default stands in for them. With
            // rightToLeft, the left and right sides swap; for example, MiddleRight gives
            // VerticalCenter | Left.
            switch (alignment)
            {
                case DataGridViewContentAlignment.TopLeft: flag = TextFormatFlags.Default | (rightToLeft ? TextFormatFlags.Right : 0); break;
                case DataGridViewContentAlignment.TopCenter: flag = TextFormatFlags.HorizontalCenter; break;
                case DataGridViewContentAlignment.TopRight: flag = TextFormatFlags.Default | (rightToLeft ? TextFormatFlags.Left : TextFormatFlags.Right); break;
                case DataGridViewContentAlignment.MiddleLeft: flag = TextFormatFlags.VerticalCenter | (rightToLeft ? TextFormatFlags.Right : 0); break;
                case DataGridViewContentAlignment.MiddleCenter: flag = TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter; break;
                case DataGridViewContentAlignment.MiddleRight: flag = TextFormatFlags.VerticalCenter | (rightToLeft ? TextFormatFlags.Left : TextFormatFlags.Right); break;
                case DataGridViewContentAlignment.BottomLeft: flag = TextFormatFlags.Bottom | (rightToLeft ? TextFormatFlags.Right : 0); break;
                case DataGridViewContentAlignment.BottomCenter: flag = TextFormatFlags.Bottom | TextFormatFlags.HorizontalCenter; break;
                case DataGridViewContentAlignment.BottomRight: flag = TextFormatFlags.Bottom | (rightToLeft ? TextFormatFlags.Left : TextFormatFlags.Right); break;
                // NotSet and any other value fall through to centring on both axes.
                default: flag = TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter; break;
            }
            var multilineflag = multiLine ? 0 : TextFormatFlags.SingleLine;
            // Any wrapMode except False, including NotSet, adds WordBreak; otherwise SingleLine is
            // added unless multiLine is true. NoPrefix draws & as literal text, and
            // PreserveGraphicsClipping keeps the Graphics clip region.
            var result = (wrapMode != DataGridViewTriState.False ? flag | TextFormatFlags.WordBreak : flag | multilineflag) | TextFormatFlags.NoPrefix | TextFormatFlags.PreserveGraphicsClipping;
            if (rightToLeft)
                result |= TextFormatFlags.RightToLeft;
            return result;
        }

        public static ContentAlignment ToContentAlignment(this DataGridViewContentAlignment alignment)
        {
            switch (alignment)
            {
                // NotSet maps to MiddleCenter, matching the default branch of ToTextFormatFlags.
                case DataGridViewContentAlignment.NotSet: return ContentAlignment.MiddleCenter;
                case DataGridViewContentAlignment.TopLeft: return ContentAlignment.TopLeft;
                case DataGridViewContentAlignment.TopCenter: return ContentAlignment.TopCenter;
                case DataGridViewContentAlignment.TopRight: return ContentAlignment.TopRight;
                case DataGridViewContentAlignment.MiddleLeft: return ContentAlignment.MiddleLeft;
                case DataGridViewContentAlignment.MiddleCenter: return ContentAlignment.MiddleCenter;
                case DataGridViewContentAlignment.MiddleRight: return ContentAlignment.MiddleRight;
                case DataGridViewContentAlignment.BottomLeft: return ContentAlignment.BottomLeft;
                case DataGridViewContentAlignment.BottomCenter: return ContentAlignment.BottomCenter;
                case DataGridViewContentAlignment.BottomRight: return ContentAlignment.BottomRight;
                // Any value other than NotSet and the nine named alignments throws the exception
                // that Exceptions.ArgumentInvalid builds.
                default: throw Exceptions.ArgumentInvalid(nameof(alignment));
            }
        }
    }
}
