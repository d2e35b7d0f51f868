using System.Drawing;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>The window of <see cref="PopupLabel"/>: its text in a small borderless box centred on CenterPoint, without taking the focus</summary>
    internal class PopupLabelForm : Form
    {
        private Point _centerPoint;

        public PopupLabelForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            StartPosition = FormStartPosition.Manual;
            ShowInTaskbar = false;
            TopMost = true;
            BackColor = Color.FromArgb(255, 255, 225);
            Padding = new Padding(8, 4, 8, 4);
        }

        protected override bool ShowWithoutActivation => true;

        public Point CenterPoint
        {
            get => _centerPoint;
            set { _centerPoint = value; Relayout(); }
        }

        protected override void OnTextChanged(System.EventArgs e)
        {
            base.OnTextChanged(e);
            Relayout();
            Invalidate();
        }

        protected override void OnFontChanged(System.EventArgs e)
        {
            base.OnFontChanged(e);
            Relayout();
        }

        private void Relayout()
        {
            var text = TextRenderer.MeasureText(Text ?? "", Font);
            var size = new Size(text.Width + Padding.Horizontal, text.Height + Padding.Vertical);
            Bounds = new Rectangle(_centerPoint.X - size.Width / 2, _centerPoint.Y - size.Height / 2, size.Width, size.Height);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1);
        }
    }
}
