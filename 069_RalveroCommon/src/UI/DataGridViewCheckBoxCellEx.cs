/*
 * Check box cell that tracks hover and press, and draws an optional Text caption to the right of
 * the glyph. Its behaviour is driven by flags read from an owning DataGridViewCheckBoxExColumn;
 * under any other column those flags read false. Unless the column sets IsSwitchOnlyByGlyph, a
 * click anywhere in the cell toggles the value in OnClick, and the base content-click toggling is
 * skipped. When AllSelectMenuUse is on, each mouse press attaches a context menu that sets every
 * check box in the column, or every selected check box, on or off. Paint can hide the glyph for
 * read-only cells, and finally runs the column's paint callback.
 */
namespace Ralvero.Common.UI
{
    using System;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using Ralvero.Common.Data;

    /// <summary>DataGridView のチェックボックスを拡張した DataGridViewCheckBoxCell クラス。</summary>
    public class DataGridViewCheckBoxCellEx : DataGridViewCheckBoxCell
    {
        /// <summary>AllON OFF Menu の使用を設定する。</summary>
        public bool AllSelectMenuUse { get; set; }

        /// <summary>マウスが上にある。</summary>
        public bool MouseIsOver { get; private set; }

        /// <summary>マウスが押された。</summary>
        public bool MouseIsDown { get; private set; }

        public override object Clone()
        {
            // base.Clone copies the standard check box settings; AllSelectMenuUse and Text are
            // copied here. The copy is not in a grid yet, so the Text setter's invalidation is
            // skipped.
            var r = (DataGridViewCheckBoxCellEx)base.Clone();

            r.AllSelectMenuUse = this.AllSelectMenuUse;
            r.Text = this.Text;

            return r;
        }

        /// <summary>
        /// Backing store for Text. It starts empty, so DrawText draws nothing until a caption is
        /// set.
        /// </summary>
        private string _Text { get; set; } = "";
        /// <summary>表示テキストを設定する。</summary>
        public string Text
        {
            get => this._Text;
            set
            {
                // Setting the same text again returns early and causes no repaint. The grid is
                // null-checked because a template or cloned cell belongs to no grid.
                if (this._Text == value)
                {
                    return;
                }

                this._Text = value;
                this.DataGridView?.InvalidateCell(this);
            }
        }

        protected override void OnMouseEnter(int rowIndex)
        {
            this.MouseIsOver = true;

            base.OnMouseEnter(rowIndex);

            this.DataGridView.InvalidateCell(this);
        }

        protected override void OnMouseLeave(int rowIndex)
        {
            this.MouseIsOver = false;
            this.MouseIsDown = false;

            base.OnMouseLeave(rowIndex);

            this.DataGridView.InvalidateCell(this);
        }

        protected override void OnContentClick(DataGridViewCellEventArgs e)
        {
            // Otherwise the base call is skipped, because OnClick already toggles the value and a
            // base content click would toggle it a second time.
            if (this.IsSwitchOnlyByGlyph)
            {
                // この場合は base の動作そのままで良い。
                base.OnContentClick(e);
            }
        }

        protected override void OnContentDoubleClick(DataGridViewCellEventArgs e)
        {
            // Double clicks follow the same rule as single content clicks.
            if (this.IsSwitchOnlyByGlyph)
            {
                // この場合は base の動作そのままで良い。
                base.OnContentDoubleClick(e);
            }
        }

        protected override void OnClick(DataGridViewCellEventArgs e)
        {
            if (this.IsSwitchOnlyByGlyph)
            {
                base.OnClick(e);
                return;
            }
            else
            {
                // チェックボックスをクリックで ON/OFFさせる動作を実現するため、
                // base のOnContentClick() を呼び出さず 自前でチェックボックスを ON/OFFさせる。
                if (this.DataGridView is not null)
                {
                    // ReadOnly = false であれば、クリックでON/OFFする。
                    if (this.ReadOnly.Not())
                    {
                        // 3ステート対応。
                        if (this.ThreeState)
                        {
                            // Three-state cycle: true becomes false, false becomes null, and null
                            // or any non-bool value becomes true.
                            if (this.Value is bool value && value)
                            {
                                this.Value = false;
                            }
                            else if (this.Value is bool value2 && value2.Not())
                            {
                                this.Value = null;
                            }
                            else
                            {
                                this.Value = true;
                            }
                        }
                        else
                        {
                            // Two-state cells take the negation of GetValue(false).
                            this.Value = !this.GetValue(false);
                        }

                        // RefreshEdit pushes the new value into an active editing control, so the
                        // glyph shows the change straight away (Mono's throws when the grid has none).
                        // Mono's edit of this cell, begun by the mouse, would put its old value back
                        // when the grid is left: its editing value takes the new one.
                        if (this.DataGridView.EditingControl != null) this.DataGridView.RefreshEdit();
                        else if (this.IsInEditMode) this.EditingCellFormattedValue = this.Value;
                    }
                }
            }

            // In the click-anywhere mode, the base handler runs after the value has already
            // changed.
            base.OnClick(e);
        }

