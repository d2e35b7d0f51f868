/*
 * Paints a panel's background as a plain rectangle or as a closed path whose corners can each be
 * rounded, cut diagonally or left square. The shape is filled with a solid colour or a two- or
 * three-stop linear gradient, then overlaid with optional centred separator lines and a border in
 * the chosen DashStyle. Appearance properties store into backing fields and invalidate only when
 * the value changes, and OnPaint rebuilds the geometry from BorderRect on each paint. A 50 ms UI
 * timer recomputes the shown background from the resting, hover and pressed colours and writes it
 * to the base BackColor. The panel also gates wheel scrolling and the automatic scrolling of
 * focused children into view, and owns an optional DragScroller that is replaced on each start and
 * ended on dispose.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Several inherited members are hidden rather than overridden: BorderStyle becomes a DashStyle
    /// for the painted border, BackColor becomes the resting colour while base.BackColor holds the
    /// shown one, and ScrollControlIntoView is replaced. Code that holds this panel through a Panel
    /// or Control reference therefore reaches the base versions.
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class PanelEx : Panel
    {
        public PanelEx()
        {
            // Inside this class the unqualified name BorderStyle means the DashStyle property, so
            // base is needed to switch off Panel's native border. The border is painted in OnPaint
            // instead, and BorderRect insets for it.
            base.BorderStyle = System.Windows.Forms.BorderStyle.None;

            // Helper is the only source of IsMouseDown, which RefreshBackColor reads to choose the
            // pressed colour.
            Helper = new ControlHelper(this);

            #region 888888888888888888888888888888888888888888888888888888888 Double Buffer

            // UserPaint with AllPaintingInWmPaint keeps background and OnPaint in one WM_PAINT
            // pass, and double buffering draws it off-screen first. This keeps the frequent
            // invalidations from setters, resize and scroll from flickering.
            SetStyle(ControlStyles.DoubleBuffer, true);
            SetStyle(ControlStyles.UserPaint, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            DoubleBuffered = true;

            #endregion

            // The Forms timer raises Tick on the UI thread, so RefreshBackColor can write
            // base.BackColor directly. Hover and press are polled rather than driven by mouse
            // events, so a colour change can lag by up to one 50 ms interval. The timer runs from
            // construction until Dispose.
            RefreshTimer = new Timer(); ;
            RefreshTimer.Interval = 50;
            RefreshTimer.Tick += RefreshTimer_Tick;
            RefreshTimer.Enabled = true;

            // Both flags start true, matching a normal Panel; OnMouseWheel and ScrollToControl
            // show what turning them off suppresses.
            MouseWheelEnabled = true;

            AutoScrollControlIntoView = true;
        }

        public bool MouseWheelEnabled { get; set; }
        public bool AutoScrollControlIntoView { get; set; }

        private ControlHelper Helper { get; }
        /// <summary>
        /// Null unless a drag scroll is active; StartDragScroll and EndDragScroll are its only
        /// writers.
        /// </summary>
        private DragScroller DragScroller { get; set; }

        #region 88888888888888888888888888888888888881 Propiedades

        /// <summary>
        /// The defaults give a plain panel. Transparent FillColor and FillColor2 skip the fill,
        /// BorderWidth 0 skips the border, Curvature and Cutting of 0 select the rectangular branch
        /// of OnPaint, and Empty hover and pressed colours leave the resting BackColor shown. All
        /// corner flags start true, so setting Curvature or Cutting alone shapes all four corners.
        /// </summary>
        private Color _BorderColor = Color.Black;
        private DashStyle _BorderStyle;
        private int _BorderWidth;
        private int _Curvature;
        private bool _UseCurvatureLeftTop = true;
        private bool _UseCurvatureRightTop = true;
        private bool _UseCurvatureLeftBottom = true;
        private bool _UseCurvatureRightBottom = true;
        private int _Cutting = 0;
        private bool _UseCuttingLeftTop = true;
        private bool _UseCuttingRightTop = true;
        private bool _UseCuttingLeftBottom = true;
        private bool _UseCuttingRightBottom = true;
        private Color _FillColor = Color.Transparent;
        private Color _FillColor2 = Color.Transparent;
        /// <summary>
        /// Color.Empty, not Transparent, marks the third gradient stop as unset. NewFillBrush
        /// compares against Empty, so a Transparent FillColor3 still produces a three-stop blend.
        /// </summary>
        private Color _FillColor3 = Color.Empty;
        private LinearGradientMode _GradientMode = LinearGradientMode.ForwardDiagonal;
        private bool _ShowVSeparator = false;
        private bool _ShowHSeparator = false;
        private Color _SeparatorColor = SystemColors.ControlDark;
        private int _SeparatorWidth = 1;
        private Color _BackColor = Color.Transparent;
        private Color _MouseDownBackColor = Color.Empty;
        private Color _MouseOverBackColor = Color.Empty;
        
        /// <summary>
        /// Relative position of the middle FillColor2 stop between the fixed stops 0 and 1, used
        /// only when FillColor3 is set. The default .5 puts FillColor2 halfway along the gradient.
        /// </summary>
        private float _FillColor2Position { get; set; } = .5f;

        public float FillColor2Position
        {
            get => _FillColor2Position;
            set
            {
                // The comparison goes through NearlyEquals, so tiny float rounding differences
                // don't trigger a repaint.
                if (FloatMixIn.NearlyEquals(_FillColor2Position, value)) return;
                _FillColor2Position = value;
                Invalidate();
            }
        }
        
        #endregion

        #region 888888888888888888888888888888888888884 Overrides

        /// <summary>
        /// The timer is stopped and unhooked before base disposal so no further Tick reaches
        /// RefreshBackColor. Any drag scroll still in progress is ended here as well.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            RefreshTimer.Enabled = false;
            RefreshTimer.Tick -= RefreshTimer_Tick;

            EndDragScroll();

            base.Dispose(disposing);
        }

        private readonly Timer RefreshTimer;

        private void RefreshTimer_Tick(object sender, EventArgs e)
        {
            try {RefreshBackColor();}
            catch {/* En caso de error no controlaremos la excepción porque quedaría en un loop infinito */}
        }

        /// <summary>
        /// Starts from the hidden BackColor (the resting colour), lets the hover and pressed
        /// colours override it, and then writes the result to base.BackColor, which is what Panel
        /// paints. Example: with BackColor White, MouseOverBackColor Empty and MouseDownBackColor
        /// Gray, pressing with the cursor inside shows Gray, while hovering without pressing keeps
        /// White.
        /// </summary>
        private void RefreshBackColor()
        {
            var newBackColor = BackColor;

            // IsUnderCursor checks screen coordinates against the whole bounds, so hovering over a
            // child control still counts. The pressed colour overrides the hover colour, and an
            // Empty colour falls back to the resting BackColor. With neither colour set the cursor is not asked (two
            // round trips to the X server per panel and tick under Mono, which starved the screens' message loop).
            if ((MouseOverBackColor.IsEmpty.Not() || MouseDownBackColor.IsEmpty.Not()) && IsUnderCursor)
            {
                if (MouseOverBackColor.IsEmpty.Not())
                    newBackColor = MouseOverBackColor;
                
                // The pressed state counts only while the cursor is over the panel, because this
                // test sits inside the IsUnderCursor branch. Dragging outside with the button held
                // reverts to the resting colour.
                if (IsMouseDown)
                    if (MouseDownBackColor.IsEmpty.Not())
                            newBackColor = MouseDownBackColor;
            }

            base.BackColor = newBackColor;
        }

        /// <summary>
        /// The shape and the gradient are both sized from ClientRectangle, so any size change needs
        /// a full repaint.
        /// </summary>
        protected override void OnResize(EventArgs args)
        {
            base.OnResize(args);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs pe)
        {
            // A zero-sized client area would give empty arc boxes and a LinearGradientBrush over
            // an empty rectangle, which throws, so nothing is painted.
            if (ClientRectangle.Width <= 0
                || ClientRectangle.Height <= 0)
                return;
            
            // With no rounding or cutting, the rectangle calls are used; otherwise a closed path
            // is built. Both branches paint the fill first, then the separators, then the border,
            // so the border lies over the separator ends.
            if (Curvature == 0 && Cutting == 0)
            {
                // The fill is skipped only when both FillColor and FillColor2 are Transparent; in
                // that case a FillColor3 on its own paints nothing.
                if (FillColor2 != Color.Transparent
                    || FillColor != Color.Transparent)
                    using (var brush = NewFillBrush())
                        pe.Graphics.FillRectangle(brush, ClientRectangle);

                // Los separadores...
                PaintSeparator(pe);

                // The border is drawn on BorderRect rather than ClientRectangle, so a pen centred
                // on the line stays inside the control.
                if (BorderWidth >= 1)
                    using (var pen = NewBorderPen())
                        pe.Graphics.DrawRectangle(pen, BorderRect);
            }
            else
            {
                Rectangle drawRectangle = BorderRect;

                // Curvature passes through ToBetween with bounds 1 and the shorter BorderRect side
                // minus one. The result is the width and height of each corner's arc box, so it
                // acts as a diameter. borderBounds pulls the right and bottom arcs and bottom cuts
                // one pixel inward when there is no border. Example: a 100x50 panel with
                // BorderWidth 0 and Curvature 20 places the top-right arc box at x = 100 - 20 - 1
                // = 79, so it ends at column 99.
                int curveBounds = IComparableMixIn.ToBetween(Curvature, 1, Math.Min(BorderRect.Width, BorderRect.Height) - 1);
                int cuttingBounds = Cutting;
                int borderBounds = ((BorderWidth == 0) ? 1 : 0);

                // Corners are added clockwise from the top-right. For each corner, a positive
                // Curvature with its flag set adds an arc; failing that, a positive Cutting with
                // its flag set adds a diagonal; otherwise a zero-length line marks the square
                // corner. The zero-length lines only add points: GraphicsPath joins each new
                // segment to the previous end point, and those joins form the straight edges.
                var path = new GraphicsPath(FillMode.Winding);

                path.StartFigure();

                // Arc angles are GDI+ degrees measured clockwise from the positive x axis. This
                // corner sweeps 270 to 360, and the next three sweep 0 to 90, 90 to 180 and 180 to
                // 270. A Cutting of 10 here runs from (Right - 10, Top) to (Right, Top + 10).
                if (_UseCurvatureRightTop && Curvature > 0)
                {
                    path.AddLine(drawRectangle.GetCenter().X, drawRectangle.Top, drawRectangle.GetCenter().X, drawRectangle.Top);
                    path.AddArc(drawRectangle.Right - curveBounds - borderBounds, drawRectangle.Top,
                                curveBounds, curveBounds, 270, 90);
                    path.AddLine(drawRectangle.Right, drawRectangle.GetCenter().Y,
                                 drawRectangle.Right, drawRectangle.GetCenter().Y);
                }
                else if (_UseCuttingRightTop && Cutting > 0)
                    path.AddLine(drawRectangle.Right - cuttingBounds, drawRectangle.Top,
                                 drawRectangle.Right, drawRectangle.Top + cuttingBounds);
                else
                    path.AddLine(drawRectangle.Right, drawRectangle.Top,
                                 drawRectangle.Right, drawRectangle.Top);

                // The bottom cuts also add borderBounds. With BorderWidth 0 and Cutting 10 on a
                // 100x50 panel, this cut runs from (100, 39) to (89, 50), one pixel longer than
                // the top cuts.
                if (_UseCurvatureRightBottom && Curvature > 0)
                {
                    path.AddLine(drawRectangle.Right, drawRectangle.GetCenter().Y,
                                 drawRectangle.Right, drawRectangle.GetCenter().Y);
                    path.AddArc(drawRectangle.Right - curveBounds - borderBounds, drawRectangle.Bottom
                                - curveBounds - borderBounds, curveBounds, curveBounds, 0, 90);
                    path.AddLine(drawRectangle.GetCenter().X, drawRectangle.Bottom,
                                 drawRectangle.GetCenter().X, drawRectangle.Bottom);
                }
                else if (_UseCuttingRightBottom && Cutting > 0)
                    path.AddLine(drawRectangle.Right, drawRectangle.Bottom - (cuttingBounds + borderBounds),
                                 drawRectangle.Right - (cuttingBounds + borderBounds),
                                 drawRectangle.Bottom);
                else
                    path.AddLine(drawRectangle.Right, drawRectangle.Bottom,
                                 drawRectangle.Right, drawRectangle.Bottom);

                if (_UseCurvatureLeftBottom && Curvature > 0)
                {
                    path.AddLine(drawRectangle.GetCenter().X, drawRectangle.Bottom,
                                 drawRectangle.GetCenter().X, drawRectangle.Bottom);
                    path.AddArc(drawRectangle.Left, drawRectangle.Bottom - curveBounds - borderBounds, curveBounds,
                                curveBounds, 90, 90);
                    path.AddLine(drawRectangle.Left, drawRectangle.GetCenter().Y,
                                 drawRectangle.Left, drawRectangle.GetCenter().Y);
                }
                else if (_UseCuttingLeftBottom && Cutting > 0)
                    path.AddLine(drawRectangle.Left + (cuttingBounds + borderBounds), drawRectangle.Bottom,
                                 drawRectangle.Left, drawRectangle.Bottom - (cuttingBounds + borderBounds));
                else
                    path.AddLine(drawRectangle.Left, drawRectangle.Bottom,
                                 drawRectangle.Left, drawRectangle.Bottom);

                if (_UseCurvatureLeftTop && Curvature > 0)
                {
                    path.AddLine(drawRectangle.Left, drawRectangle.GetCenter().Y,
                                 drawRectangle.Left, drawRectangle.GetCenter().Y);
                    path.AddArc(drawRectangle.Left, drawRectangle.Top, curveBounds, curveBounds, 180, 90);
                    path.AddLine(drawRectangle.GetCenter().X, drawRectangle.Top,
                                 drawRectangle.GetCenter().X, drawRectangle.Top);
                }
                else if (_UseCuttingLeftTop && Cutting > 0)
                    path.AddLine(drawRectangle.Left, drawRectangle.Top + cuttingBounds,
                                 drawRectangle.Left + cuttingBounds, drawRectangle.Top);
                else
                    path.AddLine(drawRectangle.Left, drawRectangle.Top,
                                 drawRectangle.Left, drawRectangle.Top);

                // CloseFigure joins the last point back to the first, which completes the top
                // edge.
                path.CloseFigure();

                // The fill brush spans ClientRectangle, so the gradient runs across the whole
                // control and the path only clips it.
                if (FillColor2 != Color.Transparent
                    || FillColor != Color.Transparent)
                    using (var brush = NewFillBrush())
                        pe.Graphics.FillPath(brush, path);

                // Los separadores...
                PaintSeparator(pe);

                if (BorderWidth >= 1)
                    using (var pen = NewBorderPen())
                    {
                        // Only the outline is anti-aliased, and the fill above keeps the incoming
                        // mode. The old mode is restored so the Graphics is left as it was for any
                        // later painting.
                        SmoothingMode oldMode = pe.Graphics.SmoothingMode;
                        pe.Graphics.SmoothingMode = SmoothingMode.AntiAlias;

                        pe.Graphics.DrawPath(pen, path);

                        pe.Graphics.SmoothingMode = oldMode;
                    }

                path.Dispose();
            }
        }

        /// <summary>
        /// Each separator crosses the full client area through its centre using integer halving, so
        /// a 101-wide panel gets the vertical line at x = 50. Each line gets its own pen, which is
        /// disposed after drawing.
        /// </summary>
        private void PaintSeparator(PaintEventArgs pe)
        {
            if (ShowVSeparator && SeparatorWidth >= 1)
                using (var pen = NewSeparatorPen())
                    pe.Graphics.DrawLine(pen,
                        new Point(ClientRectangle.Width/2, 0),
                        new Point(ClientRectangle.Width/2, ClientRectangle.Height));

            if (ShowHSeparator && SeparatorWidth >= 1)
                using (var pen = NewSeparatorPen())
                    pe.Graphics.DrawLine(pen, new Point(0, ClientRectangle.Height/2),
                        new Point(ClientRectangle.Width, ClientRectangle.Height/2));
        }

        /// <summary>
        /// Returns a solid brush only when FillColor equals FillColor2 and no third colour is set.
        /// Otherwise it returns a linear gradient over ClientRectangle that runs from FillColor2 at
        /// the start to FillColor at the end along GradientMode. Example: FillColor Red, FillColor2
        /// Blue and ForwardDiagonal give Blue at the top-left fading to Red at the bottom-right.
        /// The caller disposes the brush.
        /// </summary>
        private Brush NewFillBrush()
        {
            if (FillColor == FillColor2 && FillColor3 == Color.Empty)
                return new SolidBrush(FillColor);

            var lb = new LinearGradientBrush(ClientRectangle, FillColor2, FillColor, GradientMode);

            // With FillColor3 set, InterpolationColors replaces the two end colours with three
            // stops: FillColor3 at 0, FillColor2 at FillColor2Position and FillColor at 1. This
            // happens even when FillColor and FillColor2 are equal.
            if(_FillColor3 != Color.Empty)
            {
                var cb = new ColorBlend(3);

                cb.Colors[0] = _FillColor3;
                cb.Colors[1] = _FillColor2;
                cb.Colors[2] = _FillColor;

                cb.Positions[0] = 0f;
                cb.Positions[1] = _FillColor2Position;
                cb.Positions[2] = 1f;

                lb.InterpolationColors = cb;
            }

            return lb;
        }

        private Pen NewBorderPen()
        {
            return new Pen(BorderColor, BorderWidth) {DashStyle = _BorderStyle};
        }

        /// <summary>
        /// Insets ClientRectangle by half the border width (integer division) and shrinks it by the
        /// full width, so a pen centred on the edges fits inside. ClientRectangle starts at (0,0),
        /// so X and Y end up as BorderWidth / 2. Example: a 100x50 panel with BorderWidth 3 gives
        /// (1, 1, 97, 47), and BorderWidth 0 leaves ClientRectangle unchanged.
        /// </summary>
        private Rectangle BorderRect
        {
            get
            {
                var rect = ClientRectangle;
                rect.X += rect.X + Convert.ToInt32(decimal.Floor(Convert.ToDecimal(BorderWidth/2)));
                rect.Y += rect.Y + Convert.ToInt32(decimal.Floor(Convert.ToDecimal(BorderWidth/2)));
                rect.Width -= BorderWidth;
                rect.Height -= BorderWidth;
                return rect;
            }
        }

        /// <summary>
        /// The fill, separators and border are painted at fixed client coordinates, so after a
        /// scroll the whole surface is repainted instead of keeping the shifted pixels.
        /// </summary>
        protected override void OnScroll(ScrollEventArgs se)
        {
            base.OnScroll(se);
            Invalidate();
        }

        #endregion

        #region 88888888888888888888888888888888888882 Propiedades

        /// <summary>
        /// Like the other appearance setters below, this returns early on an unchanged value and
        /// otherwise invalidates. None of them checks its input, and OnPaint reads the fields fresh
        /// on each paint.
        /// </summary>
        public Color BorderColor
        {
            get { return _BorderColor; }
            set
            {
                if (_BorderColor == value)
                    return;
                _BorderColor = value;
                Invalidate();
            }
        }

        public Color FillColor
        {
            get { return _FillColor; }
            set
            {
                if (_FillColor == value)
                    return;
                _FillColor = value;
                Invalidate();
            }
        }

        public Color FillColor2
        {
            get { return _FillColor2; }
            set
            {
                if (_FillColor2 == value)
                    return;
                _FillColor2 = value;
                Invalidate();
            }
        }

        public Color FillColor3
        {
            get { return _FillColor3; }
            set
            {
                if (_FillColor3 == value)
                    return;
                _FillColor3 = value;
                Invalidate();
            }
        }

        public DashStyle BorderStyle
        {
            get { return _BorderStyle; }
            set
            {
                if (_BorderStyle == value)
                    return;
                _BorderStyle = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Sets both the pen width and the BorderRect inset. Zero means OnPaint draws no border and
        /// makes borderBounds 1 in the shaped branch.
        /// </summary>
        public int BorderWidth
        {
            get { return _BorderWidth; }
            set
            {
                if (_BorderWidth == value)
                    return;
                _BorderWidth = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Curvature takes precedence over Cutting at each corner: a corner with its curvature flag
        /// set and Curvature above zero is rounded even if its cutting flag is also set.
        /// </summary>
        public int Curvature
        {
            get { return _Curvature; }
            set
            {
                if (_Curvature == value)
                    return;
                _Curvature = value;
                Invalidate();
            }
        }

        public LinearGradientMode GradientMode
        {
            get { return _GradientMode; }
            set
            {
                if (_GradientMode == value)
                    return;
                _GradientMode = value;
                Invalidate();
            }
        }

        public bool UseCurvatureLeftTop
        {
            get { return _UseCurvatureLeftTop; }
            set
            {
                if (_UseCurvatureLeftTop == value)
                    return;
                _UseCurvatureLeftTop = value;
                Invalidate();
            }
        }

        public bool UseCurvatureRightTop
        {
            get { return _UseCurvatureRightTop; }
            set
            {
                if (_UseCurvatureRightTop == value)
                    return;
                _UseCurvatureRightTop = value;
                Invalidate();
            }
        }

        public bool UseCurvatureLeftBottom
        {
            get { return _UseCurvatureLeftBottom; }
            set
            {
                if (_UseCurvatureLeftBottom == value)
                    return;
                _UseCurvatureLeftBottom = value;
                Invalidate();
            }
        }

        public bool UseCurvatureRightBottom
        {
            get { return _UseCurvatureRightBottom; }
            set
            {
                if (_UseCurvatureRightBottom == value)
                    return;
                _UseCurvatureRightBottom = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Maps the screen cursor into client coordinates and tests it against 0..Width-1 and
        /// 0..Height-1 inclusive. Example: on a 100-wide panel, x = 99 counts as inside and x = 100
        /// does not.
        /// </summary>
        public bool IsUnderCursor
        {
            get
            {
                var mousePos = PointToClient(MousePosition);

                return mousePos.X >= 0 && mousePos.Y >= 0
                       && mousePos.X <= Width - 1 && mousePos.Y <= Height - 1;
            }
        }

        /// <summary>
        /// The length of each corner's diagonal cut along both adjoining edges, used as given
        /// without any bounding.
        /// </summary>
        public int Cutting
        {
            get { return _Cutting; }
            set
            {
                if (_Cutting == value)
                    return;
                _Cutting = value;
                Invalidate();
            }
        }

        public bool UseCuttingLeftTop
        {
            get { return _UseCuttingLeftTop; }
            set
            {
                if (_UseCuttingLeftTop == value)
                    return;
                _UseCuttingLeftTop = value;
                Invalidate();
            }
        }

        public bool UseCuttingRightTop
        {
            get { return _UseCuttingRightTop; }
            set
            {
                if (_UseCuttingRightTop == value)
                    return;
                _UseCuttingRightTop = value;
                Invalidate();
            }
        }

        public bool UseCuttingLeftBottom
        {
            get { return _UseCuttingLeftBottom; }
            set
            {
                if (_UseCuttingLeftBottom == value)
                    return;
                _UseCuttingLeftBottom = value;
                Invalidate();
            }
        }

        public bool UseCuttingRightBottom
        {
            get { return _UseCuttingRightBottom; }
            set
            {
                if (_UseCuttingRightBottom == value)
                    return;
                _UseCuttingRightBottom = value;
                Invalidate();
            }
        }

        public bool ShowVSeparator
        {
            get { return _ShowVSeparator; }
            set
            {
                if (_ShowVSeparator == value)
                    return;
                _ShowVSeparator = value;
                Invalidate();
            }
        }

        public bool ShowHSeparator
        {
            get { return _ShowHSeparator; }
            set
            {
                if (_ShowHSeparator == value)
                    return;
                _ShowHSeparator = value;
                Invalidate();
            }
        }

        public Color SeparatorColor
        {
            get { return _SeparatorColor; }
            set
            {
                if (_SeparatorColor == value)
                    return;
                _SeparatorColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// A width below 1 hides both separators even when ShowVSeparator or ShowHSeparator is set.
        /// </summary>
        public int SeparatorWidth
        {
            get { return _SeparatorWidth; }
            set
            {
                if (_SeparatorWidth == value)
                    return;
                _SeparatorWidth = value;
                Invalidate();
            }
        }

        private Pen NewSeparatorPen()
        {
            return new Pen(SeparatorColor, SeparatorWidth);
        }

        /// <summary>
        /// Hides Control.BackColor: it stores the resting colour, and RefreshBackColor copies the
        /// effective colour into base.BackColor at once rather than waiting for the next tick. Code
        /// that reads BackColor through a Control reference sees the effective colour, not this
        /// one.
        /// </summary>
        public new Color BackColor
        {
            get => _BackColor;
            set
            {
                if (_BackColor == value)
                    return;
                _BackColor = value;
                RefreshBackColor();
            }
        }

        /// <summary>
        /// Applied immediately through RefreshBackColor; as with MouseOverBackColor, Empty means no
        /// override.
        /// </summary>
        public Color MouseDownBackColor
        {
            get => _MouseDownBackColor;
            set
            {
                if (_MouseDownBackColor == value)
                    return;
                _MouseDownBackColor = value;
                RefreshBackColor();
            }
        }
        
        public Color MouseOverBackColor
        {
            get => _MouseOverBackColor;
            set
            {
                if (_MouseOverBackColor == value)
                    return;
                _MouseOverBackColor = value;
                RefreshBackColor();
            }
        }

        public bool IsMouseDown => Helper.MouseIsDown;

        #endregion

        #region 88888888888888888888888888888888888883 Overrides

        /// <summary>
        /// When disabled, base is skipped, so the panel neither scrolls on the wheel nor raises its
        /// MouseWheel event.
        /// </summary>
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            if (MouseWheelEnabled)
                base.OnMouseWheel(e);
        }

        /// <summary>
        /// WinForms asks ScrollToControl where to scroll when a child is brought into view, for
        /// example on focus. Returning the negated current scroll values, which equal
        /// AutoScrollPosition, keeps the view where it is.
        /// </summary>
        protected override Point ScrollToControl(Control activeControl)
        {
            if (AutoScrollControlIntoView.Not())
                return new Point(-HorizontalScroll.Value, -VerticalScroll.Value);
            
            return base.ScrollToControl(activeControl);
        }

        #endregion
        
        #region 888888888888888888888888888888888888885 Métodos

        /// <summary>
        /// Hides the base method so that one scroll goes through even when
        /// AutoScrollControlIntoView is off. The finally always leaves the flag false, whatever it
        /// was before, so after a call, focus changes no longer auto-scroll until the flag is set
        /// true again.
        /// </summary>
        public void ScrollControlIntoView(Control activeControl)
        {
            try
            {
                AutoScrollControlIntoView = true;
                base.ScrollControlIntoView(activeControl);
            }
            finally
            {
                AutoScrollControlIntoView = false;
            }
        }

        #endregion

        #region 8888888888888888888888888888888888888886 DragScroll
        
        /// <summary>
        /// Only one DragScroller exists at a time: any running one is ended before a new one starts
        /// on this panel.
        /// </summary>
        public void StartDragScroll()
        {
            EndDragScroll();

            DragScroller = new DragScroller();
            DragScroller.Start(this);
        }
        
        /// <summary>
        /// Does nothing when no drag scroll is active, so Dispose and StartDragScroll can call it
        /// unconditionally.
        /// </summary>
        public void EndDragScroll()
        {
            DragScroller?.End();
            DragScroller = null;
        }

        #endregion
    }
}
