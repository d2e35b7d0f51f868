/*
 * Triangulates a polygon with holes by ear clipping, then improves the result with Delaunay edge
 * flips. The constructors turn the outer loop and each hole into ContourNode arrays with running
 * ids and snap them to a SpatialGrid's integer coordinates. They then splice every hole into one
 * ring, VertexRing, through a bridge from the hole's rightmost vertex to a ring vertex it can see,
 * taking holes in order of decreasing rightmost x. Triangulate or GetTriangles then clips convex
 * ears off that ring, removing nodes as it goes, and hands the index triangles to flipEdge.
 * triPointsCount, fixed while the ring is built, sizes the vertex array that node ids index, and
 * the XML methods save loops in a form the file-name constructor reads back.
 */
using System;
using System.Collections.Generic;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using System.Xml;
using System.Drawing;
using devDept.Eyeshot.Fem.Element3D;
using HiddenLinesView;

namespace devDept.Eyeshot.Triangulation
{
    /// <summary>
    /// State moves one way: a constructor fills holesEx, VertexRing and triPointsCount, and a
    /// single call to Triangulate, GetTriangles(out) or GetTriangles(Point2D[]) then consumes the
    /// ring.
    /// </summary>
    [Obsolete("EarClipping class is deprecated, please use UtilityEx.Triangulate() method instead.")]
    public class EarClipping
    {
        /// <summary>
        /// Single ring of the outer loop with all holes spliced in, walked as a circle through
        /// Utility.CircularNext and CircularPrevious. A vertex at a bridge occurs twice under the
        /// same id, and GetTriangles removes nodes from it as ears are cut.
        /// </summary>
        internal LinkedList<ContourNode> VertexRing;

        /// <summary>
        /// One entry per hole, sorted by HoleComparer so the hole whose rightmost vertex has the
        /// largest grid x is bridged first; it stays null when there are no holes.
        /// </summary>
        private HoleBridge[] holesEx;

        /// <summary>
        /// Length of the vertex array that triangle indices refer to: the number of distinct ids
        /// when ids are assigned here, otherwise the largest caller id plus one.
        /// </summary>
        private int triPointsCount;

        public EarClipping(IList<Point2D> outerLoop, IList<IList<Point2D>> innerLoops, bool checkDir)
        {
            if (outerLoop == null)
                throw new System.ArgumentException(ResourceStrings.GetString(-510395738), ResourceStrings.GetString(-510395728));
            // The last element of every loop is never copied into the ring, so four points is the
            // smallest accepted count and gives a ring of at most three vertices.
            if (outerLoop.Count <= 3) throw new System.ArgumentException(ResourceStrings.GetString(-510395769), ResourceStrings.GetString(-510395670));

            if (checkDir)
                Utility.CheckDir(outerLoop, innerLoops);

            ContourNode[] points;
            ContourNode[][] holes;
            // Ids run from 0 across the outer loop and continue through each hole in order; with
            // canAddTriangulationNode false they are later renumbered.
            triangulation_convertTo(outerLoop, innerLoops, out points, out holes);

            Triangulation(points, holes, false);
        }

        /// <summary>
        /// Builds nodes straight from integer points and uses the grid supplied by the caller, so
        /// the bounding-box and snapping pass of vBitmap_find is not run.
        /// </summary>
        internal EarClipping(List<ClipperLib.IntPoint> outerLoop, List<List<ClipperLib.IntPoint>> innerLoops, SpatialGrid vBitmap)
        {
            int ih, il, ip;

            // conversion of ClipperLib.IntPoint into ContourNode
            int indCounter = 0;
            ContourNode[][] tnHoles;
            ContourNode[] tnPoints = new ContourNode[outerLoop.Count];
            // Outer points take ids 0 to n-1 and hole points continue from n, as in
            // triangulation_convertTo.
            for (il = 0; il < outerLoop.Count; il++)
                tnPoints[il] = new ContourNode(indCounter++, outerLoop[il].X, outerLoop[il].Y, vBitmap);

            // A null or empty hole list gives null, which sends Triangulation down its no-hole
            // path.
            if (innerLoops != null && innerLoops.Count > 0)
            {
                tnHoles = new ContourNode[innerLoops.Count][];
                for (ih = 0; ih < innerLoops.Count; ih++)
                {
                    tnHoles[ih] = new ContourNode[innerLoops[ih].Count];
                    for (ip = 0; ip < innerLoops[ih].Count; ip++)
                        tnHoles[ih][ip] = new ContourNode(indCounter++, innerLoops[ih][ip].X, innerLoops[ih][ip].Y, vBitmap);
                }
            }
            else
                tnHoles = null;

            Triangulation(tnPoints, tnHoles, false, vBitmap);
        }

        /// <summary>
        /// Takes the caller's nodes as they are; with canAddTriangulationNode set, their ids are
        /// kept and decide the vertex array layout.
        /// </summary>
        internal EarClipping(IList<ContourNode> points, IList<IList<ContourNode>> holes, bool canAddTriangulationNode)
        {
            Triangulation(points, holes, canAddTriangulationNode);
        }

        /// <summary>
        /// Rebuilds a polygon saved by WriteXML and triangulates it without an orientation check.
        /// </summary>
        public EarClipping(string fileName)
        {
            Point2D[] outerLoop;
            Point2D[][] innerLoops;

            triangulation_convertFrom(fileName, out outerLoop, out innerLoops);

            ContourNode[] points;
            ContourNode[][] holes;
            triangulation_convertTo(outerLoop, innerLoops, out points, out holes);

            Triangulation(points, holes, false);
        }

        #region Conversion between input and internal data format

        /// <summary>
        /// Each ContourNode gets a running id: an outer loop of 5 points and one hole of 4 give ids
        /// 0 to 4 and 5 to 8.
        /// </summary>
        private static void triangulation_convertTo(IList<Point2D> outerLoop, IList<IList<Point2D>> innerLoops, out ContourNode[] points, out ContourNode[][] holes)
        {
            int indCounter = 0;
            points = new ContourNode[outerLoop.Count];
            for (int i = 0, cnt = outerLoop.Count; i < cnt; i++)
                points[i] = new ContourNode(indCounter++, outerLoop[i]);

            if (innerLoops != null && innerLoops.Count > 0)
            {
                holes = new ContourNode[innerLoops.Count][];
                for (int j = 0, cnt = innerLoops.Count; j < cnt; j++)
                {
                    holes[j] = new ContourNode[innerLoops[j].Count];
                    for (int k = 0, cnt2 = innerLoops[j].Count; k < cnt2; k++)
                        holes[j][k] = new ContourNode(indCounter++, innerLoops[j][k]);
                }
            }
            else
                holes = null;
        }

