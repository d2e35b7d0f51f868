/*
 * Represents an editable polygon whose vertices are kept in Pts in stored coordinates and
 * converted to drawing coordinates on demand. While CanAddPt is set, clicks on empty space append
 * vertices and the outline is drawn open. Clicking the first grip, or pressing Return or Space,
 * with at least three vertices closes it by clearing CanAddPt. StartAction snapshots the vertices
 * in drawing coordinates and picks either the whole shape or one vertex. MoveInner offsets that
 * snapshot by the mouse travel, Validate clamps the vertices and refits the bounding rectangle,
 * and MovablePolygonConfig persists the vertices and grip size through an ini object.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public class MovablePolygon : MovableItem
    {
        /// <summary>
        /// Vertices in stored coordinates; index 0 is the vertex whose grip closes the polygon.
        /// </summary>
        public List<Point> Pts { get; internal set; }

        /// <summary>
        /// While true the polygon is still being drawn: clicks on empty space add vertices, the
        /// outline stays open and Delete or Back removes the last vertex.
        /// </summary>
        public bool CanAddPt { get; set; }

        internal MovablePolygon(MovableFrames parent)
            : this(parent, new List<Point>())
        { }

        #region Grip impl
        //Public Fields & Properties
        public int GripSize { get; set; } = 10;
        #endregion


        /// <summary>
        /// Vertices in drawing coordinates as they were when the drag started; MoveInner offsets
        /// this copy rather than the live points, so each move is computed from the start of the
        /// drag.
        /// </summary>
        private List<Point> BeginPtsForDraw { get; set; } = new List<Point>();

        /// <summary>
        /// Index of the vertex being dragged, or -1 when the whole polygon moves.
        /// </summary>
        private int ActionPtIndex { get; set; } = -1;

        internal MovablePolygon(MovableFrames parent, List<Point> pts)
            : base(parent, new Rectangle())
        {
            Pts = pts;
        }

        /// <summary>
        /// Zero minimum size, since the bounding box of a polygon under construction may be a
        /// single point or a straight segment.
        /// </summary>
        protected override Size MinSize
        {
            get
            {
                return new Size(0, 0);
            }
        }

        /// <summary>
        /// Each read converts every vertex to drawing coordinates, rounding to whole points;
        /// setting converts back and replaces Pts.
        /// </summary>
        private List<Point> PtsForDraw
        {
            get
            {
                return Pts.ToList(pt => TransformRealToDraw(pt).ToPoint());
            }
            set
            {
                Pts = value.ToList(pt => TransformDrawToReal(pt).ToPoint());
            }
        }

        #region Grip impl
        //Private Properties
        private List<Rectangle> GripRects
        {
            // One square per vertex, GripSize wide and centred on it; integer halving makes an odd
            // size such as 11 give a 10-pixel square.
            get
            {
                return PtsForDraw.ToList(pt => {
                    var rect = new Rectangle(pt, new Size());
                    rect.Inflate(GripSize / 2, GripSize / 2);
                    return rect;
                });
            }
        }
        #endregion

        /// <summary>
        /// Hand over a vertex grip overrides SizeAll over the outline; Cross marks empty space.
        /// </summary>
        internal override Cursor GetCursor(Point pt)
        {
            if (!CanMove) return Cursors.Default;

            var cursor = Cursors.Cross;
            if (IsHit(pt))
            {
                cursor = Cursors.SizeAll;
            }
            if (IsHitGripRect(pt))
            {
                cursor = Cursors.Hand;
            }
            return cursor;
        }

        /// <summary>
        /// Every vertex, in stored coordinates, is a snap target; the rotate flag is not used.
        /// </summary>
        internal override List<Point> GetThisSnapPts(bool rotate)
        {
            return Pts.ToList();
        }

        /// <summary>
        /// Grips count as hits only when the polygon can be moved; otherwise only the outline or
        /// the image does.
        /// </summary>
        internal override bool IsHit(Point pt)
        {
            if (CanMove)
            {
                if (IsHitGripRect(pt))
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
        /// Same scratch-bitmap test as the line item, but drawing the polygon's outline, closed or
        /// open as PaintLine decides, with a pen 4 wider.
        /// </summary>
        private bool IsHitLine(Point pt)
        {
            var validRect = RectangleMixIn.ValidatePlusSize(Rectangle.Round(RectForDraw));
            var margin = 100;
            using (var hitBmp = new Bitmap(validRect.Width + margin, validRect.Height + margin))
            using (var hitGra = Graphics.FromImage(hitBmp))
            {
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

        #region Grip impl
        //Protected Methods
        protected virtual bool IsHitGripRect(Point pt)
        {
            int index;
            return IsHitGripRect(pt, out index);
        }
        /// <summary>
        /// Returns the first grip in vertex order that contains the point, so where grips overlap
        /// the lower index wins; index is -1 on a miss.
        /// </summary>
        protected virtual bool IsHitGripRect(Point pt, out int index)
        {
            var rects = GripRects;
            foreach (int i in rects.Indexes())
            {
                if (rects[i].Contains(pt))
                {
                    index = i;
                    return true;
                }
            }
            index = -1;
            return false;
        }
        #endregion

        /// <summary>
        /// An outline hit moves the whole shape. A grip hit then either closes the polygon (first
        /// grip, still adding, three or more vertices) or drags that single vertex. A miss while
        /// adding appends a vertex at the click and drags it. Closing leaves the action None, so
        /// nothing moves until the next press.
        /// </summary>
        internal override bool StartAction(Point pt)
        {
            if (!CanMove) return false;

            if (IsHit(pt))
            {
                _Action = Action.Move;
                ActionPtIndex = -1;
            }

            #region Grip impl
            int index;
            if (IsHitGripRect(pt, out index))
            {
                if (CanAddPt && index == 0 && Pts.Count >= 3)
                {
                    CanAddPt = false;
                    _Action = Action.None;
                }
                else
                {
                    _Action = Action.Move;
                    ActionPtIndex = index;
                }
            }

            if (_Action == Action.None)
            {
                if (CanAddPt)
                {
                    // The click is in drawing coordinates, so it is converted back before storing.
                    Pts.Add(TransformDrawToReal(pt).ToPoint());
                    _Action = Action.Move;
                    ActionPtIndex = Pts.LastIndex();
                }
            }
            #endregion

            _BeginPt = pt;
            _BeginRectForDraw = RectForDraw;
            _BeginRect = _Rect;
            // Taken after any vertex was appended, so a new vertex is in the snapshot and can be
            // dragged by its index.
            BeginPtsForDraw = PtsForDraw.ToList();
            return true;
        }

        /// <summary>
        /// Ignores the action: every vertex is clamped into the validate rect (up to Right - 1 and
        /// Bottom - 1), then the item's rectangle is refitted to their bounding box. Vertices
        /// (5,5), (40,10) and (20,30) give location (5,5) and size (35,25).
        /// </summary>
        public override void Validate(Action action)
        {
            var validRect = GetValidateRect();
            foreach (var i in Pts.Indexes().ToList())
            {
                Pts[i] = new Point(Pts[i].X.ToBetween(validRect.Left, validRect.Right - 1), Pts[i].Y.ToBetween(validRect.Top, validRect.Bottom - 1));
            }

            var minPt = new Point()
            {
                X = Pts.MinOrDefault(x => x.X),
                Y = Pts.MinOrDefault(x => x.Y)
            };
            var maxPt = new Point()
            {
                X = Pts.MaxOrDefault(x => x.X),
                Y = Pts.MaxOrDefault(x => x.Y)
            };
            SetRect(new Rectangle(minPt.X, minPt.Y, maxPt.X - minPt.X, maxPt.Y - minPt.Y), false);
        }

        internal override void Paint(Graphics gra)
        {
            PaintImage(gra);
            PaintLine(gra);

            #region Grip impl
            if (CanMove)
            {
                using (var pen = new Pen(FinalLineColor, 1))
                using (var brush = new SolidBrush(FinalFillColor))
                {
                    foreach (var rect in GripRects)
                    {
                        gra.FillRectangle(brush, rect);
                        gra.DrawRectangle(pen, rect);
                    }
                }
            }
            #endregion

            PaintName(gra);
        }
        /// <summary>
        /// A closed polygon repeats its first vertex at the end so the last edge is drawn. With
        /// fewer than three vertices, or while adding, only the open chain is drawn, and a single
        /// vertex draws nothing.
        /// </summary>
        private void PaintLine(Graphics gra, int inflation = 0)
        {
            using (var pen = new Pen(FinalLineColor, Width + inflation))
            {
                var pts = PtsForDraw;
                if (!CanAddPt)
                {
                    if (pts.Count >= 3)
                    {
                        pts.Add(pts[0]);
                    }
                }
                foreach (var i in pts.Indexes().Skip(1))
                {
                    gra.DrawLine(pen, pts[i - 1], pts[i]);
                }
            }
        }

        /// <summary>
        /// Only the Move action changes anything here. The mouse travel since StartAction is added
        /// either to every vertex or to ActionPtIndex alone, always starting from the snapshot. A
        /// mouse moving from (100,100) to (110,95) shifts the chosen vertices by (10,-5).
        /// </summary>
        protected override void MoveInner(Point pt)
        {
            _Action.Switch()
                .Case(Action.Move, () =>
                {
                    var offsetPt = new Point(pt.X - _BeginPt.X, pt.Y - _BeginPt.Y);
                    var pts = BeginPtsForDraw.ToList();
                    foreach (var i in (ActionPtIndex == -1) ? pts.Indexes().ToList() : new[] { ActionPtIndex }.ToList())
                    {
                        var pt2 = pts[i];
                        pt2.Offset(offsetPt);
                        pts[i] = pt2;
                    }
                    PtsForDraw = pts;
                });
        }

        internal override MovableItemConfig Config
        {
            get
            {
                return new MovablePolygonConfig(this);
            }
        }

        /// <summary>
        /// Keys act only on a movable polygon that is not mid-drag. Delete or Back removes the last
        /// vertex while adding; Return or Space finishes the polygon once it has three vertices.
        /// Returns true when the key was used.
        /// </summary>
        internal override bool OnKeyUp(KeyEventArgs e)
        {
            if (!CanMove) return false;
            if (_Action != Action.None) return false;

            if (e.KeyCode.EqualsAny(Keys.Delete, Keys.Back))
            {
                if (CanAddPt)
                {
                    if (Pts.Any())
                    {
                        Pts.RemoveAt(Pts.LastIndex());
                        return true;
                    }
                }
            }
            if (e.KeyCode.EqualsAny(Keys.Return, Keys.Space))
            {
                if (CanAddPt && Pts.Count >= 3)
                {
                    CanAddPt = false;
                    return true;
                }
            }

            return false;
        }
    }

    /// <summary>
    /// Stores Pts and GripSize on top of the base settings; if the base read or write fails,
    /// neither is touched.
    /// </summary>
    class MovablePolygonConfig : MovableItemConfig
    {
        public MovablePolygonConfig(MovablePolygon item) : base(item) { }

        protected override bool ReadInner(Data.IniBase ini)
        {
            if (!base.ReadInner(ini))
            {
                return false;
            }
            var item = (MovablePolygon)Item;
            // The defaults passed here are an empty vertex list and a grip size of 10, the same as
            // the property's initial value.
            item.Pts = ini.GetValue("Pts", new List<Point>());
            #region Grip impl
            item.GripSize = ini.GetValue("GripSize", 10);
            #endregion
            return true;
        }
        protected override bool WriteInner(Data.IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
            {
                return false;
            }
            var item = (MovablePolygon)Item;
            ini.SetValue("Pts", item.Pts);
            #region Grip impl
            ini.SetValue("GripSize", item.GripSize);
            #endregion
            return true;
        }
    }
}
