/*
 * Groups geometry and viewport helpers. They turn curves into regions and chained loops, draw a
 * direction arrow of fixed screen size, and test points, quads and triangles against a view
 * frustum or a screen polygon. They also fit depth ranges, draw grids under a chosen projection,
 * and build cylinder or cone meshes. Region detection runs DetectRegionsFromContours, then
 * ProjectAndFindLoops, then FindLoopsInternal, and maps the returned indices back to the input
 * curves. The frustum and polygon tests apply the optional Transformation to each vertex before
 * delegating, and stop at the first hit. BuildCylinderMesh combines ComputeUnitCircle,
 * AddCircleVertices and the nature-based factories, which must all be given the same
 * Mesh.natureType.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System.Security;
using System.Security.Permissions;
using devDept.Graphics;
using Region = devDept.Eyeshot.Entities.Region;


namespace devDept.Geometry
{
    /// <summary>
    /// Utility class extension
    /// </summary>
    public partial class UtilityEx : Utility
    {
        /// <summary>
        /// Automatically detects inner closed loops and builds regions.
        /// </summary>
        /// <param name="contours">Input contours.</param>
        /// <param name="chordalError">Tolerance for the underlying polylines.</param>
        /// <param name="plane">Plane where curves reside. If null curves are projected on XY and the World Coordinates..</param>
        /// <returns>Array of regions</returns>
        public static Region[] DetectRegionsFromContours(ICurve[] contours, double chordalError, Plane plane = null)
        {

            // Each outer loop found becomes one Region: the outer contour comes first and its
            // inner loops follow. For example, outerLoopIndices {2} with loopIndices {{0,1}}
            // builds one region from contours[2], contours[0] and contours[1].
            int j, k;
            List<Region> list = new List<Region>(contours.Length);
            List<ICurve> loop;
            int[][] loopIndices;
            int[] outerLoopIndices;
            // Fills both index arrays in parallel, so loopIndices[j] lists the inner loops
            // belonging to outerLoopIndices[j]; the indices point into the contours array passed
            // here.
            ProjectAndFindLoops(contours, out outerLoopIndices, out loopIndices, chordalError, plane);

            for (j = 0; j < outerLoopIndices.Length; j++)
            {
                // The capacity is the number of inner loops plus one slot for the outer contour.
                loop = new List<ICurve>(loopIndices[j].Length + 1);
                loop.Add(contours[outerLoopIndices[j]]);
                for (k = 0; k < loopIndices[j].Length; k++)
                {
                    loop.Add(contours[loopIndices[j][k]]);
                }

                // With a plane the region is built in that plane; without one, the Region
                // constructor that takes only the curves is used.
                if (plane != null)
                    list.Add(new Region(loop, plane));
                else
                    list.Add(new Region(loop));
            }

            return list.ToArray();
        }


        /// <internal/>
        internal static void ProjectAndFindLoops(ICurve[] inputCurves, out int[] outerLoopIndices, out int[][] loopIndices, double chordalError, Plane plane)
        {
            
            // Holds one projected 2D polyline per input curve, in input order, so the indices
            // FindLoopsInternal returns match positions in inputCurves.
            Point2D[][] _contours = new Point2D[inputCurves.Length][];

            // Step 1: Retrieve curves segmentation
            for (int i = 0; i < inputCurves.Length; i++)
            {
                // Each ICurve is cast to Entity, so every input must also be an Entity, or the
                // cast throws InvalidCastException.
                Entity curve = (Entity)inputCurves[i];
                // Regen runs before Vertices is read so the projection uses a tessellation at the
                // requested chordal error. This changes the input entities themselves.
                curve.Regen(chordalError);

                _contours[i] = new Point2D[curve.Vertices.Length];
                for (int j = 0; j < curve.Vertices.Length; j++)
                {
                    // With no plane, the points are projected onto Plane.XY, so any Z offset is
                    // dropped.
                    if (plane == null)
                        _contours[i][j] = Plane.XY.Project(curve.Vertices[j]);
                    else
                        _contours[i][j] = plane.Project(curve.Vertices[j]);
                }
            }

            // Step 2: Search loops
            Point2D[][] loops;
            Point2D[][][] loopsHoles;

            // Only the two index arrays are passed back to the caller; the loops and loopsHoles
            // point arrays are discarded here.
            FindLoopsInternal(_contours, out loops, out loopsHoles, out outerLoopIndices, out loopIndices);
        }


        /// <internal/>
        internal static List<List<ICurve>> ChainCurvesIntoLoops(IList<ICurve> listOfCurves, double distance, bool forceNewVertices)
        {
            // Works on clones so that reversing or reordering curves never touches the caller's
            // entities. The result holds the clones, not the inputs.
            List<ICurve> curves0 = new List<ICurve>(listOfCurves.Count);

            // All gaps are compared as squared distances, so the tolerance is squared once here.
            // For example, distance 0.01 gives 0.0001.
            double distanceSquared = distance * distance;

            foreach (Entity entity in listOfCurves)
            {
                // EdgeIndex and FromBooleanIntersection are set explicitly on the clone, so their
                // values match the source whatever Clone copies.
                Entity entity0 = (Entity)entity.Clone();
                ((ICurve)entity0).EdgeIndex = ((ICurve)entity).EdgeIndex;
                ((ICurve)entity0).FromBooleanIntersection = ((ICurve)entity).FromBooleanIntersection;
                curves0.Add((ICurve)entity0);

                // With forceNewVertices the clone gets a new array holding the source's points, so
                // the array it holds is distinct from the input's. The points themselves are the
                // same references.
                if (forceNewVertices && entity.Vertices != null)
                {
                    entity0.Vertices = new Point3D[entity.Vertices.Length];

                    for (int i = 0; i < entity0.Vertices.Length; i++)
                        entity0.Vertices[i] = entity.Vertices[i];

                    // Could be not necessary to set Index here but is better for consistency and in the future might be necessary to find the correct offset
                    if (entity is TrimCurve)
                    {
                        TrimCurve trim = (TrimCurve)entity;
                        ((TrimCurve)entity0).Index = trim.Index;
                    }                    
                }
            }

            // Get the first
            List<ICurve> loopCurves = new List<ICurve>(); // Data structure for storing a sorted loop
            // Expects at least one curve; with an empty list, curves0[0] throws
            // ArgumentOutOfRangeException.
            loopCurves.Add(curves0[0]);                   // Add first `unsorted` curve to sorted loop
            curves0.RemoveAt(0);                          // Remove added curve from `unsorted` list


            // prev and next are the open ends of the loop being built. Curves attach before prev
            // (at the loop start) or after next (at the loop end).
            Point3D prev = loopCurves[0].StartPoint;
            Point3D next = loopCurves[0].EndPoint;

            Vector3D prevTangent = loopCurves[0].StartTangent;
            Vector3D nextTangent = loopCurves[0].EndTangent;

            // Records whether the curve at the loop start is a line. It is used in the test that
            // decides whether a candidate may be attached.
            bool prevIsLine = IsLine(loopCurves[0]);
            
            List<List<ICurve>> loops = new List<List<ICurve>>();

            // Each pass removes exactly one curve from curves0, either by attaching it or by using
            // it to start a new loop, so the loop ends after at most listOfCurves.Count - 1
            // passes.
            while (curves0.Count > 0)
            {
                double gapBefore;
                bool needReverseBefore;

                // Finds the candidate closest to the loop start. needReverseBefore is set when the
                // candidate's start, not its end, touches prev.
                int nextBeforeIndex = FindClosestCurve(prev, curves0, true, out gapBefore, out needReverseBefore);
                // The candidate's tangent is read now, before any reversal, and is negated below
                // when a reversal is pending.
                Vector3D nextBeforeTangent = curves0[nextBeforeIndex].StartTangent;
                if (needReverseBefore)
                {
                    nextBeforeTangent = curves0[nextBeforeIndex].StartTangent;
                    nextBeforeTangent.Negate();
                }
                bool nextBeforeIsLine = IsLine(curves0[nextBeforeIndex]);

                double gapAfter;
                bool needReverseAfter;

                // Finds the candidate closest to the loop end. needReverseAfter is set when the
                // candidate's end, not its start, touches next.
                int nextAfterIndex = FindClosestCurve(next, curves0, false, out gapAfter, out needReverseAfter);

                Vector3D nextAfterTangent = curves0[nextAfterIndex].StartTangent;
                if (needReverseAfter)
                {
                    nextAfterTangent = curves0[nextAfterIndex].StartTangent;
                    nextAfterTangent.Negate();
                }
                bool nextAfterIsLine = IsLine(curves0[nextAfterIndex]);

                bool skip = false;

                // A loop counts as closed when its first start and last end lie within distance /
                // 1000. For example, distance 0.1 gives epsilon 0.0001 and epsilonSquared 1e-8.
                double epsilonSquared = distance * 0.001 * (distance * 0.001);
                bool isFullyClosed = Point3D.DistanceSquared(loopCurves[0].StartPoint, loopCurves[loopCurves.Count - 1].EndPoint) < epsilonSquared;

                // A candidate is attached only if one of the two gaps is within the tolerance and
                // the loop is not yet closed. Otherwise the current loop is stored and a new one
                // starts.
                if (Math.Min(gapBefore, gapAfter) < distanceSquared && !isFullyClosed)
                {
                    // If any of the three curves is not a line, a candidate in range is always
                    // attached.
                    if (!prevIsLine || !nextBeforeIsLine || !nextAfterIsLine)
                        skip = true;
                    else
                    {
                        // When all three are lines, the candidate is attached only if at least one
                        // tangent pair is not opposite. If both pairs are opposite, the current
                        // loop is stored instead.
                        if (!Vector3D.AreOpposite(prevTangent, nextBeforeTangent) || !Vector3D.AreOpposite(nextTangent, nextAfterTangent))
                            skip = true;
                    }
                }

                // Here skip means that a candidate is attached, not that it is passed over.
                if (skip)
                {
                    // The nearer end wins; when both gaps are equal, the candidate is attached
                    // after the loop end.
                    if (gapBefore < gapAfter)
                    {
                        // The candidate is reversed before insertion, so its end point meets the
                        // loop start.
                        if (needReverseBefore)
                            ReverseCurveDirection(curves0[nextBeforeIndex], forceNewVertices);

                        loopCurves.Insert(0, curves0[nextBeforeIndex]);
                        curves0.RemoveAt(nextBeforeIndex);

                        // The new loop start and its tangent come from the curve just inserted,
                        // after any reversal.
                        prev = loopCurves[0].StartPoint;
                        prevTangent = loopCurves[0].StartTangent;
                        prevIsLine = nextBeforeIsLine;
                    }
                    else
                    {
                        // The candidate is reversed before it is appended, so its start point
                        // meets the loop end.
                        if (needReverseAfter)
                            ReverseCurveDirection(curves0[nextAfterIndex], forceNewVertices);

                        loopCurves.Add(curves0[nextAfterIndex]);
                        curves0.RemoveAt(nextAfterIndex);

                        next = loopCurves[loopCurves.Count - 1].EndPoint;
                        nextTangent = loopCurves[loopCurves.Count - 1].EndTangent;
                        prevIsLine = nextAfterIsLine;
                    }
                }
                else // Cannot sort but other curves may still remain. Adding the found loop to the list and starting a new one.
                {

                    // The finished loop keeps its reference, and loopCurves is then replaced by a
                    // new list, so later changes do not affect the stored loop.
                    loops.Add(loopCurves);

                    if (curves0.Count <= 0)
                        break;

                    // The next loop starts from whichever curve is first in curves0, in its
                    // current direction.
                    loopCurves = new List<ICurve>() { curves0[0] };
                    curves0.RemoveAt(0);

                    prev = loopCurves[0].StartPoint;
                    next = loopCurves[0].EndPoint;
                    prevTangent = loopCurves[0].StartTangent;
                    nextTangent = loopCurves[0].EndTangent;

                    prevIsLine = IsLine(loopCurves[0]);

                }
            }

            // Stores the last loop, which is still open when curves0 runs out.
            if (loopCurves.Count > 0)
                loops.Add(loopCurves);

            return loops;
        }

        /// <summary>
        /// Returns the index of the curve whose start or end is nearest to endPoint, comparing
        /// squared distances, or -1 when otherCurves is empty.
        /// </summary>
        static int FindClosestCurve(Point3D endPoint, IList<ICurve> otherCurves, bool isPrevStart, out double minGap, out bool needReverse)
        {
            needReverse = false;
            minGap = double.MaxValue;

            // The strict comparison below keeps the earliest curve when two curves are equally
            // near.
            int index = -1;

            for (int i = 0; i < otherCurves.Count; i++)
            {
                ICurve curve = otherCurves[i];
                // Squared distances from endPoint to the candidate's start and to its end.
                double d2EpValue = Point3D.DistanceSquared(endPoint, curve.StartPoint);
                double d2EnValue = Point3D.DistanceSquared(endPoint, curve.EndPoint);

                double v = Math.Min(d2EpValue, d2EnValue);
                // needReverse is reset for each new best candidate, so it always describes the
                // curve whose index is returned.
                if (v < minGap)
                {
                    minGap = v;
                    index = i;
                    needReverse = false;
                    // When attaching before a loop start, the candidate's end must touch the
                    // point, so it is reversed if its start is nearer. When attaching after a loop
                    // end, its start must touch, so it is reversed if its end is nearer. For
                    // example, with isPrevStart false, start distance 4 and end distance 1,
                    // needReverse becomes true.
                    if (isPrevStart)
                    {
                        if (d2EpValue < d2EnValue)
                            needReverse = true;
                    }
                    else if (d2EpValue > d2EnValue)
                    {
                        needReverse = true;
                    }
                }
            }
            return index;
        }

        /// <internal/>
        public static int GetNextCurve(Point3D endPoint, ICurve current, bool isPrevStart, out double minGap, out bool needReverse)
        {
            // Gives the same minGap and needReverse that FindClosestCurve would report for a
            // one-curve list containing current.
            needReverse = false;
            minGap = double.MaxValue;
            double d2EpValue = Point3D.DistanceSquared(endPoint, current.StartPoint);
            double d2EnValue = Point3D.DistanceSquared(endPoint, current.EndPoint);

            // Because minGap starts at double.MaxValue, this branch is taken for any finite
            // distance.
            double v = Math.Min(d2EpValue, d2EnValue);
            if (v < minGap)
            {
                minGap = v;
                if (isPrevStart)
                {
                    if (d2EpValue < d2EnValue)
                        needReverse = true;
                }
                else if (d2EpValue > d2EnValue)
                {
                    needReverse = true;
                }
            }

            return 0;
        }

        /// <internal/>
        public static void DrawArrowOnView(DrawDirectionParams data, Vector3D curveDirection, Point3D point)
        {
            // With a Transformation, the direction is mapped by its normal matrix and
            // renormalized, and the anchor point is mapped as a point.
            if (data.Transformation != null)
            {
                Vector3D normal = data.Transformation * curveDirection;
                normal.Normalize();

                curveDirection = data.Transformation.GetTransformationForNormals() * curveDirection;
                curveDirection.Normalize();
                point = data.Transformation * point;
            }

            Point3D[] clip;
            Point3D[] drawPolyline;
            Point3D[] pointArray;

            // A local copy, so the substitution below never changes data.ViewNormal.
            Vector3D ViewNormal = data.ViewNormal;
            // This axis is perpendicular to both the curve direction and the view direction.
            // Together with the curve direction it spans the plane in which the arrow head lies.
            Vector3D canonicalAxisDouble = Vector3D.Cross(curveDirection, ViewNormal);

            // When the direction is nearly parallel to the view (cross product shorter than 1e-9),
            // the view normal is replaced by a vector built from the direction's components.
            if (canonicalAxisDouble.Length < 1e-9)
            {
                // splitting the vector
                int index = 0;
                int index2 = 0;
                // Searches the component array for its largest (index) and smallest (index2)
                // entries.
                double[] nullNew = ((Point2D)curveDirection).ToArray();
                for (int i = 1; i < 3; i++)
                {
                    if (nullNew[i] > nullNew[index])
                        index = i;
                    if (nullNew[i] < nullNew[index2])
                        index2 = i;
                }

                //swapping values
                double swap = nullNew[index2];
                // Swapping the largest and smallest components gives a vector that in general is
                // not parallel to the direction, so the cross product below is no longer near
                // zero.
                nullNew[index2] = nullNew[index];
                nullNew[index] = swap;

                ViewNormal = new Vector3D(nullNew);
                ViewNormal.Normalize();
                canonicalAxisDouble = Vector3D.Cross(curveDirection, ViewNormal);
            }

            // If either vector is still zero, no frame can be built and nothing is drawn.
            if (curveDirection.IsZero || canonicalAxisDouble.IsZero)
            {
                return;
            }

            // The arrow plane has its origin at the anchor point, its X axis along the curve
            // direction and its Y axis along the perpendicular axis.
            Plane plane = new Plane(point, curveDirection, canonicalAxisDouble);

            Transformation mwmatix = new Transformation();
            // Maps the template DrawDirectionParams.ArrowPoints from the XY plane into the arrow
            // plane.
            mwmatix.Rotation(Plane.XY, plane);

            clip = new Point3D[3];
            drawPolyline = new Point3D[3];
            pointArray = new Point3D[3];

            for (int i = 0; i < 3; i++)
            {
                pointArray[i] = mwmatix * DrawDirectionParams.ArrowPoints[i];
            }

            // The middle template point is the arrow tip shared by both arms and is used as is;
            // the arm ends are recomputed below.
            drawPolyline[1] = pointArray[1];

            // Perspective projection
            if (data.Viewport.Camera.ProjectionMode == projectionType.Perspective)
            {

                // In perspective, the arms are resized in world units from the distance between
                // the anchor point and the point where the screen origin meets the view plane
                // through the anchor.
                data.Viewport.Camera.GetFrame(out Point3D cameraTarget, out Vector3D cameraForward, out Vector3D cameraUp, out Vector3D cameraRight);

                Plane viewPlane = new Plane(point, cameraForward, cameraUp);

                data.Viewport.Camera.ScreenToPlane(new Point(), viewPlane, data.Height, data.ViewFrame, out Point3D ptOrigin);

                // For example, a distance of 250 between those points gives arms 2.5 units long.
                double zoomFactor = Vector3D.Subtract(ptOrigin, point).Length / 100.0; // dumping

                // Each arm keeps its direction from the tip but is given length zoomFactor.
                Vector3D v0 = Vector3D.Subtract(pointArray[0], pointArray[1]);
                v0.Normalize();
                pointArray[0] = pointArray[1] + zoomFactor * v0;

                Vector3D v2 = Vector3D.Subtract(pointArray[2], pointArray[1]);
                v2.Normalize();
                pointArray[2] = pointArray[1] + zoomFactor * v2;
            }

            // The three points are projected to screen so that the arm lengths can be fixed in
            // pixels.
            clip = data.Viewport.Camera.WorldToScreen(pointArray, data.ViewFrame);

            Vector3D v01 = Vector3D.Subtract(clip[1], clip[0]);
            Vector3D v21 = Vector3D.Subtract(clip[2], clip[1]);

            // Both arms become 16 pixels long from the tip, whatever the zoom or distance.
            v01.Normalize();
            v21.Normalize();
            v01 *= 16;
            v21 *= 16;
            clip[0] = clip[1] - v01;
            clip[2] = clip[1] + v21;

            // Arm ends are taken back from screen onto the arrow plane, with Y mirrored against
            // data.Height. Each call reports whether the point could be placed on the plane.
            bool hasRight = data.Viewport.Camera.ScreenToPlane(new Point((int)clip[0].X, data.Height - (int)clip[0].Y), plane, data.Height, data.ViewFrame, out drawPolyline[0]);
            bool hasLeft = data.Viewport.Camera.ScreenToPlane(new Point((int)clip[2].X, data.Height - (int)clip[2].Y), plane, data.Height, data.ViewFrame, out drawPolyline[2]);

            // If either arm end cannot be placed on the arrow plane, both are placed on a plane
            // through the anchor point, perpendicular to the camera view normal.
            if (!hasRight || !hasLeft)
            {
                Plane p = new Plane(point, data.Viewport.Camera.ViewNormal);
                data.Viewport.Camera.ScreenToPlane(new Point((int)clip[0].X, data.Height - (int)clip[0].Y), p, data.Height, data.ViewFrame, out drawPolyline[0]);
                hasLeft = data.Viewport.Camera.ScreenToPlane(new Point((int)clip[2].X, data.Height - (int)clip[2].Y), p, data.Height, data.ViewFrame, out drawPolyline[2]);
            }

            // When the entity collection holds a current transformation, each drawn point is
            // multiplied by the matrix from itt().
            if (data.Viewport.laf.Entities.CurrentTransformation != null)
            {
                for (int i = 0; i < drawPolyline.Length; i++)
                {
                    drawPolyline[i] = data.Viewport.laf.Entities.itt() * drawPolyline[i];
                }
            }

            // Draws the two arms as one 3-point strip: end, tip, end.
            data.RenderContext.DrawLineStrip(drawPolyline, 0, 3);
        }

        /// <internal/>
        /// <summary>
        /// Subroutine needed to return the index of the outer loop inside a list of closed loops.
        /// </summary>
        /// <param name="loops">The list of input closed loops. This algorithm only supports planar geometries projected on the XY plane for the moment.</param>
        /// <param name="tolerance">For geometries implementing the IPolyline interface, this tolerance will be used to retrieve the polyline from curves.</param>
        public static int GetOuterIndex(IList<ICurve> loops, double tolerance)
        {
            // Make sure we collect vertices
            for (int i = 0; i < loops.Count; i++)
            {
                // Regenerates only loops that have no vertices yet; existing tessellations are
                // kept regardless of tolerance.
                Entity entity = (Entity)loops[i];
                if (entity.Vertices == null)
                    entity.Regen(tolerance);
            }

            // Outer loops must enclose all other loops, otherwise does not qualify as outer
            IList<IList<Point3D>> loopsPoints = new List<IList<Point3D>>(loops.Count);
            // The Vertices arrays are passed by reference, without copying, and must not be null
            // after the regeneration above.
            for (int i = 0; i < loops.Count; i++)
                loopsPoints.Add(((Entity)loops[i]).Vertices);

            return GetOuterIndexInternal(loopsPoints);
        }

        /// <internal/>
        /// <summary>
        /// Helper method to check if a frustum and a quad intersect or collide, with or without an affine transform
        /// </summary>
        /// <param name="myParams">FrustumParams</param>
        /// <param name="vertices">Quad points</param>
        /// <returns>True if the quad is inside the frustum or if they are colliding</returns>
        public static bool InsideOrCrossingFrustumQuad(FrustumParams myParams, IList<Point3D> vertices)
        {
            // Without a Transformation the quad is tested as given; otherwise all four corners are
            // mapped first.
            if (myParams.Transformation == null)
            {
                if (Utility.InsideOrCrossingFrustumQuad(vertices[0], vertices[1], vertices[2], vertices[3], myParams.Frustum))
                    return true;
            }
            else
            {
                if (Utility.InsideOrCrossingFrustumQuad(myParams.Transformation * vertices[0], myParams.Transformation * vertices[1], myParams.Transformation * vertices[2], myParams.Transformation * vertices[3], myParams.Frustum))
                    return true;
            }

            return false;
        }

        /// <internal/>
        /// <summary>
        /// Helper routine to check if the points passed are inside or crossing the frustum planes
        /// </summary>       
        /// <param name="myParams">The frustum params passed</param>
        /// <param name="vertices">The list of vertices to check</param>
        /// <param name="triangles">The list of triangles with indexes to vertices</param>
        /// <returns>True if the primitive is partially crossing the frustum</returns>
        public static bool InsideOrCrossingFrustum(FrustumParams myParams, IList<Point3D> vertices, IList<IndexTriangle> triangles)
        {
            // Returns true as soon as one triangle is inside or crosses the frustum; an empty
            // triangle list gives false.
            if (myParams.Transformation == null)
            {
                foreach (IndexTriangle t in triangles)
                {
                    if (Utility.InsideOrCrossingFrustum(vertices[t.V1], vertices[t.V2], vertices[t.V3], myParams.Frustum))
                        return true;
                }
            }
            else
            {
                // Each triangle's corners are transformed on every test, so a shared vertex is
                // transformed once per triangle that uses it.
                foreach (IndexTriangle t in triangles)
                {
                    if (Utility.InsideOrCrossingFrustum(myParams.Transformation * vertices[t.V1], myParams.Transformation * vertices[t.V2], myParams.Transformation * vertices[t.V3], myParams.Frustum))
                        return true;
                }
            }

            return false;
        }

        /// <internal/>
        internal static bool TrianglesCrossScreenPolygon(Point3D[] vertices, IndexTriangle[] triangles, ScreenPolygonParams myParams)
        {
            // Returns true at the first triangle that touches the screen polygon, transforming
            // corners first when a transformation is set.
            Transformation transform = myParams.Transformation;

            if (transform == null)
                foreach (IndexTriangle t in triangles)
                {
                    if (UtilityEx.InsideOrCrossingScreenPolygon(vertices[t.V1], vertices[t.V2], vertices[t.V3], myParams))
                        return true;
                }
            else
                foreach (IndexTriangle t in triangles)
                {
                    if (UtilityEx.InsideOrCrossingScreenPolygon(transform * vertices[t.V1], transform * vertices[t.V2], transform * vertices[t.V3], myParams))
                        return true;
                }            

            return false;
        }

        /// <internal/>
        /// <summary>
        /// Helper method to check if a screen polygon and a quad intersect or collide, with or without an affine
        /// </summary>
        /// <param name="pt1">Quad first point</param>
        /// <param name="pt2">Quad second point</param>
        /// <param name="pt3">Quad third point</param>
        /// <param name="pt4">Quad fourth point</param>
        /// <param name="myParams">ScreenPolygonParams</param>
        /// <returns>True if the quad is inside the screen polygon or if they are colliding</returns>
        public static bool InsideOrCrossingScreenPolygonQuad(Point3D pt1, Point3D pt2, Point3D pt3, Point3D pt4, ScreenPolygonParams myParams)
        {
            // The quad is tested edge by edge, in order pt1, pt2, pt3, pt4 and back to pt1, so the
            // corner order must follow the outline.
            if (SegmentCrossesScreenPolygon(pt1, pt2, myParams))
                return true;
            if (SegmentCrossesScreenPolygon(pt2, pt3, myParams))
                return true;
            if (SegmentCrossesScreenPolygon(pt3, pt4, myParams))
                return true;
            if (SegmentCrossesScreenPolygon(pt4, pt1, myParams))
                return true;

            return false;
        }

        /// <internal/>
        /// <summary>
        /// Helper method to check if a screen polygon and a triangle intersect or collide
        /// </summary>
        /// <param name="pt1">Triangle first point</param>
        /// <param name="pt2">Triangle second point</param>
        /// <param name="pt3">Triangle third point</param>
        /// <param name="myParams">ScreenPolygonParams</param>
        /// <returns>True if the triangle is inside the screen polygon or if they are colliding</returns>
        public static bool InsideOrCrossingScreenPolygon(Point3D pt1, Point3D pt2, Point3D pt3, ScreenPolygonParams myParams)
        {
            // The triangle touches the polygon if any of its three edges does; each edge test also
            // checks its endpoints for containment.
            if (SegmentCrossesScreenPolygon(pt1, pt2, myParams))
                return true;
            if (SegmentCrossesScreenPolygon(pt2, pt3, myParams))
                return true;
            if (SegmentCrossesScreenPolygon(pt3, pt1, myParams))
                return true;

            return false;
        }

        /// <internal/>
        internal static bool SegmentCrossesScreenPolygon(Point3D pt1, Point3D pt2, ScreenPolygonParams myParams)
        {
            // A segment counts when either projected endpoint lies in the screen polygon or the
            // segment meets any polygon edge.
            int i;
            Segment2D lineSegment;
            double x, y, z;
            // Camera.hot gives x, y and z for each endpoint; only x and y are used for the 2D
            // tests.
            Camera.hot(myParams.ViewportLayout.renderContext, myParams.ModelViewProj, myParams.ViewFrame, pt1.X, pt1.Y, pt1.Z, out x, out y, out z);

            double x1, y1, z1;
            Camera.hot(myParams.ViewportLayout.renderContext, myParams.ModelViewProj, myParams.ViewFrame, pt2.X, pt2.Y, pt2.Z, out x1, out y1, out z1);

            // If either endpoint's z is greater than 1, the segment is rejected outright.
            if ((z > 1) || (z1 > 1))
                return false;

            lineSegment = new Segment2D(x, y, x1, y1);

            // The endpoint test catches segments lying wholly inside the polygon, which would meet
            // no polygon edge.
            if (Utility.PointInPolygon(lineSegment.P0, myParams.ScreenPolygon) || Utility.PointInPolygon(lineSegment.P1, myParams.ScreenPolygon))
                return true;

            // ScreenSegments is expected to hold the polygon edges; the intersection point is not
            // used.
            for (i = 0; i < myParams.ScreenSegments.Count; i++)
            {
                Point2D dummy;
                if (Segment2D.Intersection(myParams.ScreenSegments[i], lineSegment, out dummy))
                    return true;
            }

            return false;
        }

        /// <internal/>
        internal static bool PointInScreenPolygon(Point3D pt1, ScreenPolygonParams myParams)
        {
            // A point counts when its projected z is not above 1 and its x, y lie inside
            // ScreenPolygon.
            double x, y, z;
            Camera.hot(myParams.ViewportLayout.renderContext, myParams.ModelViewProj, myParams.ViewFrame, pt1.X, pt1.Y, pt1.Z, out x, out y, out z);

            if (z > 1)
                return false;

            Point2D pt = new Point2D(x, y);

            if (Utility.PointInPolygon(pt, myParams.ScreenPolygon))
                return true;

            return false;
        }

        /// <internal/>
        internal static bool IsBlockLike(Entity entity)
        {
            // The entity is treated as block-like when ifx() returns true or when it is a
            // BlockReference.
            return entity.ifx() || entity is BlockReference;
        }
        /// <internal/>
        /// <summary>
        /// Calculates near and far clip planes
        /// </summary>
        /// <param name="camera"></param>
        /// <param name="vertices"></param>
        /// <param name="near"></param>
        /// <param name="far"></param>
        internal static void ComputeDepthRange(Camera camera, Point3D[] vertices, out double near, out double far)
        {
            // The starting values are chosen so that the first vertex sets both the minimum and
            // the maximum.
            double maxDist = double.MinValue;
            double minDist = double.MaxValue;

            Vector3D normal = camera.ViewNormal;

            // Cycle for computer max and min distacés of vertex projections on ViewNormal
            for (int i = 0; i < vertices.Length; i++)
            {
                // Depth is the negated projection of the camera-to-vertex vector on ViewNormal.
                // For example, a vertex 5 units along ViewNormal from the camera gets depth -5.
                double distToPlane = -(Vector3D.Dot(Vector3D.Subtract(vertices[i], camera.Location), normal));

                minDist = Math.Min(minDist, distToPlane);
                maxDist = Math.Max(maxDist, distToPlane);
            }

            // minDist is not greater than maxDist after the loop, so near and far simply take
            // these two values.
            near = Math.Min(minDist, maxDist);
            far = Math.Max(minDist, maxDist); 

            // A flat range is widened to one unit. For example, every vertex at depth 10 gives
            // near 9.5 and far 10.5.
            if (Math.Abs(far - near) < 0.000001)
            {
                near = near - 0.5;
                far = far + 0.5;
            }

            // Perspective needs positive planes: a negative near becomes camera.Near / 100, and a
            // negative far becomes 1000 times near. For example, depths -5 to 20 give near =
            // camera.Near / 100 and far = 20.
            if (camera.ProjectionMode == projectionType.Perspective)
            {
                // With no vertices, near starts at double.MinValue and far at double.MaxValue; in
                // perspective the near value is then replaced here.
                if (near < 0.0)
                    near = camera.Near / 100.0;
                if (far < 0.0)
                    far = near * 1000.0;
            }

        }

        /// <internal/>
        internal static void RenderGrid(RenderContextBase renderContext, Grid.GridRenderMode mode, Viewport viewport, double[] nearFar, double[] screenNearFar, ViewportDrawCallback draw)
        {
            // An unlisted mode draws nothing. Every case restores the depth state to
            // DepthTestLessWriteOn.
            switch (mode)
            {
                case Grid.GridRenderMode.Screen:
                    // Screen mode keeps the current model-view and draws with the screenNearFar
                    // projection.
                    RenderWithProjection(renderContext, viewport, screenNearFar, draw);
                    break;

                // Overlay mode uses the camera model-view and the current projection, and
                // depth-tests without writing depth, so the grid does not hide later geometry.
                case Grid.GridRenderMode.Overlay:
                    renderContext.PushModelView();
                    renderContext.SetModelViewMatrix(viewport.Camera.ModelViewMatrix);
                    renderContext.SetState(depthStencilStateType.DepthTestLessEqualWriteOff);
                    draw(renderContext, viewport);
                    renderContext.SetState(depthStencilStateType.DepthTestLessWriteOn);
                    renderContext.PopModelView();
                    break;

                // Standard mode uses the camera model-view together with the projection built from
                // nearFar.
                case Grid.GridRenderMode.Standard:
                    renderContext.PushModelView();
                    renderContext.SetModelViewMatrix(viewport.Camera.ModelViewMatrix);
                    RenderWithProjection(renderContext, viewport, nearFar, draw);
                    renderContext.PopModelView();
                    break;
            }
        }

        /// <summary>
        /// Swaps in the projection from Camera.hot(nearFar) only for this draw call, and pops it
        /// afterwards.
        /// </summary>
        static void RenderWithProjection(RenderContextBase renderContext, Viewport viewport, double[] nearFar, ViewportDrawCallback draw)
        {
            // A null range draws nothing and leaves the state unchanged.
            if (nearFar == null)
                return;

            // Depth testing is turned off during the draw, then set to DepthTestLessWriteOn
            // afterwards, whatever it was before.
            renderContext.SetState(depthStencilStateType.DepthTestOff);
            renderContext.PushProjection();
            renderContext.SetProjectionMatrix(viewport.Camera.hot(nearFar).MatrixAsVectorByColumn);
            draw(renderContext, viewport);
            renderContext.PopProjection();
            renderContext.SetState(depthStencilStateType.DepthTestLessWriteOn);
        }

        /// <internal/>
        /// <summary>
        /// Helper routine to check if the array of float points passed are all inside the frustum planes
        /// </summary>
        /// <param name="data">Frustum params</param>
        /// <param name="vertices">Poin3D list of vertices</param>
        /// <param name="vertexCount">Int vertex count</param>
        /// <returns>True if all points are inside</returns>
        public static bool AllVerticesInFrustum(FrustumParams data, IList<Point3D> vertices, int vertexCount)
        {
            // A null or identity transformation skips the per-vertex multiply.
            if (data.Transformation == null || data.Transformation.IsIdentity())
            {
                for (int i = 0; i < vertexCount; i++)
                {
                    // Only the first vertexCount entries are checked; any outside the frustum
                    // gives false at once, and a count of zero gives true.
                    if (!Camera.IsInFrustum(vertices[i], data.Frustum))
                        return false;
                }
            }
            else
            {
                for (int i = 0; i < vertexCount; i++)
                {
                    if (!Camera.IsInFrustum(data.Transformation * vertices[i], data.Frustum))
                        return false;
                }
            }

            return true;
        }

        /// <internal/>
        /// <summary>
        /// Helper routine to check if the array of float points passed are all inside the frustum planes
        /// performing a fast transform of each vertex
        /// </summary>
        public static bool AllVerticesInFrustum(PlaneEquation[] frustum, Transformation transform, float[] pointArray, int count)
        {
            // pointArray is read as packed x, y, z triples. count is the number of floats, not
            // points, and must be a multiple of 3.
            if (transform == null || transform.IsIdentity())
            {
                // For example, count 9 checks three points, starting at offsets 0, 3 and 6.
                for (int i = 0; i < count; i += 3)
                {
                    if (!Camera.hot(pointArray[i], pointArray[i + 1], pointArray[i + 2], frustum))
                        return false;
                }
            }
            else
            {
                for (int i = 0; i < count; i += 3)
                {
                    // The transformed coordinates are cast to double before each point is tested
                    // with Camera.hot.
                    var point = transform.TransformPoint(pointArray[i], pointArray[i + 1], pointArray[i + 2]);
                    if (!Camera.hot((double)point[0], (double)point[1], (double)point[2], frustum))
                        return false;
                }
            }

            return true;
        }

        /// <internal/>
        public static string GetUnusedBlockName<T>(string name, BlockKeyedCollection<T> blocks) where T : Block, IKeyedCollectionDisposableItem<T>
        {
            // Appends "_EyeshotControl_" and the next value of the shared PendingCount counter
            // until the name is free in blocks.
            string unusedName;

            do
            {
                // Pre-increment: with PendingCount 4, "Part" first tries "Part_EyeshotControl_5".
                // The counter also advances for each name that is already taken, and stays
                // advanced afterwards.
                unusedName = name + "_EyeshotControl_" + ++PendingCount;

            } while (blocks.Contains(unusedName));

            return unusedName;
        }


        /// <internal/>
        internal static void BuildCylinderMesh(Mesh.natureType meshNature, double innerRadius, double outerRadius, double thickness, int thetaSubdivs, bool computeNormals, out int totalTriangleCount, out int outerPtCount, out Point3D[] vertexList, out IndexTriangle[] triangleList, out Vector3D[] normals)
        {
            // Builds a solid of revolution about Z, with the inner circle at z 0 and the outer
            // circle at z thickness. With both radii it is a ring band; with only one radius, that
            // circle is joined to the centre at the other height.
            normals = null;

            int p, a, ip, ic, ia, ib, pt, n, i, a0;

            // One ring of thetaSubdivs vertices plus the two centre points. With both radii a
            // second ring is added. For example, thetaSubdivs 4 gives 10 vertices and 16
            // triangles.
            int outerCicleVertexCount = thetaSubdivs + 2;
            int triangleCount = thetaSubdivs * 2;
            
            // outerPtCount is the number of rings (1 or 2). It also fixes where the outer ring and
            // the two centre points sit in vertexList.
            outerPtCount = 1;
            if (innerRadius > 1e-9 && outerRadius > 1e-9)
            {
                outerCicleVertexCount += thetaSubdivs;
                triangleCount *= 2;
                outerPtCount = 2;
            }

            // calculate cos-sin lookup table
            double[] cosTab, sinTab;
            // The out arguments are given in sin, cos order, matching the parameter order of
            // ComputeUnitCircle.
            ComputeUnitCircle(thetaSubdivs, out sinTab, out cosTab);

            vertexList = new Point3D[outerCicleVertexCount];

            // The Z component of the side normal depends on how much the radius changes over the
            // height. For example, radii 1 and 3 with thickness 2 give coeff -1, so the normal at
            // angle 0 is (1, 0, -1) normalized.
            double coeff = -(outerRadius - innerRadius) / thickness;

            // The normals array has one entry per vertex, so normal indices can equal vertex
            // indices.
            if (computeNormals)
            {
                normals = new Vector3D[outerCicleVertexCount];
                for (i = 0; i < thetaSubdivs; i++)  // smooth normal found by sweep
                {
                    Vector3D n2 = new Vector3D(cosTab[i], sinTab[i], coeff);
                    n2.Normalize();
                    normals[i] = n2;
                }
            }

            // The inner ring fills indices 0 to thetaSubdivs - 1 at z 0.
            if (innerRadius > 1e-9)
                AddCircleVertices(meshNature, innerRadius, 0, thetaSubdivs, cosTab, sinTab, 0, vertexList);

            // The outer ring starts at index thetaSubdivs when both rings exist, and at 0 when
            // only the outer one does.
            if (outerRadius > 1e-9)
                AddCircleVertices(meshNature, outerRadius, thickness, thetaSubdivs, cosTab, sinTab, thetaSubdivs * (outerPtCount - 1), vertexList);

            // The second ring reuses the first ring's side normals as clones, so the two rings
            // never share Vector3D instances.
            if (computeNormals && outerPtCount == 2)
                for (i = thetaSubdivs; i < 2 * thetaSubdivs; i++)
                    normals[i] = (Vector3D)normals[i - thetaSubdivs].Clone();

            // Despite its name, this value is the index of the bottom centre vertex; the top
            // centre follows at the next index.
            totalTriangleCount = thetaSubdivs * outerPtCount;
            // For example, thetaSubdivs 4 with both rings puts the bottom centre at index 8 and
            // the top centre at index 9.
            vertexList[totalTriangleCount] = CreateVertexForNature(meshNature, 0.0, 0.0, 0.0);
            vertexList[totalTriangleCount + 1] = CreateVertexForNature(meshNature, 0.0, 0.0, thickness);

            if (computeNormals)
            {
                // The centre vertices get axial normals: -Z at the bottom, +Z at the top.
                normals[totalTriangleCount] = new Vector3D(0.0, 0.0, -1.0);
                normals[totalTriangleCount + 1] = new Vector3D(0.0, 0.0, 1.0);
            }

            // allocate triangles
            triangleList = new IndexTriangle[triangleCount];
            // ic is the next free slot in triangleList; each loop below fills two triangles per
            // subdivision.
            ic = 0;

            // For each step of the inner ring there is a side triangle and a bottom cap triangle.
            if (innerRadius > 1e-9)
            {
                for (a0 = 0; a0 < thetaSubdivs; a0++)
                {
                    // a is the following vertex on the inner ring, wrapping to 0 after the last
                    // one.
                    p = a0;

                    if (a0 + 1 < thetaSubdivs)
                        a = a0 + 1;
                    else
                        a = 0;

                    // With two rings, the side triangle's third corner is the next outer-ring
                    // vertex, wrapping to index thetaSubdivs. With one ring it is the top centre,
                    // so the triangles fan up to a tip.
                    if (outerPtCount == 2)
                    {
                        if (a0 + thetaSubdivs + 1 < thetaSubdivs * outerPtCount)
                            ip = a0 + thetaSubdivs + 1;
                        else
                            ip = thetaSubdivs;
                    }
                    else
                        ip = totalTriangleCount + 1;

                    pt = p;
                    ia = a;
                    ib = ip;

                    // The normal indices equal the vertex indices, so each corner uses its own
                    // smooth side normal.
                    triangleList[ic++] = CreateTriangle(meshNature, p, a, ip, pt, ia, ib);

                    // The cap triangle is centred on the bottom centre vertex, and all three
                    // corners use its -Z normal.
                    p = thetaSubdivs * outerPtCount;

                    if (a0 + 1 < thetaSubdivs)
                        a = a0 + 1;
                    else
                        a = 0;

                    ip = a0;

                    pt = totalTriangleCount;
                    ia = totalTriangleCount;
                    ib = totalTriangleCount;

                    // For example, with thetaSubdivs 4 and two rings, a0 0 gives the side triangle
                    // (0, 1, 5) and the cap triangle (8, 1, 0).
                    triangleList[ic++] = CreateTriangle(meshNature, p, a, ip, pt, ia, ib);
                }
            }

            // For each step of the outer ring there is a side triangle and a top cap triangle.
            if (outerRadius > 1e-9)
            {
                // The outer ring starts at astart, so a is the following outer vertex, wrapping
                // back to astart.
                int astart = (outerPtCount == 2) ? thetaSubdivs : 0;

                for (n = 0; n < thetaSubdivs; n++)
                {
                    // totalTriangleCount equals astart + thetaSubdivs, so this is the last index
                    // of the outer ring plus one.
                    if (n + astart + 1 < totalTriangleCount)
                        a = n + astart + 1;
                    else
                        a = astart;

                    // With two rings, this triangle is (inner n, outer n+1, outer n); together
                    // with the inner-ring triangle it closes each band quad. With one ring it fans
                    // from the bottom centre.
                    if (outerPtCount == 2)
                    {
                        p = n;
                        ip = n + thetaSubdivs;
                    }
                    else
                    {
                        // p is thetaSubdivs here, which equals the bottom centre index when only
                        // one ring exists.
                        p = thetaSubdivs;
                        ip = n;
                    }

                    pt = p;
                    ia = a;
                    ib = ip;

                    triangleList[ic++] = CreateTriangle(meshNature, p, a, ip, pt, ia, ib);

                    // Top cap triangles fan around the top centre vertex and use its +Z normal for
                    // all three corners.
                    p = totalTriangleCount + 1;

                    a = n + astart;

                    if (n + astart + 1 < totalTriangleCount)
                        ip = n + astart + 1;
                    else
                        ip = astart;

                    pt = totalTriangleCount + 1;
                    ia = totalTriangleCount + 1;
                    ib = totalTriangleCount + 1;

                    // For example, with thetaSubdivs 4 and two rings, n 0 gives the side triangle
                    // (0, 5, 4) and the cap triangle (9, 4, 5).
                    triangleList[ic++] = CreateTriangle(meshNature, p, a, ip, pt, ia, ib);
                }

            }
        }

        /// <summary>
        /// Samples thetaSubdivs evenly spaced angles starting at 0 and stopping before 2π. For
        /// example, 4 steps give cos 1, 0, -1, 0 and sin 0, 1, 0, -1, with small rounding error.
        /// </summary>
        static void ComputeUnitCircle(int thetaSubdivs, out double[] sin, out double[] cos)
        {
            sin = new double[thetaSubdivs];
            cos = new double[thetaSubdivs];
            // The angle advances by adding this step each time, so rounding error builds up
            // slightly along the circle.
            double t = 2 * Math.PI / thetaSubdivs;
            double theta = 0;
            for (int i = 0; i < thetaSubdivs; i++)
            {
                cos[i] = (double)Math.Cos(theta);
                sin[i] = (double)Math.Sin(theta);
                theta += t;
            }
        }

        /// <summary>
        /// Writes a ring of thetaSubdivs vertices of the given radius at height zPos, starting at
        /// outerIndex. vertexList must already have room for them.
        /// </summary>
        static void AddCircleVertices(Mesh.natureType meshNature, double radius, double zPos, int thetaSubdivs, double[] cos, double[] sin, int outerIndex, IList<Point3D> vertexList)
        {
            for (int k = 0; k < thetaSubdivs; k++)
                vertexList[outerIndex + k] = CreateVertexForNature(meshNature, cos[k] * radius, sin[k] * radius, zPos);
        }

        /// <summary>
        /// Multicolor natures use the plain IndexTriangle and SmoothTriangle types, because their
        /// colour is carried by PointRGB vertices (see CreateVertexForNature).
        /// </summary>
        internal static IndexTriangle CreateTriangleForNature(Mesh.natureType meshNature)
        {
            switch (meshNature)
            {
                case Mesh.natureType.Plain:
                case Mesh.natureType.MulticolorPlain:
                    return new IndexTriangle();
                case Mesh.natureType.ColorPlain:
                    return new ColorTriangle();
                case Mesh.natureType.RichPlain:
                    return new RichTriangle();
                case Mesh.natureType.Smooth:
                case Mesh.natureType.MulticolorSmooth:
                    return new SmoothTriangle();
                case Mesh.natureType.ColorSmooth:
                    return new ColorSmoothTriangle();
                case Mesh.natureType.RichSmooth:
                    return new RichSmoothTriangle();
                default:
                    // An unknown nature throws EyeshotException.
                    throw new EyeshotException("Unhandled case");
            }
        }

        /// <summary>
        /// Builds the nature's triangle type and sets only its three vertex indices.
        /// </summary>
        internal static IndexTriangle CreateTriangleWithVertices(Mesh.natureType meshNature, int v1, int v2, int v3)
        {
            IndexTriangle newTriangle = CreateTriangleForNature(meshNature);

            newTriangle.V1 = v1;
            newTriangle.V2 = v2;
            newTriangle.V3 = v3;

            return newTriangle;
        }

        /// <summary>
        /// Triangle constructor for the Mesh entity, Smooth, ColorSmooth and RichSmooth natures.
        /// </summary>
        /// <param name="meshNature"></param>
        /// <param name="v1"></param>
        /// <param name="v2"></param>
        /// <param name="v3"></param>
        /// <param name="n1"></param>
        /// <param name="n2"></param>
        /// <param name="n3"></param>
        /// <returns>The new triangle.</returns>
        public static IndexTriangle CreateTriangle(Mesh.natureType meshNature, int v1, int v2, int v3, int n1, int n2, int n3)
        {
            // The normal indices are stored only when the created triangle is a SmoothTriangle;
            // for other natures n1 to n3 are ignored.
            IndexTriangle newTriangle = CreateTriangleWithVertices(meshNature, v1, v2, v3);
            
            if (newTriangle is SmoothTriangle)
            {
                SmoothTriangle smoothTri = (SmoothTriangle)newTriangle;

                smoothTri.N1 = n1;
                smoothTri.N2 = n2;
                smoothTri.N3 = n3;
            }

            return newTriangle;
        }

        /// <summary>
        /// Triangle constructor for the Mesh entity, RichSmooth nature.
        /// </summary>
        /// <param name="meshNature"></param>
        /// <param name="v1"></param>
        /// <param name="v2"></param>
        /// <param name="v3"></param>
        /// <param name="n1"></param>
        /// <param name="n2"></param>
        /// <param name="n3"></param>
        /// <param name="t1"></param>
        /// <param name="t2"></param>
        /// <param name="t3"></param>
        /// <returns>The new triangle.</returns>
        public static IndexTriangle CreateTriangle(Mesh.natureType meshNature, int v1, int v2, int v3, int n1, int n2, int n3, int t1, int t2, int t3)
        {
            // RichSmoothTriangle is tested first so it also receives the texture indices t1 to t3.
            // Any other SmoothTriangle gets normals only, and plain triangles keep just their
            // vertices.
            IndexTriangle newTriangle = CreateTriangleWithVertices(meshNature, v1, v2, v3);
            
            if (newTriangle is RichSmoothTriangle)
            {
                RichSmoothTriangle richSmoothTri = (RichSmoothTriangle)newTriangle;

                richSmoothTri.N1 = n1;
                richSmoothTri.N2 = n2;
                richSmoothTri.N3 = n3;
                richSmoothTri.T1 = t1;
                richSmoothTri.T2 = t2;
                richSmoothTri.T3 = t3;
            }
            else if (newTriangle is SmoothTriangle)
            {
                SmoothTriangle smoothTri = (SmoothTriangle)newTriangle;

                smoothTri.N1 = n1;
                smoothTri.N2 = n2;
                smoothTri.N3 = n3;
            }

            return newTriangle;
        }

        /// <summary>
        /// Vertex type follows the nature: multicolor natures need PointRGB so each vertex carries
        /// a colour, and the rest use plain Point3D.
        /// </summary>
        internal static Point3D CreateVertexForNature(Mesh.natureType meshNature, double x, double y, double z)
        {
            switch (meshNature)
            {
                case Mesh.natureType.Plain:
                case Mesh.natureType.ColorPlain:
                case Mesh.natureType.RichPlain:
                case Mesh.natureType.Smooth:
                case Mesh.natureType.ColorSmooth:
                case Mesh.natureType.RichSmooth:
                    return new Point3D(x, y, z);
                // Multicolor vertices start black; any other colour must be set afterwards.
                case Mesh.natureType.MulticolorPlain:
                case Mesh.natureType.MulticolorSmooth:
                    return new PointRGB(x, y, z, Color.Black);
                // An unknown nature gives null rather than throwing, unlike
                // CreateTriangleForNature.
                default:
                    return null;
            }
        }

    }
}