        #endregion

        /// <summary>
        /// Sizes a grid from the nodes and snaps them into it before the ring is built.
        /// </summary>
        private void Triangulation(IList<ContourNode> points, IList<IList<ContourNode>> holes, bool canAddTriangulationNode)
        {
            var vBitmap = vBitmap_find(points, holes);

            Triangulation(points, holes, canAddTriangulationNode, vBitmap);
        }

        /// <summary>
        /// Records for each hole the index and node of its rightmost vertex, sorts those records
        /// and builds VertexRing; holesEx must be filled before triPoints_generate reads it.
        /// </summary>
        private void Triangulation(IList<ContourNode> points, IList<IList<ContourNode>> holes, bool canAddTriangulationNode, SpatialGrid vBitmap)
        {
            if (holes != null && holes.Count > 0)
            {
                holesEx = new HoleBridge[holes.Count];
                ContourNode tmpWithHoleEx;
                for (int h = 0; h < holes.Count; h++)
                {
                    int rightMostPointOfHole = rightMostPointOfHole_get(holes[h], out tmpWithHoleEx);
                    holesEx[h] = new HoleBridge(rightMostPointOfHole, h, tmpWithHoleEx);
                }

                HoleComparer sorter = new HoleComparer();
                // A hole bridged earlier becomes part of the ring, so later holes search it as
                // well as the outer loop when looking for their bridge.
                Array.Sort(holesEx, sorter);
            }

            VertexRing = triPoints_generate(points, holes, canAddTriangulationNode, vBitmap);
        }

        /// <summary>
        /// The grid's extent comes from the outer loop alone; hole nodes are snapped into that same
        /// grid afterwards.
        /// </summary>
        private SpatialGrid vBitmap_find(IList<ContourNode> points, IList<IList<ContourNode>> holes)
        {
            Point2D min = Point2D.MaxValue;
            Point2D max = Point2D.MinValue;

            Utility.UpdateMinMax(new Identity(), points, points.Count, min, max);

            SpatialGrid vBitmap = new SpatialGrid(524288, min, max);

            triPoints_build(vBitmap, points);

            if (holes != null)
            {
                for (int h = 0; h < holes.Count; h++)
                    triPoints_build(vBitmap, holes[h]);
            }
            return vBitmap;
        }

        /// <summary>
        /// Stores each node's grid coordinates in its x and y fields; every later geometric test
        /// uses these rather than the original point p. The return value is always true.
        /// </summary>
        private bool triPoints_build(SpatialGrid vBitmap, IList<ContourNode> points)
        {
            bool returnValue = true;
            for (int i = 0; i < points.Count; i++)
            {
                ContourNode tp = points[i];
                vBitmap.GetImmutablePoint(tp.p.X, tp.p.Y, out tp.x, out tp.y);
            }
            return returnValue;
        }

