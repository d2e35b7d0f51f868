/*
 * A borderless, nearly invisible owned form placed over its parent's client area. It follows the
 * parent's moves, resizes and visibility, and its mouse overrides do nothing.
 */
using System.Drawing;
using System.Windows.Forms;

namespace RobotRemoteControl.MyForm.Parts
{
    public class OverlayForm : Form
    {
        public OverlayForm(Form parent)
        {
            FormBorderStyle = FormBorderStyle.None;
            StartPosition = FormStartPosition.Manual;
            ShowInTaskbar = false;

            Owner = parent;
            BackColor = Color.Gray;
            Opacity = 0.01;

            parent.LocationChanged += (s, e) => SyncBounds(parent);
            parent.SizeChanged += (s, e) => SyncBounds(parent);
            parent.VisibleChanged += (s, e) => Visible = parent.Visible;

            SyncBounds(parent);
        }

        private void SyncBounds(Form parent)
        {
            // The client origin is converted to screen coordinates so the overlay covers only the
            // client area, not the title bar or borders.
            Point p = parent.PointToScreen(Point.Empty);
            Location = p;
            Size = parent.ClientSize;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            // すべてのマウス操作を吸収
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            // すべてのマウス操作を吸収
        }
    }
}
