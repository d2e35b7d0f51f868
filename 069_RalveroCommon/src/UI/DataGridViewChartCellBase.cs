/*
 * Text-box grid cell that paints a chart image under its formatted text. The cell keeps no chart
 * of its own. Paint has the subclass load its settings into the chart owned by the DataGridViewEx
 * grid through RefreshChart. It then renders that chart into a bitmap inset by the four margins
 * and draws the text on top. Because every cell of the grid shares that chart, RefreshChart must
 * run right before each Draw. The setters only queue a repaint of this cell, and Clone carries the
 * margins over to the copy.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    public abstract class DataGridViewChartCellBase : DataGridViewTextBoxCell
    {
        private int _ChartRightMargin { get; set; }
        private int _ChartLeftMargin { get; set; }
        private int _ChartTopMargin { get; set; }
        private int _ChartBottomMargin { get; set; }

        public override object Clone()
        {
            // base.Clone makes a new cell of the same runtime type, and CopyFrom then copies the
            // margins onto it; each subclass repeats this pattern for its own fields.
            var cell = (DataGridViewChartCellBase)base.Clone();
            cell.CopyFrom(this);
            return cell;
        }

        protected void CopyFrom(DataGridViewChartCellBase cell)
        {
            ChartRightMargin = cell.ChartRightMargin;
            ChartLeftMargin = cell.ChartLeftMargin;
            ChartTopMargin = cell.ChartTopMargin;
            _ChartBottomMargin = cell._ChartBottomMargin;
        }

        public override bool ReadOnly
        {
            get
            {
                return base.ReadOnly;
            }
            set
            {
                // The cell must be read only
                // to prevent the user typing in
                // the text box.
                base.ReadOnly = true;
            }
        }

        bool _isMultiLineText;

        protected override void Paint(
            Graphics graphics,
            Rectangle clipBounds,
            Rectangle cellBounds,
            int rowIndex,
            DataGridViewElementStates elementState,
            Object value,
            Object formattedValue,
            String errorText,
            DataGridViewCellStyle cellStyle,
            DataGridViewAdvancedBorderStyle advancedBorderStyle,
            DataGridViewPaintParts paintParts)
        {
            // Forces the read-only flag on every paint, in addition to the setter that ignores its
            // argument.
            ReadOnly = true;

            var font = cellStyle.Font ?? DataGridView.Font;
            var cb = cellBounds;
            // cb is passed by reference, so the chart and text below use whatever bounds PrePaint
            // leaves in it.
            this.PrePaint(graphics, clipBounds, ref cb, cellStyle, advancedBorderStyle, paintParts, PaintBorder);

            // Must come before Draw, because it loads this cell's axes and series into the chart
            // shared with other cells.
            RefreshChart();

            // Example: a 100 x 20 area with margins of left 2, right 3, top 1 and bottom 1 gives a
            // 95 x 18 chart placed at (cb.Left + 2, cb.Top + 1).
            var chartBounds = new Rectangle(
                0, 0,
                cb.Width - ChartLeftMargin - ChartRightMargin,
                cb.Height - ChartTopMargin - ChartBottomMargin
             );
            // Margins as wide or tall as the area give a zero or negative size, and no Bitmap can
            // be made for that, so the chart is skipped and only text is painted.
            if ((chartBounds.Width >= 1) && (chartBounds.Height >= 1))
            {
                using (var chartBitmap = new Bitmap(chartBounds.Width, chartBounds.Height))
                {
                    using (var chartGraphics = Graphics.FromImage(chartBitmap))
                    {
                        Chart.Chart.Draw(chartGraphics, chartBounds);
                    }
                    graphics.DrawImage(chartBitmap, new Point(cb.Left + ChartLeftMargin, cb.Top + ChartTopMargin));
                }
            }

            graphics.SmoothingMode = SmoothingMode.None;
            graphics.TextRenderingHint = TextRenderingHint.SystemDefault;
            if (formattedValue is String)
            {
                // Selected cells use the selection fore color so the text matches the row
                // highlight.
                var color = (elementState & DataGridViewElementStates.Selected) != 0 ? cellStyle.SelectionForeColor : cellStyle.ForeColor;
                var f = cellStyle.Alignment.ToTextFormatFlags(false, cellStyle.WrapMode, IsMultiLineText);
                TextRenderer.DrawText(graphics, (string)formattedValue, font, cb, color, f);
            }
        }

        /// <summary>
        /// Null when the cell isn't in a DataGridViewEx, which includes a column template not yet
        /// in a grid.
        /// </summary>
        protected TChartEx Chart => (DataGridView as DataGridViewEx)?.Chart;

        protected abstract void RefreshChart();

        public int ChartRightMargin
        {
            get
            {
                return _ChartRightMargin;
            }
            set
            {
                // An equal value returns early without a repaint; a cell outside a grid has no
                // DataGridView and only stores the value.
                if (_ChartRightMargin.Equals(value))
                {
                    return;
                }
                _ChartRightMargin = value;

                DataGridView?.InvalidateCell(this);
            }
        }
        public int ChartLeftMargin
        {
            get
            {
                return _ChartLeftMargin;
            }
            set
            {
                if (_ChartLeftMargin.Equals(value))
                {
                    return;
                }
                _ChartLeftMargin = value;

                DataGridView?.InvalidateCell(this);
            }
        }
        public int ChartTopMargin
        {
            get
            {
                return _ChartTopMargin;
            }
            set
            {
                if (_ChartTopMargin.Equals(value))
                {
                    return;
                }
                _ChartTopMargin = value;

                DataGridView?.InvalidateCell(this);
            }
        }
        public int ChartBottomMargin
        {
            get
            {
                return _ChartBottomMargin;
            }
            set
            {
                if (_ChartBottomMargin.Equals(value))
                {
                    return;
                }
                _ChartBottomMargin = value;

                DataGridView?.InvalidateCell(this);
            }
        }

        public bool IsMultiLineText
        {
            get
            {
                return _isMultiLineText;
            }
            set
            {
                // Unlike the margin setters, storing and repainting go through Property.Set, which
                // is handed the invalidate callback.
                Property.Set(ref _isMultiLineText, value, () =>
                {
                    DataGridView?.InvalidateCell(this);
                });
            }
        }
    }
}