        /// <summary>
        /// Builds the outer ring, then for each hole in holesEx order finds a ring vertex the
        /// hole's rightmost vertex can see and splices the hole in after it, closing with copies of
        /// both bridge ends.
        /// </summary>
        private LinkedList<ContourNode> triPoints_generate(IList<ContourNode> points, IList<IList<ContourNode>> holes, bool canAddTriangulationNode, SpatialGrid vBitmap)
        {
            VertexRing = new LinkedList<ContourNode>();

            // When ids are assigned here, each outer node's id is overwritten with its ring
            // position, so ids stay dense from 0; these are the caller's node objects, not copies.
            if (!canAddTriangulationNode)
            {
                // The last element is never added, and a point equal to its successor is skipped,
                // so of consecutive equal points only the one before a different successor is
                // kept.
                for (int i = 0; i < points.Count - 1; i++)
                {
                    if (!ContourNode.Equals(points[i], points[i + 1]))
                    {
                        ContourNode tn = points[i];
                        tn.id = VertexRing.Count;
                        VertexRing.AddLast(tn);
                    }
                }
                triPointsCount = VertexRing.Count;
            }
            else
            {
                // Here ids are left as given, so the caller's numbering decides the vertex array.
                for (int i = 0, cnt = points.Count; i < cnt - 1; i++)
                {
                    if (!ContourNode.Equals(points[i], points[i + 1]))
                    {
                        ContourNode tn = points[i];
                        VertexRing.AddLast(tn);
                    }
                }
            }

            System.Drawing.Point gridMax = vBitmap.GetMax();
            System.Drawing.Point gridMin = vBitmap.GetMin();
            // cLen is the diagonal of the grid extent; a thousandth of it is the tolerance passed
            // to the segment intersection below.
            double cLen = new Size2D(gridMax.X - gridMin.X, gridMax.Y - gridMin.Y).Diagonal;

            if (holes != null)
            {
                // Holes indexed by their original number, read through HoleBridge.index because
                // holesEx is in sorted order.
                List<IList<ContourNode>> holesTmp = new List<IList<ContourNode>>(holes.Count);
                for (int j = 0; j < holes.Count; j++)
                    holesTmp.Add(holes[j]);

                // Best bridge candidate and ray hit point found for the current hole.
                LinkedListNode<ContourNode> mostRightPoint = null;
                Point2D outIntersectionPoint = null;

                for (int h = 0; h < holes.Count; h++)
                {
                    int currentHoleStartIndex = holesEx[h].start;
                    int currentHoleIndex = holesEx[h].index;

                    ContourNode mostRightPointInHole = holesEx[h].mostRHoleP;
                    // The ray starts at the hole's rightmost vertex in grid coordinates and runs
                    // horizontally to the grid's maximum X at the same height; yHole holds the x
                    // coordinate and xHole the y coordinate.
                    double yHole = mostRightPointInHole.x;
                    double xHole = mostRightPointInHole.y;
                    Segment2D holeEdge = new Segment2D(yHole, xHole, vBitmap.GetMax().X, xHole);

                    Segment2D polEdge;
                    Point2D intersectionPoint;
                    double minDistFromIntPoint = double.MaxValue;
                    double tmpDist;
                    LinkedListNode<ContourNode> tmpNode;
                    // The ring is scanned backwards from Last; each step looks at the edge from
                    // the node to its circular successor and keeps the candidate with the smallest
                    // positive horizontal distance from the hole vertex.
                    LinkedListNode<ContourNode> currentNode = VertexRing.Last;

                    while (currentNode != null)
                    {
                        ContourNode currentPoint = currentNode.Value;
                        ContourNode nextPoint = Utility.CircularNext(currentNode).Value;
                        polEdge = new Segment2D((double)currentPoint.x, (double)currentPoint.y, (double)nextPoint.x, (double)nextPoint.y);

                        tmpDist = double.MaxValue;
                        tmpNode = null;
                        intersectionPoint = null;
                        bool vertexOnRay = false;

                        // First case: the ring vertex itself lies on the ray, at the same grid y
                        // and strictly right of the hole vertex.
                        bool overlappingEdges = currentPoint.y == mostRightPointInHole.y;
                        double dX = currentPoint.x - mostRightPointInHole.x;

                        if (dX > 0 && overlappingEdges)
                        {
                            // A vertex reached by an earlier bridge occurs more than once under
                            // one id; all copies are gathered in ring order to pick the copy whose
                            // edge faces the ray.
                            LinkedListNode<ContourNode> localNode = VertexRing.First;
                            List<LinkedListNode<ContourNode>> localList = new List<LinkedListNode<ContourNode>>();
                            while (localNode != null)
                            {
                                if (localNode.Value.id == currentNode.Value.id)
                                    localList.Add(localNode);

                                localNode = localNode.Next;
                            }

                            if (localList.Count >= 1)
                            {
                                bool currentEdgeIsInside = true;
                                // With several copies, the scanned copy is accepted if its edge
                                // rises or runs level at or above the ray, unless an earlier copy
                                // in ring order already rises; otherwise odd positions in the copy
                                // list are accepted and even ones rejected.
                                if (localList.Count > 1)
                                {
                                    currentEdgeIsInside = false;
                                    ContourNode tmpNext = Utility.CircularNext(currentNode).Value;
                                    for (int j = 0; j < localList.Count; j++)
                                    {
                                        if ((object)localList[j] == (object)currentNode)
                                        {
                                            if (currentNode.Value.y < tmpNext.y ||
                                                (currentNode.Value.y == tmpNext.y && mostRightPointInHole.y <= currentNode.Value.y)
                                                )
                                            {
                                                currentEdgeIsInside = true;
                                                for (int j2 = j - 1; j2 >= 0; j2--)
                                                {
                                                    tmpNext = Utility.CircularNext(localList[j2]).Value;
                                                    if (localList[j2].Value.y < tmpNext.y)
                                                        currentEdgeIsInside = false;
                                                }
                                            }
                                            else
                                            {
                                                if (j % 2 == 1) currentEdgeIsInside = true;
                                                else currentEdgeIsInside = false;
                                            }
                                            break;
                                        }
                                    }
                                }

                                // An accepted vertex is both the hit point and the candidate, at
                                // distance dX.
                                if (currentEdgeIsInside)
                                {
                                    tmpDist = dX;
                                    tmpNode = currentNode;
                                    intersectionPoint = new Point2D((double)currentNode.Value.x, (double)currentNode.Value.y);
                                    vertexOnRay = true;
                                }
                            }
                        }
                        // Second case: the edge crosses the ray strictly upward, from below the
                        // hole vertex's y to above it; falling edges and edges only touching the
                        // ray are not tested here.
                        if (!vertexOnRay && currentPoint.y < mostRightPointInHole.y && nextPoint.y > mostRightPointInHole.y)
                        {
                            segmentIntersectionType intersIntSegType = Segment2D.Intersection(holeEdge, polEdge, out intersectionPoint, out Point2D iResult2, cLen * 1E-3);
                            if (intersIntSegType == segmentIntersectionType.Coincident || intersIntSegType == segmentIntersectionType.Intersection)
                            {
                                dX = intersectionPoint.X - mostRightPointInHole.x;
                                // Only hits right of the hole vertex count. The candidate is the
                                // endpoint with the larger x, or the lower one on a vertical edge:
                                // an edge from (8,2) to (6,6) with hole vertex (3,4) is hit at x
                                // 7, giving distance 4 and candidate (8,2).
                                if (dX > 0)
                                {
                                    tmpDist = dX;
                                    LinkedListNode<ContourNode> next = Utility.CircularNext(currentNode);
                                    if (currentNode.Value.x == next.Value.x)
                                        tmpNode = currentNode.Value.y < next.Value.y ? currentNode : next;
                                    else
                                        tmpNode = currentNode.Value.x > next.Value.x ? currentNode : next;
                                }
                            }
                        }

                        // Strict less-than keeps the first candidate met at a tied distance,
                        // which, since the scan runs backwards, is the one nearer the end of the
                        // ring.
                        if (tmpDist < minDistFromIntPoint)
                        {
                            minDistFromIntPoint = tmpDist;
                            mostRightPoint = tmpNode;
                            outIntersectionPoint = intersectionPoint;
                        }

                        currentNode = currentNode.Previous;
                    }

                    // Refreshes the ear flags, which are set on clockwise or straight turns, so
                    // those nodes can be tested for blocking the bridge.
                    triPoints_convexityCheck();

                    // Flagged nodes inside the triangle of hole vertex, ray hit point and
                    // candidate could block the straight bridge; they are keyed by their angle
                    // from the ray, and the smallest key becomes the bridge vertex.
                    SortedList<double, LinkedListNode<ContourNode>> visiblePoints = new SortedList<double, LinkedListNode<ContourNode>>();

                    for (LinkedListNode<ContourNode> node = VertexRing.First; node != null; node = node.Next)
                    {
                        if (node.Value.ear)
                        {
                            if (outIntersectionPoint == null)
                                throw new EyeshotException(ResourceStrings.GetString(-510395663));

                            // a points from the hole vertex to the node and b along the ray; a =
                            // (1,1) and b = (5,0) give cross -5, dot 5 and an unsigned angle of
                            // pi/4.
                            double[] a = new double[] { node.Value.x - mostRightPointInHole.x, node.Value.y - mostRightPointInHole.y };
                            double[] b = new double[] { outIntersectionPoint.X - mostRightPointInHole.x, 0 };
                            double crossProduct = a[0] * b[1] - a[1] * b[0];
                            double dotProduct = (a[0] * b[0] + a[1] * b[1]);
                            double angle = Math.Abs(Math.Atan2(crossProduct, dotProduct));

                            if (Utility.PointInTriangle((double)node.Value.x, (double)node.Value.y, (double)mostRightPointInHole.x, (double)mostRightPointInHole.y, outIntersectionPoint.X, outIntersectionPoint.Y, (double)mostRightPoint.Value.x, (double)mostRightPoint.Value.y))
                            {
                                // At an equal angle the node nearer the hole vertex replaces the
                                // stored one, since both lie on the same line from the hole
                                // vertex.
                                if (visiblePoints.ContainsKey(angle))
                                {
                                    double prevDist = ContourNode.GetDistance(mostRightPointInHole, node.Value), currDist;
                                    currDist = ContourNode.GetDistance(mostRightPointInHole, visiblePoints[angle].Value);
                                    if (prevDist < currDist)
                                    {
                                        visiblePoints.Remove(angle);
                                        visiblePoints.Add(angle, node);
                                    }
                                }
                                else
                                    visiblePoints.Add(angle, node);
                            }
                        }
                    }
                    // With no blocking node the candidate from the ray scan stays the bridge
                    // vertex.
                    if (visiblePoints.Count > 0)
                        mostRightPoint = visiblePoints.Values[0];

                    if (mostRightPoint == null)
                        throw new EyeshotException(ResourceStrings.GetString(-510395663));

                    // The hole's vertices are inserted after the bridge vertex, starting at the
                    // hole's rightmost vertex.
                    currentNode = mostRightPoint;

                    LinkedListNode<ContourNode> holeStart = currentNode;

                    IList<ContourNode> holePoints = holesTmp[currentHoleIndex];
                    int localTriPointsCount = 0;
                    // The hole's last element is skipped and indices wrap by Count-1: with 5
                    // elements and start 2 the order is 2, 3, 4, 1, so index 0 is never visited.
                    for (int hr = 0, cnt2 = holePoints.Count - 1; hr < cnt2; hr++)
                    {
                        int q2 = currentHoleStartIndex + hr;
                        if (q2 > holePoints.Count - 1)
                            q2 = q2 - (holePoints.Count - 1);
                        ContourNode tn = holePoints[q2];
                        // A hole vertex equal to the node just before it is not added, which keeps
                        // zero-length edges out of the ring.
                        if (!ContourNode.Equals(currentNode.Value, tn))
                        {
                            if (canAddTriangulationNode)
                            {
                                VertexRing.AddAfter(currentNode, tn);
                            }
                            else
                            {
                                // When ids are assigned here, hole nodes are copied under new ids
                                // counting up from triPointsCount, so the caller's hole nodes keep
                                // their own ids.
                                ContourNode tnN = new ContourNode(triPointsCount + localTriPointsCount, tn);
                                VertexRing.AddAfter(currentNode, tnN);
                            }
                            currentNode = currentNode.Next;
                            localTriPointsCount++;
                        }
                    }

                    // The hole's rightmost vertex is appended again to close the hole; when ids
                    // are assigned here it takes triPointsCount, the id the first inserted hole
                    // node gets when it is added.
                    if (canAddTriangulationNode)
                    {
                        VertexRing.AddAfter(currentNode, new ContourNode(mostRightPointInHole.id, mostRightPointInHole));
                    }
                    else
                    {
                        VertexRing.AddAfter(currentNode, new ContourNode(triPointsCount, mostRightPointInHole));
                    }

                    currentNode = currentNode.Next;
                    // A copy of the bridge vertex under its own id closes the bridge, so the ring
                    // runs bridge, hole loop, rightmost hole vertex again, bridge again, then on
                    // along the outer ring.
                    VertexRing.AddAfter(currentNode, new ContourNode(holeStart.Value.id, holeStart.Value));

                    // The counter grows by the number of hole nodes inserted: outer ids 0 to 3
                    // give 4, and a hole adding three nodes uses ids 4, 5 and 6 and raises the
                    // count to 7.
                    if (!canAddTriangulationNode)
                    {
                        if (triPointsCount < holeStart.Value.id)
                            triPointsCount = holeStart.Value.id;

                        if (triPointsCount < triPointsCount + localTriPointsCount)
                            triPointsCount = triPointsCount + localTriPointsCount;
                    }
                }
            }
            // With caller ids the vertex array must reach the largest id present, so the count is
            // that maximum plus one; ids 0, 2 and 7 give 8.
            if (canAddTriangulationNode)
            {
                triPointsCount = 0;
                foreach (ContourNode tn in VertexRing)
                {
                    if (tn.id > triPointsCount)
                        triPointsCount = tn.id;
                }
                triPointsCount++;
            }

            return VertexRing;
        }


