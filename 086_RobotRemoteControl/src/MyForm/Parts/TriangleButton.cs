/*
 * Draws a WinForms button shaped as a triangle that points up, down, right or left. The control's
 * Region is clipped to a triangle spanning the full size. On each paint, two inset triangles are
 * filled inside it: an outer bezel in black, then an inner body one pixel further in, in the
 * current body color. Mouse handlers swap the current drawing colors, highlighting or darkening
 * them with clamped per-channel offsets. Resize, padding changes and every paint rebuild both
 * paths, while the region is rebuilt only when size or direction differ from the cached values.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace RobotRemoteControl.MyForm.Parts
{
    /// <summary>
    /// Inherits Button for its click behaviour but paints its own face.
    /// </summary>
    public class TriangleButton : Button
    {
        #region Variables

        /// <summary>
        /// Backing value for TriangleDirection. The geometry methods read _TriangleDirectionVal,
        /// which the setter and constructor keep equal to this.
        /// </summary>
        private Direction _TriangleDirection;
        /// <summary>
        /// Color the body triangle is actually filled with. It follows the mouse state and returns
        /// to BodyColor on enter, leave, up and when BodyColor is set.
        /// </summary>
        private Color _DrawingBodyColor;
        /// <summary>
        /// Bezel color set by the mouse handlers from ForeColor, with the highlight or pressed
        /// offset applied.
        /// </summary>
        private Color _DrawingBezelColor;
        private Color _BodyColor = SystemColors.ControlDark;
        /// <summary>
        /// Direction that UpdateRegion, UpdateBodyPath and UpdateBezelBodyPath branch on; it
        /// defaults to upper.
        /// </summary>
        private Direction _TriangleDirectionVal;
        /// <summary>
        /// Added to the red and green channels of the bezel color on mouse enter. The default -30
        /// darkens those channels by 30, and the result is clamped to 0..255.
        /// </summary>
        private int _HighlightOffset = -30;
        /// <summary>
        /// Added to all three channels of both body and bezel while pressed. With the default -30,
        /// a channel of 100 becomes 70 and a channel of 20 is clamped to 0.
        /// </summary>
        private int _DownedOffset = -30;
        /// <summary>
        /// パスを設定
        /// </summary>
        private System.Drawing.Drawing2D.GraphicsPath _BodyPath;

        /// <summary>
        /// Outer triangle, filled before the body. The body path lies one pixel inside it, leaving
        /// a thin bezel rim. The old path is disposed on each rebuild.
        /// </summary>
        private System.Drawing.Drawing2D.GraphicsPath _BezelBodyPath;

        /// <summary>
        /// Size and direction the current Region was built for; UpdateRegion skips work while both
        /// still match. The direction is nullable, so the first call cannot match and the region is
        /// built.
        /// </summary>
        private Size _RegionSize = Size.Empty;
        private Direction? _RegionDirection;

        private System.ComponentModel.IContainer components;
        #endregion Variables
        #region Properties
        /// <summary>
        /// Inset in pixels of the drawn triangles from the control edge. The paths use Pad on some
        /// sides and 2*Pad on others, and the body adds one more pixel. Setting it does not
        /// invalidate, but the next paint rebuilds the paths with the new value.
        /// </summary>
        public int Pad { get; set; } = 1;
        /// <summary>
        /// 三角形の向き
        /// </summary>
        [Category("表示"), Description("三角形の向き")]
        public Direction TriangleDirection
        {
            get { return _TriangleDirection; }
            // Updates both the public value and the geometry copy, then invalidates so OnPaint
            // rebuilds the region and paths for the new direction.
            set
            {
                _TriangleDirection = value;
                _TriangleDirectionVal = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 本体色
        /// </summary>
        [Category("表示"), Description("本体色")]
        public Color BodyColor
        {
            get { return _BodyColor; }
            // Also resets the color in use, so a new body color shows at once even while the
            // button is pressed.
            set
            {
                _BodyColor = value;
                _DrawingBodyColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 前景色（ベゼル色）
        /// </summary>
        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
        new public Color ForeColor { get => base.ForeColor; set { } }

        /// <summary>
        /// upper is 0, so a new control points up. Each value selects one branch in the three
        /// geometry methods.
        /// </summary>
        public enum Direction
        {
            /// <summary>
            /// 上向き
            /// </summary>
            upper = 0,

            /// <summary>
            /// 下向き
            /// </summary>
            under,

            /// <summary>
            /// 右
            /// </summary>
            right,

            /// <summary>
            /// 左
            /// </summary>
            left,
        }

        /// <summary>
        /// ハイライトのオフセット
        /// </summary>
        [Category("表示"), Description("ハイライトのオフセット")]
        public int HighlightOffset
        {
            get => _HighlightOffset;
            set
            {
                // Invalidates only on a real change, which avoids needless repaints.
                if (_HighlightOffset != value)
                {
                    _HighlightOffset = value;
                    this.Invalidate();
                }
            }
        }

        /// <summary>
        /// 押下時のオフセット
        /// </summary>
        [Category("表示"), Description("押下時のオフセット")]
        public int DownedOffset
        {
            get => _DownedOffset;
            set
            {
                if(_DownedOffset != value)
                {
                    _DownedOffset = value;
                    this.Invalidate();
                }
            }
        }
        public bool EndEllipsis { get; set; }

        /// <summary>
        /// Smaller of the two resize ratios. For example, a control grown from 40x30 to 80x45 gives
        /// min(2, 1.5) = 1.5.
        /// </summary>
        private float ScaleEither => Math.Min(_Scale.Width, _Scale.Height);
        #endregion Properties

        /// <summary>
        /// Reference size that OnResize divides the current size by. It is recorded before creation
        /// and while in the designer.
        /// </summary>
        SizeF _OriginControlSize = SizeF.Empty;

        /// <summary>
        /// Current size divided by _OriginControlSize on each axis. It starts at 1 and changes only
        /// in OnResize.
        /// </summary>
        System.Drawing.SizeF _Scale = new System.Drawing.SizeF(1, 1);

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public TriangleButton()
        {
            InitializeComponent();

            // UserPaint with AllPaintingInWmPaint lets OnPaint draw the whole face, and
            // ResizeRedraw repaints after every size change. Double buffering avoids flicker while
            // the triangles are filled.
            SetStyle(ControlStyles.UserPaint
                   | ControlStyles.ResizeRedraw
                   | ControlStyles.SupportsTransparentBackColor
                   | ControlStyles.AllPaintingInWmPaint
                   | ControlStyles.OptimizedDoubleBuffer, true);

            // The default button size becomes the first reference size. OnResize keeps replacing
            // it until the control is created.
            _OriginControlSize = this.Size;
            UpdateRegion();
            UpdateBodyPath();
            UpdateBezelBodyPath();
            // Starts the body fill at BodyColor. The direction copy is still the default upper
            // here, the same value the geometry calls above used.
            _DrawingBodyColor = BodyColor;
            _TriangleDirectionVal = TriangleDirection;
        }

        protected override void OnResize(EventArgs e)
        {
            // Once the control exists at run time, a resize only updates the scale ratios. Before
            // creation, or in the designer, each resize moves the reference size instead, so the
            // size set before creation counts as the original.
            if (this.Created && !this.DesignMode)
            {
                _Scale.Width = this.Width / _OriginControlSize.Width;
                _Scale.Height = this.Height / _OriginControlSize.Height;
            }
            else
            {
                _OriginControlSize = this.Size;
            }
            // Rebuilds the clip region and both paths for the new size before the base raises
            // Resize.
            UpdateRegion();
            UpdateBodyPath();
            UpdateBezelBodyPath();
            base.OnResize(e);
        }

        protected override void OnPaddingChanged(EventArgs e)
        {
            // Rebuilds both paths. The region depends only on size and direction, so it is not
            // touched here.
            UpdateBodyPath();
            UpdateBezelBodyPath();
            base.OnPaddingChanged(e);
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            if (Enabled)
            {
                _DrawingBodyColor = BodyColor;
                // Highlights the bezel by shifting only red and green. With the default -30, a
                // bezel of (200, 200, 200) becomes (170, 170, 200).
                _DrawingBezelColor = CorrectColor(ForeColor, HighlightOffset, HighlightOffset, 0);
            }
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            if (Enabled)
            {
                _DrawingBodyColor = BodyColor;
                _DrawingBezelColor = ForeColor;
            }
            base.OnMouseLeave(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (Enabled)
            {
                // Pressed look: body and bezel are both shifted by DownedOffset on every channel
                // and clamped to 0..255.
                _DrawingBodyColor = CorrectColor(BodyColor, DownedOffset);
                _DrawingBezelColor = CorrectColor(ForeColor, DownedOffset);
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (Enabled)
            {
                // Restores the unpressed colors.
                ButtonColorChange();
            }
            base.OnMouseUp(e);
        }

        /// <summary>
        /// Resets both drawing colors to BodyColor and ForeColor without invalidating, so the
        /// change shows on the next paint. Being public, it lets a caller clear a pressed look.
        /// </summary>
        public void ButtonColorChange()
        {
            _DrawingBodyColor = BodyColor;
            _DrawingBezelColor = ForeColor;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            // Screen position of the control's origin, compared with the cursor below.
            System.Drawing.Point cPt = this.PointToScreen(new System.Drawing.Point(0, 0));
            // The cursor counts as inside anywhere within the control's rectangle, edges included,
            // not just within the triangle. The colors are reset and the base handler runs only
            // when the cursor is outside it.
            if (cPt.X > Cursor.Position.X || cPt.X + this.Size.Width < Cursor.Position.X || cPt.Y > Cursor.Position.Y || cPt.Y + this.Size.Height < Cursor.Position.Y)
            {
                _DrawingBodyColor = BodyColor;
                _DrawingBezelColor = ForeColor;
                base.OnMouseMove(e);
            }
        }

        protected override void OnPaint(PaintEventArgs pe)
        {
            // High-quality smoothing and pixel offset anti-alias the slanted triangle edges.
            pe.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
            pe.Graphics.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality;

            // Both paths are rebuilt on every paint, and the region whenever size or direction
            // has changed. Direction, Pad and size changes therefore show up without any extra hook.
            UpdateRegion();
            UpdateBodyPath();
            UpdateBezelBodyPath();
            // Paints only the background. base.OnPaint is not called, so the triangles take the
            // place of the standard button face.
            base.OnPaintBackground(pe);
            // Bezel first, then the body on top, so only the rim of bezel between the two paths
            // stays visible.
            OnPaintBezelBody(pe);
            OnPaintBody(pe);
        }

        protected virtual void OnPaintBezelBody(PaintEventArgs pe)
        {
            // The bezel is filled in black whatever the mouse state.
            Color drawingBezelColor = Color.Black;


            // Skips drawing while the path has not been built.
            if (_BezelBodyPath == null) return;
            using (Brush b = new SolidBrush(drawingBezelColor))
            {
                pe.Graphics.FillPath(b, _BezelBodyPath);
            }

        }

        protected virtual void OnPaintBody(PaintEventArgs pe)
        {
            if (_BodyPath == null) return;
            using (Brush b = new SolidBrush(_DrawingBodyColor))
            {
                pe.Graphics.FillPath(b, _BodyPath);
            }
        }

        private void UpdateRegion()
        {
            // Paint calls this every time, so the rebuild is skipped when a region exists and the
            // size and direction match the cache.
            if (this.Region != null && _RegionSize == this.Size && _RegionDirection == _TriangleDirectionVal) return;
            using (System.Drawing.Drawing2D.GraphicsPath p = new System.Drawing.Drawing2D.GraphicsPath())
            {
                // Each branch spans the full control size. For a 40x30 control pointing up, the
                // corners are (20, 0), (40, 30) and (0, 30); with a width of 41, integer division
                // still puts the apex at 20.
                Point Pt1 = new Point(0, 0), Pt2 = new Point(0, 0), Pt3 = new Point(0, 0);

                if (_TriangleDirectionVal == Direction.upper)
                {
                    Pt1 = new Point(this.Size.Width / 2, 0);
                    Pt2 = new Point(this.Size.Width, this.Size.Height);
                    Pt3 = new Point(0, this.Size.Height);
                }
                else if (_TriangleDirectionVal == Direction.under)
                {
                    Pt1 = new Point(0, 0);
                    Pt2 = new Point(this.Size.Width, 0);
                    Pt3 = new Point(this.Size.Width / 2, this.Size.Height);
                }
                else if (_TriangleDirectionVal == Direction.right)
                {
                    Pt1 = new Point(0, 0);
                    Pt2 = new Point(this.Size.Width, this.Size.Height / 2);
                    Pt3 = new Point(0, this.Size.Height);
                }
                else if (_TriangleDirectionVal == Direction.left)
                {
                    Pt1 = new Point(0, this.Size.Height / 2);
                    Pt2 = new Point(this.Size.Width, 0);
                    Pt3 = new Point(this.Size.Width, this.Size.Height);
                }

                p.AddPolygon(new Point[] { Pt1, Pt2, Pt3 });

                // Clipping to the triangle confines both painting and mouse hit testing to it.
                this.Region = new Region(p);
                _RegionSize = this.Size;
                _RegionDirection = _TriangleDirectionVal;
            }
        }
        private void UpdateBezelBodyPath()
        {
            // Outer path, inset 2*Pad from the slanted sides and Pad from the base. With Pad 1, a
            // 40x30 control pointing up gives (20, 2), (38, 29) and (2, 29).
            var p = new System.Drawing.Drawing2D.GraphicsPath();
            Point Pt1 = new Point(0, 0), Pt2 = new Point(0, 0), Pt3 = new Point(0, 0);

            if (_TriangleDirectionVal == Direction.upper)
            {
                Pt1 = new Point(this.Size.Width / 2, Pad * 2);
                Pt2 = new Point(this.Size.Width - Pad * 2, this.Size.Height - Pad);
                Pt3 = new Point(Pad * 2, this.Size.Height - Pad);
            }
            else if (_TriangleDirectionVal == Direction.under)
            {
                Pt1 = new Point(Pad * 2, Pad);
                Pt2 = new Point(this.Size.Width - Pad * 2, Pad);
                Pt3 = new Point(this.Size.Width / 2, this.Size.Height - Pad * 2);
            }
            else if (_TriangleDirectionVal == Direction.right)
            {
                Pt1 = new Point(Pad, Pad * 2);
                Pt2 = new Point(this.Size.Width - Pad * 2, this.Size.Height / 2);
                Pt3 = new Point(Pad, this.Size.Height - Pad);
            }
            else if (_TriangleDirectionVal == Direction.left)
            {
                Pt1 = new Point(Pad * 2, this.Size.Height / 2);
                Pt2 = new Point(this.Size.Width - Pad, Pad * 2);
                Pt3 = new Point(this.Size.Width - Pad, this.Size.Height - Pad);
            }

            p.AddPolygon(new Point[] { Pt1, Pt2, Pt3 });

            // The previous path is disposed only after the new one is ready. This class owns both
            // paths and frees them in Dispose.
            _BezelBodyPath?.Dispose();
            _BezelBodyPath = p;
        }

        private void UpdateBodyPath()
        {
            var p = new System.Drawing.Drawing2D.GraphicsPath();
            Point Pt1 = new Point(0, 0), Pt2 = new Point(0, 0), Pt3 = new Point(0, 0);

            if (_TriangleDirectionVal == Direction.upper)
            {
                // Same corners as the bezel, moved one pixel further in. For 40x30 pointing up
                // with Pad 1, this gives (20, 3), (37, 28) and (3, 28).
                Pt1 = new Point(this.Size.Width / 2, Pad * 2 + 1);
                Pt2 = new Point(this.Size.Width - Pad * 2 - 1, this.Size.Height - Pad - 1);
                Pt3 = new Point(Pad * 2 + 1, this.Size.Height - Pad - 1);
            }
            else if (_TriangleDirectionVal == Direction.under)
            {
                Pt1 = new Point(Pad * 2 + 1, Pad + 1);
                Pt2 = new Point(this.Size.Width - Pad * 2 - 1, Pad + 1);
                // The apex of the downward triangle moves in two pixels from the bezel, one more
                // than the other corners.
                Pt3 = new Point(this.Size.Width / 2, this.Size.Height - Pad * 2 - 2);
            }
            else if (_TriangleDirectionVal == Direction.right)
            {
                Pt1 = new Point(Pad + 1, Pad * 2 + 1);
                Pt2 = new Point(this.Size.Width - Pad * 2 - 1, this.Size.Height / 2);
                Pt3 = new Point(Pad + 1, this.Size.Height - Pad - 1);
            }
            else if (_TriangleDirectionVal == Direction.left)
            {
                Pt1 = new Point(Pad * 2 + 1, this.Size.Height / 2);
                Pt2 = new Point(this.Size.Width - Pad - 1, Pad * 2 + 1);
                Pt3 = new Point(this.Size.Width - Pad - 1, this.Size.Height - Pad - 1);
            }

            p.AddPolygon(new Point[] { Pt1, Pt2, Pt3 });

            _BodyPath?.Dispose();
            _BodyPath = p;
        }

        private Color CorrectColor(Color color, int offset)
        {
            return this.CorrectColor(color, offset, offset, offset);
        }

        private Color CorrectColor(Color color, int offsetR, int offsetG, int offsetB)
        {

            int minValue = 0;
            int maxValue = 255;

            // Each channel is shifted and clamped separately, and alpha is kept. For example,
            // (100, 200, 20) with offset -30 gives (70, 170, 0).
            int newR = Clamp(color.R + offsetR, minValue, maxValue);
            int newG = Clamp(color.G + offsetG, minValue, maxValue);
            int newB = Clamp(color.B + offsetB, minValue, maxValue);

            return Color.FromArgb(color.A, newR, newG, newB);
        }

        protected T Clamp<T>(T value, T min, T max) where T : System.IComparable<T>
        {
            // Returns min when value sorts below it, max when above it, and otherwise value. For
            // int, CompareTo yields -1, 0 or 1, which these tests match.
            if (value.CompareTo(min) == -1)
            {
                return min;
            }
            else if (value.CompareTo(max) == 1)
            {
                return max;
            }
            return value;
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }

        /// <summary>
        /// Disposes of the resources (other than memory) used by the control.
        /// </summary>
        /// <param name="disposing">Set to true to release both managed and
        ///   unmanaged resources; false to release only unmanaged resources.
        /// </param>
        protected override void Dispose(bool disposing)
        {
            // The components container and both owned paths are freed only on an explicit dispose,
            // not from a finalizer.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            if (disposing)
            {
                _BodyPath?.Dispose();
                _BezelBodyPath?.Dispose();
            }
            base.Dispose(disposing);
        }
        #endregion
    }
}
