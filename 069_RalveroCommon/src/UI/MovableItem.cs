using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Base of the marks the user moves over an image (frames, lines, polygons, points). Rect is in
    /// image ("real") coordinates; the "draw" coordinates are the view's, through the owner's zoom,
    /// offset and the item's angle. StartAction picks an action on a press, Move carries it out while
    /// the mouse moves (MoveInner, then Validate keeps the item inside the image, then OnMoved).
    /// </summary>
    public abstract class MovableItem : ITaggable
    {
        public enum Action
        {
            None,
            Move,
            Rotate,
            Resize_LeftTop,
            Resize_RightTop,
            Resize_LeftBottom,
            Resize_RightBottom
        }

        /// <summary>The rectangle in real coordinates, kept unrounded while moving</summary>
        protected RectangleF _Rect;
        protected Action _Action = Action.None;
        protected Point _BeginPt;
        protected RectangleF _BeginRectForDraw;
        protected RectangleF _BeginRect;
        /// <summary>Height over width kept while sizing (0: free)</summary>
        protected double _FixedRatio;
        protected List<Point> _SnapPts = new List<Point>();

        protected MovableItem(MovableFrames parent, Rectangle rect)
        {
            Parent = parent;
            _Rect = rect;
        }

        /// <summary>The list that holds and draws the item</summary>
        public MovableFrames Parent { get; }

        public string Name { get; set; } = "";
        public Color Color { get; set; } = Color.Red;
        /// <summary>The fill colour; Empty: Color</summary>
        public Color FillColor { get; set; } = Color.Empty;
        public int LineAlpha { get; set; } = 255;
        public int FillAlpha { get; set; } = 64;
        /// <summary>Line width in pixels</summary>
        public int Width { get; set; } = 1;
        public bool CanMove { get; set; } = true;
        /// <summary>Whether the name is drawn on a filled box</summary>
        public bool NameIsFill { get; set; }
        public object Tag { get; set; }
        /// <summary>An image drawn over the item's rectangle</summary>
        public Image Image { get; set; }
        /// <summary>Whether a press on the image counts as a hit</summary>
        public bool CanHitImage { get; set; }

        /// <summary>Raised after the user moved or sized the item</summary>
        public event EventHandler Moved = (s, e) => { };

        public T TagOrDefault<T>() => Tag is T value ? value : default(T);

        public Rectangle Rect
        {
            get => Rectangle.Round(_Rect);
            set => _Rect = value;
        }

        /// <summary>Sets the rectangle, kept inside the image when validate is set</summary>
        public void SetRect(Rectangle rect, bool validate)
        {
            _Rect = rect;
            if (validate) Validate(Action.None);
        }

        protected virtual Size MinSize => new Size(1, 1);

        protected Color FinalLineColor => Color.FromArgb(LineAlpha.ToBetween(0, 255), Color);
        protected Color FinalFillColor => Color.FromArgb(FillAlpha.ToBetween(0, 255), FillColor.IsEmpty ? Color : FillColor);

        protected bool IsResizeAction => _Action == Action.Resize_LeftTop || _Action == Action.Resize_RightTop || _Action == Action.Resize_LeftBottom || _Action == Action.Resize_RightBottom;

        /// <summary>The image's size</summary>
        protected Size ParentSize => Parent.ImageSize;

        /// <summary>The image's rectangle in real coordinates</summary>
        protected Rectangle RealRect => new Rectangle(Point.Empty, ParentSize);

        /// <summary>Where the item may stand</summary>
        protected Rectangle GetValidateRect() => RealRect;

        /// <summary>The rectangle in draw coordinates (not rotated)</summary>
        protected RectangleF RectForDraw
        {
            get
            {
                var pt = Parent.RealToDraw(_Rect.Location);
                return new RectangleF(pt.X, pt.Y, (float)(_Rect.Width * Parent.Zoom), (float)(_Rect.Height * Parent.Zoom));
            }
            set
            {
                var pt = Parent.DrawToReal(value.Location);
                _Rect = new RectangleF(pt.X, pt.Y, (float)(value.Width / Parent.Zoom), (float)(value.Height / Parent.Zoom));
            }
        }

        protected internal virtual void SetAngle(float angle) { }

        protected internal virtual float GetAngle() => 0;

        /// <summary>Real to draw: the owner's zoom and offset, then the item's angle around its centre</summary>
        private Matrix RealToDrawMatrix()
        {
            var matrix = new Matrix();
            var center = new PointF(_Rect.X + _Rect.Width / 2f, _Rect.Y + _Rect.Height / 2f);
            var drawCenter = Parent.RealToDraw(center);
            matrix.RotateAt(GetAngle(), drawCenter, MatrixOrder.Append);
            matrix.Multiply(Parent.RealToDrawMatrix(), MatrixOrder.Prepend);
            return matrix;
        }

        protected void TransformRealToDraw(GraphicsPath path)
        {
            using (var matrix = RealToDrawMatrix()) path.Transform(matrix);
        }

        protected PointF TransformRealToDraw(PointF pt)
        {
            var pts = new[] { pt };
            using (var matrix = RealToDrawMatrix()) matrix.TransformPoints(pts);
            return pts[0];
        }

        protected PointF TransformDrawToReal(PointF pt)
        {
            var pts = new[] { pt };
            using (var matrix = RealToDrawMatrix())
            {
                matrix.Invert();
                matrix.TransformPoints(pts);
            }
            return pts[0];
        }

        protected static int Round(double value) => (int)Math.Round(value);

        internal abstract void Paint(Graphics gra);

        internal abstract bool IsHit(Point pt);

        internal virtual Cursor GetCursor(Point pt) => CanMove && IsHit(pt) ? Cursors.Hand : Cursors.Default;

        /// <summary>Chooses the action of a press at the draw point; false when the item does not take it</summary>
        internal virtual bool StartAction(Point pt)
        {
            if (!CanMove || !IsHit(pt)) return false;
            _Action = Action.Move;
            _BeginPt = pt;
            _BeginRectForDraw = RectForDraw;
            _BeginRect = _Rect;
            return true;
        }

        internal void EndAction() => _Action = Action.None;

        internal bool IsActing => _Action != Action.None;

        /// <summary>The points other items snap to (Ctrl while moving)</summary>
        internal virtual List<Point> GetThisSnapPts(bool rotate) =>
            new List<Point> { Rect.Location, new Point(Rect.Right, Rect.Top), new Point(Rect.Left, Rect.Bottom), new Point(Rect.Right, Rect.Bottom) };

        protected void RefreshSnapPt() =>
            _SnapPts = Parent.Items.Where(x => x != this).SelectMany(x => x.GetThisSnapPts(true)).ToList();

        /// <summary>The snap point nearest to the point (the point itself when there is none)</summary>
        protected Point GetNearSnapPt(Point pt) =>
            _SnapPts.Count == 0 ? pt : _SnapPts.OrderBy(x => (x.X - pt.X) * (double)(x.X - pt.X) + (x.Y - pt.Y) * (double)(x.Y - pt.Y)).First();

        /// <summary>Carries out the current action for the mouse at the draw point</summary>
        internal void Move(Point pt)
        {
            if (_Action == Action.None) return;
            if (_Action == Action.Rotate || IsResizeAction || _Action == Action.Move) RefreshSnapPt();
            MoveInner(pt);
            Validate(_Action);
            OnMoved();
            Moved(this, EventArgs.Empty);
        }

        protected virtual void MoveInner(Point pt)
        {
            float dx = pt.X - _BeginPt.X, dy = pt.Y - _BeginPt.Y;
            var rect = _BeginRectForDraw;
            switch (_Action)
            {
                case Action.Move:
                    rect.Offset(dx, dy);
                    RectForDraw = rect;
                    return;
                case Action.Rotate:
                    var center = new PointF(rect.X + rect.Width / 2, rect.Y + rect.Height / 2);
                    SetAngle((float)(Math.Atan2(pt.Y - center.Y, pt.X - center.X) * 180 / Math.PI + 90));
                    return;
                case Action.Resize_LeftTop:
                    rect = RectangleF.FromLTRB(rect.Left + dx, rect.Top + dy, rect.Right, rect.Bottom);
                    break;
                case Action.Resize_RightTop:
                    rect = RectangleF.FromLTRB(rect.Left, rect.Top + dy, rect.Right + dx, rect.Bottom);
                    break;
                case Action.Resize_LeftBottom:
                    rect = RectangleF.FromLTRB(rect.Left + dx, rect.Top, rect.Right, rect.Bottom + dy);
                    break;
                case Action.Resize_RightBottom:
                    rect = new RectangleF(rect.X, rect.Y, rect.Width + dx, rect.Height + dy);
                    break;
            }
            RectForDraw = rect;
        }

        /// <summary>Keeps the item inside the image, at least MinSize large</summary>
        public virtual void Validate(Action action)
        {
            var valid = GetValidateRect();
            var rect = Rect.ValidatePlusSize();
            rect.Width = Math.Max(rect.Width, MinSize.Width);
            rect.Height = Math.Max(rect.Height, MinSize.Height);
            if (valid.Width <= 0 || valid.Height <= 0)
            {
                _Rect = rect;
                return;
            }
            if (action == Action.Move)
            {
                rect.X = Math.Max(valid.Left, Math.Min(valid.Right - rect.Width, rect.X));
                rect.Y = Math.Max(valid.Top, Math.Min(valid.Bottom - rect.Height, rect.Y));
            }
            else
            {
                rect.Intersect(valid);
            }
            _Rect = rect;
        }

        public virtual void OnMoved() { }

        internal virtual bool OnKeyUp(KeyEventArgs e) => false;

        internal abstract MovableItemConfig Config { get; }

        /// <summary>Draws the item's image over its rectangle</summary>
        protected void PaintImage(Graphics gra)
        {
            if (Image == null) return;
            gra.DrawImage(Image, Rectangle.Round(RectForDraw.ValidatePlusSize()));
        }

        protected bool IsHitImage(Point pt) => CanHitImage && Image != null && RectForDraw.ValidatePlusSize().Contains(pt);

        /// <summary>Draws the name above the item's top left corner</summary>
        protected void PaintName(Graphics gra)
        {
            if (string.IsNullOrEmpty(Name)) return;
            var rect = RectForDraw.ValidatePlusSize();
            using (var font = new Font(SystemFonts.DefaultFont.FontFamily, 9f))
            {
                var size = gra.MeasureString(Name, font);
                var pt = new PointF(rect.Left, rect.Top - size.Height);
                if (NameIsFill)
                {
                    using (var back = new SolidBrush(FinalLineColor)) gra.FillRectangle(back, new RectangleF(pt, size));
                    gra.DrawString(Name, font, Brushes.White, pt);
                }
                else
                {
                    using (var brush = new SolidBrush(FinalLineColor)) gra.DrawString(Name, font, brush, pt);
                }
            }
        }
    }

    /// <summary>The saved form of a movable item: its rectangle, name, colours and flags; kinds add their own keys</summary>
    internal abstract class MovableItemConfig : ConfigBase
    {
        protected MovableItemConfig(MovableItem item)
        {
            Item = item;
        }

        public MovableItem Item { get; }

        protected override bool ReadInner(IniBase ini)
        {
            Item.Rect = new Rectangle(ini.GetValue("X", Item.Rect.X), ini.GetValue("Y", Item.Rect.Y), ini.GetValue("Width", Item.Rect.Width), ini.GetValue("Height", Item.Rect.Height));
            Item.Name = ini.GetValue("Name", Item.Name);
            Item.Color = Color.FromArgb(ini.GetValue("Color", Item.Color.ToArgb()));
            Item.Width = ini.GetValue("LineWidth", Item.Width);
            Item.CanMove = ini.GetValue("CanMove", Item.CanMove);
            Item.LineAlpha = ini.GetValue("LineAlpha", Item.LineAlpha);
            Item.FillAlpha = ini.GetValue("FillAlpha", Item.FillAlpha);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("X", Item.Rect.X);
            ini.SetValue("Y", Item.Rect.Y);
            ini.SetValue("Width", Item.Rect.Width);
            ini.SetValue("Height", Item.Rect.Height);
            ini.SetValue("Name", Item.Name);
            ini.SetValue("Color", Item.Color.ToArgb());
            ini.SetValue("LineWidth", Item.Width);
            ini.SetValue("CanMove", Item.CanMove);
            ini.SetValue("LineAlpha", Item.LineAlpha);
            ini.SetValue("FillAlpha", Item.FillAlpha);
            return true;
        }
    }

    /// <summary>
    /// The movable items over an image view: it draws them, hands the view's mouse to them (the top
    /// item that takes a press moves with the mouse) and turns view points into image points.
    /// Click and DoubleClick are raised with the MouseEventArgs of the view.
    /// </summary>
    public class MovableFrames
    {
        private readonly Control _owner;
        private MovableItem _active;
        private Point _leftDownPt, _rightDownPt;

        internal MovableFrames(Control owner)
        {
            _owner = owner;
        }

        public List<MovableItem> Items { get; } = new List<MovableItem>();

        public event EventHandler Click = (s, e) => { };
        public event EventHandler DoubleClick = (s, e) => { };

        /// <summary>How far (view pixels) the mouse went since the left button was pressed</summary>
        public double MouseLeftDownDistance { get; private set; }

        /// <summary>How far (view pixels) the mouse went since the right button was pressed</summary>
        public double MouseRightDownDistance { get; private set; }

        internal Size ImageSize { get; set; }
        internal double Zoom { get; set; } = 1;
        internal PointF Offset { get; set; }

        internal Matrix RealToDrawMatrix()
        {
            var matrix = new Matrix();
            matrix.Translate(Offset.X, Offset.Y);
            matrix.Scale((float)Zoom, (float)Zoom);
            return matrix;
        }

        internal PointF RealToDraw(PointF pt) => new PointF((float)(pt.X * Zoom + Offset.X), (float)(pt.Y * Zoom + Offset.Y));

        internal PointF DrawToReal(PointF pt) => new PointF((float)((pt.X - Offset.X) / Zoom), (float)((pt.Y - Offset.Y) / Zoom));

        /// <summary>The image point under the view point</summary>
        public Point ClientToReal(Point pt) => DrawToReal(pt).ToPoint();

        public MovableFrame Add(Rectangle rect) => AddItem(new MovableFrame(this, rect));

        public MovablePolygon Add(List<Point> pts) => AddItem(new MovablePolygon(this, pts));

        public MovablePt Add(Point pt) => AddItem(new MovablePt(this, pt));

        public MovableLine Add(Point beginPt, Point endPt) => AddItem(new MovableLine(this, beginPt, endPt));

        private T AddItem<T>(T item) where T : MovableItem
        {
            Items.Add(item);
            Refresh();
            return item;
        }

        public void Refresh() => _owner.Invalidate();

        /// <summary>The top item under the view point</summary>
        public bool IsHit(Point pt, out MovableItem item)
        {
            item = Enumerable.Reverse(Items).FirstOrDefault(x => x.IsHit(pt));
            return item != null;
        }

        internal void Paint(Graphics gra)
        {
            foreach (var item in Items.ToList()) item.Paint(gra);
        }

        /// <summary>Hands the press to the top item that takes it; true when one did</summary>
        internal bool OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left) { _leftDownPt = e.Location; MouseLeftDownDistance = 0; }
            if (e.Button == MouseButtons.Right) { _rightDownPt = e.Location; MouseRightDownDistance = 0; }
            if (e.Button != MouseButtons.Left) return false;
            _active = Enumerable.Reverse(Items).FirstOrDefault(x => x.CanMove && x.IsHit(e.Location) && x.StartAction(e.Location))
                ?? Enumerable.Reverse(Items).FirstOrDefault(x => x.StartAction(e.Location));
            return _active != null;
        }

        internal bool OnMouseMove(MouseEventArgs e)
        {
            if ((e.Button & MouseButtons.Left) != 0) MouseLeftDownDistance = Distance(_leftDownPt, e.Location);
            if ((e.Button & MouseButtons.Right) != 0) MouseRightDownDistance = Distance(_rightDownPt, e.Location);
            if (_active != null)
            {
                _active.Move(e.Location);
                Refresh();
                return true;
            }
            var cursor = Enumerable.Reverse(Items).Select(x => x.GetCursor(e.Location)).FirstOrDefault(x => x != Cursors.Default);
            _owner.Cursor = cursor ?? Cursors.Default;
            return false;
        }

        internal void OnMouseUp(MouseEventArgs e)
        {
            _active?.EndAction();
            _active = null;
            Refresh();
            Click(this, e);
        }

        internal void OnDoubleClick(MouseEventArgs e) => DoubleClick(this, e);

        internal bool OnKeyUp(KeyEventArgs e)
        {
            var handled = Items.ToList().Any(x => x.OnKeyUp(e));
            if (handled) Refresh();
            return handled;
        }

        private static double Distance(Point a, Point b) => Math.Sqrt((a.X - b.X) * (double)(a.X - b.X) + (a.Y - b.Y) * (double)(a.Y - b.Y));
    }
}