        /// <summary>
        /// Ear clipping over VertexRing, which it consumes by removing every clipped node, so
        /// vertices must be read from the ring before this call. points is used only by flipEdge,
        /// indexed by node id.
        /// </summary>
        internal IndexTriangle[] GetTriangles(Point2D[] points)
        {
            if (VertexRing.Count == 0)
                return new IndexTriangle[0];

            // Clipping is tried only at nodes whose ear flag is false, that is whose turn is
            // positive beyond the epsilon.
            triPoints_convexityCheck();

            LinkedListNode<ContourNode> triPointCurrentNode;

            List<IndexTriangle> triPointsFormated = new List<IndexTriangle>(VertexRing.Count);

            triPointCurrentNode = VertexRing.First;

            int pIndex = 0;
            int old;
            bool earExist;
            LinkedListNode<ContourNode> testPoint;
            int lTmp, cTmp, nTmp;

            do
            {
                /** ear conditions **/
                if (triPointCurrentNode.Value.ear == false)
                {
                    ContourNode tmpBefore = Utility.CircularPrevious(triPointCurrentNode).Value;
                    ContourNode tmpThis = triPointCurrentNode.Value;
                    ContourNode tmpNext = Utility.CircularNext(triPointCurrentNode).Value;

                    // The candidate triangle is previous, this, next. Any other ring node inside
                    // it, boundary included, blocks the clip; nodes are compared by id, so bridge
                    // copies of the three corners never block.
                    testPoint = VertexRing.First;
                    earExist = false;
                    do
                    {
                        if (testPoint.Value.id != tmpBefore.id &&
                            testPoint.Value.id != tmpThis.id &&
                            testPoint.Value.id != tmpNext.id &&
                            PointInTriangle_compute(testPoint.Value.x, testPoint.Value.y,
                                tmpBefore.x, tmpBefore.y,
                                tmpThis.x, tmpThis.y,
                                tmpNext.x, tmpNext.y))
                        { earExist = true; break; }
                        testPoint = testPoint.Next;
                    } while (testPoint != null);

                    if (!earExist)
                    {
                        lTmp = tmpThis.id;
                        cTmp = tmpNext.id;
                        nTmp = tmpBefore.id;

                        // The triangle is stored as this, next, previous, a rotation of ring order
                        // that keeps its orientation; corners sharing an id produce no triangle,
                        // but the node is still removed.
                        if (lTmp != cTmp && cTmp != nTmp && lTmp != nTmp)
                            triPointsFormated.Add(new IndexTriangle(lTmp, cTmp, nTmp));

                        // A clip resets the count of steps without progress.
                        pIndex = 0;

                        LinkedListNode<ContourNode> prev = Utility.CircularPrevious(triPointCurrentNode);
                        VertexRing.Remove(triPointCurrentNode);

                        // The walk resumes from the previous node, and only the two nodes beside
                        // the removed one get new ear flags, since only their neighbours changed.
                        triPointCurrentNode = prev;

                        triPoints_setTriangulationEarWithAnglesSign(triPointCurrentNode);
                        triPoints_setTriangulationEarWithAnglesSign(Utility.CircularNext(triPointCurrentNode));
                    }
                }

                // The loop ends once the ring is down to three nodes or after more than twice the
                // ring size of steps with no clip; in the second case the nodes left yield no
                // triangles.
                triPointCurrentNode = Utility.CircularNext(triPointCurrentNode);
                old = pIndex;
                pIndex = old + 1;
            } while (old <= VertexRing.Count * 2 && VertexRing.Count > 3);

            //last 3 points, no more ear removal possible...
            if (VertexRing.Count == 3)
                triPointsFormated.Add(new IndexTriangle(VertexRing.First.Value.id, VertexRing.First.Next.Value.id, VertexRing.Last.Value.id));

            // The three nodes left form the last triangle, taken in ring order.
            IndexTriangle[] triangles = triPointsFormated.ToArray();
            // Edge flips change the triangles' vertex indices in place.
            flipEdge(points, triangles);
            return triangles;
        }