        protected override void OnMouseDown(DataGridViewCellMouseEventArgs e)
        {
            if (e.Button.HasFlag(MouseButtons.Left))
            {
                this.MouseIsDown = true;
            }

            // Rebuilt on every press, so the menu always matches the current ReadOnly and
            // AllSelectMenuUse values.
            this.RefreshAllSelectMenu();

            base.OnMouseDown(e);

            this.DataGridView.InvalidateCell(this);
        }

        protected override void OnMouseUp(DataGridViewCellMouseEventArgs e)
        {
            if (e.Button.HasFlag(MouseButtons.Left))
            {
                this.MouseIsDown = false;
            }

            base.OnMouseUp(e);

            this.DataGridView.InvalidateCell(this);
        }

        private void RefreshAllSelectMenu()
        {
            if (this.ReadOnly.Not() && this.AllSelectMenuUse)
            {
                // The "AllSelect" tag marks menus built by NewAllSelectMenu. While the menu is
                // wanted, any other menu on the cell is replaced.
                if (this.ContextMenuStrip is null || this.ContextMenuStrip.TagOrDefault("") != "AllSelect")
                {
                    this.ContextMenuStrip = this.NewAllSelectMenu();
                }
            }
            else
            {
                // When the menu is not wanted, only a tagged menu is removed; a menu set by other
                // code stays.
                if (this.ContextMenuStrip is not null && this.ContextMenuStrip.TagOrDefault("") == "AllSelect")
                {
                    this.ContextMenuStrip = null;
                }
            }
        }

        public ContextMenuStrip NewAllSelectMenu()
        {
            // isOne is true only when the grid has exactly one visible check box column; this
            // includes the Ex column, which derives from it. With no grid the comparison is null
            // == 1, so isOne is false.
            var isOne = this.DataGridView?.Columns.ToList().OfType<DataGridViewCheckBoxColumn>().Count(x => x.Visible) == 1;

            var menu = new ContextMenuStrip();

            menu.Tag = "AllSelect";
            // The two items use resource entries 8 and 9 when isOne is true, and entries 1 and 2
            // otherwise.
            menu.Items.Add(isOne ? ResStr(8) : ResStr(1), default, this.AllOn_Click);
            menu.Items.Add(isOne ? ResStr(9) : ResStr(2), default, this.AllOff_Click);

            // The selected-cells items are added only when the grid allows multiple selection,
            // after a "-" item.
            if (this.DataGridView?.MultiSelect ?? false)
            {
                menu.Items.Add("-");
                menu.Items.Add(ResStr(10), null, this.SelectedAllOn_Click);
                menu.Items.Add(ResStr(11), null, this.SelectedAllOff_Click);
            }

            return menu;
        }

        private void AllOn_Click(object sender, EventArgs e)
        {
            this.SetAllCellValue(true);
        }

        private void AllOff_Click(object sender, EventArgs e)
        {
            this.SetAllCellValue(false);
        }

        private void SelectedAllOn_Click(object sender, EventArgs e)
        {
            this.SetSelectedCellValue(true);
        }

        private void SelectedAllOff_Click(object sender, EventArgs e)
        {
            this.SetSelectedCellValue(false);
        }

        private void SetAllCellValue(bool value)
        {
            // Nothing happens without a grid or while the grid is disabled.
            if (this.DataGridView is null)
            {
                return;
            }

            if (this.DataGridView.Enabled.Not())
            {
                return;
            }

            // Walks every row of this cell's column. Cells for which AsCheckEx returns null,
            // read-only cells and invisible cells are skipped.
            for (var i = 0; i < this.DataGridView.RowCount; i++)
            {
                var cell = this.DataGridView[this.ColumnIndex, i].AsCheckEx();
                if (cell is not null)
                {
                    if (cell.ReadOnly.Not() && cell.Visible.Not().Not())
                    {
                        cell.Value = value;
                    }
                }
            }

            // RefreshEdit reloads a cell that is being edited, so it shows the value just set.
            this.DataGridView.RefreshEdit();
        }

