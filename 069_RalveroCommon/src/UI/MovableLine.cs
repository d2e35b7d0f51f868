/*
 * Represents a draggable straight line by storing its begin point as the rectangle's location and
 * its end point as location plus size, so width and height may be negative. StartAction decides
 * from where the mouse is pressed whether the drag moves the whole line, drags one end, or starts
 * a new line at the click. It saves the mouse point and rectangles as the reference state for the
 * drag. OnMoved then applies the Shift constraint (horizontal or vertical) or Ctrl snapping, and
 * Validate clamps the line into the allowed area. Hit testing draws the line into a scratch bitmap
 * and checks the pixel under the cursor.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public class MovableLine : MovableItem
    {
        internal MovableLine(MovableFrames parent)
            : this(parent, new Point(), new Point())
        { }

        /// <summary>
        /// Sets BeginPt before EndPt because BeginPtToRect sizes the rectangle from the current
        /// EndPt, and EndPt's setter then recomputes the size from the new location. For begin
        /// (10,20) and end (50,60) the rectangle ends as location (10,20), size (40,40).
        /// </summary>
        internal MovableLine(MovableFrames parent, Point beginPt, Point endPt)
            : base(parent, new Rectangle())
        {
            BeginPt = beginPt;
            EndPt = endPt;

            FillAlpha = 255;
            LineAlpha = 255;
        }

        /// <summary>
        /// The begin point is the rectangle's location; setting it keeps the end point fixed by
        /// recomputing the size.
        /// </summary>
        public Point BeginPt
        {
            get
            {
                return Rect.Location;
            }
            set
            {
                Rect = BeginPtToRect(value);
            }
        }

        /// <summary>
        /// The end point is the rectangle's far corner (Right, Bottom), that is location plus size.
        /// It lies left of or above the location when the size is negative; setting it keeps the
        /// begin point fixed.
        /// </summary>
        public Point EndPt
        {
            get
            {
                return new Point(Rect.Right, Rect.Bottom);
            }
            set
            {
                Rect = EndPtToRect(value);
            }
        }

        private Rectangle BeginPtToRect(Point beginPt)
        {
            return new Rectangle(beginPt, new Size(EndPt.X - beginPt.X, EndPt.Y - beginPt.Y));
        }
        private Rectangle EndPtToRect(Point endPt)
        {
            return new Rectangle(Rect.Location, new Size(endPt.X - Rect.Left, endPt.Y - Rect.Top));
        }

        /// <summary>
        /// Draw-space endpoints rounded from RectForDraw; grips, painting and hit tests use these,
        /// while snapping and validation use BeginPt and EndPt.
        /// </summary>
        public Point BeginPtForDraw
        {
            get
            {
                return Point.Round(RectForDraw.Location);
            }
        }
        public Point EndPtForDraw
        {
            get
            {
                var rect = RectForDraw;
                return Point.Round(new PointF(rect.Right, rect.Bottom));
            }
        }

        /// <summary>
        /// Zero minimum size, since a horizontal or vertical line has zero height or width and a
        /// just-started line is zero in both.
        /// </summary>
        protected override Size MinSize
        {
            get
            {
                return new Size(0, 0);
            }
        }

        /// <summary>
        /// Later checks override earlier ones: Cross on empty space (where StartAction would start
        /// a new line), SizeAll over the line, Hand over either end grip.
        /// </summary>
        internal override Cursor GetCursor(Point pt)
        {
            if (!CanMove) return Cursors.Default;

            var cursor = Cursors.Cross;
            if (IsHit(pt))
            {
                cursor = Cursors.SizeAll;
            }
            if (BeginGripRect.Contains(pt))
            {
                cursor = Cursors.Hand;
            }
            if (EndGripRect.Contains(pt))
            {
                cursor = Cursors.Hand;
            }
            return cursor;
        }

        /// <summary>
        /// Grip tests come after the body test so they override Move; IsHit also reports true on
        /// grips. With no hit, the drag starts a new line: the draw rectangle collapses to the
        /// click point and its end is dragged from there. The mouse point and both rectangles are
        /// then saved as the reference for the rest of the drag.
        /// </summary>
        internal override bool StartAction(Point pt)
        {
            if (!CanMove) return false;

            if (IsHit(pt))
            {
                _Action = Action.Move;
            }
            if (BeginGripRect.Contains(pt))
            {
                _Action = Action.Resize_LeftTop;
            }
            if (EndGripRect.Contains(pt))
            {
                _Action = Action.Resize_RightBottom;
            }
            if (_Action == Action.None)
            {
                _Action = Action.Resize_RightBottom;
                RectForDraw = new Rectangle(pt, new Size(0, 0));
            }
            _BeginPt = pt;
            _BeginRectForDraw = RectForDraw;
            _BeginRect = _Rect;
            return true;
        }

        /// <summary>
        /// Offers both endpoints, in stored coordinates, as snap targets; the rotate flag is not
        /// used.
        /// </summary>
        internal override List<Point> GetThisSnapPts(bool rotate)
        {
            return new List<Point>(2) { BeginPt, EndPt };
        }

        /// <summary>
        /// Square grip centred on the begin point, reaching Width / 2 + 5 pixels each way, so a
        /// Width of 4 gives a 14 by 14 square, and so does a Width of 5 because of integer
        /// division.
        /// </summary>
        private Rectangle BeginGripRect
        {
            get
            {
                var rect = new Rectangle(BeginPtForDraw, new Size(0, 0));
                rect.Inflate(Width / 2 + 5, Width / 2 + 5);
                return rect;
            }
        }
        private Rectangle EndGripRect
        {
            get
            {
                var rect = new Rectangle(EndPtForDraw, new Size(0, 0));
                rect.Inflate(Width / 2 + 5, Width / 2 + 5);
                return rect;
            }
        }

        /// <summary>
        /// For a move only the location is clamped, with the limits shrunk by the size so the far
        /// end stays inside too. In a validate rect (0,0,100,100), a width of 30 limits begin X to
        /// 0..69 and a width of -30 limits it to 30..99. For any other action each endpoint is
        /// clamped on its own and the rectangle is rebuilt from them, which can change the line's
        /// length and direction.
        /// </summary>
        public override void Validate(Action action)
        {
            if (action == Action.Move)
            {
                var pt = _Rect.Location;
                var size = _Rect.Size;
                PointF minPt = GetValidateRect().Location;
                var rect = GetValidateRect();
                PointF maxPt = new Point(rect.Right - 1, rect.Bottom - 1);
                if (size.Width > 0)
                {
                    maxPt.X -= size.Width;
                }
                if (size.Width < 0)
                {
                    minPt.X -= size.Width;
                }
                if (size.Height > 0)
                {
                    maxPt.Y -= size.Height;
                }
                if (size.Height < 0)
                {
                    minPt.Y -= size.Height;
                }
                pt.X = Math.Max(pt.X, minPt.X);
                pt.Y = Math.Max(pt.Y, minPt.Y);
                pt.X = Math.Min(pt.X, maxPt.X);
                pt.Y = Math.Min(pt.Y, maxPt.Y);
                _Rect.Location = pt;
            }
            else
            {
                var beginPt = BeginPt;
                var endPt = EndPt;

                beginPt.X = Math.Max(beginPt.X, GetValidateRect().X);
                beginPt.Y = Math.Max(beginPt.Y, GetValidateRect().Y);
                beginPt.X = Math.Min(beginPt.X, GetValidateRect().Right - 1);
                beginPt.Y = Math.Min(beginPt.Y, GetValidateRect().Bottom - 1);
                endPt.X = Math.Max(endPt.X, GetValidateRect().X);
                endPt.Y = Math.Max(endPt.Y, GetValidateRect().Y);
                endPt.X = Math.Min(endPt.X, GetValidateRect().Right - 1);
                endPt.Y = Math.Min(endPt.Y, GetValidateRect().Bottom - 1);

                _Rect = new Rectangle(beginPt, new Size(endPt.X - beginPt.X, endPt.Y - beginPt.Y));
            }
        }

        /// <summary>
        /// Grips are drawn only while the line can be moved: the begin grip is a square and the end
        /// grip an ellipse, so the two ends can be told apart. The name is painted last so it sits
        /// on top.
        /// </summary>
        internal override void Paint(Graphics gra)
        {
            PaintImage(gra);
            PaintLine(gra);

            if (CanMove)
            {
                using (var pen = new Pen(FinalLineColor, 1))
                using (var brush = new SolidBrush(FinalFillColor))
                {
                    gra.FillRectangle(brush, BeginGripRect);
                    gra.DrawRectangle(pen, BeginGripRect);
                    gra.FillEllipse(brush, EndGripRect);
                    gra.DrawEllipse(pen, EndGripRect);
                }
            }

            PaintName(gra);
        }
        /// <summary>
        /// inflation widens the pen beyond Width; IsHitLine passes 4 to make the line easier to
        /// hit.
        /// </summary>
        private void PaintLine(Graphics gra, int inflation = 0)
        {
            using (var pen = new Pen(FinalLineColor, Width + inflation))
            {
                gra.DrawLine(pen, BeginPtForDraw, EndPtForDraw);
            }
        }

        /// <summary>
        /// Grips count as hits only when the line can be moved; otherwise only the drawn line or
        /// its image does.
        /// </summary>
        internal override bool IsHit(Point pt)
        {
            if (CanMove)
            {
                if (BeginGripRect.Contains(pt))
                {
                    return true;
                }
                if (EndGripRect.Contains(pt))
                {
                    return true;
                }
            }
            if (IsHitLine(pt))
            {
                return true;
            }
            if (IsHitImage(pt))
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Pixel-based hit test: draws the line with a pen 4 wider into a transparent scratch
        /// bitmap sized to the draw rectangle plus a 100-pixel margin, then checks whether the
        /// pixel under the cursor received any alpha. Points outside the bitmap are misses,
        /// returned before anything is drawn.
        /// </summary>
        private bool IsHitLine(Point pt)
        {
            var validRect = RectangleMixIn.ValidatePlusSize(Rectangle.Round(RectForDraw));
            var margin = 100;
            using (var hitBmp = new Bitmap(validRect.Width + margin, validRect.Height + margin))
            using (var hitGra = Graphics.FromImage(hitBmp))
            {
                // The transform places the rectangle's corner inside the margin, and the cursor is
                // shifted by the same offset so both share bitmap coordinates.
                hitGra.TranslateTransform(-validRect.Left + IntMixIn.Div(margin, 2), -validRect.Top + IntMixIn.Div(margin, 2));
                var hitPt = new Point(pt.X + (int)hitGra.Transform.OffsetX, pt.Y + (int)hitGra.Transform.OffsetY);
                if (!new Rectangle(0, 0, hitBmp.Width, hitBmp.Height).Contains(hitPt))
                {
                    return false;
                }

                PaintLine(hitGra, 4);
                return hitBmp.GetPixel(hitPt.X, hitPt.Y).A != 0;
            }
        }

        /// <summary>
        /// Shift flattens the line to horizontal or vertical, whichever it is already closer to.
        /// Ctrl, when Shift is not held, snaps the dragged end to the nearest snap point.
        /// Whole-line moves are left alone by both.
        /// </summary>
        public override void OnMoved()
        {
            if (Control.ModifierKeys.AllBitOn(Keys.Shift))
            {
                var rectF = RectForDraw;
                switch (_Action)
                {
                    // When the begin end is dragged it is moved onto the end's row or column so
                    // the end point stays put. For begin (0,0) and end (50,10), width 50 exceeds
                    // height 10, so begin Y becomes 10 and the line turns horizontal.
                    case Action.Resize_LeftTop:
                        if (Math.Abs(rectF.Width) > Math.Abs(rectF.Height))
                        {
                            rectF.Y += rectF.Height;
                            rectF.Height = 0;
                        }
                        else
                        {
                            rectF.X += rectF.Width;
                            rectF.Width = 0;
                        }
                        break;
                    // When the end is dragged, zeroing one size component puts the end on the
                    // begin point's row or column.
                    case Action.Resize_RightBottom:
                        if (Math.Abs(rectF.Width) > Math.Abs(rectF.Height))
                        {
                            rectF.Height = 0;
                        }
                        else
                        {
                            rectF.Width = 0;
                        }
                        break;
                }
                RectForDraw = rectF;
            }
            else
            {
                if ((Control.ModifierKeys & Keys.Control) != 0)
                {
                    // Only the dragged endpoint is snapped; the other end stays where it is.
                    if (_SnapPts.Count > 0)
                    {
                        switch (_Action)
                        {
                            case Action.Resize_LeftTop:
                                _Rect = BeginPtToRect(GetNearSnapPt(BeginPt));
                                break;
                            case Action.Resize_RightBottom:
                                _Rect = EndPtToRect(GetNearSnapPt(EndPt));
                                break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Builds a new config object bound to this line on each access.
        /// </summary>
        internal override MovableItemConfig Config
        {
            get
            {
                return new MovableLineConfig(this);
            }
        }
    }

    /// <summary>
    /// Adds no settings of its own: reading and writing succeed exactly when the base does.
    /// </summary>
    class MovableLineConfig : MovableItemConfig
    {
        public MovableLineConfig(MovableLine item) : base(item) { }

        protected override bool ReadInner(Data.IniBase ini)
        {
            if (!base.ReadInner(ini))
            {
                return false;
            }
            return true;
        }
        protected override bool WriteInner(Data.IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
            {
                return false;
            }
            return true;
        }
    }
}