        /// <summary>
        /// Fills the vertex array by id from the full ring before GetTriangles removes nodes;
        /// copies sharing an id write the same slot, and ids absent from the ring leave null
        /// entries. A second call finds the ring already clipped.
        /// </summary>
        public void Triangulate(out Point2D[] ecVertices, out IndexTriangle[] ecTriangles)
        {
            ecVertices = new Point2D[triPointsCount];

            foreach (ContourNode tpn in VertexRing)
                ecVertices[tpn.id] = tpn.p;

            ecTriangles = GetTriangles(ecVertices);
        }

        /// <summary>
        /// Builds the shared-edge lists, then sweeps every edge again and again, flipping each edge
        /// with two triangles that fails the opposite-angle test, until a whole sweep flips
        /// nothing.
        /// </summary>
        private void flipEdge(Point2D[] points, IndexTriangle[] ecTriangles)
        {
            LinkedListNode<SharedEdge> current;
            int mum;
            int dad;
            int v2;
            bool allEdgesAreDelaunay;
            int v1;
            LinkedList<SharedEdge>[] sharedEdgesList;

            Utility.GetEdgesWithoutDuplicates(ecTriangles, points.Length, out sharedEdgesList);

            allEdgesAreDelaunay = false;

            while (!allEdgesAreDelaunay)
            {
                allEdgesAreDelaunay = true;

                for (v1 = 0; v1 < sharedEdgesList.Length; v1++)
                {
                    current = sharedEdgesList[v1].First;
                    int v1i = v1;
                    while (current != null)
                    {
                        {
                            mum = current.Value.Mum;
                            dad = current.Value.Dad;
                            v2 = current.Value.V2;
                            // Mum and Dad are the two triangles on the edge v1i to V2; Dad is -1
                            // for an edge with only one triangle, and such an edge is never
                            // flipped.
                            if (dad != -1)
                            {
                                int thirdVertexMum;
                                int thirdVertexDad;

                                thirdVertexMum = ecTriangles[mum].GetThirdVertex(v1i, v2);
                                thirdVertexDad = ecTriangles[dad].GetThirdVertex(v1i, v2);

                                if (!IsTriangulationDelaunayCondition(v1i, v2, thirdVertexMum, thirdVertexDad, points))
                                {
                                    flipEdgeClockWise(ecTriangles[mum], ecTriangles[dad], v1i, v2, thirdVertexMum, thirdVertexDad, sharedEdgesList);

                                    allEdgesAreDelaunay = false;
                                }
                            }
                        }
                        current = current.Next;
                    }
                }
            }
        }

