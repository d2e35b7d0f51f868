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
    /// The library's grid: merged cells (SetCellSpan), mouse-over colours (MouseOverCellStyle), sort
    /// rules (SortOption), a border colour, an edit menu (copy, paste), Enter/Tab that skip read-only
    /// cells, and helpers that fill rows from a list, scroll, select and size the grid to its contents.
    /// </summary>
    public class DataGridViewEx : DataGridView
    {
        private readonly Dictionary<(int col, int row), DataGridViewCellSpan> _spans = new Dictionary<(int col, int row), DataGridViewCellSpan>();
        private Point _mouseOverCell = new Point(-1, -1);
        private Color _borderColor = SystemColors.ControlDarkDark;
        private bool _useEditMenu = true;
        private TChartEx _chart;

        /// <summary>The chart the chart cells draw their series with, one for the whole grid</summary>
        internal TChartEx Chart => _chart ?? (_chart = new TChartEx());

        public DataGridViewEx()
        {
            DoubleBuffered = true;
            ContextMenuStrip = NewEditMenu();
        }

        /// <summary>The cell of the column in the row</summary>
        public DataGridViewCell this[DataGridViewColumn column, int rowIndex] { get => this[column.Index, rowIndex]; set => this[column.Index, rowIndex] = value; }

        /// <summary>The cell an event names</summary>
        public DataGridViewCell this[DataGridViewCellEventArgs e] => this[e.ColumnIndex, e.RowIndex];
        public DataGridViewCell this[DataGridViewCellMouseEventArgs e] => this[e.ColumnIndex, e.RowIndex];

        /// <summary>Every cell, row by row</summary>
        public IEnumerator<DataGridViewCell> GetEnumerator() => Rows.Cast<DataGridViewRow>().SelectMany(r => r.Cells.Cast<DataGridViewCell>()).GetEnumerator();

        /// <summary>Whether the grid is being designed (its cells host no controls then)</summary>
        public new bool DesignMode => base.DesignMode;

        public new bool DoubleBuffered
        {
            get => base.DoubleBuffered;
            set => base.DoubleBuffered = value;
        }

        /// <summary>The colour of the single-line border</summary>
        public Color BorderColor
        {
            get => _borderColor;
            set { _borderColor = value; Invalidate(); }
        }

        /// <summary>Whether Enter and Tab move past read-only cells</summary>
        [DefaultValue(true)]
        public bool ReadOnlyCellSkip { get; set; } = true;

        /// <summary>Whether the grid has its copy/paste menu</summary>
        [DefaultValue(true)]
        public bool UseEditMenu
        {
            get => _useEditMenu;
            set
            {
                _useEditMenu = value;
                if (!value && ContextMenuStrip?.Name == EditMenuName) ContextMenuStrip = null;
                if (value && ContextMenuStrip == null) ContextMenuStrip = NewEditMenu();
            }
        }

        /// <summary>Whether selected cells look unselected while the grid does not have the focus</summary>
        [DefaultValue(false)]
        public bool HideSelection { get; set; }

        protected override void OnEnter(EventArgs e)
        {
            base.OnEnter(e);
            if (HideSelection) Invalidate();
        }

        protected override void OnLeave(EventArgs e)
        {
            base.OnLeave(e);
            if (HideSelection) Invalidate();
        }

        public DataGridViewMouseOverCellStyle MouseOverCellStyle { get; set; } = new DataGridViewMouseOverCellStyle();

        public DataGridViewSortOption SortOption { get; set; } = new DataGridViewSortOption();

        #region Cell spans

        /// <summary>Every merged area: its base cell and its size</summary>
        public IEnumerable<(DataGridViewCell cell, DataGridViewCellSpan span)> CellSpans =>
            _spans.Where(x => x.Key.col < ColumnCount && x.Key.row < RowCount)
                  .Select(x => (this[x.Key.col, x.Key.row], x.Value)).ToList();

        /// <summary>Merges colSpan × rowSpan cells from the cell; 1 × 1 removes the merge</summary>
        public void SetCellSpan(DataGridViewCell cell, int colSpan, int rowSpan, ContentAlignment alignment)
        {
            var key = (cell.ColumnIndex, cell.RowIndex);
            if (colSpan <= 1 && rowSpan <= 1) _spans.Remove(key);
            else _spans[key] = new DataGridViewCellSpan(Math.Max(1, colSpan), Math.Max(1, rowSpan), ToGridAlignment(alignment));
            Invalidate();
        }

        public void ClearCellSpan()
        {
            _spans.Clear();
            Invalidate();
        }

        /// <summary>The base cell of the merged area that holds the cell, or null</summary>
        public DataGridViewCell GetCellSpanBaseCell(DataGridViewCell cell)
        {
            var key = FindSpanKey(cell.ColumnIndex, cell.RowIndex);
            return key.HasValue ? this[key.Value.col, key.Value.row] : null;
        }

        /// <summary>The merged area that holds the cell, or null</summary>
        public DataGridViewCellSpan GetCellSpan(DataGridViewCell cell)
        {
            var key = FindSpanKey(cell.ColumnIndex, cell.RowIndex);
            return key.HasValue ? _spans[key.Value] : null;
        }

        public bool HasCellSpan(DataGridViewCell cell) => FindSpanKey(cell.ColumnIndex, cell.RowIndex).HasValue;

        /// <summary>The cells of the merged area that holds the cell (just the cell when none does)</summary>
        public List<DataGridViewCell> GetCellSpanCells(DataGridViewCell cell)
        {
            var key = FindSpanKey(cell.ColumnIndex, cell.RowIndex);
            if (!key.HasValue) return new List<DataGridViewCell> { cell };
            var span = _spans[key.Value];
            var cells = new List<DataGridViewCell>();
            for (int r = key.Value.row; r < Math.Min(RowCount, key.Value.row + span.RowSpan); r++)
                for (int c = key.Value.col; c < Math.Min(ColumnCount, key.Value.col + span.ColSpan); c++)
                    cells.Add(this[c, r]);
            return cells;
        }

        private (int col, int row)? FindSpanKey(int col, int row)
        {
            if (col < 0 || row < 0) return null;
            foreach (var pair in _spans)
            {
                if (col >= pair.Key.col && col < pair.Key.col + pair.Value.ColSpan
                    && row >= pair.Key.row && row < pair.Key.row + pair.Value.RowSpan)
                    return pair.Key;
            }
            return null;
        }

        private static DataGridViewContentAlignment ToGridAlignment(ContentAlignment alignment) =>
            (DataGridViewContentAlignment)Enum.Parse(typeof(DataGridViewContentAlignment), alignment.ToString());

        /// <summary>The merged area's rectangle on the screen of the grid</summary>
        private Rectangle GetSpanBounds((int col, int row) key, DataGridViewCellSpan span)
        {
            var first = GetCellDisplayRectangle(key.col, key.row, false);
            int x = first.X, y = first.Y;
            // Cells scrolled out of view to the left or top still take their room.
            if (first.IsEmpty)
            {
                x = RowHeadersVisible ? RowHeadersWidth : 0;
                y = ColumnHeadersVisible ? ColumnHeadersHeight : 0;
            }
            int width = Enumerable.Range(key.col, Math.Min(span.ColSpan, ColumnCount - key.col)).Where(c => Columns[c].Visible).Sum(c => Columns[c].Width);
            int height = Enumerable.Range(key.row, Math.Min(span.RowSpan, RowCount - key.row)).Where(r => Rows[r].Visible).Sum(r => Rows[r].Height);
            if (first.IsEmpty)
            {
                var visible = Enumerable.Range(key.col, Math.Min(span.ColSpan, ColumnCount - key.col)).Select(c => GetColumnDisplayRectangle(c, false)).FirstOrDefault(r => !r.IsEmpty);
                var visibleRow = Enumerable.Range(key.row, Math.Min(span.RowSpan, RowCount - key.row)).Select(r => GetRowDisplayRectangle(r, false)).FirstOrDefault(r => !r.IsEmpty);
                for (int c = key.col; c < ColumnCount && GetColumnDisplayRectangle(c, false).IsEmpty && c < key.col + span.ColSpan; c++) x -= Columns[c].Visible ? Columns[c].Width : 0;
                for (int r = key.row; r < RowCount && GetRowDisplayRectangle(r, false).IsEmpty && r < key.row + span.RowSpan; r++) y -= Rows[r].Visible ? Rows[r].Height : 0;
                if (!visible.IsEmpty) x = Math.Min(x, visible.X);
                if (!visibleRow.IsEmpty) y = Math.Min(y, visibleRow.Y);
            }
            return new Rectangle(x, y, width, height);
        }

        #endregion

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            if (e.ColumnIndex >= 0 && e.RowIndex >= 0)
            {
                if (HideSelection && !ContainsFocus)
                {
                    e.CellStyle.SelectionBackColor = e.CellStyle.BackColor;
                    e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor;
                }
                ApplyMouseOverStyle(e);
                var key = FindSpanKey(e.ColumnIndex, e.RowIndex);
                if (key.HasValue)
                {
                    PaintSpan(e, key.Value, _spans[key.Value]);
                    return;
                }
                // Mono draws no text in a cell lower than its font's line and 5 pixels (its AutoResizeRows sizes a row to the line and 4, as 033's process list): such a text cell's text is drawn here.
                if (Type.GetType("Mono.Runtime") != null && this[e.ColumnIndex, e.RowIndex] is DataGridViewTextBoxCell && e.CellBounds.Height < e.CellStyle.Font.Height + 5)
                {
                    bool selected = (e.State & DataGridViewElementStates.Selected) != 0;
                    e.Paint(e.ClipBounds, e.PaintParts & ~DataGridViewPaintParts.ContentForeground);
                    TextRenderer.DrawText(e.Graphics, e.FormattedValue?.ToString() ?? "", e.CellStyle.Font, e.CellBounds, selected ? e.CellStyle.SelectionForeColor : e.CellStyle.ForeColor,
                        e.CellStyle.Alignment.ToTextFormatFlags(RightToLeft == RightToLeft.Yes, e.CellStyle.WrapMode));
                    e.Handled = true;
                    return;
                }
            }
            base.OnCellPainting(e);
        }

        /// <summary>Draws the part of the merged area that this cell covers: the base cell's value over the whole area</summary>
        private void PaintSpan(DataGridViewCellPaintingEventArgs e, (int col, int row) key, DataGridViewCellSpan span)
        {
            var baseCell = this[key.col, key.row];
            var bounds = GetSpanBounds(key, span);
            var style = baseCell.InheritedStyle;
            bool selected = GetCellSpanCells(baseCell).Any(c => c.Selected);
            var state = e.Graphics.Save();
            e.Graphics.SetClip(e.CellBounds);
            using (var back = new SolidBrush(selected ? style.SelectionBackColor : (e.CellStyle.BackColor.IsEmpty ? style.BackColor : e.CellStyle.BackColor)))
                e.Graphics.FillRectangle(back, bounds);
            using (var pen = new Pen(GridColor))
            {
                e.Graphics.DrawLine(pen, bounds.Left, bounds.Bottom - 1, bounds.Right - 1, bounds.Bottom - 1);
                e.Graphics.DrawLine(pen, bounds.Right - 1, bounds.Top, bounds.Right - 1, bounds.Bottom - 1);
            }
            // A control cell's control (084's header panel) is drawn and hosted over the whole area, not written as text
            if (baseCell is DataGridViewControlCell controlCell)
            {
                e.Graphics.SetClip(Rectangle.Intersect(bounds, DisplayRectangle));
                controlCell.PaintContent(e.Graphics, bounds, style, selected);
                e.Graphics.Restore(state);
                e.Handled = true;
                return;
            }
            var text = baseCell.FormattedValue?.ToString() ?? "";
            var flags = span.Alignment.ToTextFormatFlags(RightToLeft == RightToLeft.Yes, style.WrapMode);
            var textRect = new Rectangle(bounds.X + style.Padding.Left + 2, bounds.Y + style.Padding.Top + 1, bounds.Width - style.Padding.Horizontal - 4, bounds.Height - style.Padding.Vertical - 2);
            TextRenderer.DrawText(e.Graphics, text, style.Font, textRect, selected ? style.SelectionForeColor : (e.CellStyle.ForeColor.IsEmpty ? style.ForeColor : e.CellStyle.ForeColor), flags);
            e.Graphics.Restore(state);
            e.Handled = true;
        }

        #region Mouse-over colours

        private void ApplyMouseOverStyle(DataGridViewCellPaintingEventArgs e)
        {
            var style = MouseOverCellStyle;
            if (style == null || _mouseOverCell.X < 0 || _mouseOverCell.Y < 0) return;
            if (style.ColumnFrozenIgnore && Columns[e.ColumnIndex].Frozen) return;
            if (style.RowFrozenIgnore && Rows[e.RowIndex].Frozen) return;
            bool sameRow = e.RowIndex == _mouseOverCell.Y, sameCol = e.ColumnIndex == _mouseOverCell.X;
            bool hit = (style.CoversCell && sameRow && sameCol) || (style.CoversRow && sameRow) || (style.CoversColumn && sameCol);
            if (!hit) return;
            if (!style.BackColor.IsEmpty) e.CellStyle.BackColor = style.BackColor;
            if (!style.ForeColor.IsEmpty) e.CellStyle.ForeColor = style.ForeColor;
            if (!style.SelectionBackColor.IsEmpty) e.CellStyle.SelectionBackColor = style.SelectionBackColor;
            if (!style.SelectionForeColor.IsEmpty) e.CellStyle.SelectionForeColor = style.SelectionForeColor;
        }

        protected override void OnCellMouseEnter(DataGridViewCellEventArgs e)
        {
            base.OnCellMouseEnter(e);
            _mouseOverCell = new Point(e.ColumnIndex, e.RowIndex);
            if (MouseOverCellStyle != null && MouseOverCellStyle.Target != DataGridViewMouseOverCellStyleTarget.None) Invalidate();
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            _mouseOverCell = new Point(-1, -1);
            if (MouseOverCellStyle != null && MouseOverCellStyle.Target != DataGridViewMouseOverCellStyleTarget.None) Invalidate();
        }

        #endregion

        protected override void OnSortCompare(DataGridViewSortCompareEventArgs e)
        {
            base.OnSortCompare(e);
            if (!e.Handled) SortOption?.OnSortCompare(this, e);
        }

        /// <summary>Sorts by the column, the other way round when it is already sorted by it ascending; returns the new order</summary>
        public SortOrder SortForProgrammatic(DataGridViewColumn column)
        {
            var direction = SortedColumn == column && SortOrder == SortOrder.Ascending
                ? ListSortDirection.Descending : ListSortDirection.Ascending;
            Sort(column, direction);
            column.HeaderCell.SortGlyphDirection = SortOrder;
            return SortOrder;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (BorderStyle == BorderStyle.FixedSingle)
                using (var pen = new Pen(BorderColor))
                    e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1);
        }

        protected override bool ProcessDialogKey(Keys keyData)
        {
            var key = keyData & Keys.KeyCode;
            if (ReadOnlyCellSkip && (key == Keys.Enter || key == Keys.Tab) && CurrentCell != null)
            {
                bool back = (keyData & Keys.Shift) == Keys.Shift;
                if (MoveToEditableCell(back, key == Keys.Enter)) return true;
            }
            return base.ProcessDialogKey(keyData);
        }

        /// <summary>Moves to the next cell that is not read-only (across with Tab, down with Enter); false when there is none</summary>
        private bool MoveToEditableCell(bool back, bool down)
        {
            if (IsCurrentCellInEditMode) EndEdit();
            int col = CurrentCell.ColumnIndex, row = CurrentCell.RowIndex;
            int step = back ? -1 : 1;
            for (int i = 0; i < ColumnCount * RowCount; i++)
            {
                if (down) row += step;
                else
                {
                    col += step;
                    if (col >= ColumnCount) { col = 0; row++; }
                    if (col < 0) { col = ColumnCount - 1; row--; }
                }
                if (row < 0 || row >= RowCount) return false;
                var cell = this[col, row];
                if (cell.Visible && !cell.ReadOnly)
                {
                    CurrentCell = cell;
                    return true;
                }
            }
            return false;
        }

        #region Rows, scrolling and size

        /// <summary>Makes one row for each item and fills it with the action</summary>
        public void RefreshRows<T>(IList<T> items, Action<DataGridViewRow, T> action) => RefreshRows(items, 0, action);

        /// <summary>Keeps headerRowCount rows at the top, then one row for each item (its Tag), filled with the action;
        /// no list (none read yet, as the camera plug-in's photo history before its first search) gives no rows</summary>
        public void RefreshRows<T>(IList<T> items, int headerRowCount, Action<DataGridViewRow, T> action)
        {
            items = items ?? new T[0];
            RowCount = headerRowCount + items.Count;
            for (int i = 0; i < items.Count; i++)
            {
                Rows[headerRowCount + i].Tag = items[i];
                action(Rows[headerRowCount + i], items[i]);
            }
        }

        public void ScrollAt(int rowIndex) => ScrollAt(FirstDisplayedScrollingColumnIndex, rowIndex);

        public void ScrollAt(DataGridViewRow row) => ScrollAt(row.Index);

        /// <summary>Scrolls so the cell is shown, when it is in the grid and visible</summary>
        public void ScrollAt(int colIndex, int rowIndex)
        {
            if (rowIndex >= 0 && rowIndex < RowCount && Rows[rowIndex].Visible && !Rows[rowIndex].Frozen)
                FirstDisplayedScrollingRowIndex = rowIndex;
            if (colIndex >= 0 && colIndex < ColumnCount && Columns[colIndex].Visible && !Columns[colIndex].Frozen)
                FirstDisplayedScrollingColumnIndex = colIndex;
        }

        /// <summary>Selects the row alone (and scrolls to it when scroll is set)</summary>
        public void SelectRow(int rowIndex, bool scroll)
        {
            ClearSelection();
            if (rowIndex < 0 || rowIndex >= RowCount) return;
            Rows[rowIndex].Selected = true;
            if (scroll) ScrollAt(rowIndex);
        }

        /// <summary>Sets the height to show every row</summary>
        public void ResizeAutoHeight()
        {
            int height = (ColumnHeadersVisible ? ColumnHeadersHeight : 0) + Rows.Cast<DataGridViewRow>().Where(r => r.Visible).Sum(r => r.Height);
            if (Controls.OfType<HScrollBar>().Any(s => s.Visible)) height += SystemInformation.HorizontalScrollBarHeight;
            Height = height + (BorderStyle == BorderStyle.None ? 0 : 2);
        }

        /// <summary>Sets the height to show every row, up to maxHeight</summary>
        public void ResizeAutoHeight(int maxHeight)
        {
            ResizeAutoHeight();
            Height = Math.Min(Height, maxHeight);
        }

        /// <summary>Sets the width to show every column</summary>
        public void ResizeAutoWidth()
        {
            // Mono does not refit a column sized by its cells when their values change: fit them first.
            foreach (var c in Columns.Cast<DataGridViewColumn>().Where(c => c.Visible && c.InheritedAutoSizeMode != DataGridViewAutoSizeColumnMode.None
                && c.InheritedAutoSizeMode != DataGridViewAutoSizeColumnMode.Fill && c.InheritedAutoSizeMode != DataGridViewAutoSizeColumnMode.ColumnHeader))
                AutoResizeColumn(c.Index, c.InheritedAutoSizeMode);
            int width = (RowHeadersVisible ? RowHeadersWidth : 0) + Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).Sum(c => c.Width);
            if (Controls.OfType<VScrollBar>().Any(s => s.Visible)) width += SystemInformation.VerticalScrollBarWidth;
            Width = width + (BorderStyle == BorderStyle.None ? 0 : 2);
        }

        /// <summary>Sizes the columns once the pending layout is done</summary>
        public void AutoResizeColumnsAsync(DataGridViewAutoSizeColumnsMode mode = DataGridViewAutoSizeColumnsMode.AllCells)
        {
            if (IsHandleCreated) BeginInvoke(new Action(() => AutoResizeColumns(mode)));
            else AutoResizeColumns(mode);
        }

        /// <summary>Runs the action (a print or a DrawToBitmap) with the grid grown to show every cell and no scroll bars, then puts it back</summary>
        public void RefreshForPrint(Action action)
        {
            var size = Size;
            var dock = Dock;
            var scrollBars = ScrollBars;
            var firstRow = RowCount > 0 ? FirstDisplayedScrollingRowIndex : -1;
            try
            {
                Dock = DockStyle.None;
                ScrollBars = ScrollBars.None;
                ResizeAutoWidth();
                ResizeAutoHeight();
                Refresh();
                action();
            }
            finally
            {
                ScrollBars = scrollBars;
                Dock = dock;
                Size = size;
                if (firstRow >= 0 && firstRow < RowCount) FirstDisplayedScrollingRowIndex = firstRow;
                Refresh();
            }
        }

        #endregion

        #region Edit menu

        private const string EditMenuName = "DataGridViewExEditMenu";

        private ContextMenuStrip NewEditMenu()
        {
            var menu = new ContextMenuStrip { Name = EditMenuName };
            menu.Items.Add(ResStr(3), null, (s, e) => CopyToClipboard());
            menu.Items.Add(ResStr(4), null, (s, e) => PasteFromClipboard());
            menu.Items.Add(ResStr(5), null, (s, e) => SelectAll());
            menu.Items.Add(new ToolStripSeparator());
            menu.Items.Add(ResStr(6), null, (s, e) => SaveAs("xlsx", file => new DataGridViewToExcel().Write(this, file)));
            menu.Items.Add(ResStr(7), null, (s, e) => SaveAs("csv", file =>
                System.IO.File.WriteAllLines(file.FullName, this.GetValueStrings(ColumnHeadersVisible, false, true)
                    .Select(row => string.Join(",", row.Select(v => v.Contains(",") || v.Contains("\"") ? "\"" + v.Replace("\"", "\"\"") + "\"" : v))),
                    System.Text.Encoding.UTF8)));
            return menu;
        }

        private void SaveAs(string ext, Action<System.IO.FileInfo> write)
        {
            using (var dialog = new SaveFileDialog { Filter = ext.ToUpper() + "|*." + ext, DefaultExt = ext })
            {
                if (dialog.ShowDialog(FindForm()) != DialogResult.OK) return;
                Skin.ExceptionMsg(() => write(new System.IO.FileInfo(dialog.FileName)));
            }
        }

        private static string ResStr(int no) => ResString.GetStr("DataGridViewEx", no);

        private void CopyToClipboard()
        {
            var content = GetClipboardContent();
            if (content != null) Clipboard.SetDataObject(content);
        }

        /// <summary>Pastes tab-separated text from the current cell on, into the cells that are not read-only</summary>
        public void PasteFromClipboard()
        {
            if (CurrentCell == null || !Clipboard.ContainsText()) return;
            var lines = Clipboard.GetText().Replace("\r\n", "\n").TrimEnd('\n').Split('\n');
            for (int r = 0; r < lines.Length && CurrentCell.RowIndex + r < RowCount; r++)
            {
                var values = lines[r].Split('\t');
                for (int c = 0; c < values.Length && CurrentCell.ColumnIndex + c < ColumnCount; c++)
                {
                    var cell = this[CurrentCell.ColumnIndex + c, CurrentCell.RowIndex + r];
                    if (!cell.ReadOnly) cell.Value = values[c];
                }
            }
        }

        #endregion
    }

    public static class SortOrderMixIn
    {
        /// <summary>The glyph of a sort order: ▲ ascending, ▼ descending, nothing otherwise</summary>
        public static string GetSortGlyph(this SortOrder order) =>
            order == SortOrder.Ascending ? "▲" : order == SortOrder.Descending ? "▼" : "";
    }
}
