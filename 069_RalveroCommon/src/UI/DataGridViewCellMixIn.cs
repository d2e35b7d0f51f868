/*
 * Extension methods for grid cells: reading a cell's value as a typed result with a fallback,
 * casting a cell to one of several cell kinds, changing its read-only or hidden look, finding
 * neighbouring cells, and working with merged cell areas. SetSpan, GetSpan and HasCellSpan first
 * check that the owning grid is a DataGridViewEx and hand the work to it, returning the cell, null
 * or false otherwise. Offset finds neighbours through the grid's ContainsCell bounds check. The
 * internal PrePositionEditingPanelForSpan widens a base cell's rectangles to its whole merged
 * area, and PrePaint paints background and border before shrinking the bounds by one pixel.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// 셀을 쉽게 사용하기 위한 기능을 정의하는 정적 메서드.
    /// </summary>
    public static class DataGridViewCellMixIn
    {
        /// <summary>
        /// 셀에 저장된 값을 지정한 형식으로 변환해서 반환합니다.
        /// 실패할 경우 예외를 던지지 않고 def를 반환합니다.
        /// </summary>
        /// <typeparam name="T">반환할 데이터 형식(string, double, int, float는 기본 타입으로서 TypeConverter 기반이 아닌 별도의 추가 처리가 실현되어 있습니다)</typeparam>
        /// <param name="cell">값이 저장된 셀</param>
        /// <param name="def">실패 시 반환할 기본값</param>
        /// <returns>지정된 서식으로 변환된 값</returns>
        public static T GetValue<T>(this DataGridViewCell cell, T def = default)
        {
            // Every exception raised below, from a cast, a parse or a null cell, is caught and
            // turned into def, so a bad value never escapes as an exception.
            try
            {
                if (cell.Value == null) return def;

                var obj = cell.Value;
                // A value that already has type T comes back as is, with no text round trip; for
                // example, an int 5 asked for as int is returned directly.
                if (obj is T) return (T)obj;

                // Otherwise the value is turned into text and parsed; for example, the string "12"
                // asked for as int goes through ToInt, with def passed along as its fallback.
                string str = cell.Value.ToString();
                var tp = typeof(T);

                // string, double, int and float each get their own branch. Any other reference
                // type gives def, so only other value types reach the TypeConverter.
                if (tp == typeof(string))
                    return (T)(object)str;
                else if (tp == typeof(double))
                    return (T)(object)str.ToDbl((double)(object)def);
                else if (tp == typeof(int))
                    return (T)(object)str.ToInt((int)(object)def);
                else if (tp == typeof(float))
                    return (T)(object)str.ToFloat((float)(object)def);
                else if (tp.IsClass) return def;
                else
                {
                    // For value types such as decimal or an enum, the type's TypeConverter parses
                    // the text. A parse failure throws and is caught above, so def comes back.
                    var c = TypeDescriptor.GetConverter(tp);
                    return (T)c.ConvertFromString(str);
                }
            }
            catch { return def; }
        }

        /// <summary>
        /// Each As method is a plain as-cast, so it returns null rather than throwing when the cell
        /// is of another kind; callers must check the result.
        /// </summary>
        public static DataGridViewTextBoxCell AsText(this DataGridViewCell cell)
        {
            return cell as DataGridViewTextBoxCell;
        }

        public static DataGridViewNumericCell AsNumeric(this DataGridViewCell cell)
        {
            return cell as DataGridViewNumericCell;
        }

        public static DataGridViewCheckBoxCell AsCheck(this DataGridViewCell cell)
        {
            return cell as DataGridViewCheckBoxCell;
        }

        public static DataGridViewCheckBoxCellEx AsCheckEx(this DataGridViewCell cell)
        {
            return cell as DataGridViewCheckBoxCellEx;
        }

        public static DataGridViewComboBoxCell AsCombo(this DataGridViewCell cell)
        {
            return cell as DataGridViewComboBoxCell;
        }

        public static DataGridViewImageCell AsImage(this DataGridViewCell cell)
        {
            return cell as DataGridViewImageCell;
        }

        public static DataGridViewButtonCell AsButton(this DataGridViewCell cell)
        {
            return cell as DataGridViewButtonCell;
        }

        public static DataGridViewButtonExCell AsButtonEx(this DataGridViewCell cell)
        {
            return cell as DataGridViewButtonExCell;
        }

        public static DataGridViewHBarChartCell AsHBarChart(this DataGridViewCell cell)
        {
            return cell as DataGridViewHBarChartCell;
        }

        public static DataGridViewMultiHBarChartCell AsMultiHBarChart(this DataGridViewCell cell)
        {
            return cell as DataGridViewMultiHBarChartCell;
        }

        public static DataGridViewVBarChartCell AsVBarChart(this DataGridViewCell cell)
        {
            return cell as DataGridViewVBarChartCell;
        }

        public static DataGridViewLineChartCell AsLineChart(this DataGridViewCell cell)
        {
            return cell as DataGridViewLineChartCell;
        }

        /// <summary>
        /// cell을 시작점으로 하여 colSpan * rowSpan 크기만큼의 합병 영역을 설정합니다.
        /// </summary>
        /// <param name="cell">합병할 영역의 시작 셀</param>
        /// <param name="colSpan">가로 영역의 크기</param>
        /// <param name="rowSpan">세로 영역의 크기</param>
        public static DataGridViewCell SetSpan(this DataGridViewCell cell, int colSpan, int rowSpan)
        {
            // This overload passes MiddleCenter as the alignment of the merged area.
            return cell.SetSpan(colSpan, rowSpan, ContentAlignment.MiddleCenter);
        }

        public static DataGridViewCell SetSpan(this DataGridViewCell cell, int colSpan, int rowSpan, ContentAlignment alignment)
        {
            // Spans exist only on a DataGridViewEx. On any other grid the call silently does
            // nothing. The cell is handed back, so its value can be set on.
            var dgv = cell.DataGridView as DataGridViewEx;
            if (dgv == null) return cell;
            dgv.SetCellSpan(cell, colSpan, rowSpan, alignment);
            return cell;
        }

        /// <summary>
        /// Returns null off a DataGridViewEx; otherwise it returns whatever the grid holds for this
        /// cell.
        /// </summary>
        internal static DataGridViewCellSpan GetSpan(this DataGridViewCell cell)
        {
            var dgv = cell.DataGridView as DataGridViewEx;
            if (dgv == null) return null;
            return dgv.GetCellSpan(cell);
        }

        public static bool HasCellSpan(this DataGridViewCell cell)
        {
            var dgv = cell.DataGridView as DataGridViewEx;
            if (dgv == null) return false;
            return dgv.HasCellSpan(cell);
        }

        /// <summary>
        /// 셀의 읽기전용 옵션을 설정합니다.
        /// </summary>
        public static void SetReadOnly(this DataGridViewCell cell, bool readOnly, Color readOnlyForeColor = default(Color))
        {
            cell.ReadOnly = readOnly;
            // Turning read-only off resets the colors to Window and WindowText, so any custom
            // colors set earlier on the cell style are replaced.
            if (readOnly)
            {
                cell.Style.BackColor = SystemColors.Control;
                // Color.Empty is default(Color), so leaving the argument out picks GrayText.
                cell.Style.ForeColor = readOnlyForeColor == default(Color) ? SystemColors.GrayText : readOnlyForeColor;
            }
            else
            {
                cell.Style.BackColor = SystemColors.Window;
                cell.Style.ForeColor = SystemColors.WindowText;
            }
        }

        /// <summary>
        /// 셀을 숨겨서 사용자가 볼 수 없도록 합니다.
        /// </summary>
        public static void SetHidden(this DataGridViewCell cell, bool hidden)
        {
            // A hidden cell is also made read-only so it cannot be edited; its text disappears
            // because the fore color equals the back color.
            cell.ReadOnly = hidden;
            if (hidden)
            {
                cell.Style.BackColor = SystemColors.Control;
                cell.Style.ForeColor = cell.Style.BackColor;
                // Highlight is the default selection background, so setting it as the selection
                // fore color keeps the text out of sight while the cell is selected.
                cell.Style.SelectionForeColor = SystemColors.Highlight;
            }
            else
            {
                cell.Style.BackColor = SystemColors.Window;
                cell.Style.ForeColor = SystemColors.WindowText;
                cell.Style.SelectionForeColor = SystemColors.HighlightText;
            }
        }

        /// <summary>
        /// The offsets are added to this cell's indexes. For example, from column 2, row 3, an
        /// offset of (-1, 2) gives column 1, row 5. A target that ContainsCell rejects gives null.
        /// </summary>
        public static DataGridViewCell Offset(this DataGridViewCell cell, int col, int row)
        {
            if (cell.DataGridView.ContainsCell(cell.ColumnIndex + col, cell.RowIndex + row))
                return cell.DataGridView[cell.ColumnIndex + col, cell.RowIndex + row];
            return null;
        }

        public static DataGridViewCell OffsetCol(this DataGridViewCell cell, int col)
        {
            return cell.Offset(col, 0);
        }

        public static DataGridViewCell OffsetRow(this DataGridViewCell cell, int row)
        {
            return cell.Offset(0, row);
        }

        /// <summary>
        /// 태그 속성의 내용을 반환합니다.
        /// </summary>
        /// <typeparam name="T">Tag의 형식</typeparam>
        public static T TagOrDefault<T>(this DataGridViewCell ctl) { return ctl.TagOrDefault<T>(default(T)); }
        /// <summary>
        /// 태그 속성의 내용을 반환합니다.
        /// </summary>
        /// <typeparam name="T">Tag의 형식</typeparam>
        public static T TagOrDefault<T>(this DataGridViewCell ctl, T def)
        {
            // The is-test fails on a null Tag, so a null Tag gives def even when T is a reference
            // type.
            if (ctl.Tag is T) return (T)ctl.Tag;
            return def;
        }

        internal static void PrePositionEditingPanelForSpan(this DataGridViewCell cell, ref Rectangle cellBounds, ref Rectangle cellClip)
        {
            var dgv = cell.DataGridView as DataGridViewEx;
            if (dgv == null) return;
            // Only a cell the grid reports a span base cell for is widened; any other cell keeps
            // its rectangles.
            if (dgv.GetCellSpanBaseCell(cell) == null) return;
            var span = cell.GetSpan();
            // For ColSpan 3, Range(1, 2) yields 1 and 2, adding the widths of
            // OwningColumn.Offset(1) and Offset(2). With ColSpan 1 the range is empty and the
            // width stays.
            foreach (int i in Enumerable.Range(1, span.ColSpan - 1))
                cellBounds.Width += cell.OwningColumn.Offset(i).Width;
            foreach (int i in Enumerable.Range(1, span.RowSpan - 1))
                cellBounds.Height += cell.OwningRow.Offset(i).Height;
            // The clip becomes the full merged rectangle, so nothing drawn within it is trimmed to
            // the base cell's own size.
            cellClip = cellBounds;
        }

        internal static void PrePaint(this DataGridViewCell cell, System.Drawing.Graphics graphics, Rectangle clipBounds, ref Rectangle cellBounds, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts, Action<Graphics, Rectangle, Rectangle, DataGridViewCellStyle, DataGridViewAdvancedBorderStyle> paintBorderAction)
        {
            // The background is filled only when paintParts asks for it, using the selection back
            // color if the cell is selected and the normal back color otherwise.
            if ((paintParts & DataGridViewPaintParts.Background) == DataGridViewPaintParts.Background)
            {
                SolidBrush cachedBrush = new SolidBrush(cell.Selected ? cellStyle.SelectionBackColor : cellStyle.BackColor);
                graphics.FillRectangle(cachedBrush, cellBounds);
                // The brush is created for each paint and disposed at once, so no GDI object
                // outlives the call.
                cachedBrush.Dispose();
            }
            if ((paintParts & DataGridViewPaintParts.Border) == DataGridViewPaintParts.Border)
                paintBorderAction(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle);
            // The bounds shrink by one pixel in each direction, so a 100x20 rectangle becomes
            // 99x19 and later drawing stays off the right and bottom edge pixels.
            cellBounds = new Rectangle(cellBounds.Left, cellBounds.Top, cellBounds.Width - 1, cellBounds.Height - 1);
        }

        /// <summary>
        /// Unlike the span helpers above, these two cast without a null check, so the cell must sit
        /// on a DataGridViewEx.
        /// </summary>
        public static DataGridViewCell GetSpanBaseCell(this DataGridViewCell cell)
        {
            return (cell.DataGridView as DataGridViewEx).GetCellSpanBaseCell(cell);
        }

        public static List<DataGridViewCell> GetSpanCells(this DataGridViewCell cell)
        {
            return (cell.DataGridView as DataGridViewEx).GetCellSpanCells(cell);
        }
    }
}