        /// <summary>
        /// Returns false as soon as one list holds two entries with the same V2, meaning the same
        /// edge twice; null lists are skipped and every pair in a list is compared.
        /// </summary>
        private bool isSharedEdgeEqualsToOtherEdgeV2<T>(LinkedList<T>[] sharedEdgesList) where T : SharedEdge
        {
            int i;
            LinkedListNode<T> onOutputList;
            LinkedListNode<T> currentOnOutputList;
            bool returnValue = true;
            int cnt = sharedEdgesList.Length;
            for (i = 0; i < cnt; i++)
            {
                if (sharedEdgesList[i] != null)
                {
                    currentOnOutputList = sharedEdgesList[i].First;
                    while ((currentOnOutputList != null))
                    {
                        onOutputList = sharedEdgesList[i].First;
                        while ((onOutputList != null))
                        {
                            if ((object)onOutputList != (object)currentOnOutputList && onOutputList.Value.V2 == currentOnOutputList.Value.V2)
                            {
                                return false;
                            }
                            onOutputList = onOutputList.Next;
                        }
                        currentOnOutputList = currentOnOutputList.Next;
                    }
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Linear search for an entry whose V2 is v2.
        /// </summary>
        private bool isVertexContainedInSharedEdgeList<T>(LinkedList<T> edgeList, int v2) where T : SharedEdge
        {
            for (LinkedListNode<T> current = edgeList.First; current != null; current = current.Next)
            {
                if (current.Value.V2 == v2) return true;
            }
            return false;
        }

        /// <summary>
        /// Turns the diagonal of the quadrilateral ev1, thirdVertexMum, ev2, thirdVertexDad: mum
        /// takes thirdVertexDad in place of ev2 and dad takes thirdVertexMum in place of ev1, each
        /// keeping its array slot. The old edge entry is removed and a new one between the two
        /// third vertices, with the same two triangles, is filed under the smaller index.
        /// </summary>
        private void flipEdgeClockWise(IndexTriangle mumOldTri, IndexTriangle dadOldTri, int ev1, int ev2, int thirdVertexMum, int thirdVertexDad, LinkedList<SharedEdge>[] allEdgesList)
        {
            SharedEdge oppositeEdge;
            SharedEdge newOwnedEdge;
            int newEv1, newEv2;

            mumOldTri.ReplaceVertexIndex(ev2, thirdVertexDad);
            dadOldTri.ReplaceVertexIndex(ev1, thirdVertexMum);

            Utility.GetMinMax(thirdVertexMum, thirdVertexDad, out newEv1, out newEv2);

            oppositeEdge = Utility.RemoveEdge(ev1, ev2, allEdgesList);

            if (allEdgesList[newEv1] == null)
                allEdgesList[newEv1] = new LinkedList<SharedEdge>();

            newOwnedEdge = new SharedEdge();
            newOwnedEdge.V2 = newEv2;
            newOwnedEdge.Mum = oppositeEdge.Mum;
            newOwnedEdge.Dad = oppositeEdge.Dad;
            allEdgesList[newEv1].AddLast(new LinkedListNode<SharedEdge>(newOwnedEdge));

            // After the flip the edge thirdVertexMum to ev2 lies in dad and thirdVertexDad to ev1
            // lies in mum, so their triangle references move across; the other two outer edges
            // keep theirs.
            updateOppositeEdge(thirdVertexMum, ev2, oppositeEdge.Mum, oppositeEdge.Dad, newOwnedEdge.Dad, allEdgesList);
            updateOppositeEdge(thirdVertexDad, ev1, oppositeEdge.Mum, oppositeEdge.Dad, newOwnedEdge.Mum, allEdgesList);
        }

        /// <summary>
        /// Finds the edge v1 to v2 and replaces whichever triangle slot names one of the flipped
        /// triangles with newOpposite, checking the Mum slot first.
        /// </summary>
        private void updateOppositeEdge(int v1, int v2, int mum, int dad, int newOpposite, LinkedList<SharedEdge>[] allEdgesList)
        {
            int min, max;
            SharedEdge oe;

            Utility.GetMinMax(v1, v2, out min, out max);

            oe = Utility.GetEdge(min, max, allEdgesList);

            if (oe.Mum == mum || oe.Mum == dad)
                oe.Mum = newOpposite;
            else
                oe.Dad = newOpposite;
        }

        /// <summary>
        /// The edge v1 to v2 is kept when the angles at vm and vd sum to at most pi, within the
        /// tolerance given to Utility.AreEqual; angles of 100 and 90 degrees sum past pi, so that
        /// edge is flipped.
        /// </summary>
        private bool IsTriangulationDelaunayCondition(int v1, int v2, int vm, int vd, Point2D[] points)
        {
            double sum = angle_compute(v1, vm, v2, points) + angle_compute(v1, vd, v2, points);

            return sum < Math.PI || Utility.AreEqual(sum, Math.PI, 2 * Math.PI);
        }

        /// <summary>
        /// Angle at vertex between the normalized directions towards v1 and v2.
        /// </summary>
        private double angle_compute(int v1, int vertex, int v2, Point2D[] points)
        {
            Vector2D a = Vector2D.Subtract(points[v1], points[vertex]);
            Vector2D b = Vector2D.Subtract(points[v2], points[vertex]);

            a.Normalize();
            b.Normalize();

            return Vector2D.AngleBetween(a, b);
        }

        /// <summary>
        /// Discards the vertex array; like Triangulate it consumes the ring.
        /// </summary>
        internal void GetTriangles(out IndexTriangle[] triangles)
        {
            Point2D[] vertices;
            Triangulate(out vertices, out triangles);
        }

        /// <summary>
        /// Builds a Mesh whose vertex slots are indexed by node id and whose triangles come from
        /// GetTriangles, so it consumes the ring.
        /// </summary>
        public Mesh Triangulate(Mesh.natureType meshNature)
        {
            Mesh mesh = new Mesh();
            mesh.Vertices = new Point3D[triPointsCount];

            // The original point objects are stored, rather than rebuilt from X and Y, for the
            // multicolor natures or when the first ring point is a FemNode; only the first node
            // decides.
            bool keepPoints = meshNature == Mesh.natureType.MulticolorPlain ||
                              meshNature == Mesh.natureType.MulticolorSmooth ||
                              VertexRing.First.Value.p is FemNode;

            if (keepPoints)
            {
                foreach (ContourNode tn in VertexRing)
                    mesh.Vertices[tn.id] = (Point3D)tn.p;
            }
            else
            {
                foreach (ContourNode tn in VertexRing)
                    mesh.Vertices[tn.id] = new Point3D(tn.p.X, tn.p.Y);
            }

            // The Point3D array is passed as Point2D[] through array covariance, so the flips read
            // the mesh's own vertices.
            Point2D[] vertices = mesh.Vertices;
            IndexTriangle[] triangles = GetTriangles(vertices);
            mesh._triangles = new IndexTriangle[triangles.Length];
            for (int i = 0; i < triangles.Length; i++)
            {
                IndexTriangle tri = triangles[i];
                // Each triangle is recreated in the type that matches the requested nature.
                mesh.Triangles[i] = UtilityEx.CreateTriangleWithVertices(meshNature, tri.V1, tri.V2, tri.V3);
            }
            return mesh;
        }

        /// <summary>
        /// Barycentric test: u and v are the weights along A to C and A to B, and the point is
        /// inside when both are non-negative and sum to at most 1, so points on an edge count.
        /// A(0,0), B(0,2), C(2,0) and point (0.5,0.5) give u = v = 0.25, inside.
        /// </summary>
        private static bool PointInTriangle_compute(double pointX, double pointY, double vertexA_X, double vertexA_Y, double vertexB_X, double vertexB_Y, double vertexC_X, double vertexC_Y)
        {
            {
                double[] v0 = new double[] { vertexC_X - vertexA_X, vertexC_Y - vertexA_Y };
                double[] v1 = new double[] { vertexB_X - vertexA_X, vertexB_Y - vertexA_Y };
                double[] v2 = new double[] { pointX - vertexA_X, pointY - vertexA_Y };

                double dot00 = v0[0] * v0[0] + v0[1] * v0[1];
                double dot01 = v0[0] * v1[0] + v0[1] * v1[1];
                double dot02 = v0[0] * v2[0] + v0[1] * v2[1];
                double dot11 = v1[0] * v1[0] + v1[1] * v1[1];
                double dot12 = v1[0] * v2[0] + v1[1] * v2[1];
                double invDenom = 1.0 / (dot00 * dot11 - dot01 * dot01);
                double u = (dot11 * dot02 - dot01 * dot12) * invDenom;
                double v = (dot00 * dot12 - dot01 * dot02) * invDenom;
                if (u >= 0 && v >= 0 && u + v <= 1)
                    return true;
                else
                    return false;
            }
        }

        #region

        /// <summary>
        /// Picks the hole whose rightmost vertex has the largest grid x, stores that vertex's index
        /// in localMostRightPointIndex and returns the hole's index; on ties the first hole wins,
        /// and with no holes it returns -1 and leaves the ref value unchanged.
        /// </summary>
        private static int rightMostPointIndex_find(ref int localMostRightPointIndex, IList<IList<ContourNode>> holes)
        {
            double maxValue = double.MinValue;
            int holeIndex = -1;
            for (int i = 0; i < holes.Count; i++)
            {
                ContourNode mostRightPoints;
                int mostRightPointIndex = rightMostPointOfHole_get(holes[i], out mostRightPoints);
                if (mostRightPoints.x > maxValue)
                {
                    maxValue = mostRightPoints.x;
                    holeIndex = i;
                    localMostRightPointIndex = mostRightPointIndex;
                }
            }
            return holeIndex;
        }
        /// <summary>
        /// Scans every element but the last and keeps the first index with the largest grid x: x
        /// values 3, 9, 9, 3 give index 1. A hole of fewer than two elements leaves the index at
        /// -1.
        /// </summary>
        private static int rightMostPointOfHole_get(IList<ContourNode> hole, out ContourNode mostRightPoint)
        {
            int mostRightPointIndex = -1;
            double maxValue = double.MinValue;

            int cnt = hole.Count;
            for (int i = 0; i < cnt - 1; i++)
            {
                if (hole[i].x > maxValue)
                { maxValue = hole[i].x; mostRightPointIndex = i; }
            }
            mostRightPoint = hole[mostRightPointIndex];
            return mostRightPointIndex;
        }

        /// <summary>
        /// Recomputes the ear flag of every node; the ring must not be empty.
        /// </summary>
        private void triPoints_convexityCheck()
        {
            LinkedListNode<ContourNode> currentTriPoint = VertexRing.First;

            do
            {
                triPoints_setTriangulationEarWithAnglesSign(currentTriPoint);
                currentTriPoint = currentTriPoint.Next;
            } while (currentTriPoint != null);
        }

        /// <summary>
        /// The flag is set when the signed turn from incoming edge U to outgoing edge V is negative
        /// or within 1e-9 of zero. (0,0), (1,0), (1,1) give angle pi/2 and clear it; three
        /// collinear points in order give 0 and set it; a point that doubles back gives atan2(0,
        /// -1) = pi and clears it.
        /// </summary>
        private void triPoints_setTriangulationEarWithAnglesSign(LinkedListNode<ContourNode> currentTriPoint)
        {
            ContourNode triPointPrevius = Utility.CircularPrevious(currentTriPoint).Value;
            ContourNode triPointNext = Utility.CircularNext(currentTriPoint).Value;

            double[] U = new double[] { currentTriPoint.Value.x - triPointPrevius.x, currentTriPoint.Value.y - triPointPrevius.y };
            double[] V = new double[] { triPointNext.x - currentTriPoint.Value.x, triPointNext.y - currentTriPoint.Value.y };

            double crossProduct = U[0] * V[1] - U[1] * V[0];
            double dotProduct = (U[0] * V[0] + U[1] * V[1]);

            double angle = Math.Atan2(crossProduct, dotProduct);

            const double epsilon = 0.000000001;

            if (angle < 0 || Math.Abs(angle) < epsilon)
                currentTriPoint.Value.ear = true;
            else
                currentTriPoint.Value.ear = false;
        }

        /// <summary>
        /// Writes the given outer loop and inner loops to an XML file.
        /// </summary>
        /// <param name="fileName">fileName</param>
        /// <param name="outer">outer loop</param>
        /// <param name="inners">inner loops (holes)</param>
        public void WriteXML(string fileName, IList<Point2D> outer, IList<IList<Point2D>> inners)
        {
            using XmlTextWriter writer = new XmlTextWriter(fileName, null);
            // One root element holds the outer loop element and a container with one element per
            // inner loop; each point has two value elements, X then Y, read back in that order by
            // triangulation_convertFrom.
            writer.WriteStartDocument(true);
            writer.Formatting = System.Xml.Formatting.Indented;
            writer.Indentation = 2;
            writer.WriteStartElement(ResourceStrings.GetString(-510166075));
            triangulation_write(ResourceStrings.GetString(-510168550), outer, writer);
            writer.WriteStartElement(ResourceStrings.GetString(-510412582));
            foreach (IList<Point2D> innerLoop in inners)
            {
                triangulation_write(ResourceStrings.GetString(-510412152), innerLoop, writer);
            }
            writer.WriteEndElement();
            writer.WriteEndElement();
            writer.Close();
        }

        /// <summary>
        /// Same layout for integer points, each coordinate converted to double when written.
        /// </summary>
        public void WriteXML(string fileName, List<ClipperLib.IntPoint> outer, List<List<ClipperLib.IntPoint>> inners)
        {
            using XmlTextWriter writer = new XmlTextWriter(fileName, null);
            writer.WriteStartDocument(true);
            writer.Formatting = System.Xml.Formatting.Indented;
            writer.Indentation = 2;
            writer.WriteStartElement(ResourceStrings.GetString(-510166075));
            triangulation_write(ResourceStrings.GetString(-510168550), outer, writer);
            writer.WriteStartElement(ResourceStrings.GetString(-510412582));
            foreach (List<ClipperLib.IntPoint> innerLoop in inners)
            {
                triangulation_write(ResourceStrings.GetString(-510412152), innerLoop, writer);
            }
            writer.WriteEndElement();
            writer.WriteEndElement();
            writer.Close();
        }

        /// <summary>
        /// Reads only the first outer-loop element and the first inner-loop container, and each
        /// child of that container becomes one hole. With XmlResolver null, external references in
        /// the file are not resolved.
        /// </summary>
        private void triangulation_convertFrom(string fileName, out Point2D[] outerLoop, out Point2D[][] innerLoops)
        {
            XmlDocument xmlDoc = new XmlDocument();
            xmlDoc.XmlResolver = null;
            xmlDoc.Load(fileName);

            XmlNodeList outerLoopXmlElement = xmlDoc.GetElementsByTagName(ResourceStrings.GetString(-510168550));
            outerLoop = triangulation_convertFrom(outerLoopXmlElement[0].ChildNodes);

            XmlNodeList innerLoopXmlElement = xmlDoc.GetElementsByTagName(ResourceStrings.GetString(-510412582));
            innerLoops = new Point2D[innerLoopXmlElement[0].ChildNodes.Count][];
            for (int i = 0; i < innerLoopXmlElement[0].ChildNodes.Count; i++)
            {
                XmlNode currentXmlNode = innerLoopXmlElement[0].ChildNodes[i];
                innerLoops[i] = triangulation_convertFrom(currentXmlNode.ChildNodes);
            }
        }

        /// <summary>
        /// Each child node becomes one point, in document order.
        /// </summary>
        private Point2D[] triangulation_convertFrom(XmlNodeList xmlLoop)
        {
            List<Point2D> vertices = new List<Point2D>();

            foreach (XmlNode node in xmlLoop)
            {
                vertices.Add(triangulation_convertFrom(node));
            }

            return vertices.ToArray();
        }

        /// <summary>
        /// Writes a loop as one element holding a point element per vertex, with element names
        /// taken from ResourceStrings.
        /// </summary>
        private void triangulation_write(string element, IEnumerable<Point2D> loop, XmlTextWriter writer)
        {
            writer.WriteStartElement(element);
            foreach (Point2D point in loop)
            {
                triangulation_write(ResourceStrings.GetString(-510169893), point, writer);
            }
            writer.WriteEndElement();
        }

        private void triangulation_write(string element, List<ClipperLib.IntPoint> loop, XmlTextWriter writer)
        {
            writer.WriteStartElement(element);
            foreach (ClipperLib.IntPoint point in loop)
            {
                triangulation_write(ResourceStrings.GetString(-510169893), point, writer);
            }
            writer.WriteEndElement();
        }

        private void triangulation_write(string element, Point2D point, XmlTextWriter writer)
        {
            writer.WriteStartElement(element);
            triangulation_writeElement(ResourceStrings.GetString(-510135669), point.X, writer);
            triangulation_writeElement(ResourceStrings.GetString(-510192644), point.Y, writer);
            writer.WriteEndElement();
        }

        private void triangulation_write(string element, ClipperLib.IntPoint point, XmlTextWriter writer)
        {
            writer.WriteStartElement(element);
            triangulation_writeElement(ResourceStrings.GetString(-510135669), point.X, writer);
            triangulation_writeElement(ResourceStrings.GetString(-510192644), point.Y, writer);
            writer.WriteEndElement();
        }

        private void triangulation_writeElement(string element, double value, XmlTextWriter writer)
        {
            writer.WriteStartElement(element);
            writer.WriteValue(value);
            writer.WriteEndElement();
        }

        /// <summary>
        /// x comes from the first child's text and y from its next sibling; a point with a single
        /// child gets y = 0.
        /// </summary>
        private Point2D triangulation_convertFrom(XmlNode node)
        {
            double y;
            double x = XmlConvert.ToDouble(node.FirstChild.InnerText);
            {
                y = 0;
                if (node.FirstChild.NextSibling != null)
                {
                    y = XmlConvert.ToDouble(node.FirstChild.NextSibling.InnerText);
                }
            }
            return new Point2D(x, y);
        }

        /// <summary>
        /// Orders holes by descending grid x of their rightmost vertex, then by ascending y:
        /// rightmost x 10 sorts before 7, and two holes at x 10 with y 2 and 5 keep y 2 first.
        /// </summary>
        private sealed class HoleComparer : IComparer<HoleBridge>
        {
            public HoleComparer()
            {
            }

            public int Compare(HoleBridge x, HoleBridge y)
            {
                int temp = -Utility.CompareWithoutTolerance(x.mostRHoleP.x, y.mostRHoleP.x);
                if (temp == 0)
                {
                    temp = Utility.CompareWithoutTolerance(x.mostRHoleP.y, y.mostRHoleP.y);
                    return temp;
                }
                return temp;
            }
        }
        #endregion
    }
}
