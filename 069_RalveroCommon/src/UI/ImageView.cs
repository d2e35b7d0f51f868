using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Shows an image zoomed (ZoomMin..ZoomMax percent; the wheel zooms about the mouse when
    /// WheelZoomEnabled) and dragged with the mouse, with the movable marks of <see cref="MovableFrames"/>
    /// over it. A corner label shows the zoom; another shows FormatMessage ({0}, {1}: the image point
    /// under the mouse), through the message function when one is set. The Image* mouse events give
    /// image and view points.
    /// </summary>
    public class ImageView : UserControl
    {
        private Image _image;
        private double _zoom = 1;
        private PointF _offset;
        private Point _dragStart;
        private PointF _dragOffset;
        private bool _dragging;
        private Func<string, Point, string> _messageConvertFunc = (format, pt) => string.Format(format, pt.X, pt.Y);
        private readonly Label lblZoom = new Label { AutoSize = true, BackColor = Color.FromArgb(160, Color.Black), ForeColor = Color.White, Visible = false };
        private readonly Label lblMessage = new Label { AutoSize = true, BackColor = Color.FromArgb(160, Color.Black), ForeColor = Color.White, Visible = false };

        public ImageView()
        {
            DoubleBuffered = true;
            SetStyle(ControlStyles.Selectable | ControlStyles.ResizeRedraw, true);
            BackColor = Color.Black;
            MovableFrames = new MovableFrames(this);
            Controls.Add(lblZoom);
            Controls.Add(lblMessage);
        }

        public MovableFrames MovableFrames { get; }

        public event EventHandler<ImageMouseEventArgs> ImageMouseMove = (s, e) => { };
        public event EventHandler ImageMouseLeave = (s, e) => { };
        public event EventHandler<ImageMouseEventArgs> ImageMouseClick = (s, e) => { };

        [DefaultValue(null)]
        public Image Image
        {
            get => _image;
            set
            {
                bool first = _image == null || value == null || _image.Size != value?.Size;
                _image = value;
                MovableFrames.ImageSize = value?.Size ?? Size.Empty;
                if (first && value != null) AdjustZoom();
                Invalidate();
            }
        }

        [DefaultValue(10)] public int ZoomMin { get; set; } = 10;
        [DefaultValue(1000)] public int ZoomMax { get; set; } = 1000;
        public InterpolationMode InterpolationMode { get; set; } = InterpolationMode.Default;
        [DefaultValue(true)] public bool WheelZoomEnabled { get; set; } = true;
        /// <summary>Whether the wheel zooms only while the view has the focus</summary>
        public bool WheelZoomEnabledOnlyActive { get; set; }
        public int ZoomControlMaxWidth { get; set; } = 200;
        public int ZoomControlMaxHeight { get; set; } = 40;
        /// <summary>Scale of the labels' text</summary>
        public double UiZoomRatio { get; set; } = 1;
        public string FormatMessage { get; set; } = "";
        public int MessageControlMaxWidth { get; set; } = 400;
        public int MessageControlMaxHeight { get; set; } = 40;
        public ContentAlignment MessageAlign { get; set; } = ContentAlignment.BottomRight;

        /// <summary>The zoom in percent</summary>
        [Browsable(false)]
        public int Zoom => (int)Math.Round(_zoom * 100);

        public void SetMessageConvertFunc(Func<string, Point, string> func) => _messageConvertFunc = func ?? _messageConvertFunc;

        /// <summary>Fits the image into the view, centred</summary>
        public void AdjustZoom()
        {
            if (_image != null) AdjustZoom(_image.Size);
        }

        /// <summary>Fits an area of that size into the view, centred</summary>
        public void AdjustZoom(Size imageSize)
        {
            if (imageSize.Width <= 0 || imageSize.Height <= 0 || ClientSize.Width <= 0 || ClientSize.Height <= 0) return;
            SetZoom(Math.Min(ClientSize.Width / (double)imageSize.Width, ClientSize.Height / (double)imageSize.Height));
            _offset = new PointF((float)((ClientSize.Width - imageSize.Width * _zoom) / 2), (float)((ClientSize.Height - imageSize.Height * _zoom) / 2));
            UpdateTransform();
        }

        /// <summary>The image point under the view point</summary>
        public Point MousePointToImagePoint(Point pt) => MovableFrames.ClientToReal(pt);

        private void SetZoom(double zoom)
        {
            _zoom = Math.Max(ZoomMin / 100.0, Math.Min(ZoomMax / 100.0, zoom));
            lblZoom.Text = Zoom + "%";
        }

        private void UpdateTransform()
        {
            MovableFrames.Zoom = _zoom;
            MovableFrames.Offset = _offset;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (_image == null) return;
            e.Graphics.InterpolationMode = InterpolationMode;
            e.Graphics.DrawImage(_image, _offset.X, _offset.Y, (float)(_image.Width * _zoom), (float)(_image.Height * _zoom));
            MovableFrames.Paint(e.Graphics);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            if (MovableFrames.OnMouseDown(e)) return;
            _dragging = e.Button == MouseButtons.Left || e.Button == MouseButtons.Middle;
            _dragStart = e.Location;
            _dragOffset = _offset;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (!MovableFrames.OnMouseMove(e) && _dragging)
            {
                _offset = new PointF(_dragOffset.X + e.X - _dragStart.X, _dragOffset.Y + e.Y - _dragStart.Y);
                UpdateTransform();
            }
            var imagePt = MousePointToImagePoint(e.Location);
            ShowMessage(imagePt);
            ImageMouseMove(this, new ImageMouseEventArgs(imagePt, e.Location));
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            _dragging = false;
            MovableFrames.OnMouseUp(e);
            ImageMouseClick(this, new ImageMouseEventArgs(MousePointToImagePoint(e.Location), e.Location));
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            MovableFrames.OnDoubleClick(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            lblMessage.Visible = false;
            ImageMouseLeave(this, EventArgs.Empty);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            if (MovableFrames.OnKeyUp(e)) e.Handled = true;
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!WheelZoomEnabled || (WheelZoomEnabledOnlyActive && !Focused) || _image == null) return;
            var imagePt = MovableFrames.DrawToReal(e.Location);
            SetZoom(_zoom * (e.Delta > 0 ? 1.25 : 0.8));
            // The image point under the mouse stays under it.
            _offset = new PointF((float)(e.X - imagePt.X * _zoom), (float)(e.Y - imagePt.Y * _zoom));
            UpdateTransform();
            lblZoom.Visible = true;
            PlaceLabel(lblZoom, ContentAlignment.TopLeft, ZoomControlMaxWidth, ZoomControlMaxHeight);
        }

        private void ShowMessage(Point imagePt)
        {
            if (string.IsNullOrEmpty(FormatMessage) || _image == null)
            {
                lblMessage.Visible = false;
                return;
            }
            lblMessage.Text = _messageConvertFunc(FormatMessage, imagePt);
            lblMessage.Visible = true;
            PlaceLabel(lblMessage, MessageAlign, MessageControlMaxWidth, MessageControlMaxHeight);
        }

        private void PlaceLabel(Label label, ContentAlignment align, int maxWidth, int maxHeight)
        {
            label.Font = new Font(Font.FontFamily, (float)(Font.Size * UiZoomRatio));
            label.MaximumSize = new Size(maxWidth, maxHeight);
            int x = align.ToString().EndsWith("Left") ? 0 : align.ToString().EndsWith("Right") ? ClientSize.Width - label.Width : (ClientSize.Width - label.Width) / 2;
            int y = align.ToString().StartsWith("Top") ? 0 : align.ToString().StartsWith("Bottom") ? ClientSize.Height - label.Height : (ClientSize.Height - label.Height) / 2;
            label.Location = new Point(x, y);
        }
    }
}
