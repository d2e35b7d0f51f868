using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.RemoteCameraPlugin.Commons
{
    /// <summary>
    /// Wizard page that picks the analysed area of a photo: the photo with the area drawn on it, dragged
    /// anew with the mouse, and the page's message above; Next goes on once an area is drawn.
    /// </summary>
    internal abstract class AreaRectPageBase : KmNavigationPage
    {
        protected readonly PictureBox picture = new PictureBox { Name = "picture", Dock = DockStyle.Fill, SizeMode = PictureBoxSizeMode.Zoom };
        private readonly Label lblMessage = new Label { Name = "lblMessage", Dock = DockStyle.Top, Height = 30 };
        private Point? dragStart;

        protected AreaRectPageBase()
        {
            pnlMain.Controls.Add(picture);
            pnlMain.Controls.Add(lblMessage);
            picture.Paint += Picture_Paint;
            picture.MouseDown += (_, e) => dragStart = ToImage(e.Location);
            picture.MouseMove += (_, e) => { if (dragStart != null) { SetRect(dragStart.Value, ToImage(e.Location)); picture.Invalidate(); } };
            picture.MouseUp += (_, e) => dragStart = null;
            Load += (_, __) => Skin.ExceptionMsg(() =>
            {
                if (ViewerPluginBase.Program.IsDesignMode) return;
                lblMessage.Text = Message;
                picture.Image = RefreshImage();
            });
        }

        /// <summary>The area in the photo's pixels</summary>
        protected abstract Rectangle AreaRect { get; set; }
        public abstract Bitmap RefreshImage();
        public abstract string Message { get; }

        public override bool CanUseNextButton => true;

        public override void GoForward()
        {
            if (AreaRect.Width <= 0 || AreaRect.Height <= 0)
                ViewerPluginBase.Program.ThrowException(Message);
            NavigationFrame.Navigate((Tag as ConfigEditSeqBase).CreateNextPage(this));
        }

        void SetRect(Point a, Point b) =>
            AreaRect = Rectangle.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y));

        /// <summary>Scale of the zoomed photo in the box and its offset</summary>
        (float scale, PointF offset) Zoom()
        {
            var image = picture.Image;
            if (image == null) return (1, PointF.Empty);
            var scale = Math.Min((float)picture.Width / image.Width, (float)picture.Height / image.Height);
            return (scale, new PointF((picture.Width - image.Width * scale) / 2, (picture.Height - image.Height * scale) / 2));
        }

        Point ToImage(Point p)
        {
            var (scale, offset) = Zoom();
            return new Point((int)((p.X - offset.X) / scale), (int)((p.Y - offset.Y) / scale));
        }

        void Picture_Paint(object sender, PaintEventArgs e)
        {
            var (scale, offset) = Zoom();
            var r = AreaRect;
            using (var pen = new Pen(Color.Red, 2))
                e.Graphics.DrawRectangle(pen, offset.X + r.X * scale, offset.Y + r.Y * scale, r.Width * scale, r.Height * scale);
        }
    }
}
