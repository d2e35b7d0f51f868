/*
 * Hosts a WinForms Control stored as the cell's Value. On each paint, RefreshCtl parents a private
 * Panel to the grid and the control to that Panel. The control is then sized, rendered into a
 * bitmap and drawn into the cell. RefreshCtl2 moves the Panel over the visible cell area only
 * while the mouse is over it, and otherwise parks it at (-5000,-5000). While the mouse is over it,
 * a 50 ms timer repeats both steps until the mouse leaves. SetValue and OnDataGridViewChanged run
 * the same two steps. Nothing is placed when the grid is not a DataGridViewEx or is in design
 * mode.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public class DataGridViewControlCell : DataGridViewCell
    {
        /// <summary>
        /// Created on first need by RefreshCtl and parented to the grid. It carries the hosted
        /// control so the control can be shown live under the mouse.
        /// </summary>
        private Panel? Panel { get; set; }

        /// <summary>
        /// Exists only while the mouse is within the Panel bounds.
        /// </summary>
        private Timer? Timer { get; set; }

        protected override void Dispose(bool disposing)
        {
            void action()
            {
                // The control is detached from the Panel before the Panel is disposed, so
                // disposing the Panel does not dispose the hosted control as its child.
                if (ValueCtl is not null)
                {
                    ValueCtl.Parent = null;
                    Value = null;
                }

                if (Panel is not null)
                {
                    Panel?.Dispose();
                    Panel = null;
                }

                if (Timer is not null)
                {
                    Timer.Tick -= Timer_Tick;
                    Timer.Enabled = false;
                    Timer.Dispose();
                    Timer = null;
                }
            }

            Skin.ExceptionIgnore(action);

            base.Dispose(disposing);
        }

        /// <summary>The value is the hosted control, shown as it is (Mono formats a value by this type)</summary>
        public override Type FormattedValueType => typeof(object);

        public override bool ReadOnly
        {
            // Always read-only; any assignment stores true.
            get => true;
            set => base.ReadOnly = true;
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates elementState, object? value, object? formattedValue, string? errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            this.ReadOnly = true;

            var rect = cellBounds;

            this.PrePaint(graphics, clipBounds, ref rect, cellStyle, advancedBorderStyle, paintParts, this.PaintBorder);
            this.PaintContent(graphics, rect, cellStyle, elementState.AllBitOn(DataGridViewElementStates.Selected));
        }

        internal void PaintContent(Graphics graphics, Rectangle bounds, DataGridViewCellStyle style, bool selected)
        {
            this.RefreshCtl();

            if (ValueCtl is not null && this.Panel is not null)
            {
                this.Panel.BackColor = selected ? style.SelectionBackColor : style.BackColor;
                this.Panel.ForeColor = selected ? style.SelectionForeColor : style.ForeColor;

                // The clip rectangle is rounded and shrunk by 2 pixels. Intersecting it with the
                // cell bounds gives drawBounds, the part of the cell being drawn.
                var boundsOfDrawRect = new Rectangle(graphics.ClipBounds.Left.Round(0).ToInt(), graphics.ClipBounds.Top.Round(0).ToInt(), graphics.ClipBounds.Width.Round(0).ToInt() - 2, graphics.ClipBounds.Height.Round(0).ToInt() - 2);
                var drawBounds = bounds;
                drawBounds.Intersect(boundsOfDrawRect);

                var rect = bounds;
                // The control is placed relative to drawBounds, so it lines up with the cell when
                // the Panel sits at drawBounds. Example: a cell at (100,40) whose drawn part
                // starts at (100,50) puts the control at (0,-10).
                rect.Location = new Point(bounds.Left - drawBounds.Left, bounds.Top - drawBounds.Top);

                this.ValueCtl.Bounds = rect;

                using (var bitmap = new Bitmap(bounds.Width, bounds.Height))
                {
                    // The control is rendered into the cell as a picture, so the cell shows it
                    // even while the Panel is parked off screen.
                    ValueCtl.DrawToBitmap(bitmap, bitmap.GetRect());
                    graphics.DrawImage(bitmap, bounds.Location);
                }

                this.RefreshCtl2(drawBounds);
            }
        }

        private bool DesignMode
        {
            get
            {
                // A missing grid, or one that is not a DataGridViewEx, counts as design mode.
                var grid = this.DataGridView as DataGridViewEx;
                return grid is null || grid.DesignMode;
            }
        }

        private void RefreshCtl()
        {
            if (this.DesignMode)
            {
                return;
            }

            if (this.Panel is null)
            {
                this.Panel = new Panel();
            }

            Panel.Parent = this.DataGridView;

            if (this.ValueCtl is not null)
            {
                this.ValueCtl.Parent = this.Panel;
            }
        }

        private void RefreshCtl2()
        {
            if (this.DesignMode)
            {
                return;
            }

            // The timer path reuses the Panel's current bounds, or an empty rectangle when there
            // is no Panel.
            var panelBounds = new Rectangle();

            if (this.Panel is not null)
            {
                panelBounds = this.Panel.Bounds;
            }

            this.RefreshCtl2(panelBounds);
        }

        private void RefreshCtl2(Rectangle panelBounds)
        {
            if (this.DesignMode)
            {
                return;
            }

            var mouseOn = false;

            // Mono's Displayed stays false for a cell whose painting the grid does itself (a merged one): its row's and column's are asked
            if (this.DataGridView is not null && this.OwningRow.Displayed && this.OwningColumn.Displayed)
            {
                // The mouse position is converted to grid client coordinates, the same space as
                // the Panel bounds, since the grid is its parent.
                var pos = this.DataGridView.PointToClient(Control.MousePosition);
                mouseOn = panelBounds.Contains(pos);
            }

            if (mouseOn.Not())
            {
                // Parking far off screen keeps the Panel's size, so it can be moved back without
                // resizing.
                panelBounds.Location = new Point(-5000, -5000);
            }

            this.Panel.Bounds = panelBounds;

            // The timer keeps polling so the Panel is parked again once the mouse leaves.
            if (mouseOn && this.Timer == null)
            {
                this.Timer = new Timer();
                Timer.Interval = 50;
                Timer.Enabled = true;
                Timer.Tick += Timer_Tick;
            }

            if (mouseOn.Not() && this.Timer is not null)
            {
                Timer.Enabled = false;
                Timer.Tick -= Timer_Tick;
                Timer.Dispose();
                Timer = null;
            }
        }

        private void Timer_Tick(object? sender, EventArgs e)
        {
            this.RefreshCtl();
            this.RefreshCtl2();
        }

        private Control? ValueCtl
        {
            get
            {
                // A shared or template cell has an index of -1 and hosts nothing. Any Value that
                // is not a Control also gives null.
                if (this.RowIndex <= -1 || this.ColumnIndex <= -1)
                {
                    return null;
                }

                return this.Value as Control;
            }
        }

        protected override bool SetValue(int rowIndex, object? value)
        {
            var r = base.SetValue(rowIndex, value);

            // A new value is parented and placed at once, without waiting for a paint.
            this.RefreshCtl();
            this.RefreshCtl2();

            return r;
        }

        protected override void OnDataGridViewChanged()
        {
            base.OnDataGridViewChanged();

            this.RefreshCtl();
            this.RefreshCtl2();
        }
    }
}
