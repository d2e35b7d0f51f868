/*
 * Implements a rectangular frame, optionally rotatable, that the user can draw, move, resize and
 * rotate with the mouse, along with the class that saves and restores its settings. Frame geometry
 * is held in real coordinates (_Rect) and converted with TransformRealToDraw before painting or
 * hit testing, while the grip squares are built directly in draw coordinates. GetCursor and
 * StartAction test the same regions in the same order, so the cursor shown over a point predicts
 * the action a press there starts. StartAction records the starting state of a drag, and during it
 * OnMoved can reshape the rectangle to a fixed or square ratio. MovableFrameConfig reads and
 * writes the same six keys, with defaults that match the constructor and property initializers.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;

namespace Ralvero.Common.UI
{
    #region 기본

    /// <summary>
    /// 사각 프레임 정보
    /// </summary>
    public class MovableFrame : MovableItem
    {
        /// <summary>
        /// 최대 손잡이 크기(기본:10) - GripSize는 가변이므로 Max 설정
        /// </summary>
        public int MaxGripSize { get; set; }

        /// <summary>
        /// 범위밖 클릭시 무시 유무 - 인식 범위를 벗어난 범위에서 마우스 처리여부
        /// </summary>
        public bool IgnoreOutRangeClick { get; set; }

        /// <summary>
        /// 각도
        /// </summary>
        public float Angle { get; set; }

        /// <summary>
        /// 회전 가능 유무
        /// </summary>
        public bool CanRotate
        {
            get;
            set;
        }

        /// <summary>
        /// 폭높이 변경 가능 유무 - 초기값은 true
        /// </summary>
        public bool CanResize
        {
            get;
            set;
        } = true;
        /// <summary>
        /// Creates a frame with a zero rectangle under the given parent; its real extent comes
        /// later, for example from StartCreateAction.
        /// </summary>
        internal MovableFrame(MovableFrames parent) : this(parent, new Rectangle())
        {
        }
        /// <summary>
        /// 기본스타일(Square + FillSquare)
        /// </summary>
        public MovableFrameStyle Style = MovableFrameStyle.Square | MovableFrameStyle.FillSquare;
        internal MovableFrame(MovableFrames parent, Rectangle rect) : base(parent, rect)
        {
            // These values match the fallbacks MovableFrameConfig.ReadInner uses when a key is
            // missing.
            MaxGripSize = 10;
            IgnoreOutRangeClick = false;
        }
        /// <summary>
        /// 그림(시점아님)
        /// </summary>
        /// <param name="gra">대상</param>
        internal override void Paint(Graphics gra)
        {
            // Painting goes in layers: the image, then fills and filled grips, then lines and
            // outlines, then the name, so outlines stay visible on top of fills.
            PaintImage(gra);

            //채우기
            if (Style.HasFlag(MovableFrameStyle.FillSquare))
            {
                // Each path is built in real coordinates and handed to a helper that transforms
                // and disposes it, so every branch creates a fresh path.
                GraphicsPath drawPath = new GraphicsPath();
                drawPath.AddRectangle(_Rect);
                FillPathForReal(gra, drawPath);
            }
            if (Style.HasFlag(MovableFrameStyle.FillCircle))
            {
                GraphicsPath drawPath = new GraphicsPath();
                drawPath.AddEllipse(_Rect);
                FillPathForReal(gra, drawPath);
            }
            //크기 변경 가능시 4각 손잡이 표시
            if (CanMove && CanResize && Style.HasFlag(MovableFrameStyle.FillGrip))
            {
                // Grip rectangles are already in draw coordinates, so they go to the plain fill
                // helpers without a transform; filled grips also need FillGrip in the style.
                FillRectangle(gra, LeftTopGripRect);
                FillRectangle(gra, RightTopGripRect);
                FillRectangle(gra, LeftBottomGripRect);
                FillRectangle(gra, RightBottomGripRect);
            }
            //회전 가능시 회전 손잡이 표시
            if (CanMove && CanRotate)
            {
                // The rotate grip is filled whenever the frame can move and rotate, without any
                // style flag.
                FillEllipse(gra, RotateGripRect);
            }

            //선그리기
            if (Style.HasFlag(MovableFrameStyle.VLine))
            {
                GraphicsPath drawPath = new GraphicsPath();
                // The vertical line passes through the frame's centre X and runs from -2 to +2
                // times RealRect's height, so a height of 300 gives y from -600 to 600.
                drawPath.AddLine(_Rect.GetCenter().X, RealRect.Height * -2, _Rect.GetCenter().X, RealRect.Height * 2);
                DrawPathForReal(gra, drawPath, Width);
            }
            if (Style.HasFlag(MovableFrameStyle.HLine))
            {
                GraphicsPath drawPath = new GraphicsPath();
                // The horizontal counterpart runs from -2 to +2 times RealRect's width through the
                // frame's centre Y.
                drawPath.AddLine(RealRect.Width * -2, _Rect.GetCenter().Y, RealRect.Width * 2, Rect.GetCenter().Y);
                DrawPathForReal(gra, drawPath, Width);
            }

            if (Style.HasFlag(MovableFrameStyle.ShortVLine))
            {
                GraphicsPath drawPath = new GraphicsPath();
                // Short lines cover the middle half of the frame: for Y 100 and Height 40, the
                // line runs from y 110 to y 130 at the centre X.
                drawPath.AddLine(_Rect.GetCenter().X, _Rect.Y + (_Rect.Height * 0.25).ToInt(), _Rect.GetCenter().X, _Rect.Y + (_Rect.Height * 0.75).ToInt());
                DrawPathForReal(gra, drawPath, Width);
            }
            if (Style.HasFlag(MovableFrameStyle.ShortHLine))
            {
                GraphicsPath drawPath = new GraphicsPath();
                // For X 0 and Width 80, the short horizontal line runs from x 20 to x 60 at the
                // centre Y.
                drawPath.AddLine(_Rect.X + (_Rect.Width * 0.25).ToInt(), _Rect.GetCenter().Y, _Rect.X + (_Rect.Width * 0.75).ToInt(), Rect.GetCenter().Y);
                DrawPathForReal(gra, drawPath, Width);
            }
            //사각, 원 그리기
            if (Style.HasFlag(MovableFrameStyle.Square))
            {
                GraphicsPath drawPath = new GraphicsPath();
                drawPath.AddRectangle(_Rect);
                DrawPathForReal(gra, drawPath, Width);
            }
            if (Style.HasFlag(MovableFrameStyle.Circle))
            {
                GraphicsPath drawPath = new GraphicsPath();
                drawPath.AddEllipse(_Rect);
                DrawPathForReal(gra, drawPath, Width);
            }
            //크기 변경 가능시 4각 손잡이 표시
            if (CanMove && CanResize)
            {
                // Grip outlines are drawn whenever resizing is allowed, whether or not FillGrip
                // filled them.
                DrawRectangle(gra, LeftTopGripRect);
                DrawRectangle(gra, RightTopGripRect);
                DrawRectangle(gra, LeftBottomGripRect);
                DrawRectangle(gra, RightBottomGripRect);
            }
            //회전 가능시 회전 손잡이 표시
            if (CanMove && CanRotate)
            {
                DrawEllipse(gra, RotateGripRect);
            }

            // The name is drawn last so it sits on top of every shape.
            PaintName(gra);
        }
        protected internal override void SetAngle(float angle)
        {
            // Lets the base class read and set rotation through Angle, which GetCursor also uses
            // to choose resize cursors.
            Angle = angle;
        }
        protected internal override float GetAngle()
        {
            return Angle;
        }
        private void DrawPathForReal(Graphics gra, GraphicsPath path, int width = 1)
        {
            // The path is transformed in place and then disposed by the using block, so callers
            // must not reuse it after this call.
            TransformRealToDraw(path);
            using (path)
            using (Pen polyPen = new Pen(FinalLineColor, width))
            {
                gra.DrawPath(polyPen, path);
            }
        }
        private void FillPathForReal(Graphics gra, GraphicsPath path)
        {
            // Same ownership rule as DrawPathForReal: the passed path is transformed and then
            // disposed here.
            TransformRealToDraw(path);
            using (path)
            using (Brush brush = new SolidBrush(FinalFillColor))
            {
                gra.FillPath(brush, path);
            }
        }
        private void DrawRectangle(Graphics gra, RectangleF rect, int width = 1)
        {
            using (Pen pen = new Pen(FinalLineColor, width))
            {
                // Takes a rectangle already in draw coordinates; no transform is applied.
                gra.DrawRectangle(pen, rect.X, rect.Y, rect.Width, rect.Height);
            }
        }
        private void FillRectangle(Graphics gra, RectangleF rect)
        {
            using (Brush brush = new SolidBrush(FinalFillColor))
            {
                gra.FillRectangle(brush, rect.X, rect.Y, rect.Width, rect.Height);
            }
        }
        private void DrawEllipse(Graphics gra, RectangleF rect, int width = 1)
        {
            using (Pen pen = new Pen(FinalLineColor, width))
            {
                gra.DrawEllipse(pen, rect.X, rect.Y, rect.Width, rect.Height);
            }
        }
        private void FillEllipse(Graphics gra, RectangleF rect)
        {
            using (Brush brush = new SolidBrush(FinalFillColor))
            {
                gra.FillEllipse(brush, rect.X, rect.Y, rect.Width, rect.Height);
            }
        }
        /// <summary>
        /// 유효범위(RealRect) 내부 기준 - 손잡이 모양 결정용
        /// </summary>
        private RectangleF RotateGripRect
        {
            get
            {
                // The rotate grip is anchored at the centre of the frame's top edge, given in real
                // coordinates.
                return GetGripRect(new PointF(_Rect.GetCenter().X, _Rect.Top));
            }
        }
        private RectangleF LeftTopGripRect
        {
            get
            {
                // Corner grips are anchored at the frame's real corners and transformed inside
                // GetGripRect.
                return GetGripRect(_Rect.LeftTop());
            }
        }
        private RectangleF RightTopGripRect
        {
            get
            {
                return GetGripRect(_Rect.RightTop());
            }
        }
        private RectangleF LeftBottomGripRect
        {
            get
            {
                return GetGripRect(_Rect.LeftBottom());
            }
        }
        private RectangleF RightBottomGripRect
        {
            get
            {
                return GetGripRect(_Rect.RightBottom());
            }
        }
        private RectangleF GetGripRect(PointF pt)
        {
            // Only the anchor point is transformed, so a grip follows the frame's rotation but
            // stays an axis-aligned square. Inflating a zero rectangle by half of GripSize each
            // way centres a GripSize-wide square on the point: GripSize 10 at (50,20) yields
            // (45,15)-(55,25).
            pt = TransformRealToDraw(pt);
            RectangleF rect = new RectangleF(pt.X, pt.Y, 0, 0);
            rect.Inflate(GripSize.ToFloat() / 2, GripSize.ToFloat() / 2);
            return rect;
        }
        internal override Cursor GetCursor(Point pt)
        {
            // A frame that cannot move shows no interaction cursor anywhere.
            if (!CanMove)
            {
                return Cursors.Default;
            }
            Cursor value = Cursors.Default;
            // Outside the frame, the Cross cursor signals that a press will start a new frame (see
            // StartAction).
            if (!IgnoreOutRangeClick)
            {
                value = Cursors.Cross;
            }
            // Each later test overwrites the earlier value, so priority rises down the method:
            // body, then rotate grip, then the corner grips. Where grips overlap on small frames,
            // the right-bottom grip wins.
            if (IsHit(pt))
            {
                value = Cursors.Hand;
            }
            if (CanRotate)
            {
                if (RotateGripRect.Contains(pt))
                {
                    value = Cursors.Hand;
                }
            }
            if (CanResize)
            {
                if (LeftTopGripRect.Contains(pt))
                {
                    // Each corner adds its own diagonal offset to the frame angle, so a rotated
                    // frame shows an arrow along that corner's turned diagonal; at Angle 0 the
                    // left-top value -45 maps to SizeNWSE.
                    value = GetSizeCursor(Angle - 45);
                }
            }
            if (CanResize)
            {
                if (LeftBottomGripRect.Contains(pt))
                {
                    value = GetSizeCursor(Angle - 135);
                }
            }
            if (CanResize)
            {
                if (RightTopGripRect.Contains(pt))
                {
                    value = GetSizeCursor(Angle + 45);
                }
            }
            if (CanResize)
            {
                if (RightBottomGripRect.Contains(pt))
                {
                    value = GetSizeCursor(Angle + 135);
                }
            }
            return value;
        }
        internal override bool IsHit(Point pt)
        {
            using (GraphicsPath drawPath = new GraphicsPath())
            {
                drawPath.AddRectangle(_Rect);
                TransformRealToDraw(drawPath);
                return drawPath.IsVisible(pt) || IsHitImage(pt);
            }
        }
        private Cursor GetSizeCursor(double angle)
        {
            // The angle is brought into [-180, 180] by whole turns: -190 becomes 170, and 540
            // becomes 180.
            while (true)
            {
                if (angle < -180)
                {
                    angle += 360;
                }
                else if (angle > 180)
                {
                    angle -= 360;
                }
                else
                {
                    break;
                }
            }
            // The bands are 45 degrees wide, and each edge is shifted by the half-step 45.Div(2,
            // 0) past a multiple of 45. Opposite directions share one two-headed cursor, so NS,
            // NESW, WE and NWSE repeat twice around the circle; 45 (right-top at Angle 0) lands in
            // the NESW band.
            if (angle <= -180 + 45.Div(2, 0))
            {
                return Cursors.SizeNS;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 45)
            {
                return Cursors.SizeNESW;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 90)
            {
                return Cursors.SizeWE;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 135)
            {
                return Cursors.SizeNWSE;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 180)
            {
                return Cursors.SizeNS;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 225)
            {
                return Cursors.SizeNESW;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 270)
            {
                return Cursors.SizeWE;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 315)
            {
                return Cursors.SizeNWSE;
            }
            else if (angle <= -180 + 45.Div(2, 0) + 360)
            {
                return Cursors.SizeNS;
            }
            else
            {
                return Cursors.SizeAll;
            }
        }
        internal override bool StartAction(Point pt)
        {
            // A frame that cannot move never starts an action, matching GetCursor.
            if (!CanMove)
            {
                return false;
            }
            // The priority is the same as in GetCursor: later matches overwrite _Action, so a
            // corner grip beats the rotate grip, which beats the body.
            if (IsHit(pt))
            {
                _Action = Action.Move;
            }
            if (CanRotate)
            {
                if (RotateGripRect.Contains(pt))
                {
                    _Action = Action.Rotate;
                }
            }
            if (CanResize)
            {
                if (LeftTopGripRect.Contains(pt))
                {
                    _Action = Action.Resize_LeftTop;
                }
            }
            if (CanResize)
            {
                if (LeftBottomGripRect.Contains(pt))
                {
                    _Action = Action.Resize_LeftBottom;
                }
            }
            if (CanResize)
            {
                if (RightTopGripRect.Contains(pt))
                {
                    _Action = Action.Resize_RightTop;
                }
            }
            if (CanResize)
            {
                if (RightBottomGripRect.Contains(pt))
                {
                    _Action = Action.Resize_RightBottom;
                }
            }

            // Assumes _Action arrives as None. A press that hit nothing starts a new frame at the
            // point, zero-sized and dragged out by its right-bottom corner.
            if (_Action == Action.None && !IgnoreOutRangeClick)
            {
                _Action = Action.Resize_RightBottom;
                RectForDraw = new Rectangle(pt, new Size(0, 0));
            }
            if (_Action == Action.None)
            {
                return false;
            }
            // Saves the press point and the frame's draw and real rectangles as the starting state
            // of the drag.
            _BeginPt = pt;
            _BeginRectForDraw = RectForDraw;
            _BeginRect = _Rect;
            return true;
        }
        /// <summary>
        /// 새로 생성시 사용
        /// </summary>
        /// <param name="pt"></param>
        /// <returns></returns>
        public bool StartCreateAction(Point pt)
        {
            if (!CanMove)
            {
                return false;
            }
            // Unlike StartAction, this skips hit tests and IgnoreOutRangeClick: it always starts a
            // new zero-size frame at pt, grown from its right-bottom corner, and also refreshes
            // snap points.
            _Action = Action.Resize_RightBottom;
            RectForDraw = new Rectangle(pt, new Size(0, 0));
            _BeginPt = pt;
            _BeginRectForDraw = RectForDraw;
            _BeginRect = _Rect;
            RefreshSnapPt();
            return true;
        }
        private int GripSize
        {
            get
            {
                // Grip size is a third of the shorter draw side, capped at MaxGripSize. A 24x60
                // draw rectangle gives 8, and a 90x120 one gives 30, capped to 10.
                var minSize = (int)Math.Min(RectForDraw.Width, RectForDraw.Height);
                return Math.Min(Round(minSize / 3d), MaxGripSize);
            }
        }
        /// <summary>
        /// 고정 비율 - 0이면 무시 - 세로/가로
        /// </summary>
        public double FixedRatio
        {
            get
            {
                return _FixedRatio;
            }
            set
            {
                _FixedRatio = value;
            }
        }
        /// <summary>
        /// 이동 시 필요시 상속 정의
        /// </summary>
        public override void OnMoved()
        {
            // When FixedRatio.IsValue() holds, the ratio is applied whatever the current action
            // is, and Shift is not consulted.
            if (FixedRatio.IsValue())
            {
                ChangeRectRatio(FixedRatio);
                return;
            }
            if (!IsResizeAction)
            {
                return;
            }
            // Holding Shift during a resize makes the frame square (height equals width).
            if (Control.ModifierKeys.AllBitOn(Keys.Shift))
            {
                ChangeRectRatio(1);
            }
        }
        private void ChangeRectRatio(double ratio)
        {
            // Height is set to width times the ratio, and width never changes. When a top grip is
            // dragged, Y shifts by the height change so the bottom edge stays fixed: width 100,
            // ratio 0.5 and old height 80 give height 50 and Y += 30.
            var height = (_Rect.Width * ratio).ToInt();
            if (Utils.Contains(_Action, Action.Resize_LeftTop, Action.Resize_RightTop))
            {
                _Rect.Y -= height - _Rect.Height;
            }
            _Rect.Height = height;
        }
        /// <summary>
        /// 환경 가져오기
        /// </summary>
        internal override MovableItemConfig Config
        {
            get
            {
                // Each access builds a new config snapshot bound to this frame.
                return new MovableFrameConfig(this);
            }
        }
    }
    /// <summary>
    /// MovableFrames 설정 - Item Type은 Frame 국한 처리
    /// </summary>
    internal class MovableFrameConfig : MovableItemConfig
    {
        /// <summary>
        /// Item 정보로 환경 백업용 정보 생성
        /// </summary>
        /// <param name="item">백업할 정보</param>
        public MovableFrameConfig(MovableFrame item) : base(item)
        {
        }
        /// <summary>
        /// 현재 상태로 복원
        /// </summary>
        /// <param name="ini">데이터 대상</param>
        /// <returns></returns>
        protected override bool ReadInner(IniBase ini)
        {
            // Base settings load first; if they fail, none of the frame's own keys are read.
            if (base.ReadInner(ini).Not())
            {
                return false;
            }
            var item = (MovableFrame)Item;
            // The defaults equal the constructor and property initializers, so a missing key gives
            // a fresh frame's value.
            item.Style = ini.GetValue("Style", MovableFrameStyle.Square | MovableFrameStyle.FillSquare);
            item.MaxGripSize = ini.GetValue("MaxGripSize", 10);
            item.IgnoreOutRangeClick = ini.GetValue("IgnoreOutRangeClick", false);
            item.Angle = ini.GetValue("Angle", 0F);
            item.CanRotate = ini.GetValue("CanRotate", false);
            item.CanResize = ini.GetValue("CanResize", true);
            return true;
        }

        /// <summary>
        /// 현재 상태 저장
        /// </summary>
        /// <param name="ini">데이터 대상</param>
        /// <returns></returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // Base settings are written first; if that fails, the frame's keys are not written.
            if (base.WriteInner(ini, all).Not())
            {
                return false;
            }
            var item = (MovableFrame)Item;
            // Key names must stay identical to those in ReadInner so a saved frame reads back the
            // same.
            ini.SetValue("Style", item.Style);
            ini.SetValue("MaxGripSize", item.MaxGripSize);
            ini.SetValue("IgnoreOutRangeClick", item.IgnoreOutRangeClick);
            ini.SetValue("Angle", item.Angle);
            ini.SetValue("CanRotate", item.CanRotate);
            ini.SetValue("CanResize", item.CanResize);
            return true;
        }
    }
    #endregion
}