        private void SetSelectedCellValue(bool value)
        {
            if (this.DataGridView is null)
            {
                return;
            }

            if (this.DataGridView.Enabled.Not())
            {
                return;
            }

            // Covers selected check box cells in any column, not only this one. The selection is
            // copied to a list before any value is written.
            foreach (var cell in this.DataGridView.SelectedCells.ToList().OfType<DataGridViewCheckBoxCell>().ToList())
            {
                if (cell.ReadOnly.Not() && cell.Visible.Not().Not())
                {
                    cell.Value = value;
                }
            }

            this.DataGridView.RefreshEdit();
        }

        private static string ResStr(int no)
        {
            // Captions are numbered entries in the "DataGridViewEx" resource table.
            return ResString.GetStr("DataGridViewEx", no);
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates elementState, object? value, object? formattedValue, string? errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            // 読み取り専用でかつガイド表示しない。
            if (this.ReadOnly && this.IsHideGlyphIfReadOnly)
            {
                #region 背景描画。

                if (paintParts.HasFlag(DataGridViewPaintParts.Background))
                {
                    using (var br = new SolidBrush(cellStyle.BackColor))
                    {
                        graphics.FillRectangle(br, cellBounds);
                    }
                }

                #endregion

                #region 境界線描画。

                if (paintParts.HasFlag(DataGridViewPaintParts.Border))
                {
                    this.PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle);
                }

                #endregion
            }
            else
            {
                base.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
            }

            // The caption is drawn in both modes, over whatever was painted above.
            this.DrawText(graphics, cellBounds, cellStyle);

            if (this.OwningColumn is DataGridViewCheckBoxExColumn column && column.PaintAction is not null)
            {
                var rect = cellBounds;

                // PrePaint receives rect by reference, and the callback gets the rect as it is
                // after that call.
                this.PrePaint(graphics, clipBounds, ref rect, cellStyle, advancedBorderStyle, paintParts, this.PaintBorder);

                // The event arguments are built for the cell returned by column.Cell(rowIndex),
                // then passed to the column's PaintAction.
                var args = new DataGridViewCellPaintEventArgs(column.Cell(rowIndex), graphics, clipBounds, rect, value, formattedValue, cellStyle);
                column.PaintAction(args);
            }
        }

        public void DrawText(Graphics graphics, Rectangle cellBounds, DataGridViewCellStyle cellStyle)
        {
            if (Text.IsNullOrEmpty().Not())
            {
                // The text area starts after the glyph width plus 4 pixels. Example: a 13-pixel
                // glyph in a 100x20 cell at (0,0) gives a text box of (17,0,82,19).
                var foreColor = this.Selected ? cellStyle.SelectionForeColor : cellStyle.ForeColor;
                var glyphSize = CheckBoxRenderer.GetGlyphSize(graphics, System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal);
                var glyphWidth = glyphSize.Width + 4;

                var bounds = new Rectangle(cellBounds.X + glyphWidth, cellBounds.Y, cellBounds.Width - glyphWidth - 1, cellBounds.Height - 1);
                var flags = TextFormatFlags.NoPrefix | TextFormatFlags.VerticalCenter | TextFormatFlags.PreserveGraphicsClipping;

                // Word breaking is added only when the style's WrapMode is True; otherwise the
                // text stays on its line.
                if (cellStyle.WrapMode == DataGridViewTriState.True)
                {
                    flags |= TextFormatFlags.WordBreak;
                }

                TextRenderer.DrawText(graphics, this.Text, cellStyle.Font, bounds, foreColor, flags);
            }
        }

        private bool IsHideGlyphIfReadOnly
        {
            get
            {
                // False for any owner other than DataGridViewCheckBoxExColumn.
                if (this.OwningColumn is not DataGridViewCheckBoxExColumn column)
                {
                    return false;
                }

                return column.IsHideGlyphIfReadOnly;
            }
        }

        public bool IsSwitchOnlyByGlyph
        {
            get
            {
                // False for any owner other than DataGridViewCheckBoxExColumn, so clicks then
                // toggle anywhere in the cell.
                if (this.OwningColumn is not DataGridViewCheckBoxExColumn column)
                {
                    return false;
                }

                return column.IsSwitchOnlyByGlyph;
            }
        }
    }
}
