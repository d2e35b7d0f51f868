using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using System.IO.Compression;
using System.ComponentModel;
using Point = System.Drawing.Point;
using Rectangle = System.Drawing.Rectangle;
using Size = System.Drawing.Size;
using Font = System.Drawing.Font;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Control for model creation, display and editing.
    /// </summary>
    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Animation

        /// <summary>
        /// Start a new animation with the settings defined in the ViewportLayout.
        /// </summary>
        public void StartAnimation()
        {
            // Calling this while an animation is running does nothing. A new interval takes effect
            // only after StopAnimation.
            if (animationTimer == null)
                animationTimer = new System.Threading.Timer(OnAnimationTimerTick, null, 0, AnimationInterval);
        }

        /// <summary>
        /// Determines if the animation is running.
        /// </summary>
        public bool IsAnimationRunning
        {
            get { return animationTimer != null; }
        }

        /// <summary>
        /// Start a new animation with the specified interval (in ms).
        /// </summary>
        /// <param name="interval">interval (in ms)</param>
        public void StartAnimation(int interval)
        {
            AnimationInterval = interval;
            StartAnimation();
        }

        /// <summary>
        /// Start a new animation with the specified interval (in ms) and animation step at which it should stop.
        /// </summary>
        /// <param name="interval">Interval</param>
        /// <param name="stopAfter">Animation step</param>
        public void StartAnimation(int interval, int stopAfter)
        {
            // A stopAfter of zero or less keeps any previously set stop frame.
            if (stopAfter > 0) animationStopFrame = stopAfter;
            StartAnimation(interval);
        }

        /// <summary>
        /// Stop the animation.
        /// </summary>
        public virtual void StopAnimation()
        {
                    // Disposing the timer and resetting the frame count under the lock keeps a
                    // tick that is in flight from animating a half-reset state.
                    lock (animationLock)
                    {
                        if (animationTimer != null)
                        {
                            animationTimer.Dispose();
                            animationTimer = null;
                        }

                        animationStopFrame = -1;
                        AnimationFrameNumber = 0;
                    }
        }

        /// <summary>
        /// Gets or sets the animation step.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public int AnimationStep
        {
            get { return stepSize; }
            set { stepSize = value; }
        }

        /// <summary>
        /// Gets or sets the animation interval (in ms).
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public int AnimationInterval { get => animationIntervalMs; set => animationIntervalMs = value; }

        /// <summary>
        /// Current animation step.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int AnimationFrameNumber { get => frameCounter; set => frameCounter = value; }

        /// <summary>
        /// Timer handler.
        /// </summary>
        protected virtual void OnAnimationTimerTick(object stateInfo)
        {
            // The frame advances before the stop check. With stopAfter 10 and a step of 1, frame
            // 11 triggers the stop and is never rendered.
            AnimationFrameNumber += AnimationStep;

            // A stop frame of zero or less (-1 after a stop) means the animation runs
            // indefinitely.
            if (animationStopFrame > 0 && AnimationFrameNumber > animationStopFrame)
            {
                StopAnimation();
                return;
            }

            // Same lock as StopAnimation. The null check discards a tick that fires after the
            // timer has been disposed on another thread.
            lock (animationLock)
            {
                if (animationTimer == null)
                    return;

                // Model entities, block entities and scene block entities all receive the same
                // frame number, so they stay in step.
                foreach (Entity ent in entityList.baseList)
                {
                    ent.Animate(AnimationFrameNumber);
                }

                foreach (Block blk in Blocks)
                {
                    foreach (Entity ent in blk.Entities)
                        ent.Animate(AnimationFrameNumber);
                }

                foreach (Block blk in GetSceneBlocks())
                {
                    foreach (Entity ent in blk.Entities)
                        ent.Animate(AnimationFrameNumber);
                }
            }

            // Timer ticks run on a pool thread, so the redraw is marshalled to the UI thread when
            // needed.
            if (InvokeRequired)
                Invoke(new MethodInvoker(InvalidateView));
            else
                Invalidate();
        }

        #endregion

        #region Printing

        /// <summary>
        /// Displays page setup dialog.
        /// </summary>
        public void PageSetup(bool allowMargins = false)
        {
            PageSetupDialog dlg = new PageSetupDialog();
            dlg.Document = printDocument;
            dlg.AllowMargins = allowMargins;

            // When margins cannot be edited, printing uses the printer's printable area instead of
            // the margin bounds.
            usePrintableArea = !allowMargins;

            // The margins are saved so a cancelled dialog leaves the document's settings
            // unchanged.
            Margins prevMargins = dlg.Document.DefaultPageSettings.Margins;

            if (dlg.ShowDialog() != DialogResult.OK)
            {
                dlg.Document.DefaultPageSettings.Margins = prevMargins;
                return;
            }

            // In metric regions the dialog's margins are converted to tenths of a millimetre.
            // PrintPage converts them back with ApplyMetricMargins.
            if (RegionInfo.CurrentRegion.IsMetric)
            {
                dlg.Document.DefaultPageSettings.Margins = PrinterUnitConvert.Convert(dlg.Document.DefaultPageSettings.Margins, PrinterUnit.Display, PrinterUnit.TenthsOfAMillimeter);
            }

            printDocument = dlg.Document;
        }

        /// <summary>
        /// Prints active viewport.
        /// </summary>
        /// <param name="printPreviewDlgClientSize">If zero, uses a normal PrintDocument. Otherwise uses a PrintPreview document with the property PrintPreview.Document.ClientSize = printPreviewDlgClientSize.</param>
        /// <param name="extents">If false, prints the substring contained in the viewport</param>
        public void PrintPreview(Size printPreviewDlgClientSize, bool extents = false)
        {
            // Hidden-line processing runs as background work. printing or the preview happens when
            // the work completes.
            StartHiddenLinesWork(printPreviewDlgClientSize, true, extents);
        }

        void StartHiddenLinesWork(Size printPreviewDlgClientSize, bool showPrintPreviewUI, bool extents)
        {
            CheckViewports();

            HiddenLinesView worker;

            if (showPrintPreviewUI)
                worker = new HiddenLinesViewOnPaperPreview(new HiddenLinesViewSettings(Viewports[ActiveViewport], this, Entities.EntityArray, extents), printPreviewDlgClientSize);
            else
                worker = new HiddenLinesViewOnPaper(new HiddenLinesViewSettings(Viewports[ActiveViewport], this, Entities.EntityArray, extents));

            // Iterative processing
            StartWork(worker);
        }

        /// <summary>
        /// Prints active viewport.
        /// </summary>
        /// <param name="extents">If false, prints the substring contained in the viewport</param>
        public void Print(bool extents = false)
        {
            // An empty size is passed because no preview dialog is shown.
            StartHiddenLinesWork(new Size(), false, extents);
        }

        void PrintPage(object sender, PrintPageEventArgs e)
        {
            RectangleF printableArea;

            //1°) Printable area if non zero and requested uses it
            //2°) otherwise the margin bounds; if the region is metric converts them from tenths of a millimeter to thousandths of inch
            if (printDocument.DefaultPageSettings.PrintableArea.Width > 0 && printDocument.DefaultPageSettings.PrintableArea.Height > 0 && usePrintableArea)
            {
                printableArea = printDocument.DefaultPageSettings.PrintableArea;
            }
            else if ((printDocument.DefaultPageSettings.PrintableArea.Width > 0 && printDocument.DefaultPageSettings.PrintableArea.Height > 0) || (e.MarginBounds.Width > 0 && e.MarginBounds.Height > 0))
            {
                printableArea = e.MarginBounds;

                if (RegionInfo.CurrentRegion.IsMetric)
                    ApplyMetricMargins(e, ref printableArea);
            }
            else
                throw new EyeshotException("Can't determine a valid print area. Try using the PageSetup method.");

            // pad is subtracted on both sides, so the print rectangle shrinks by twice pad in each
            // direction.
            int pad = 0;

            // printRect
            hiddenLinesOnPaper.PrintRect = new RectangleF(printableArea.Left + pad, printableArea.Top + pad, printableArea.Width - 2 * pad, printableArea.Height - 2 * pad);

            // Round line-caps for all pens
            hiddenLinesOnPaper.HdlViewSettings.PenEdge.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round);
            hiddenLinesOnPaper.HdlViewSettings.PenSilhouette.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round);
            hiddenLinesOnPaper.HdlViewSettings.PenWire.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round);

            hiddenLinesOnPaper.HdlViewSettings.PenHiddenEdge.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round);
            hiddenLinesOnPaper.HdlViewSettings.PenHiddenSilhouette.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round);
            hiddenLinesOnPaper.HdlViewSettings.PenHiddenWire.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round);

            hiddenLinesOnPaper.Print(e);
        }

        internal static void ApplyMetricMargins(PrintPageEventArgs e, ref RectangleF pa)
        {
            // Margins are stored in tenths of a millimetre and converted to thousandths of an
            // inch. Dividing by 10 then gives hundredths of an inch, the unit of PageBounds. For
            // example, 2540 becomes 100.
            Margins margins = PrinterUnitConvert.Convert(e.PageSettings.Margins, PrinterUnit.TenthsOfAMillimeter, PrinterUnit.ThousandthsOfAnInch);

            pa.X = margins.Left / 10f;
            pa.Y = margins.Top / 10f;

            // The width runs from the left margin to the page's right edge minus the right margin.
            pa.Width = e.PageBounds.Right - (margins.Right / 10f) - pa.X;
            pa.Height = e.PageBounds.Bottom - (margins.Bottom / 10f) - pa.Y;
        }
        #endregion

        #region CopyToClipboard
        /// <summary>
        /// Copies the image of the current viewport to the clipboard. 
        /// </summary>
        /// <param name="bitmapSize">the size of the Bitmap</param>
        public void CopyToClipboardRaster(Size bitmapSize)
        {
            CopyToClipboardRaster(bitmapSize, true, true);
        }

        /// <summary>
        /// Copies the image of the current viewport to the clipboard
        /// </summary>
        /// <param name="bitmapSize">the size of the Bitmap</param>
        /// <param name="drawBackground">true if background has to be updated</param>
        /// <param name="hdwAcceleration">If false, disables OpenGL hardware acceleration</param>
        public void CopyToClipboardRaster(Size bitmapSize, bool drawBackground, bool hdwAcceleration = true)
        {
            CopyToClipboardRaster(bitmapSize, 0, drawBackground, hdwAcceleration);
        }

        /// <summary>
        /// Copies the image of the current viewport to the clipboard
        /// </summary>
        /// <param name="bitmapSize">the size of the Bitmap </param>
        /// <param name="lineWeightFactor">the factor of increasing line weight, the values greater or equal to 0 got a increasing line weight</param>
        /// <param name="drawBackground">Sets if to draw background of not</param>
        /// <param name="hdwAcceleration">If false, disables OpenGL hardware acceleration</param>
        public void CopyToClipboardRaster(Size bitmapSize, double lineWeightFactor, bool drawBackground, bool hdwAcceleration = true) 
        {
            Bitmap capture = RenderToBitmap(bitmapSize, lineWeightFactor, drawBackground, hdwAcceleration);
            // The bitmap is disposed after being placed on the clipboard.
            Clipboard.SetImage(capture);
            capture.Dispose();
        }

        /// <summary>
        /// Copies the image of the current viewport to the clipboard.
        /// </summary>
        public void CopyToClipboardRaster()
        {
            CopyToClipboardRaster(1);
        }

        /// <summary>
        /// Copies the image of the current viewport to the clipboard.
        /// </summary>
        /// <param name="drawScale">the factor of the viewport size</param>
        public void CopyToClipboardRaster(float drawScale)
        {
            CopyToClipboardRaster(drawScale, 0);
        }

        /// <summary>
        /// Copies the image of the current viewport to the clipboard.
        /// </summary>
        /// <param name="drawScale">the factor of the viewport size</param>
        /// <param name="lineWeightFactor">the factor of increasing line weight, the values greater or equal to 0 got a increasing line weight</param>
        public void CopyToClipboardRaster(float drawScale, double lineWeightFactor)
        {
            // background=true to show the whole viewport including the background gradient/image
            Viewports[ActiveViewport].CopyToClipboardRaster(drawScale, lineWeightFactor, true, true);
        }

        /// <summary>
        /// Copies the current viewport to the clipboard. 
        /// </summary>
        /// <param name="fit">If true the whole model is fit in the bitmap.</param>
        public void CopyToClipboardVector(bool fit)
        {
            CheckViewports();

            // Hidden edges use a thicker pen (3) than silhouettes and wires (1), so they stand out
            // in the vector copy.
            Pen penHiddenEdge = new Pen(Color.Black, 3);
            Pen penSilhouette = new Pen(Color.Black, 1);
            Pen penWire = new Pen(Color.Black, 1);

            HiddenLinesViewOnClipboard worker = new HiddenLinesViewOnClipboard(new HiddenLinesViewSettings(Viewports[ActiveViewport], this, Entities.EntityArray, fit, penHiddenEdge, penSilhouette, penWire, false));

            // Iterative processing
            StartWork(worker);
        }
        #endregion

        #region Boundary Loop
        /// <summary>
        /// Create a closed planar loop from multiple curves
        /// </summary>
        /// <param name="curveList">The list of curves that compose the loop</param>
        /// <param name="startIndex">The index of the first curve used to make the loop</param>
        /// <param name="chordalError">The chordal error that is applied to the comprising curves</param>
        /// <param name="reverse">Reverse the order of the points</param>
        /// <returns>An array of points that compose the loop</returns>
        public static Point3D[] MakeLoop(IList<ICurve> curveList, int startIndex, double chordalError, bool reverse)
        {
            return BuildLoop(curveList, startIndex, chordalError, TessellationMode.ChordalError, reverse);
        }

        /// <summary>
        /// mode selects how the tolerance is read. With ChordalError it is a chordal error; with
        /// any other mode it is a segment length.
        /// </summary>
        internal static Point3D[] BuildLoop(IList<ICurve> curveList, int startIndex, double chordalError, TessellationMode mode, bool reverse)
        {
            ICurve[] list = CollectConnectedCurves(curveList, startIndex);

            List<Point3D> result = new List<Point3D>();
            foreach (ICurve c in list)
            {
                if (mode == TessellationMode.ChordalError)
                    result.AddRange(GetCurvePoints(chordalError, c));
                else
                    result.AddRange(GetCurvePointsByLength(chordalError, c));
            }
            // The first point is appended again to close the loop. This needs at least one point,
            // so an empty result throws here.
            result.Add(result[0]);

            if (reverse)
                result.Reverse();

            return result.ToArray();
        }

        /// <summary>
        /// Creates a triangulated mesh from a closed loop.
        /// </summary>
        /// <param name="pln">The plane to which points of the loop belong.</param>
        /// <param name="outerLoop">The list of ordered indices to the points of the (anti-clockwise) outer loop that is the boundary of the face(s) to create.</param>
        /// <param name="innerLoops">The optional list of indices to the points of the (clockwise) inner loops that are the boundary of the face(s) to create.</param>
        /// <param name="vertexList">The list of points of all loops.</param>
        /// <returns>An array of triangles that compose the (triangulated) face.</returns>
        public static IndexTriangle[] MakeFace(Plane pln, IList<int> outerLoop, IList<IList<int>> innerLoops, IList<Point3D> vertexList)
        {
            int i, j, n;

            // Create a transformation matrix that projects  the loop on the XY plane
            Plane XY = Plane.XY;

            // The plane is rotated onto XY so the loop can be triangulated in 2D. The plane axes
            // are mapped onto the world axes.
            Transformation hlrWorldPlaneToPlan = new Transformation();
            hlrWorldPlaneToPlan.Rotation(pln.Origin, pln.AxisX, pln.AxisY, pln.AxisZ, XY.Origin, XY.AxisX, XY.AxisY, XY.AxisZ);

            Point2D[] v = new Point2D[outerLoop.Count];
            for (j = 0; j < outerLoop.Count; j++)
            {
                // Each vertex is rotated with all three coordinates, and only X and Y of the
                // result are kept.
                var tmpOuterLoop = vertexList[outerLoop[j]];
                v[j] = hlrWorldPlaneToPlan * tmpOuterLoop;
            }
            IList<IList<Point2D>> res = null;

            // innerLoops is optional. When it is null, the outer loop is triangulated with no
            // holes.
            if (innerLoops != null)
            {
                res = new List<IList<Point2D>>();
                for (i = 0; i < innerLoops.Count; i++)
                {
                    res.Add(new Point2D[innerLoops[i].Count]);

                    for (n = 0; n < innerLoops[i].Count; n++)
                    {
                        var tmpInnerLoops = vertexList[innerLoops[i][n]];
                        res[i][n] = hlrWorldPlaneToPlan * tmpInnerLoops;
                    }
                }
            }

            IndexTriangle[] faceList;
            Point2D[] vertexListNew;
            // Only the triangles are returned. The new vertex list is discarded, so the indices
            // are expected to refer to the caller's vertexList order.
            UtilityEx.Triangulate(v, res, true, out vertexListNew, out faceList);

            return faceList;
        }

        /// <summary>
        /// Creates a triangulated mesh from a list of loops.
        /// </summary>
        /// <param name="pln">The plane to which points of the loop belong.</param>
        /// <param name="loops">The list of indices of the points to create the loops to orientate before being passed to the mesh generator.</param>
        /// <param name="vertexList">The list of points used in the model.</param>
        /// <param name="checkForOuter">If false, the first list of indexes will be used as the outer most face loop. This can be used when the outer loop is already fully known. The rest of the loops are given a orientation based on the first. This method is intended for a performance increase when a model is known explicitly.
        /// If true, the method determines the outer and inner loops based on comparision of extremes calculated from vertexList contents and orientates for the mesh method to create a valid mesh with correct vertex orders
        /// If you already know fully the inner and outer loop, then use the other face creation method that allows you to directly specify the loops in an explicit manner.</param>
        /// <returns>An array of triangles that compose the (triangulated) face.</returns>
        public static IndexTriangle[] MakeFace(Plane pln, IList<IList<int>> loops, IList<Point3D> vertexList, bool checkForOuter)
        {
            // When checkForOuter is false, the first loop is taken as the outer loop and the rest
            // as inner loops. loops must hold at least one list, or the array size goes negative.
            if (!checkForOuter)
            {
                IList<int>[] remainder = new IList<int>[loops.Count -1];
                for (int i = 1; i < loops.Count; i++)
                {
                    remainder[i - 1] = loops[i];
                }

                return MakeFace(pln, loops[0], remainder, vertexList);
            }

            ContourNode[] outerLoop;
            ContourNode[][] innerLoops;

            // The outer loop is found by comparing the projected extents. All other loops become
            // inner loops, and their order is preserved.
            SplitLoopsByOuter(pln, loops, vertexList, out outerLoop, out innerLoops);

            Point2D[] vertexListNew;
            IndexTriangle[] faceList;

            UtilityEx.TriangulateNodeContours(outerLoop, innerLoops, false, out vertexListNew, out faceList);


            return faceList;
        }

        private static void SplitLoopsByOuter(Plane pln, IList<IList<int>> loops, IList<Point3D> vertexList, out ContourNode[] outerLoop, out ContourNode[][] innerLoops)
        {
            // Create a transformation matrix that projects  the loop on the XY plane
            Plane XY = Plane.XY;

            Transformation trf = new Transformation();
            trf.Rotation(pln.Origin, pln.AxisX, pln.AxisY, pln.AxisZ, XY.Origin, XY.AxisX, XY.AxisY, XY.AxisZ);

            ContourNode[][] loop = new ContourNode[loops.Count][];

            for (int i = 0; i < loops.Count; i++)
            {
                loop[i] = new ContourNode[loops[i].Count];

                for (int j = 0; j < loops[i].Count; j++)
                {
                    Point3D p = trf * vertexList[loops[i][j]];
                    // Each node keeps its original vertex index, so the triangles refer back to
                    // vertexList and not to the projected copy.
                    loop[i][j] = new ContourNode(loops[i][j], (Point2D)p);
                }
            }


            int index = Utility.GetOuterIndex<ContourNode>(loop);
            outerLoop = loop[index];

            innerLoops = null;

            // A single loop leaves innerLoops null, not empty.
            if (loop.Length > 1)
            {
                innerLoops = new ContourNode[loop.Length - 1][];

                // next counts only the non-outer loops, so the inner array has no gaps where the
                // outer loop was skipped.
                for (int i = 0, next = 0; i < loop.Length; i++)
                {
                    if (i == index)
                        continue;

                    innerLoops[next++] = loop[i];
                }

            }
        }

        static ICurve[] CollectConnectedCurves(IList<ICurve> curveList, int startIndex)
        {
            // Maximum distance at which two entities are joined
            const double toll = .001;

            // Calculate bounding box
            Point3D min = Point3D.MaxValue;
            Point3D max = Point3D.MinValue;

            // Every curve must be an Entity, because the cast throws otherwise. The box seeds at
            // MaxValue and MinValue so the first point sets both bounds.
            foreach (ICurve curve in curveList)
            {

                foreach (Point3D point in ((Entity)curve).EstimateBoundingBox(null))
                {
                    if (point.X < min.X) min.X = point.X;
                    if (point.X > max.X) max.X = point.X;

                    if (point.Y < min.Y) min.Y = point.Y;
                    if (point.Y > max.Y) max.Y = point.Y;

                    if (point.Z < min.Z) min.Z = point.Z;
                    if (point.Z > max.Z) max.Z = point.Z;
                }
            }

            Size3D dim = new Size3D(min, max);
            double diagonal = dim.Diagonal;

            List<ICurve> result = new List<ICurve>();
            LinkedList<ICurve> tmp = new LinkedList<ICurve>();
            // Every curve except the starting one becomes a candidate. startIndex must be a valid
            // index, or indexing curveList throws.
            for (int i = 0; i < curveList.Count; ++i)
            {
                if (i != startIndex)
                    tmp.AddLast(curveList[i]);
            }

            if (curveList[startIndex] == null)
                throw new System.ArgumentException(@"Null entity in entities list.", "entities");

            ICurve l = curveList[startIndex];
            Point3D endPoint = l.EndPoint;
            result.Add(l);
            LinkedListNode<ICurve> current = tmp.First;
            // Guard against an endless scan when the remaining curves never connect.
            int count = 0; // Evita il loop infinito

            while (current != null)
            {

                l = current.Value;
                if (l == null)
                    throw new System.ArgumentException(@"Null entity in entities list.", "entities");

                Point3D start = l.StartPoint;
                Point3D end = l.EndPoint;

                // Curves are chained by comparing endpoint gaps relative to the bounding-box
                // diagonal, so the tolerance scales with the model. With a diagonal of 200 and
                // toll 0.001, endpoints closer than 0.2 are joined. If every curve is a single
                // point the diagonal is zero and the ratio is not a finite number, so no curve
                // matches.
                if (Point3D.Distance(start, endPoint) / diagonal < toll)
                {
                    endPoint = end;
                    result.Add(l);
                    // The next node is taken before the match is removed, so the scan resumes on
                    // the following curve and wraps around the list.
                    LinkedListNode<ICurve> next = current.CircularNext();
                    tmp.Remove(current);
                    current = next;
                    count = 0;
                }
                else if (Point3D.Distance(end, endPoint) / diagonal < toll)
                {
                    endPoint = start;
                    l.Reverse();
                    result.Add(l);
                    LinkedListNode<ICurve> next = current.CircularNext();
                    tmp.Remove(current);
                    current = next;
                    count = 0;
                }
                else
                    current = current.CircularNext();


                // count is reset on every match and grows on every miss, so the scan stops after a
                // full lap with no match. Any curves that never connect are left out of the loop.
                if (current == null || count > tmp.Count || tmp.Count == 0)
                    break;

                count++;
            }

            return result.ToArray();
        }

        /// <summary>
        /// The curve is regenerated at the given chordal error and a copy of its vertices is
        /// returned, so trimming the copy leaves the entity's own vertexList intact.
        /// </summary>
        static Point3D[] GetCurvePoints(double chordalError, ICurve curve)
        {
            Entity curveEnt = (Entity)curve;

            // Recalculate
            curveEnt.Regen(chordalError);

            Point3D[] subList = new Point3D[curveEnt.vertexList.Length];
            Array.Copy(curveEnt.vertexList, subList, curveEnt.vertexList.Length);

            //Remove last point
            Array.Resize(ref subList, subList.Length - 1);

            return subList;
        }

        /// <summary>
        /// Only exact Line, Circle and Arc types are accepted. Subclasses fail the GetType
        /// comparison and throw.
        /// </summary>
        static Point3D[] GetCurvePointsByLength(double length, ICurve curve)
        {
            Point3D[] vertexList = null;

            if (curve.GetType() == typeof(Line))
            {
                vertexList = ((Line)curve).GetPointsByLength(length);
            }
            else if (curve.GetType() == typeof(Circle))
            {
                vertexList = ((Circle)curve).GetPointsByLength(length);
            }
            else if (curve.GetType() == typeof(Arc))
            {
                vertexList = ((Arc)curve).GetPointsByLength(length);
            }
            else
                throw new EyeshotException("Unsupported curve in boundary curves by '[Name of curve]' method.");

            //Remove last point
            Array.Resize(ref vertexList, vertexList.Length - 1);

            return vertexList;
        }
        #endregion

        #region ViewChanged Event
        /// <summary>
        /// Occurs when the SetView is called.
        /// </summary>
        [Description("Occurs when the SetView is called."), Category("ViewportLayout")]
        public event ViewChangedEventHandler ViewChanged
        {
            add { viewChangedHandler += value; }
            remove { viewChangedHandler -= value; }
        }

        internal void RaiseViewChanged(Viewport viewport, viewType newView)
        {
            if (viewChangedHandler != null)
            {
                viewChangedHandler(viewport, new ViewChangedEventArgs(newView));
            }
        }
        #endregion

        #region SelectionChanged Event
        /// <summary>
        /// Occurs when entity selection has changed.
        /// </summary>
        [Category("ViewportLayout"), Description("Occurs when entity selection has changed.")]
        public event SelectionChangedEventHandler SelectionChanged
        {
            add { selectionChangedHandler += value; }
            remove { selectionChangedHandler -= value; }
        }
        #endregion
        
        #region Zoom Methods

        /// <summary>
        /// Zooms the whole model.
        /// </summary>
        public virtual void ZoomFit()
        {
            ZoomFit(Zoom.FitMargin);
        }

        /// <summary>
        /// Zooms the model with a margin.
        /// </summary>
        /// <param name="margin">The margin.</param>
        public virtual void ZoomFit(int margin)
        {
            // The whole-model fit passes false as the last argument, while a caller-supplied
            // entity list passes true to ignore the zoom-labels property.
            ZoomFitEntities(Entities.GetEntityList(), false, margin, AnimateCamera, false);
        }

        /// <summary>
        /// Zooms the visible droped entities in the model
        /// </summary>
        /// <param name="selectedOnly">If true, focus on the selected entity only.</param>
        public virtual void ZoomFit(bool selectedOnly)
        {
            ZoomFit(selectedOnly, Zoom.FitMargin);
        }

        /// <summary>
        /// Zooms the visible droped entities in the model.
        /// </summary>
        /// <param name="selectedOnly">If true, focus on the selected entity only.</param>
        /// <param name="margin">The margin.</param>
        public virtual void ZoomFit(bool selectedOnly, int margin)
        {
            ZoomFitEntities(Entities.GetEntityList(), selectedOnly, margin, AnimateCamera, false);
        }

        /// <summary>
        /// Fit the entities in the viewPort.
        /// </summary>
        /// <param name="entList">The list of entities to consider for calculating the fitting.</param>
        /// <param name="selectedOnly">If true, focus on the selected entity only.</param>
        public virtual void ZoomFit(IList<Entity> entList, bool selectedOnly)
        {
            ZoomFit(entList, selectedOnly, Zoom.FitMargin);
        }

        /// <summary>
        /// Zooms the visible droped entities in the model.
        /// </summary>
        /// <param name="entList"> The list of entities to consider for calculating the fitting.</param>
        /// <param name="selectedOnly">If true, focus on the selected entity only.</param>
        /// <param name="margin">The margin.</param>
        public virtual void ZoomFit(IList<Entity> entList, bool selectedOnly, int margin)
        {
            ZoomFitEntities(entList, selectedOnly, margin, AnimateCamera, true);
        }

        /// <summary>
        /// Zooms the visible entities in the model
        /// </summary>
        /// <param name="entList">The list of entities to consider for calculating the fitting.</param>
        /// <param name="selectedOnly">If true, focus on the selected entity only.</param>
        /// <param name="margin">The margin.</param>
        /// <param name="animate">Set to true for camera transition animation during zoomfit</param>
        /// <param name="ignoreZoomLabelsProperty">Ignore this property if called by final user.</param>
        /// <preliminary />
        private void ZoomFitEntities(IList<Entity> entList, bool selectedOnly, int margin, bool animate, bool ignoreZoomLabelsProperty)
        {
            Viewports[ActiveViewport].ZoomFit(this, entList, selectedOnly, Zoom.FitLabels, Zoom.PerspectiveFitMode, false, ignoreZoomLabelsProperty, margin, animate, true, false);
        }

        /// <summary>
        /// Zoom to fit the selected items leaves only.
        /// </summary>
        public virtual void ZoomFitSelectedLeaves()
        {
            ZoomFitSelectedLeaves(Zoom.FitMargin);
        }

        /// <summary>
        /// Zoom to fit the selected items leaves only.
        /// </summary>
        /// <param name="margin">The margin.</param>
        public virtual void ZoomFitSelectedLeaves(int margin)
        {
            ZoomFitSelectedLeaves(margin, Zoom.PerspectiveFitMode);
        }

        /// <summary>
        /// Zoom to fit the selected items leaves only.
        /// </summary>
        /// <param name="margin">The margin.</param>
        /// <param name="perspectiveFitMode">The perspective fit type. </param>
        public virtual void ZoomFitSelectedLeaves(int margin, Camera.perspectiveFitType perspectiveFitMode)
        {
            Viewports[ActiveViewport].ZoomFitSelectedLeaves(margin, perspectiveFitMode);
        }

        /// <summary>
        /// Zoom to fit specified selected items.
        /// </summary>
        public virtual void ZoomFit(IList<SelectedItem> items)
        {
            ZoomFit(items, Zoom.FitMargin);
        }

        /// <summary>
        /// Zoom to fit specified selected items.
        /// </summary>
        /// <param name="margin">The margin.</param>
        public virtual void ZoomFit(IList<SelectedItem> items, int margin)
        {
            Viewports[ActiveViewport].ZoomFit(items, margin);
        }

        /// <summary>
        /// Zoom to fit specified selected items.
        /// </summary>
        /// <param name="margin">The margin.</param>
        /// <param name="perspectiveFitMode">The perspective fit type.</param>
        public virtual void ZoomFit(IList<SelectedItem> items, int margin, Camera.perspectiveFitType perspectiveFitMode)
        {
            Viewports[ActiveViewport].ZoomFit(items, margin, perspectiveFitMode);
        }

        /// <summary>
        /// Zoom a section of the current view. 
        /// </summary>
        /// <param name="p1">Start point.</param>
        /// <param name="p2">End point.</param>
        public virtual void ZoomWindow(Point p1, Point p2)
        {
            Viewports[ActiveViewport].ZoomWindow(this, p1, p2, AnimateCamera);
        }

        #endregion

        #region SetView
        /// <summary>
        /// Sets upVector to defaultUpVector.
        /// </summary>
        [Category("ViewportLayout"), Description("If false, the SetView operations set the orientation with the up-vector closest to the current one.")]
        public bool KeepSceneUpright { get => keepUpright; set => keepUpright = value; }

        /// <summary>
        /// The designer serializes the property only when it differs from the default of true.
        /// </summary>
        private bool ShouldSerializeKeepSceneUpright()
        {
            return !KeepSceneUpright;
        }

        internal void ResetKeepSceneUpright()
        {
            KeepSceneUpright = true;
        }


        /// <summary>
        /// Load the given view with default zoom settings in the current viewport.
        /// </summary>
        /// <param name="view">New view type</param>
        public void SetView(viewType view)
        {
            CheckViewports();
            Viewports[ActiveViewport].SetView(view);
        }

        /// <summary>
        /// Loads the given view in the current viewport.
        /// </summary>
        /// <param name="view">New view type</param>
        /// <param name="fit">If true model is fit in viewport.</param>
        /// <param name="animate">If true animates the transition.</param>
        public void SetView(viewType view, bool fit, bool animate)
        {
            SetView(view, fit, animate, Zoom.FitMargin);
        }

        /// <summary>
        /// Loads the given view in the current viewport.
        /// </summary>
        /// <param name="view">New view type</param>
        /// <param name="fit">If true model is fit in viewport.</param>
        /// <param name="animate">If true animates the transition.</param>
        /// <param name="margin">The margin in pixel to use.</param>
        /// <param name="selectedOnly">If true, focus on the selected entity only.</param>
        public void SetView(viewType view, bool fit, bool animate, int margin, bool selectedOnly = false)
        {
            CheckViewports();
            Viewports[ActiveViewport].SetView(view, fit, animate, margin, selectedOnly, 0);
        }

        /// <summary>
        /// Loads a rotation saved in a SavedView instance. Camera target, distance and zoom factor are preserved.
        /// </summary>
        /// <param name="rotation">A quaternion that saves the camera rotation</param>
        /// <param name="target">Camera target</param>
        /// <param name="distance">Camera distance from target</param>
        /// <param name="zoomFactor">Camera zoom factor</param>
        public void SetView(Quaternion rotation, Point3D target, double distance, double zoomFactor)
        {
            CheckViewports();
            Viewports[ActiveViewport].SetView(rotation, target, distance, zoomFactor, AnimateCamera);
        }

        /// <summary>
        /// Loads a rotation saved in a SavedView instance. Camera target, distance and zoom factor are preserved.
        /// </summary>
        /// <param name="rotation">A quaternion that saves the camera rotation</param>
        /// <param name="target">Camera target</param>
        /// <param name="distance">Camera distance from target</param>
        /// <param name="zoomFactor">Camera zoom factor</param>
        /// <param name="animate">If true animates the transition.</param>
        public void SetView(Quaternion rotation, Point3D target, double distance, double zoomFactor, bool animate)
        {
            CheckViewports();
            Viewports[ActiveViewport].SetView(rotation, target, distance, zoomFactor, animate);
        }
        #endregion

        #region Save/Restore views

        /// <summary>
        /// Saves current view.
        /// </summary>
        public void SaveView()
        {
            CheckViewports();
            Viewports[ActiveViewport].SavedViews.Save();
        }

        /// <summary>
        /// Sets previous saved view.
        /// </summary>
        public void PreviousView()
        {
            CheckViewports();
            Viewports[ActiveViewport].SavedViews.Previous();
        }

        /// <summary>
        /// Sets next saved view.
        /// </summary>
        public void NextView()
        {
            CheckViewports();
            Viewports[ActiveViewport].SavedViews.Next();
        }
        #endregion

        #region Animate camera

        /// <summary>
        /// If true, animates the camera in the commands that change its position or orientation.
        /// </summary>
        [Category("ViewportLayout"), Description("If true, animates the camera in the commands that change its position or orientation.")]
        public bool AnimateCamera { get => animateCameraFlag; set => animateCameraFlag = value; }

        private bool ShouldSerializeAnimateCamera()
        {
            return AnimateCamera;
        }

        private void ResetAnimateCamera()
        {
            AnimateCamera = false;
        }

        /// <summary>
        /// Gets or sets the duration of the camera animation.
        /// </summary>
        [Category("ViewportLayout"), Description("Gets or sets the duration of the camera animation.")]
        public int AnimateCameraDuration { get => animateCameraDurationMs; set => animateCameraDurationMs = value; }

        /// <summary>
        /// 300 ms is the default duration. Only other values are serialized.
        /// </summary>
        private bool ShouldSerializeAnimateCameraDuration()
        {
            return AnimateCameraDuration != 300;
        }

        private void ResetAnimateCameraDuration()
        {
            AnimateCameraDuration = 300;
        }
        #endregion

        #region MouseClick, MouseDoubleClick, MouseDown, MouseUp, MouseMove

        /// <summary>
        /// Raised when the control is double clicked.
        /// </summary>
        /// <param name="e">An EventArgs that contains the event data.</param>
        protected override void OnDoubleClick(EventArgs e)
        {
            // The cursor clip is released before the handlers run, so a double click never leaves
            // the cursor confined.
            ClipCursor(Rectangle.Empty);
            // The cast assumes the double click is raised with MouseEventArgs. Handlers run only
            // while the interaction state is ready.
            if (interactionState != null && interactionState.IsReady() && doubleClickHandler != null)
                doubleClickHandler(this, (MouseEventArgs)e);

            base.OnDoubleClick(e);
        }

        /// <summary>
        /// Raises the OnMouseClick event.
        /// </summary>
        /// <param name="e">An EventArgs that contains the event data.</param>
        protected override void OnMouseClick(MouseEventArgs e)
        {
            if (interactionState != null && interactionState.IsReady() && mouseClickHandler != null)
                mouseClickHandler(this, e);

            base.OnMouseClick(e);
        }

        internal bool IsMultiSelectActive()
        {
            // Multiple selection is on when the property is set or when Control is the only
            // modifier held.
            return MultipleSelection || ModifierKeys == Keys.Control;
        }

        void HandleMouseButtons(MouseButtons button)
        {
            // An empty rectangle means a pick at a point rather than a box selection.
            ApplyPickSelection(button, Rectangle.Empty);
        }
        #endregion
    }

}
