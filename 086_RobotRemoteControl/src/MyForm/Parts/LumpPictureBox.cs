/*
 * A picture box shaped as an ellipse: its window region is clipped to the ellipse, the ellipse is
 * filled with the body color, and an outline is drawn in the bezel color. OnResize rebuilds the
 * region and the fill path. Once the control exists, it also records the current size relative to
 * the size captured earlier, which sets the outline width. Color changes only reach the drawing
 * colors while the control is enabled.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace RobotRemoteControl.MyForm.Parts
{
    public class LumpPictureBox : PictureBox
    {
        /// <summary>
        /// Color actually painted. It stays at its default value until BodyColor is set while the
        /// control is enabled.
        /// </summary>
        private Color _DrawingBodyColor;

        private Color _DrawingBezelColor;

        private GraphicsPath _BodyPath;

        private IContainer components;

        private Color _BodyColor = Color.SteelBlue;

        /// <summary>
        /// Baseline size, taken while the handle is not yet created or in the designer, that _Scale
        /// is measured against.
        /// </summary>
        private SizeF _OriginControlSize = SizeF.Empty;

        private SizeF _Scale = new SizeF(1f, 1f);

        [Category("表示")]
        [Description("本体色")]
        public Color BodyColor
        {
            get
            {
                return _BodyColor;
            }
            set
            {
                _BodyColor = value;
                // While disabled, only the stored value changes, and painting keeps the previous
                // color.
                if (base.Enabled)
                {
                    _DrawingBodyColor = value;
                    Invalidate();
                }
            }
        }

        [Category("表示")]
        [Description("枠の色")]
        public Color BezelColor
        {
            get
            {
                // The bezel color is kept in ForeColor.
                return base.ForeColor;
            }
            set
            {
                if (base.Enabled)
                {
                    _DrawingBezelColor = value;
                }
                base.ForeColor = value;
            }
        }

        /// <summary>
        /// Smaller of the two ratios. For example, a control resized from 100x50 to 200x75 gives
        /// ratios of 2 and 1.5, so the bezel pen is 1.5 pixels wide.
        /// </summary>
        private float ScaleEither => Math.Min(_Scale.Width, _Scale.Height);

        public LumpPictureBox()
        {
            InitializeComponent();
        }


        protected override void OnResize(EventArgs e)
        {
            // Before creation, and in the designer, each resize resets the baseline, so the scale
            // stays at its last value.
            if (!base.Created || DesignMode)
            {
                _OriginControlSize = Size;
            }
            else
            {
                _Scale.Width = base.Width / _OriginControlSize.Width;
                _Scale.Height = base.Height / _OriginControlSize.Height;
            }
            UpdateRegion();
            UpdateBodyPath();
            base.OnResize(e);
        }

        protected override void OnPaint(PaintEventArgs pe)
        {
            pe.Graphics.SmoothingMode = SmoothingMode.HighQuality;
            pe.Graphics.PixelOffsetMode = PixelOffsetMode.HighQuality;
            // Painting is done entirely here in the order background, body, bezel, without calling
            // base.OnPaint.
            OnPaintBackground(pe);
            OnPiantBody(pe);
            OnPiantBezel(pe);
        }

        protected virtual void OnPiantBody(PaintEventArgs pe)
        {
            if (_BodyPath != null)
            {
                using (Brush brush = new SolidBrush(_DrawingBodyColor))
                {
                    pe.Graphics.FillPath(brush, _BodyPath);
                }
            }
        }

        protected virtual void OnPiantBezel(PaintEventArgs pe)
        {
            if (_BodyPath == null)
            {
                return;
            }
            // A non-positive or NaN width skips the outline.
            float num = 1f * ScaleEither;
            if (num > 0f)
            {
                using (Pen pen = new Pen(_DrawingBezelColor, num))
                {
                    // Uses the same rectangle as _BodyPath, one pixel in from the ellipse that
                    // bounds the region.
                    pe.Graphics.DrawEllipse(pen, 1, 1, base.Size.Width - 1, base.Size.Height - 1);
                }
            }
        }

        private void UpdateRegion()
        {
            using (GraphicsPath graphicsPath = new GraphicsPath())
            {
                graphicsPath.AddEllipse(0, 0, base.Size.Width, base.Size.Height);
                // The region clips both painting and mouse hits to the full-size ellipse.
                base.Region = new Region(graphicsPath);
            }
        }

        private void UpdateBodyPath()
        {
            GraphicsPath graphicsPath = new GraphicsPath();
            graphicsPath.AddEllipse(1, 1, Size.Width - 1, Size.Height - 1);
            // The new path is built first, then the old one is disposed and replaced.
            _BodyPath?.Dispose();
            _BodyPath = graphicsPath;
        }


        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            components = new Container();
        }
    }
}
