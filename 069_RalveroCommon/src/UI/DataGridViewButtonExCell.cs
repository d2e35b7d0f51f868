/*
 * Button cell that tracks hover and left-button presses on itself, and repaints from that state
 * plus an Enabled flag and an optional Image. Each mouse handler updates MouseIsOver or
 * MouseIsDown, calls the base handler, then invalidates the cell so Paint runs again. Paint fills
 * the background, draws the border, and passes the area inside the border to PaintContent.
 * PaintContent draws a themed push button unless FlatStyle is Flat, then the text, then the image.
 * In Flat style, hover and press show only as a background colour blended with gray.
 */
namespace Ralvero.Common.UI
{
    using System.Drawing;
    using System.Windows.Forms;
    using System.Windows.Forms.VisualStyles;
    using Ralvero.Common.Data;

    /// <summary>DataGridView の表示を拡張した ButtonCell。</summary>
    public class DataGridViewButtonExCell : DataGridViewButtonCell
    {
        /// <summary>有効状態を取得、設定する。</summary>
        public bool Enabled { get; set; }

        /// <summary>マウスが上にある。</summary>
        public bool MouseIsOver { get; private set; }

        /// <summary>マウスが押された。</summary>
        public bool MouseIsDown { get; private set; }

        /// <summary>表示画像を取得、設定する。</summary>
        public Image? Image { get; set; }

        /// <summary>
        /// Cells start enabled, with the hover and press flags false.
        /// </summary>
        public DataGridViewButtonExCell() : base()
        {
            this.Enabled = true;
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
            // Leaving the cell also clears the press flag, so a press dragged off the cell does
            // not stay drawn as pressed.
            this.MouseIsDown = false;

            base.OnMouseLeave(rowIndex);

            this.DataGridView.InvalidateCell(this);
        }

        protected override void OnMouseDown(DataGridViewCellMouseEventArgs e)
        {
            // Only the left button drives the pressed look; other buttons still reach the base
            // handler and cause a repaint.
            if (e.Button.HasFlag(MouseButtons.Left))
            {
                this.MouseIsDown = true;
            }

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

        public override object Clone()
        {
            // base.Clone copies the standard button-cell settings. Enabled and Image are copied
            // here, and the image is cloned so the copy owns its own instance. The hover and press
            // flags start false on the copy.
            var r = (DataGridViewButtonExCell)base.Clone();

            r.Enabled = this.Enabled;
            r.Image = this.Image?.Clone() as Image;

            return r;
        }

        protected override void Paint(
            Graphics graphics,
            Rectangle clipBounds,
            Rectangle cellBounds,
            int rowIndex,
            DataGridViewElementStates elementState,
            object? value,
            object? formattedValue,
            string? errorText,
            DataGridViewCellStyle cellStyle,
            DataGridViewAdvancedBorderStyle advancedBorderStyle,
            DataGridViewPaintParts paintParts)
        {
            // BorderWidths returns the left, top, right and bottom border widths in X, Y, Width
            // and Height. Example: a 100x20 cell at (0,0) with 1-pixel right and bottom borders
            // gives a content area of (0,0,99,19).
            var contentBounds = cellBounds;
            var borderWidth = this.BorderWidths(advancedBorderStyle);

            contentBounds.X += borderWidth.X;
            contentBounds.Y += borderWidth.Y;
            contentBounds.Height -= borderWidth.Y + borderWidth.Height;
            contentBounds.Width -= borderWidth.X + borderWidth.Width;

            if ((paintParts & DataGridViewPaintParts.Background) == DataGridViewPaintParts.Background)
            {
                // 背景塗りつぶし。

                if (this.FlatStyle == FlatStyle.Flat)
                {
                    var color = cellStyle.BackColor;

                    if (this.Enabled)
                    {
                        // Hover and press stack: pressed while hovered blends with gray twice, by
                        // 0.2 and then by 0.4 on that result. A disabled cell keeps the plain back
                        // colour.
                        if (this.MouseIsOver)
                        {
                            color = color.Blend(Color.Gray, 0.2);
                        }

                        if (this.MouseIsDown)
                        {
                            color = color.Blend(Color.Gray, 0.4);
                        }
                    }

                    using (var brush = new SolidBrush(color))
                    {
                        graphics.FillRectangle(brush, cellBounds);
                    }
                }
                else 
                {
                    // Non-flat cells fill plainly, because their hover and press look comes from
                    // the button drawn in PaintContent.
                    using (var brush = new SolidBrush(cellStyle.BackColor))
                    {
                        graphics.FillRectangle(brush, cellBounds);
                    }
                }
            }

            if ((paintParts & DataGridViewPaintParts.Border) == DataGridViewPaintParts.Border)
            {
                // 枠線描画。
                this.PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle);
            }

            // Content is painted whatever paintParts holds, and is told whether the Selected bit
            // is set in elementState.
            this.PaintContent(graphics, contentBounds, cellStyle, elementState.AllBitOn(DataGridViewElementStates.Selected), formattedValue);
        }

