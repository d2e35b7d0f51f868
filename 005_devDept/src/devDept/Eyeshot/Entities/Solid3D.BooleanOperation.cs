/*
 * Builds the union, intersection or difference of two boundary-represented solids by intersecting
 * them, cutting their faces along the intersection curves and assembling the kept pieces into new
 * solids. A coplanar pre-pass first records coplanar face pairs on both inputs and may hand the
 * whole job to TryExecuteBoolean. Otherwise IntersectSolids yields paired trim curves, which are
 * filtered, oriented, snapped to shared vertices and grouped by face. Cases with no usable
 * intersection are settled by bounding-box overlap and a one-point containment test, returning
 * copies or empty arrays. In every other case the original edges are split at the snapped
 * vertices, faces of A and then B are rebuilt through BuildFaceLoops into shared vertex, edge and
 * face lists, and the result is separated into shells; face coplanar lists, Visited flags and edge
 * SplitStatus on the inputs are written and read across these steps.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
    public partial class Solid3D
    {
        /// <summary>
        /// Returns the result solids, an empty array when nothing remains, or null when rebuilding
        /// fails: a face whose loops can't be built, a shared edge found twice with equal on-edge
        /// results, or a false SplitFaceLoops. intersectFlag is only passed on to IntersectSolids.
        /// Both inputs are modified (coplanar face lists, Visited, edge SplitStatus), and this
        /// method does not clear those marks afterwards.
        /// </summary>
        internal static Solid3D[] BooleanOperation(Solid3D solidA, Solid3D solidB, booleanOperationType operation, bool intersectFlag)
        {
            bool reverseA, reverseB;
            // The two reverse flags drive both the reversal of kept curves and, at the face stage,
            // whether A's faces are flipped. Union reverses A's curves, Intersection reverses B's,
            // Difference reverses both; any other enum value reverses neither.
            switch (operation)
            {
                case booleanOperationType.Union:
                    reverseA = true;
                    reverseB = false;
                    break;
                case booleanOperationType.Intersection:
                    reverseA = false;
                    reverseB = true;
                    break;
                case booleanOperationType.Difference:
                    reverseA = true;
                    reverseB = true;
                    break;
                default:
                    reverseA = false;
                    reverseB = false;
                    break;
            }

            // Counting is not only a test: it fills coplanarFacesIndices and coplanarFacesOpposite
            // on faces of both solids and marks the matched B faces Visited, and the coplanar
            // branches below read those marks. When TryExecuteBoolean reports failure, the general
            // path continues with the marks still in place.
            if (CountCoplanarFacePairs(solidA, solidB) > 0)
            {
                var quickResult = default(Solid3D[]);
                if (TryExecuteBoolean(solidA, solidB, operation, out quickResult))
                    return quickResult;
            }

            var allCurves = default(ICurve[]);
            var curvesA = default(ICurve[]);
            var curvesB = default(ICurve[]);
            // curvesA and curvesB are read as parallel arrays: entry i of each is the same
            // intersection trimmed on a face of A and on a face of B. Both are cast to TrimCurve
            // and indexed with the same counter, so they must come back with equal length.
            IntersectSolids(solidA, solidB, out allCurves, out curvesA, out curvesB, false, intersectFlag);

            // The smaller rebuild tolerance governs everything below: scaling curve tolerances,
            // combining solids, matching edges and building the result solid.
            var tolerance = Math.Min(solidA.RebuildTolerance, solidB.RebuildTolerance);

            // Vertex and edge snapping use a size-relative distance: with bounding diagonals 100
            // and 40 the snap tolerance is 100 * 1e-5 = 0.001. GetSize rebuilds each solid before
            // measuring it.
            var snapTolerance = Math.Max(solidA.GetSize().Diagonal, solidB.GetSize().Diagonal) * 1e-5d;

            // Working copies of the edge arrays. Split pieces are appended after the original
            // edges, so original indices stay valid and every piece gets an index at or past the
            // original count.
            var edgesA = solidA.Edges.ToList();
            var edgesB = solidB.Edges.ToList();

            // Result topology built from both solids; vertices snapped from either side go into
            // this one list, and the new edges and faces refer to it by index.
            var vertices = new List<Point3D>();
            var edges = new List<Solid3D.Edge>();
            var faces = new List<Solid3D.Face>();

            // Per-solid index dictionaries filled by SnapVertexToEdge, BuildFaceLoops and
            // SplitFaceLoops. A and B need separate maps because their own vertex and edge indices
            // both start at zero.
            var vertexMapA = new Dictionary<int, int>();
            var edgeMapB = new Dictionary<int, int>();
            var vertexMapB = new Dictionary<int, int>();
            var edgeMapA = new Dictionary<int, int>();

            // Keyed by an edge index of that solid. The value first collects indices into vertices
            // at which the edge must be split; after the split step it holds the indices of the
            // resulting pieces in edgesA or edgesB.
            var splitPointsA = new Dictionary<int, List<int>>();
            var splitPointsB = new Dictionary<int, List<int>>();

            // Face index to the kept trim curves that cut that face; having a key here is what
            // selects an A face for rebuilding.
            var curvesByFaceA = new Dictionary<int, List<ICurve>>();
            var curvesByFaceB = new Dictionary<int, List<ICurve>>();

            // Stays null until the first curve pair that does not run along edges of both solids;
            // the update rule further down decides its final value.
            var coplanarOpposite = default(bool?);

            // Set when any pair lying along edges of both solids is flagged as opposite-coplanar
            // on either side.
            var onOppositeEdges = false;

            for (var index = 0; index < curvesA.Length; index++)
            {
                var curveA = (TrimCurve)curvesA[index];
                var curveB = (TrimCurve)curvesB[index];

                // Each trim curve names the face it lies on and the patch within that face's
                // Parametric array.
                var surfaceA = solidA.Faces[curveA.FaceInfo.FaceIndex].Parametric[curveA.FaceInfo.PatchIndex];
                var surfaceB = solidB.Faces[curveB.FaceInfo.FaceIndex].Parametric[curveB.FaceInfo.PatchIndex];

                var partsA = default(Surface.SurfaceParts);
                partsA.isd = surfaceA;
                // The patch is replaced by the ise part returned from Surface.iqk; the control
                // bounding box and the edge test below work on that part, not on the whole patch.
                Surface.iqk(partsA.isd, out partsA.isf, out partsA.isg, out partsA.ise);
                surfaceA = partsA.ise;

                var partsB = default(Surface.SurfaceParts);
                partsB.isd = surfaceB;
                Surface.iqk(partsB.isd, out partsB.isf, out partsB.isg, out partsB.ise);
                surfaceB = partsB.ise;

                var minA = (Point3D)null;
                var maxA = (Point3D)null;
                surfaceA.ControlBoundingBox(out minA, out maxA);

                var minB = (Point3D)null;
                var maxB = (Point3D)null;
                surfaceB.ControlBoundingBox(out minB, out maxB);

                var boxMin = (Point3D)null;
                var boxMax = (Point3D)null;
                // The curve tolerance follows the overlap of the two control boxes and the rebuild
                // tolerance: an overlap box with diagonal 10 and tolerance 0.01 gives 10 * 1e-5 *
                // 0.01 = 1e-6, so small overlaps get tight tolerances.
                Geometry.Utility.IntersectionBox(minA, maxA, minB, maxB, out boxMin, out boxMax);

                var curveTolerance = new Size3D(boxMin, boxMax).Diagonal * 1e-5d * tolerance;

                var keepA = true;
                var keepB = true;

                // The bool results choose the branch below: when both are true the pair only marks
                // edge SplitStatus and contributes no curve. An edge index of -1 means there is no
                // edge to mark, and the flag values select which coplanar case drops a curve in
                // the other branch.
                var onEdgeA = surfaceA.iqk(curveA, curveTolerance, out var flagA, out var edgeIndexA);
                var onEdgeB = surfaceB.iqk(curveB, curveTolerance, out var flagB, out var edgeIndexB);

                if (onEdgeA & onEdgeB)
                {
                    // On A, a Difference with an opposite-coplanar curve marks the edge Included;
                    // otherwise only an edge still NotSplit is raised to OnBothEdges, so an
                    // earlier Included mark survives. On B the edge is set to OnBothEdges
                    // unconditionally. The Intersection face check further down reads these
                    // statuses on A's edges.
                    if (edgeIndexA != -1)
                    {
                        onOppositeEdges |= curveA.onCoplanarOpposite;
                        if ((operation == booleanOperationType.Difference) && curveA.onCoplanarOpposite)
                        {
                            solidA.Edges[edgeIndexA].SplitStatus = SplitEdgeStatus.Included;
                        }
                        else if (solidA.Edges[edgeIndexA].SplitStatus == SplitEdgeStatus.NotSplit)
                        {
                            solidA.Edges[edgeIndexA].SplitStatus = SplitEdgeStatus.OnBothEdges;
                        }
                    }

                    if (edgeIndexB != -1)
                    {
                        onOppositeEdges |= curveB.onCoplanarOpposite;
                        solidB.Edges[edgeIndexB].SplitStatus = SplitEdgeStatus.OnBothEdges;
                    }
                }
                else
                {
                    // A curve on a coplanar face is dropped when its partner curve got a true
                    // on-edge result on the other surface and that side's flag has the value the
                    // case calls for. For B: a non-opposite contact, or any Union, drops on flag
                    // false; an opposite contact outside Union drops on flag true. For A the Union
                    // roles swap: non-opposite or non-Union drops on flag false, and opposite
                    // Union drops on flag true.
                    if (curveB.onCoplanar && (solidB.Faces[curveB.FaceInfo.FaceIndex].coplanarFacesIndices != null))
                    {
                        if (!curveB.onCoplanarOpposite || (curveB.onCoplanarOpposite && operation == booleanOperationType.Union))
                        {
                            if (onEdgeA && !flagA)
                            {
                                keepB = false;
                            }
                        }
                        else if (curveB.onCoplanarOpposite && operation != booleanOperationType.Union)
                        {
                            if (onEdgeA && flagA) keepB = false;
                        }
                    }

                    if (curveA.onCoplanar && (solidA.Faces[curveA.FaceInfo.FaceIndex].coplanarFacesIndices != null))
                    {
                        if (!curveA.onCoplanarOpposite || (operation != booleanOperationType.Union))
                        {
                            if (onEdgeB && !flagB)
                            {
                                keepA = false;
                            }
                        }
                        else if (curveA.onCoplanarOpposite && operation == booleanOperationType.Union)
                        {
                            if (onEdgeB && flagB) keepA = false;
                        }
                    }

                    // Once false it never changes, so it ends true only when every pair reaching
                    // this branch was opposite-coplanar on A or B. Pairs that are opposite,
                    // opposite, then not give true, true, false, and a later opposite pair leaves
                    // it false.
                    if (!coplanarOpposite.HasValue || coplanarOpposite.Value)
                    {
                        coplanarOpposite = curveA.onCoplanarOpposite || curveB.onCoplanarOpposite;
                    }

                    // Only kept curves are reversed, and this happens before curveA.Edge is read,
                    // so the shared edge built below comes from A's curve after any reversal.
                    if (keepA & reverseA) curveA.Reverse();
                    if (keepB & reverseB) curveB.Reverse();

                    // Both curves kept: one result edge is created and shared by the pair. The
                    // start point is snapped against the edges of A's face loops, stopping at the
                    // first that yields an index; B's face loops are then searched as well, and
                    // B's index is used only when A found none. The B search always runs, so it
                    // can record split points on B's edges even when A already supplied the
                    // vertex.
                    if (keepB & keepA)
                    {
                        var edgeCurve = curveA.Edge;

                        var startIndex = -1;
                        var endIndex = -1;

                        var startPoint = edgeCurve.StartPoint;
                        var endPoint = edgeCurve.EndPoint;

                        var startVertex = new Vertex(startPoint.X, startPoint.Y, startPoint.Z);
                        foreach (var loop in solidA.Faces[curveA.FaceInfo.FaceIndex].Loops)
                        {
                            foreach (var segment in loop.Segments)
                            {
                                var edge = edgesA[segment.CurveIndex];
                                solidA.SnapVertexToEdge(edge, startVertex, vertices, splitPointsA, segment.CurveIndex, vertexMapA, out startIndex, snapTolerance);
                                if (startIndex != -1) break;
                            }

                            if (startIndex != -1) break;
                        }

                        var indexB = -1;
                        foreach (var loop in solidB.Faces[curveB.FaceInfo.FaceIndex].Loops)
                        {
                            foreach (var segment in loop.Segments)
                            {
                                var edge = edgesB[segment.CurveIndex];
                                if (solidB.SnapVertexToEdge(edge, startVertex, vertices, splitPointsB, segment.CurveIndex, vertexMapB, out indexB, snapTolerance) != -1) 
                                    break;
                            }
                            if (indexB != -1) 
                                break;
                        }

                        if (startIndex == -1)
                            startIndex = indexB;

                        // The end point goes through the same two searches, A's edges first and
                        // B's result as the fallback.
                        var endVertex = new Vertex(endPoint.X, endPoint.Y, endPoint.Z);
                        foreach (var loop in solidA.Faces[curveA.FaceInfo.FaceIndex].Loops)
                        {
                            foreach (var segment in loop.Segments)
                            {
                                var edge = edgesA[segment.CurveIndex];
                                solidA.SnapVertexToEdge(edge, endVertex, vertices, splitPointsA, segment.CurveIndex, vertexMapA, out endIndex, snapTolerance);
                                if (endIndex != -1) break;
                            }
                            if (endIndex != -1) break;
                        }
                        
                        indexB = -1;
                        foreach (var loop in solidB.Faces[curveB.FaceInfo.FaceIndex].Loops)
                        {
                            foreach (var segment in loop.Segments)
                            {
                                var edge = edgesB[segment.CurveIndex];
                                if (solidB.SnapVertexToEdge(edge, endVertex, vertices, splitPointsB, segment.CurveIndex, vertexMapB, out indexB, snapTolerance) != -1) break;
                            }
                            if (indexB != -1) break;
                        }

                        if (endIndex == -1) endIndex = indexB;

                        var newEdge = new Solid3D.Edge(edgeCurve, startIndex, endIndex);

                        // AddEdgeIfNew returns the index of the edge it stores or matches within
                        // snapTolerance; an unchanged count means the edge was already there.
                        var edgeCount =  edges.Count;
                        var edgeIndex = AddEdgeIfNew(newEdge, edges, snapTolerance);

                        curveA.EdgeIndex = edgeIndex;
                        curveA.FromBooleanIntersection = true;
                        curveB.EdgeIndex = edgeIndex;
                        curveB.FromBooleanIntersection = true;

                        // A repeated edge is fatal when both curves are off existing edges (a pair
                        // with both on-edge results true never reaches this branch), and the whole
                        // operation returns null. Otherwise only the side whose curve lies on an
                        // edge keeps it: onEdgeA true and onEdgeB false leave keepA as is and
                        // clear keepB. Both curves still carry the edge index set above.
                        if (edgeCount == edges.Count)
                        {
                            if (onEdgeA == onEdgeB)
                                return null;
                            else
                            {
                                keepA &= onEdgeA;
                                keepB &= onEdgeB;
                            }
                        }
                    }
                    // Kept curves are grouped by the face they lie on, for BuildFaceLoops and the
                    // coplanar face checks later on.
                    if (keepA)
                    {
                        var faceIndex = curveA.FaceInfo.FaceIndex;
                        if (!curvesByFaceA.ContainsKey(faceIndex))
                            curvesByFaceA.Add(faceIndex, new List<ICurve>());
                        curvesByFaceA[faceIndex].Add(curveA);
                    }

                    if (keepB)
                    {
                        var faceIndex = curveB.FaceInfo.FaceIndex;
                        if (!curvesByFaceB.ContainsKey(faceIndex))
                            curvesByFaceB.Add(faceIndex, new List<ICurve>());
                        curvesByFaceB[faceIndex].Add(curveB);
                    }
                }
            }

            // True when all non-edge pairs were opposite-coplanar, or when some pair lying along
            // edges was.
            var hasOpposite = (coplanarOpposite.HasValue && coplanarOpposite.Value) || onOppositeEdges;

            // No shared edge was created but the contact is opposite-coplanar, so the solids only
            // meet face to face from opposite sides: Difference leaves A unchanged and
            // Intersection is empty. Union and any other operation continue to the general
            // rebuild.
            if (edges.Count == 0 & hasOpposite)
            {
                if (operation == booleanOperationType.Difference)
                    return new Solid3D[] { (Solid3D)solidA.Clone() };
                else if (operation == booleanOperationType.Intersection)
                    return new Solid3D[] { };
            }
            else if (curvesA.Length == 0)
            {
                // No intersection curves at all. Overlap is tested on cached boxes when both
                // exist, else on both convex hulls, else on freshly computed bounding boxes;
                // touching counts as overlap.
                var overlap = false;

                if (solidA.BoxMin != null && solidB.BoxMin != null)
                {
                    overlap = UtilityEx.DoOverlapOrTouch(solidA.BoxMin, solidA.BoxMax, solidB.BoxMin, solidB.BoxMax);
                }
                else if (solidA.ConvexHull != null && solidB.ConvexHull != null)
                {
                    overlap = UtilityEx.DoOverlapOrTouch(solidA.ConvexHull, solidB.ConvexHull);
                }
                else
                {
                    solidA.GetBoundingBox(out var boundsMinA, out var boundsMaxA);
                    solidB.GetBoundingBox(out var boundsMinB, out var boundsMaxB);

                    overlap = UtilityEx.DoOverlapOrTouch(boundsMinA, boundsMaxA, boundsMinB, boundsMaxB);
                }

                if (overlap)
                {
                    // Containment is decided from a single vertex of the other solid, its first
                    // one. B inside A: Difference merges A and B through CombineSolids into one
                    // solid that takes A's attributes, Intersection returns a copy of B and Union
                    // a copy of A. A inside B gives an empty array, a copy of A and a copy of B
                    // respectively.
                    if (solidA.IsPointInside(solidB.Vertices[0]))
                    {
                        switch (operation)
                        {
                            case booleanOperationType.Difference:
                                var combined = CombineSolids(new Solid3D[] { solidA, solidB }, tolerance, true);
                                combined.CopyAttributes(solidA);
                                return new Solid3D[] { combined };
                            case booleanOperationType.Intersection:
                                return new Solid3D[] { (Solid3D)solidB.Clone() };
                            case booleanOperationType.Union:
                                return new Solid3D[] { (Solid3D)solidA.Clone() };
                        }
                    }
                    else if (solidB.IsPointInside(solidA.Vertices[0]))
                    {
                        switch (operation)
                        {
                            case booleanOperationType.Difference:
                                return new Solid3D[] { };
                            case booleanOperationType.Intersection:
                                return new Solid3D[] { (Solid3D)solidA.Clone() };
                            case booleanOperationType.Union:
                                return new Solid3D[] { (Solid3D)solidB.Clone() };
                        }
                    }
                }

                // Separate solids, or overlapping boxes without containment: Difference keeps A,
                // Union returns both as two solids, Intersection is empty. These switches have no
                // default, so another operation value falls through to the split and rebuild
                // steps.
                switch (operation)
                {
                    case booleanOperationType.Difference:
                        return new Solid3D[] { (Solid3D)solidA.Clone() };
                    case booleanOperationType.Union:
                        return new Solid3D[] { (Solid3D)solidA.Clone(), (Solid3D)solidB.Clone() };
                    case booleanOperationType.Intersection:
                        return new Solid3D[] { };

                }
            }

            // Each edge is split on a clone, leaving the solid's own edge intact, and its list is
            // rewritten to the piece indices. Example: with 12 edges in edgesA, edge 3 split into
            // two pieces yields pieces 12 and 13, so splitPointsA[3] becomes [12, 13], and the
            // next split edge continues at 14. Only list contents change, never keys, so
            // enumerating Keys stays valid.
            foreach (var key in splitPointsA.Keys)
            {
                var pieces = SplitEdgeAtPoints((Solid3D.Edge)edgesA[key].Clone(), vertices, splitPointsA[key]);
                splitPointsA[key].Clear();
                for (var j = 0; j < pieces.Length; j++)
                {
                    var newIndex = edgesA.Count;
                    edgesA.Add(pieces[j]);
                    splitPointsA[key].Add(newIndex);
                }
            }

            // B's edges are split the same way, with pieces appended to edgesB.
            foreach (var key in splitPointsB.Keys)
            {
                var pieces = SplitEdgeAtPoints((Solid3D.Edge)edgesB[key].Clone(), vertices, splitPointsB[key]);
                splitPointsB[key].Clear();
                for (var j = 0; j < pieces.Length; j++)
                {
                    var newIndex = edgesB.Count;
                    edgesB.Add(pieces[j]);
                    splitPointsB[key].Add(newIndex);
                }
            }

            try
            {
                // Union pre-pass over A faces that have coplanar partners, no kept curves and no
                // Visited mark. When an opposite coplanar B face holds a kept curve whose
                // onCoplanarFaces[0] is this A face, the A face is marked Visited; the inner break
                // stops at the first such curve and keep ends the scan of partners.
                for (var faceIndex = 0; faceIndex < solidA.Faces.Length; faceIndex++)
                {
                    if (!curvesByFaceA.ContainsKey(faceIndex) && solidA.Faces[faceIndex].coplanarFacesIndices != null && operation == booleanOperationType.Union && !solidA.Faces[faceIndex].Visited)
                    {
                        var keep = true;
                        for (var k = 0; k < solidA.Faces[faceIndex].coplanarFacesOpposite.Count; k++)
                        {
                            if (solidA.Faces[faceIndex].coplanarFacesOpposite[k])
                            {
                                var otherIndex = solidA.Faces[faceIndex].coplanarFacesIndices[k];
                                List<ICurve> otherCurves;
                                if (curvesByFaceB.TryGetValue(otherIndex, out otherCurves))
                                {
                                    for (var m = 0; m < otherCurves.Count; m++)
                                    {
                                        var trimCurve = (TrimCurve)otherCurves[m];
                                        if (trimCurve.onCoplanarFaces != null && trimCurve.onCoplanarFaces[0] == faceIndex)
                                        {
                                            keep = false;
                                            solidA.Faces[faceIndex].Visited = true;
                                            break;
                                        }
                                    }
                                }
                            }

                            if (!keep)
                                break;
                        }
                    }
                }

                // An A face is rebuilt when it carries kept curves, or when it has edges to split
                // in any operation but Intersection (&& binds tighter than ||).
                for (var faceIndex = 0; faceIndex < solidA.Faces.Length; faceIndex++)
                {
                    var face = solidA.Faces[faceIndex];
                    if (curvesByFaceA.ContainsKey(faceIndex) || face.hasEdgesToSplit && operation != booleanOperationType.Intersection)
                    {
                        face.Visited = true;

                        // For Union, Intersection and Difference at least one reverse flag is
                        // true, so A's faces are flipped only for another operation value.
                        var flip = !(reverseA || reverseB);

                        // Returns one loop array per resulting face piece, with surfaces[j] the
                        // matching parametric surface; null aborts the whole operation with null.
                        var faceLoops = solidA.BuildFaceLoops(faceIndex, 0, edgesA, edges, splitPointsA, edgeMapA, vertexMapA, vertices, faces, curvesByFaceA, out var surfaces, flip);

                        if (faceLoops == null)
                        {
                            return null;
                        }

                        for (var j = 0; j < faceLoops.Length; j++)
                        {
                            var loops = faceLoops[j];

                            var plane = (face.plane != null) ? (Plane)face.plane.Clone() : null;

                            // A flip inverts the loop senses, reverses the surface in U, flips the
                            // cloned plane and, below, inverts the face sense, keeping all four
                            // consistent with each other.
                            if (flip)
                            {
                                foreach (var loop in loops)
                                    loop.Sense = !loop.Sense;

                                surfaces[j].ReverseU();

                                if (plane != null)
                                    plane.Flip();
                            }

                            // The new face takes a copy of the analytic surface, the cloned plane,
                            // planeAlreadySet and the color of the source face.
                            var surface = (AnalyticSurf)face.Surface.Clone();
                            var sense = flip ? !face.Sense : face.Sense;
                            var color = default(Color?);
                            var newFace = new Face(surface, loops, sense, color);
                            newFace.Parametric = new Surface[] { surfaces[j] };
                            newFace.planeAlreadySet = face.planeAlreadySet;
                            newFace.plane = plane;
                            newFace.Color = face.Color;

                            faces.Add(newFace);
                        }
                    }

                    // Intersection case for an A face with coplanar partners that got no curves
                    // and no Visited mark: it is added only if every edge of every loop was marked
                    // OnBothEdges and a same-direction coplanar B face matches it.
                    if ((!curvesByFaceA.ContainsKey(faceIndex) && !solidA.Faces[faceIndex].Visited) && (operation == booleanOperationType.Intersection) && solidA.Faces[faceIndex].coplanarFacesIndices != null) 
                    {
                        var allOnBothEdges = true;

                        for (var k = 0; k < face.Loops.Length; k++)
                        {
                            var loop = face.Loops[k];
                            for (var m = 0; m < loop.Segments.Length; m++)
                            {
                                if (solidA.Edges[loop.Segments[m].CurveIndex].SplitStatus != SplitEdgeStatus.OnBothEdges)
                                {
                                    allOnBothEdges = false;
                                    break;
                                }
                            }

                            if (!allOnBothEdges) break;
                        }

                        if (allOnBothEdges)
                        {
                            // A match needs the same loop count and the same outer-loop segment
                            // count; then A's first outer edge is compared with each outer edge of
                            // the B face, and any UtilityEx.mcd result other than -1 counts. The
                            // first match ends both loops.
                            var firstEdge = solidA.Edges[face.Loops[0].Segments[0].CurveIndex];

                            var coplanarIndices = face.coplanarFacesIndices.ToArray();

                            var matched = false;

                            for (var k = 0; k < coplanarIndices.Length; k++)
                            {
                                if (!face.coplanarFacesOpposite[k])
                                {
                                    var otherFace = solidB.Faces[coplanarIndices[k]];
                                    if (otherFace.Loops.Length == face.Loops.Length && otherFace.Loops[0].Segments.Length == face.Loops[0].Segments.Length)
                                    {
                                        for (var m = 0; m < otherFace.Loops[0].Segments.Length; m++)
                                        {
                                            var otherEdge = solidB.Edges[otherFace.Loops[0].Segments[m].CurveIndex];

                                            var flag = false;
                                            matched = !(UtilityEx.mcd(firstEdge.Curve, otherEdge.Curve, tolerance, ref flag) == -1);

                                            if (matched) break;
                                        }

                                        if (matched) break;
                                    }
                                }
                            }

                            if (matched)
                            {
                                // A matched face is added through SplitFaceLoops; a false result
                                // aborts the operation with null.
                                if (!solidA.SplitFaceLoops(faceIndex, faces, curvesByFaceA, true, vertices, vertexMapA, edges, edgeMapA, false))
                                {
                                    return null;
                                }
                            }
                        }
                    }
                    
                }

                // A B face is considered when it carries kept curves, has any coplanar partner,
                // or, in Union only, has edges to split.
                for (var faceIndex = 0; faceIndex < solidB.Faces.Length; faceIndex++)
                {
                    var face = solidB.Faces[faceIndex];
                    if ((curvesByFaceB.ContainsKey(faceIndex) || face.coplanarFacesIndices != null || face.hasEdgesToSplit && operation == booleanOperationType.Union))
                    {
                        var process = true;
                        // A coplanar B face without curves is skipped when an opposite coplanar A
                        // face holds a kept curve whose onCoplanarFaces[1] is this B face; it is
                        // the same test as the A pre-pass, using the other index.
                        if (!curvesByFaceB.ContainsKey(faceIndex) && face.coplanarFacesOpposite != null)
                        {
                            for (var k = 0; k < face.coplanarFacesOpposite.Count; k++)
                            {
                                if (face.coplanarFacesOpposite[k])
                                {
                                    var otherIndex = face.coplanarFacesIndices[k];
                                    List<ICurve> otherCurves;
                                    if (curvesByFaceA.TryGetValue(otherIndex, out otherCurves))
                                    {
                                        for (var m = 0; m < otherCurves.Count; m++)
                                        {
                                            var trimCurve = (TrimCurve)otherCurves[m];
                                            if (trimCurve.onCoplanarFaces != null && trimCurve.onCoplanarFaces[1] == faceIndex)
                                            {
                                                process = false;
                                                face.Visited = true;
                                                break;
                                            }
                                        }
                                    }                                    
                                }

                                if (!process)
                                    break;                           
                            }

                            if (!process) continue;

                            // An untouched coplanar B face is classified by one boundary vertex:
                            // the start of its first outer segment, or its end when that segment
                            // runs reversed. If the vertex lies on the first patch of any coplanar
                            // A face (by iqm within snapTolerance), the face is kept only for
                            // Union. Off those surfaces, a vertex inside A keeps the face for
                            // every operation but Union, and one outside keeps it only for Union.
                            if (!curvesByFaceB.ContainsKey(faceIndex))
                            {
                                var onCoplanarSurface = false;
                                var firstSegment = face.Loops[0].Segments[0];
                                var vertexIndex = firstSegment.Sense ? solidB.Edges[firstSegment.CurveIndex].StartPointIndex : solidB.Edges[firstSegment.CurveIndex].EndPointIndex;
                                for (var n = 0; n < face.coplanarFacesIndices.Count; n++)
                                {
                                    if (solidA.Faces[face.coplanarFacesIndices[n]].Parametric[0].iqm(solidB.Vertices[vertexIndex], snapTolerance))
                                    {
                                        onCoplanarSurface = true;
                                        break;
                                    }
                                }

                                if (onCoplanarSurface && booleanOperationType.Union != operation)
                                    continue;

                                if (solidA.IsPointInside(solidB.Vertices[vertexIndex]) && !onCoplanarSurface)
                                {
                                    if (booleanOperationType.Union == operation)
                                        continue;
                                }
                                else if (booleanOperationType.Union != operation)
                                    continue;
                            }
                        }

                        face.Visited = true;

                        // B's faces are flipped only for Difference, with the same loop, surface,
                        // plane and sense inversions as for A.
                        var flip = operation == booleanOperationType.Difference;

                        var faceLoops = solidB.BuildFaceLoops(faceIndex, 0, edgesB, edges, splitPointsB, edgeMapB, vertexMapB, vertices, faces, curvesByFaceB, out var surfaces, flip);
                        if (faceLoops == null)
                        {
                            return null;
                        }

                        for (var j = 0; j < faceLoops.Length; j++)
                        {
                            var loops = faceLoops[j];

                            var plane = (face.plane != null) ? (Plane)face.plane.Clone() : null;

                            if (flip)
                            {
                                foreach (var loop in loops)
                                    loop.Sense = !loop.Sense;

                                surfaces[j].ReverseU();

                                if (plane != null)
                                    plane.Flip();
                            }

                            // A B face with coplanar partners takes the color of its first partner
                            // in A when that color is set, otherwise its own color.
                            var coplanarColor = (face.coplanarFacesIndices == null) ? default(Color?) : solidA.Faces[face.coplanarFacesIndices[0]].Color;
                            var surface = (AnalyticSurf)face.Surface.Clone();
                            var sense = flip ? !face.Sense : face.Sense;
                            var color = default(Color?);
                            var newFace = new Face(surface, loops, sense, color);
                            newFace.Parametric = new Surface[] { surfaces[j] };
                            newFace.planeAlreadySet = face.planeAlreadySet;
                            newFace.plane = plane;
                            newFace.Color = (coplanarColor.HasValue ? coplanarColor : face.Color);
                            faces.Add(newFace);
                        }
                    }
                }
            }
            catch (EyeshotException e)
            {
                if (e != null)
                    throw e;

                return null;
            }

            // A result needs at least one vertex, one edge and one face; otherwise the operation
            // yields an empty array.
            if (vertices.Count > 0 && edges.Count > 0 && faces.Count > 0)
            {
                var vertexArray = vertices.ToArray();
                var edgeArray = edges.ToArray();
                var faceArray = faces.ToArray();

                // Visited flags are reset on the assembled arrays before they form the new solid.
                ResetVisitedFlags(vertexArray, edgeArray, faceArray, new Face[][] { }, true);

                var solid = new Solid3D(vertexArray, edgeArray, faceArray, null, false, tolerance);

                solid.CopyAttributes(solidA);

                // SplitIntoShells separates disconnected parts into separate solids; a null result
                // means the single assembled solid is returned as it is.
                var shells = SplitIntoShells(solid);
                if (shells == null)
                    shells = new Solid3D[] { solid };

                return shells;
            }
            else
            {
                return new Solid3D[] { };
            }
        }

        /// <summary>
        /// Tests every A face against every B face, so the cost grows with the product of the face
        /// counts. Each coplanar pair appends the partner index and the opposite flag to the
        /// parallel lists of both faces and marks the B face Visited. Example: A face 2 coplanar
        /// with B faces 0 and 5 gets indices [0, 5], and B face 0 gets [2]. Lists are appended to,
        /// never reset, and the count of pairs is returned.
        /// </summary>
        private static int CountCoplanarFacePairs(Solid3D solidA, Solid3D solidB)
        {
            var count = 0;
            for (var i = 0; i < solidA.Faces.Length; i++)
            {
                for (var j = 0; j < solidB.Faces.Length; j++)
                {
                    var opposite = false;

                    if (solidA.Faces[i].IsCoplanarWith(solidB.Faces[j], out opposite))
                    {
                        if (solidA.Faces[i].coplanarFacesIndices == null)
                        {
                            solidA.Faces[i].coplanarFacesIndices = new List<int>() { j };
                            solidA.Faces[i].coplanarFacesOpposite = new List<bool>() { opposite };
                        }
                        else
                        {
                            solidA.Faces[i].coplanarFacesIndices.Add(j);
                            solidA.Faces[i].coplanarFacesOpposite.Add(opposite);
                        }

                        if (solidB.Faces[j].coplanarFacesIndices == null)
                        {
                            solidB.Faces[j].coplanarFacesIndices = new List<int>() { i };
                            solidB.Faces[j].coplanarFacesOpposite = new List<bool>() { opposite };
                        }
                        else
                        {
                            solidB.Faces[j].coplanarFacesIndices.Add(i);
                            solidB.Faces[j].coplanarFacesOpposite.Add(opposite);
                        }

                        solidB.Faces[j].Visited = true;

                        count++;
                    }
                }
            }

            return count;
        }

        /// <summary>
        /// Records, on every face of this solid whose plane coincides with the given plane, a
        /// partner index of -1 and whether the normals are opposite. When no plane is passed, one
        /// is taken from surface through IsPlanar with tolerance 1e-6 and handed back through ref.
        /// Each face's own plane is tested once with the stricter 1e-9 and then cached through
        /// planeAlreadySet; a face found non-planar gets no plane but is still marked as checked.
        /// </summary>
        private void MarkCoplanarFacesOnPlane(Surface surface, ref Plane plane)
        {
            if (surface != null && plane == null)
            {
                surface.IsPlanar(1e-6d, out plane);
            }

            if (plane != null)
            {
                for (var i = 0; i < Faces.Length; i++)
                {
                    var facePlane = default(Plane);

                    if (_faces[i].planeAlreadySet)
                    {
                        facePlane = _faces[i].plane;
                    }
                    else
                    {
                        if (Faces[i].Parametric[0].IsPlanar(1e-9d, out facePlane))
                        {
                            Faces[i].plane = facePlane;
                        }

                        _faces[i].planeAlreadySet = true;
                    }

                    if (facePlane != null)
                    {
                        var segment = default(Segment3D);
                        if(Plane.Intersection(plane, facePlane, out segment) == planeIntersectionType.Coplanar)
                        {
                            var opposite = Vector3D.AreOpposite(plane.AxisZ, facePlane.AxisZ);

                            if (Faces[i].coplanarFacesIndices == null)
                            {
                                Faces[i].coplanarFacesIndices = new List<int>() { -1 };
                                Faces[i].coplanarFacesOpposite = new List<bool>() { opposite };
                            }
                            else
                            {
                                Faces[i].coplanarFacesIndices.Add(-1);
                                Faces[i].coplanarFacesOpposite.Add(opposite);
                            }
                        }
                    }
                }
            }
        }

        #region UtilityEx.Size

        /// <summary>
        /// Both helpers rebuild the solid before measuring. The box spans the control-point boxes
        /// of every parametric patch of every face, so it encloses the surfaces and can be larger
        /// than they are.
        /// </summary>
        Size3D GetSize()
        {
            Rebuild(0, true);
            Point3D min, max;
            GetBoundingBox(out min, out max);
            return new Size3D(min, max);
        }
        void GetBoundingBox(out Point3D min, out Point3D max)
        {
            Rebuild(0, true);
            List<Geometry.Point3D> pts = new List<Geometry.Point3D>();
            foreach (Face f in Faces)
                foreach (Surface s in f.Parametric)
                {
                    Point3D smin;
                    Point3D smax;
                    s.ControlBoundingBox(out smin, out smax);
                    pts.Add(smin);
                    pts.Add(smax);
                }
            devDept.Geometry.Utility.ComputeBoundingBox(pts.ToArray(), out min, out max);
        }
        #endregion
    }
}
