/*
 * Implements a point marker that can be dragged with the mouse and drawn according to its style
 * flags, together with the class that persists its settings. The point is stored as a zero-size
 * rectangle in the base item, and Pt reads and writes only that rectangle's location. Hit testing
 * and the circle, square and short-line shapes all use a Size-wide square centred on the point's
 * draw position. MovablePtConfig saves and restores Style, Size and IgnoreOutRangeClick, with
 * defaults equal to the field initializers.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    #region 기본

    /// <summary>
    /// Point Mark 그림 정보
    /// </summary>
    public class MovablePt : MovableItem
    {
        /// <summary>
        /// 범위밖 클릭시 무시 유무 - 인식 범위를 벗어난 범위에서 마우스 처리여부
        /// </summary>
        public bool IgnoreOutRangeClick { get; set; }

        /// <summary>
        /// Creates a marker at the origin under the given parent.
        /// </summary>
        internal MovablePt(MovableFrames parent) : this(parent, new Point())
        {
        }
        /// <summary>
        /// 기본스타일(Cross)
        /// </summary>
        public MovablePtStyle Style = MovablePtStyle.Cross;

        /// <summary>
        /// 포인트 크기(그리는 크기)
        /// </summary>
        public int Size = 6;

        /// <summary>
        /// The point becomes a zero-size rectangle whose location is pt.
        /// </summary>
        internal MovablePt(MovableFrames parent, Point pt) : base(parent, new Rectangle(pt.X, pt.Y, 0, 0))
        {
        }
        /// <summary>
        /// 실제위치
        /// </summary>
        public Point Pt
        {
            get
            {
                return Rect.Location;
            }
            set
            {
                // Setting Pt replaces Rect with a zero-size rectangle, discarding any size it had.
                Rect = new Rectangle(value.X, value.Y, 0, 0);
            }
        }
        protected override Size MinSize
        {
            get
            {
                // A zero minimum size matches the zero-size rectangle that holds the point.
                return new Size(0, 0);
            }
        }
        internal override Cursor GetCursor(Point pt)
        {
            if (!CanMove)
            {
                return Cursors.Default;
            }
            Cursor value = Cursors.Default;
            // Cross shows that a press outside the marker will still be accepted and move the
            // point.
            if (!IgnoreOutRangeClick)
            {
                value = Cursors.Cross;
            }
            if (IsHit(pt))
            {
                value = Cursors.Hand;
            }
            return value;
        }
        internal override bool StartAction(Point pt)
        {
            if (!CanMove)
            {
                return false;
            }
            // A press outside the marker is refused only when IgnoreOutRangeClick is set.
            // Otherwise RectForDraw is set to the press location and the drag proceeds as a move.
            if (IsHit(pt).Not())
            {
                if (IgnoreOutRangeClick)
                {
                    return false;
                }
            }

            _Action = Action.Move;
            RectForDraw = new Rectangle(pt, new Size(0, 0));
            _Action = Action.Move;
            return true;
        }
        internal override List<Point> GetThisSnapPts(bool rotate)
        {
            // A point contributes exactly its own location as a snap point, whatever rotate is.
            return new List<Point>() { Pt };
        }
        /// <summary>
        /// 그림(시점아님)
        /// </summary>
        /// <param name="gra">대상</param>
        internal override void Paint(Graphics gra)
        {
            PaintImage(gra);

            // The pen and brush are disposed near the end of this method, after all shapes are
            // drawn.
            Pen pen = new Pen(FinalLineColor, Width);
            Brush brush = new SolidBrush(FinalFillColor);
            PointF pt = RectForDraw.Location;
            RectangleF rect = RectForPtr;
            if (Style.HasFlag(MovablePtStyle.VLine))
            {
                // Full lines span the whole parent area in draw coordinates, from 0 to ParentSize.
                gra.DrawLine(pen, pt.X, 0, pt.X, ParentSize.Height);
            }
            if (Style.HasFlag(MovablePtStyle.HLine))
            {
                gra.DrawLine(pen, 0, pt.Y, ParentSize.Width, pt.Y);
            }
            if (Style.HasFlag(MovablePtStyle.Circle))
            {
                // The shape is filled first, then outlined with the rectangle rounded to whole
                // pixels.
                gra.FillEllipse(brush, rect);
                gra.DrawEllipse(pen, Rectangle.Round(rect));
            }
            if (Style.HasFlag(MovablePtStyle.Square))
            {
                gra.FillRectangle(brush, rect);
                gra.DrawRectangle(pen, Rectangle.Round(rect));
            }
            if (Style.HasFlag(MovablePtStyle.ShortVLine))
            {
                gra.DrawLine(pen, pt.X, rect.Top, pt.X, rect.Bottom);
            }
            if (Style.HasFlag(MovablePtStyle.ShortHLine))
            {
                gra.DrawLine(pen, rect.Left, pt.Y, rect.Right, pt.Y);
            }
            pen.Dispose();
            brush.Dispose();
            PaintName(gra);
        }
        private RectangleF RectForPtr
        {
            get
            {
                // Size 6 inflates by 3 each way, giving a 6x6 square centred on the draw location:
                // (10,10) yields (7,7)-(13,13).
                RectangleF rect = new RectangleF(RectForDraw.Location, new Size(0, 0));
                rect.Inflate(Size.ToFloat() / 2, Size.ToFloat() / 2);
                return rect;
            }
        }

        internal override bool IsHit(Point pt)
        {
            // A hit is either inside the marker square or on the item's image.
            return RectForPtr.Contains(pt) || IsHitImage(pt);
        }
        /// <summary>
        /// 환경 가져오기
        /// </summary>
        internal override MovableItemConfig Config
        {
            get
            {
                // Each access builds a new config snapshot bound to this point.
                return new MovablePtConfig(this);
            }
        }
    }

    /// <summary>
    /// MovableFrames 설정 - Item Type은 Pt 국한 처리
    /// </summary>
    internal class MovablePtConfig : MovableItemConfig
    {
        /// <summary>
        /// Item 정보로 환경 백업용 정보 생성
        /// </summary>
        /// <param name="item">백업할 정보</param>
        public MovablePtConfig(MovablePt item) : base(item)
        {
        }
        /// <summary>
        /// 현재 상태로 복원
        /// </summary>
        /// <param name="ini">데이터 대상</param>
        /// <returns></returns>
        protected override bool ReadInner(IniBase ini)
        {
            // Base settings load first; if they fail, the point's own keys are not read.
            if (base.ReadInner(ini).Not())
            {
                return false;
            }
            var item = (MovablePt)Item;
            // The defaults equal the field initializers, so a missing key gives a fresh marker's
            // value.
            item.Style = ini.GetValue("Style", MovablePtStyle.Cross);
            item.Size = ini.GetValue("Size", 6);
            item.IgnoreOutRangeClick = ini.GetValue("IgnoreOutRangeClick", false);
            return true;
        }

        /// <summary>
        /// 현재 상태 저장
        /// </summary>
        /// <param name="ini">데이터 대상</param>
        /// <returns></returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
            {
                return false;
            }
            var item = (MovablePt)Item;
            // Key names must match those in ReadInner so the settings read back the same.
            ini.SetValue("Style", item.Style);
            ini.SetValue("Size", item.Size);
            ini.SetValue("IgnoreOutRangeClick", item.IgnoreOutRangeClick);
            return true;
        }
    }
    #endregion
}