        internal void PaintContent(Graphics graphics, Rectangle bounds, DataGridViewCellStyle style, bool selected, object? formattedValue)
        {
            var font = style.Font ?? this.DataGridView.Font;

            #region Button描画。

            if (this.FlatStyle != FlatStyle.Flat)
            {
                var buttonState = PushButtonState.Normal;

                // Hot and Pressed apply only when HasCellSpan reports false. Disabled then
                // overrides every other state.
                if (this.HasCellSpan().Not())
                {
                    if (this.MouseIsOver)
                    {
                        buttonState = PushButtonState.Hot;
                    }

                    if (this.MouseIsDown)
                    {
                        buttonState = PushButtonState.Pressed;
                    }
                }

                if (this.Enabled.Not())
                {
                    buttonState = PushButtonState.Disabled;
                }

                ButtonRenderer.DrawButton(graphics, bounds, buttonState);
            }

            #endregion

            #region テキスト描画。

            if (formattedValue is string text)
            {
                if (this.FlatStyle != FlatStyle.Flat)
                {
                    // Shrinking by 3 pixels on each side keeps the text inside the button edge.
                    // bounds is this method's own copy, so the image drawn below also uses the
                    // shrunk area, but only when the value was a string.
                    bounds.Inflate(-3, -3);
                }

                const TextFormatFlags textFlags
                    = TextFormatFlags.HorizontalCenter
                    | TextFormatFlags.NoPrefix
                    | TextFormatFlags.SingleLine
                    | TextFormatFlags.VerticalCenter
                    | TextFormatFlags.PreserveGraphicsClipping;

                // Text colour is control text on a themed button and the style fore colour in Flat
                // style. Gray text is used whenever the cell is disabled.
                var foreColor = SystemColors.ControlText;

                if (this.FlatStyle == FlatStyle.Flat)
                {
                    foreColor = style.ForeColor;
                }

                if (this.Enabled.Not())
                {
                    foreColor = SystemColors.GrayText;
                }

                TextRenderer.DrawText(graphics, text, font, bounds, foreColor, textFlags);
            }

            #endregion

            #region Image描画。

            if (this.Image is not null)
            {
                var image = this.Image;

                if (this.Enabled.Not())
                {
                    // The disabled look is a separate image made by ToDisabled for this paint
                    // only.
                    image = image.ToDisabled(1);
                }

                // Width and height pass through ToUnder against the bounds size. The rectangle is
                // placed from the centre of bounds, offset by half of w and h through GetDif.
                var w = image.Width.ToUnder(bounds.Width);
                var h = image.Height.ToUnder(bounds.Height);
                var rect = new Rectangle(bounds.GetCenter().GetDif(w / 2, h / 2), new Size(w, h));

                graphics.DrawImage(image, rect);

                // Only the temporary disabled copy is disposed; the cell's own Image is still
                // referenced by the cell.
                if (!ReferenceEquals(image, this.Image))
                {
                    image.Dispose();
                }
            }

            #endregion
        }
    }
}
