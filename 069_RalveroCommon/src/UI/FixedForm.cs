using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A form drawn with the library's own title bar (pnlTitleBar, a gradient PanelEx) instead of the
    /// system's: the title, a custom box (Custom1, raising Custom1Click) and minimize, maximize and close
    /// boxes, each shown and enabled by its properties. CanMove lets the title bar drag the form,
    /// CanResize lets its edges size it.
    /// </summary>
    public class FixedForm : Form
    {
        private const int Grip = 6;
        protected PanelEx pnlTitleBar;
        private readonly Label lblTitle = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft, BackColor = Color.Transparent };
        private readonly FlowLayoutPanel pnlBoxes = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, FlowDirection = FlowDirection.RightToLeft, WrapContents = false, BackColor = Color.Transparent, Margin = Padding.Empty };
        private readonly Button btnClose = NewBox("×");
        private readonly Button btnMax = NewBox("□");
        private readonly Button btnMin = NewBox("_");
        private readonly Button btnCustom1 = NewBox("");
        private readonly ToolTip toolTip = new ToolTip();
        private Point _dragStart;

        public FixedForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            pnlTitleBar = new PanelEx { Dock = DockStyle.Top, Height = 24, Name = "pnlTitleBar" };
            pnlBoxes.Controls.AddRange(new Control[] { btnClose, btnMax, btnMin, btnCustom1 });
            pnlTitleBar.Controls.Add(lblTitle);
            pnlTitleBar.Controls.Add(pnlBoxes);
            Controls.Add(pnlTitleBar);
            btnClose.Click += (s, e) => Close();
            btnMax.Click += (s, e) => WindowState = WindowState == FormWindowState.Maximized ? FormWindowState.Normal : FormWindowState.Maximized;
            btnMin.Click += (s, e) => WindowState = FormWindowState.Minimized;
            btnCustom1.Click += (s, e) => Custom1Click(this, EventArgs.Empty);
            lblTitle.MouseDown += TitleBar_MouseDown;
            lblTitle.MouseMove += TitleBar_MouseMove;
            lblTitle.DoubleClick += (s, e) => { if (MaximizeBox && MaximizeBoxEnabled) btnMax.PerformClick(); };
            UpdateBoxes();
        }

        private static Button NewBox(string text) =>
            new Button { Text = text, Size = new Size(28, 22), Margin = new Padding(1), FlatStyle = FlatStyle.Flat, BackColor = Color.Transparent, BackgroundImageLayout = ImageLayout.Zoom, TabStop = false };

        public event EventHandler Custom1Click = (s, e) => { };

        public MdiClient MdiClient => this.MdiClient();

        [DefaultValue(true)] public bool CanMove { get; set; } = true;
        [DefaultValue(true)] public bool CanResize { get; set; } = true;

        public bool CloseBox { get => btnClose.Visible; set { btnClose.Visible = value; } }
        public bool CloseBoxEnabled { get => btnClose.Enabled; set => btnClose.Enabled = value; }
        public bool Custom1Box { get => btnCustom1.Visible; set => btnCustom1.Visible = value; }
        public bool Custom1BoxEnabled { get => btnCustom1.Enabled; set => btnCustom1.Enabled = value; }
        public Image Custom1BoxImage { get => btnCustom1.BackgroundImage; set => btnCustom1.BackgroundImage = value; }
        public string Custom1BoxToolTip { get => toolTip.GetToolTip(btnCustom1); set => toolTip.SetToolTip(btnCustom1, value); }
        public bool MaximizeBoxEnabled { get => btnMax.Enabled; set => btnMax.Enabled = value; }
        public bool MinimizeBoxEnabled { get => btnMin.Enabled; set => btnMin.Enabled = value; }

        public new bool MaximizeBox { get => base.MaximizeBox; set { base.MaximizeBox = value; UpdateBoxes(); } }
        public new bool MinimizeBox { get => base.MinimizeBox; set { base.MinimizeBox = value; UpdateBoxes(); } }
        public new bool ControlBox { get => base.ControlBox; set { base.ControlBox = value; UpdateBoxes(); } }

        private void UpdateBoxes()
        {
            if (btnMax == null) return;
            btnMax.Visible = ControlBox && MaximizeBox;
            btnMin.Visible = ControlBox && MinimizeBox;
            pnlBoxes.Visible = ControlBox;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            lblTitle.Text = Text;
        }

        private bool _moving;
        private Point _moveStart;

        /// <summary>Moves the form with the mouse until its button is released (as a drag of the title bar)</summary>
        public void BeginMove()
        {
            _moving = true;
            _moveStart = new Point(MousePosition.X - Left, MousePosition.Y - Top);
            Capture = true;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            _moving = false;
        }

        private void TitleBar_MouseDown(object sender, MouseEventArgs e) => _dragStart = e.Location;

        private void TitleBar_MouseMove(object sender, MouseEventArgs e)
        {
            if (!CanMove || e.Button != MouseButtons.Left || WindowState != FormWindowState.Normal) return;
            Location = new Point(Left + e.X - _dragStart.X, Top + e.Y - _dragStart.Y);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (_moving)
            {
                if ((MouseButtons & MouseButtons.Left) == 0) _moving = false;
                else Location = new Point(MousePosition.X - _moveStart.X, MousePosition.Y - _moveStart.Y);
                return;
            }
            if (!CanResize || WindowState != FormWindowState.Normal) return;
            bool right = e.X >= Width - Grip, bottom = e.Y >= Height - Grip;
            Cursor = right && bottom ? Cursors.SizeNWSE : right ? Cursors.SizeWE : bottom ? Cursors.SizeNS : Cursors.Default;
            if (e.Button != MouseButtons.Left) return;
            if (right) Width = Math.Max(MinimumSize.Width, e.X);
            if (bottom) Height = Math.Max(MinimumSize.Height, e.Y);
        }
    }
}
