/*
 * Renders a borderless form's white panel and all its visible child controls onto a caller's
 * Graphics, such as a printer page. The public DrawToGraphics stores the target Graphics and
 * bounds, sets CanDraw, and shows the form modally through ShowDialogAndDispose. The Shown handler
 * moves the form off screen and starts a timer. The timer tick scales the panel and its fonts to
 * the bounds, raises BeforeImageCreate, paints the controls recursively, and closes the form.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class GraphicsDrawingForm : Form
    {
        public GraphicsDrawingForm()
        {
            InitializeComponent();
            CanDraw = false;
            TargetGraphics = null;
        }

        private bool CanDraw { get; set; }
        private Graphics TargetGraphics { get; set; }
        private RectangleF DrawingBounds { get; set; }

        private void DrawingForm_Shown(object sender, EventArgs e)
        {
            // When the form is shown without going through DrawToGraphics, nothing is drawn and
            // the form stays open.
            if (CanDraw.Not())
            {
                return;
            }

            Location = new Point(-5000, -5000);
            Size = new Size();

            // Drawing runs from the timer tick after the Shown handler returns, not inside it.
            tmrDrawing.Interval = 100;
            tmrDrawing.Enabled = true;
        }

        private void tmrDrawing_Tick(object sender, EventArgs e)
        {
            // The timer is stopped first so Draw and Close run only once.
            tmrDrawing.Enabled = false;
            Draw();
            Close();
        }

        private void Draw()
        {
            // Undocking lets Scale set the panel's size apart from the form, which Shown made
            // zero-size.
            pnlBase.Dock = DockStyle.None;
            // Example: bounds 750x1000 on the 600x848 panel give scaleX 1.25 and scaleY about
            // 1.18, and fonts use the smaller factor.
            float scaleX = DrawingBounds.Width/pnlBase.Width;
            float scaleY = DrawingBounds.Height/pnlBase.Height;

            pnlBase.Scale(new SizeF(scaleX, scaleY));
            ScaleFont(pnlBase, Math.Min(scaleX, scaleY));

            this.BeforeImageCreate(this, EventArgs.Empty);

            Draw(pnlBase, TargetGraphics);
        }

        private void Draw(Control ctl, Graphics g)
        {
            if (ctl.Visible.Not())
            {
                return;
            }

            g.ResetClip();
            g.ResetTransform();
            // The control's client origin is mapped through screen coordinates into pnlBase
            // coordinates, giving its offset within the panel.
            System.Drawing.Rectangle r = pnlBase.RectangleToClient(ctl.RectangleToScreen(new System.Drawing.Rectangle()));

            g.TranslateTransform(r.Left + DrawingBounds.Left, r.Top + DrawingBounds.Top);
            g.SetClip(new Rectangle(0, 0, ctl.Width, ctl.Height));

            PaintEventArgs e = new PaintEventArgs(g, new Rectangle(0, 0, ctl.Width, ctl.Height));
            this.InvokePaintBackground(ctl, e);
            this.InvokePaint(ctl, e);

            foreach (Control c in ctl.Controls)
            {
                Draw(c, g);
            }
        }

        private void ScaleFont(Control ctl, float scale)
        {
            foreach (Control subCtl in ctl.Controls)
            {
                ScaleFont(subCtl, scale);
            }

            // Only cells with their own font are changed, and the new size comes from the
            // inherited font. Row heights and column widths are scaled by the same factor.
            if (ctl is DataGridView)
            {
                DataGridView dgv = ctl as DataGridView;
                foreach (DataGridViewRow dgv_row in dgv.Rows)
                {
                    foreach (DataGridViewCell dgv_cell in dgv_row.Cells)
                    {
                        if (dgv_cell.Style.Font != null)
                        {
                            dgv_cell.Style.Font = dgv_cell.InheritedStyle.Font.CreateSizeChangedFont(
                                dgv_cell.InheritedStyle.Font.Size*scale);
                        }
                    }

                    dgv_row.Height = (dgv_row.Height*scale).ToInt();
                }

                foreach (DataGridViewColumn dgv_col in dgv.Columns)
                {
                    dgv_col.Width = (dgv_col.Width*scale).ToInt();
                }
            }

            ctl.Font = ctl.Font.CreateSizeChangedFont(ctl.Font.Size*scale);
        }

        public void DrawToGraphics(System.Drawing.Printing.PrintPageEventArgs e)
        {
            // Example: margins at X=100, Y=100, size 650x900 become X=50, Y=50, size 750x1000.
            System.Drawing.Rectangle r = e.MarginBounds;
            r.Width = r.Width + r.X;
            r.Height = r.Height + r.Y;
            r.X = r.X/2;
            r.Y = r.Y/2;
            DrawToGraphics(e.Graphics, r);
        }

        private void DrawToGraphics(Graphics g, RectangleF rect)
        {
            DrawingBounds = rect;
            CanDraw = true;
            TargetGraphics = g;
            this.ShowDialogAndDispose();
        }

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Timer tmrDrawing;
        public System.Windows.Forms.Panel pnlBase;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.pnlBase = new System.Windows.Forms.Panel();
            this.tmrDrawing = new System.Windows.Forms.Timer(this.components);
            this.SuspendLayout();
            // 
            // pnlBase
            // 
            this.pnlBase.BackColor = System.Drawing.Color.White;
            this.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlBase.Location = new System.Drawing.Point(0, 0);
            this.pnlBase.Name = "pnlBase";
            this.pnlBase.Padding = new System.Windows.Forms.Padding(10);
            this.pnlBase.Size = new System.Drawing.Size(600, 848);
            this.pnlBase.TabIndex = 0;
            // 
            // tmrDrawing
            // 
            this.tmrDrawing.Interval = 1;
            this.tmrDrawing.Tick += new System.EventHandler(this.tmrDrawing_Tick);
            // 
            // DrawingForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(600, 848);
            this.Controls.Add(this.pnlBase);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "DrawingForm";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.Text = "PrintForm";
            this.Shown += new System.EventHandler(this.DrawingForm_Shown);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// The empty default handler means the event can be raised with no subscribers.
        /// </summary>
        public event EventHandler BeforeImageCreate = (a, b) => { };
    }
}
