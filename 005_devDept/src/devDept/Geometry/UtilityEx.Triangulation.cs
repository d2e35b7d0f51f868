/*
 * Provides static helpers built on TriangleNet and Eyeshot entities: triangulation of regions,
 * polygons, point sets and contour node lists into meshes or index arrays; bounding-box and mesh
 * overlap tests; and curve utilities for duplicate removal, point sampling and parameter math.
 * Triangulation turns each input contour into TriangleNet vertices, with marker 0 for the outer
 * boundary and 1, 2, ... for holes. TriangleNet then triangulates the polygon, and the result is
 * copied back by walking mesh.Vertices and mesh.Triangles in enumeration order. Mesh overlap first
 * refreshes bounding boxes to get a planarity tolerance, checks whether either non-planar mesh
 * contains a vertex of the other, and then tests edges against triangles in both directions. The
 * methods keep no shared state between calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using TriangleNet;
using TriangleNet.Geometry;
using TriangleNet.Meshing;
using TriangleNet.Smoothing;

namespace devDept.Geometry {
    /// <summary>
    /// This class contains some <see langword="static"/> methods.
    /// </summary>
    public partial class UtilityEx : Utility
    {
        #region Triangulate
        /// <summary>
        /// Create a triangulation of a <see cref="Region"/> with even sized triangles.
        /// </summary>
        /// <param name="region"><see cref="Region"/> to be triangulated.</param>
        /// <param name="elementSize">The (appoximate) length of the triangles' sides.</param>
        /// <param name="smoothingPasses">How many times to apply a Laplacian smoothing algorithm to element vertices.<br />
        /// Use <see langword="0"/> to disable smoothing.</param>
        /// <returns>A <see cref="Entities.Mesh"/> or <see langword="null"/> if triangulation fails.</returns>
        public static devDept.Eyeshot.Entities.Mesh Triangulate(devDept.Eyeshot.Entities.Region region, double elementSize, int smoothingPasses = 4) {
            int w, v;
            Vertex[] va;
            int u;
            TriangleNet.Mesh mesh;
            int i;

            // Contour 0 is the outer boundary, sampled at roughly elementSize spacing; only X and
            // Y of the samples are read below, so the region is triangulated in its XY
            // coordinates.
            Point3D[] exteriorPoints = region.ContourList[0].GetPointsByLengthPerSegment(elementSize);
            Point3D[][] holes = null;

            // When HasHoles is set, ContourList entries 1 to Count-1 become holes[0] to
            // holes[Count-2]. With three contours, holes holds two arrays.
            if (region.HasHoles) {
                int holesCount = region.ContourList.Count;
                holes = new Point3D[holesCount - 1][];

                for (v = 1; v < holesCount; v++) {
                    holes[v - 1] = region.ContourList[v].GetPointsByLengthPerSegment(elementSize);
                }
            }

            Polygon polygon = new Polygon();
            // The vertex array is one shorter than the sampled points, so the final sampled point
            // never becomes a TriangleNet vertex.
            va = new Vertex[exteriorPoints.Length - 1];
            int contourId = 0;
            for (u = 0; u < exteriorPoints.Length - 1; u++) {
                Point2D ip = exteriorPoints[u];
                va[u] = new Vertex(ip.X, ip.Y);
            }

            // Marker 0 and a false hole flag mark the outer boundary. The convexity test receives
            // the full sampled array, including the point left out of va.
            polygon.AddContour(va, contourId, false, Utility.IsPolygonConvex(exteriorPoints));

            if (holes != null) {
                foreach (IList<Point2D> ih in holes) {
                    // Each hole follows the same rule: its last sampled point is not turned into a
                    // vertex.
                    va = new Vertex[ih.Count - 1];

                    for (w = 0; w < ih.Count - 1; w++) {
                        Point2D o = ih[w];
                        va[w] = new Vertex(o.X, o.Y);
                    }
                    // Holes get markers 1, 2, ... in ContourList order and are added with the hole
                    // flag set.
                    contourId++;

                    polygon.AddContour(va, contourId, true, Utility.IsPolygonConvex(ih));
                }
            }

            ConstraintOptions co = new ConstraintOptions();
            QualityOptions qo = new QualityOptions();
            // This is the area of an equilateral triangle with side elementSize, (√3/4)·s². For
            // elementSize 2 it is √3 ≈ 1.732, so MaximumArea becomes about 3.464. TriangleNet
            // refines triangles larger than this cap, which bounds element size from above with a
            // factor of two of slack.
            double areaOfSingleElement = System.Math.Sqrt(3) * elementSize * elementSize / 4.0;
            qo.MaximumArea = 2 * areaOfSingleElement;

            try {
                // Any exception from triangulation, smoothing or conversion reaches the catch
                // below and turns into a null result.
                mesh = (TriangleNet.Mesh)polygon.Triangulate(co, qo);

                // Each pass creates a fresh SimpleSmoother. With smoothingPasses 0 or negative the
                // loop does not run, and the raw triangulation is returned.
                for (i = 0; i < smoothingPasses; i++) {
                    new TriangleNet.Smoothing.SimpleSmoother().Smooth(mesh);
                }

                int a = 0;
                Point3D[] va1 = new Point3D[mesh.Vertices.Count];
                // Vertices are copied in enumeration order. The triangles below use P0, P1 and P2
                // directly as indices into va1, so that order has to match the vertex ids
                // TriangleNet assigns.
                foreach (Vertex item in mesh.Vertices) {
                    va1[a++] = new Point3D(item.X, item.Y);
                }

                a = 0;
                IndexTriangle[] it = new IndexTriangle[mesh.Triangles.Count];
                foreach (TriangleNet.Topology.Triangle item in mesh.Triangles) {
                    it[a++] = new IndexTriangle(item.P0, item.P1, item.P2);
                }

                return new devDept.Eyeshot.Entities.Mesh(va1, it);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>Delaunay triangulation of a <see cref="Polygon"/>.</summary>
        /// <param name="inputGeometry">Geometry to triangulate.</param>
        /// <param name="co">Options used to control constraints.</param>
        /// <param name="qo">Options used to control output quality.</param>
        /// <param name="smoother">The smoother used to optimize mesh.</param>
        /// <param name="smoothingPasses">How many times to apply the smoothing algorithm to element vertices.<br />
        /// Use <see langword="0"/> to disable smoothing.</param>
        /// <returns>A <see cref="Entities.Mesh"/> representing a constrained Delaunay triangulation or <see langword="null"/> if triangulation fails.</returns>
        [System.CLSCompliant(false)]
        public static devDept.Eyeshot.Entities.Mesh Triangulate(TriangleNet.Geometry.Polygon inputGeometry, ConstraintOptions co, QualityOptions qo, ISmoother smoother, int smoothingPasses) {
            // Uses the same conversion as the region overload, but the constraint options, quality
            // options and smoother come from the caller. The smoother is only used when
            // smoothingPasses is positive, and any exception yields null.
            try {
                TriangleNet.Mesh mesh = (TriangleNet.Mesh)inputGeometry.Triangulate(co, qo);

                for (int i = 0; i < smoothingPasses; i++)
                    smoother.Smooth(mesh);

                int a = 0;
                Point3D[] va = new Point3D[mesh.Vertices.Count];
                foreach (Vertex item in mesh.Vertices) {
                    va[a++] = new Point3D(item.X, item.Y);
                }

                a = 0;
                IndexTriangle[] it = new IndexTriangle[mesh.Triangles.Count];
                foreach (TriangleNet.Topology.Triangle item in mesh.Triangles) {
                    it[a++] = new IndexTriangle(item.P0, item.P1, item.P2);
                }

                return new devDept.Eyeshot.Entities.Mesh(va, it);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>Delaunay triangulation of a set of points in the XY plane.<br />Smooth natures produce <see cref="SmoothTriangle"/> elements, the others <see cref="IndexTriangle"/> elements.</summary>
        /// <param name="points">Points to triangulate.</param>
        /// <param name="nature">Resulting mesh nature type.</param>
        /// <returns>A <see cref="Entities.Mesh"/> or <see langword="null"/> if triangulation fails.</returns>
        public static devDept.Eyeshot.Entities.Mesh Triangulate(IList<Point3D> points, Eyeshot.Entities.Mesh.natureType nature = Eyeshot.Entities.Mesh.natureType.Plain) {
            // Only X and Y enter the triangulation, so the points are triangulated as their
            // projection onto the XY plane.
            Polygon polygon = new Polygon();
            polygon.Points.Capacity = points.Count;

            foreach (Point3D p in points) {
                polygon.Points.Add(new Vertex(p.X, p.Y));
            }

            IMesh mesh;
            IndexTriangle[] triangles;
            int i;

            try {
                // This is a Delaunay triangulation of the bare point set with default options. No
                // contours are added, so the triangles cover the convex hull of the points.
                mesh = polygon.Triangulate();
                triangles = new IndexTriangle[mesh.Triangles.Count];

                i = 0;
                // The three smooth natures produce SmoothTriangle elements and every other nature
                // produces IndexTriangle. Both store the same three vertex indices.
                switch (nature) {
                    case Eyeshot.Entities.Mesh.natureType.Smooth:
                    case Eyeshot.Entities.Mesh.natureType.CubicPatch:
                    case Eyeshot.Entities.Mesh.natureType.LinearLightingSmooth:
                        foreach (TriangleNet.Topology.Triangle t in mesh.Triangles) {
                            triangles[i++] = new SmoothTriangle(t.P0, t.P1, t.P2);
                        }
                        break;
                    default:
                        foreach (TriangleNet.Topology.Triangle t in mesh.Triangles) {
                            triangles[i++] = new IndexTriangle(t.P0, t.P1, t.P2);
                        }
                        break;
                }

                // The mesh keeps the caller's original 3D points, so Z values survive even though
                // triangulation ignored them. Triangle indices are read as positions in that list.
                return new devDept.Eyeshot.Entities.Mesh(points.ToArray(), triangles);
            }
            catch { return null; }
        }
        #endregion

        #region Triangulation platform
        /// <summary>
        /// Runs a constrained triangulation of polygon and converts it into index triangles and a
        /// vertex array. It returns false with empty arrays if anything throws, and hands mesh back
        /// so callers can read the TriangleNet vertices themselves.
        /// </summary>
        private static bool TryTriangulatePolygon(out Point2D[] points, out IndexTriangle[] triangles, Polygon polygon, out IMesh mesh) {
            ConstraintOptions co = new ConstraintOptions();
            // SegmentSplitting 2 tells TriangleNet not to split any input segment, so no extra
            // vertices are inserted on the contours.
            co.SegmentSplitting = 2;
            mesh = null;
            try {
                mesh = polygon.Triangulate(co);
                triangles = new IndexTriangle[mesh.Triangles.Count];

                int i = 0;
                foreach (TriangleNet.Topology.Triangle t in mesh.Triangles) {
                    triangles[i++] = new IndexTriangle(t.P0, t.P1, t.P2);
                }

                i = 0;
                points = new Point2D[mesh.Vertices.Count];

                // The vertex type is decided from the first vertex alone. If it is a MeshVertex3D,
                // every vertex is cast and stored as a Point3D whose Z is its mdr value, and a
                // vertex of another type raises a cast exception that lands in the catch. An empty
                // vertex list makes First throw, which also ends there.
                if (mesh.Vertices.First() is MeshVertex3D) {
                    foreach (MeshVertex3D v in mesh.Vertices) {
                        points[i++] = new Point3D(v.X, v.Y, v.mdr);
                    }
                }
                else {
                    foreach (Vertex v in mesh.Vertices) {
                        points[i++] = new Point2D(v.X, v.Y);
                    }
                }
            }
            catch {
                // On failure both out arrays are empty rather than null, and mesh keeps whatever
                // was assigned before the exception.
                points = new Point2D[0];
                triangles = new IndexTriangle[0];
                return false;
            }

            return true;
        }
        /// <summary>
        /// Builds a TriangleNet polygon from ContourNode lists, using each node's cvk as the
        /// position and carrying its cvh into the MeshVertex3D. It then triangulates the polygon
        /// and rewrites the triangles from each vertex's mdq value.
        /// </summary>
        internal static bool TriangulateNodeContours(IList<ContourNode> outer, IList<IList<ContourNode>> holes, bool flag, out Point2D[] points, out IndexTriangle[] triangles) {
            List<Point2D> contourPoints = new List<Point2D>();
            int i, j;
            MeshVertex3D[] ip;
            int contourId;
            Polygon pg = new Polygon();
            // As in Triangulate, the last node is not turned into a vertex. contourPoints gets
            // outer[0] appended instead, so the convexity test sees the ring closed on its first
            // node.
            ip = new MeshVertex3D[outer.Count - 1];
            contourId = 0;
            for (i = 0; i < outer.Count - 1; i++) {
                Point2D point = outer[i].cvk;
                contourPoints.Add(point);
                ip[i] = new MeshVertex3D(point.X, point.Y, outer[i].cvh);
            }
            contourPoints.Add(outer[0].cvk);

            pg.AddContour(ip, contourId, false, Utility.IsPolygonConvex(contourPoints));

            if (holes != null) {
                // Each hole follows the same pattern, with markers 1, 2, ... and the hole flag
                // set.
                foreach (IList<ContourNode> ih in holes) {
                    ip = new MeshVertex3D[ih.Count - 1];
                    contourPoints = new List<Point2D>();

                    for (j = 0; j < ih.Count - 1; j++) {
                        Point2D point = ih[j].cvk;
                        contourPoints.Add(point);
                        ip[j] = new MeshVertex3D(point.X, point.Y, ih[j].cvh);
                    }
                    contourPoints.Add(ih[0].cvk);
                    contourId++;

                    pg.AddContour(ip, contourId, true, Utility.IsPolygonConvex(contourPoints));
                }
            }

            Vertex[] meshVertices;
            int triangleIndex;
            TriangleNet.Meshing.IMesh mesh;
            bool result = TryTriangulatePolygon(out points, out triangles, pg, out mesh);
            // On failure the out arrays already hold the empty arrays set by
            // TryTriangulatePolygon.
            if (!result)
                return false;
            // The array allows lookup by the P0, P1 and P2 ids, which relies on a vertex's array
            // position being equal to its id.
            meshVertices = mesh.Vertices.ToArray();

            triangleIndex = 0;
            // Each corner is replaced by the mdq value of its vertex, overwriting the mesh-order
            // indices written by TryTriangulatePolygon, while points keeps the mesh vertex order.
            // Every vertex must be a MeshVertex3D here, because this cast is not inside a try.
            foreach (TriangleNet.Topology.Triangle triangle in mesh.Triangles) {
                int v1 = ((MeshVertex3D)meshVertices[triangle.P0]).mdq;
                int v2 = ((MeshVertex3D)meshVertices[triangle.P1]).mdq;
                int v3 = ((MeshVertex3D)meshVertices[triangle.P2]).mdq;

                triangles[triangleIndex++] = new IndexTriangle(v1, v2, v3);
            }

            return result;
        }
        /// <summary>
        /// Projects outer and holes onto XY by dropping Z, then forwards them to the Triangulate
        /// overload that takes 2D contours. A null or empty hole list is passed on as null.
        /// </summary>
        internal static bool TriangulateNodeContours(IList<Point3D> outer, IList<IList<Point3D>> holes, bool flag, out Point2D[] points, out IndexTriangle[] triangles) {
            int i, j;
            IList<IList<Point2D>> holes2D;

            Point2D[] outer2D = new Point2D[outer.Count];
            for (j = 0; j < outer.Count; j++) {
                outer2D[j] = new Point2D(outer[j].X, outer[j].Y);
            }

            if (holes != null && holes.Count > 0) {
                holes2D = new List<IList<Point2D>>();
                for (i = 0; i < holes.Count; i++) {
                    holes2D.Add(new Point2D[holes[i].Count]);
                    for (j = 0; j < holes[i].Count; j++) {
                        holes2D[i][j] = new Point2D(holes[i][j].X, holes[i][j].Y);
                    }
                }
            }
            else {
                holes2D = null;
            }

            bool result;

            if (holes2D != null)
                result = Triangulate(outer2D, holes2D, flag, out points, out triangles);
            else
                result = Triangulate(outer2D, null, flag, out points, out triangles);

            return result;
        }
        #endregion

        #region DoOverlap
        /// <summary>
        /// Checks whether two rectangles (defined by minimum and maximum points) overlap or just touch.
        /// </summary>
        /// <param name="firstMin">Minimum point of the first rectangle.</param>
        /// <param name="firstMax">Maximum point of the first rectangle.</param>
        /// <param name="secondMin">Minimum point of the second rectangle.</param>
        /// <param name="secondMax">Maximum point of the second rectangle.</param>
        /// <returns><see langword="true"/> if the rectangles overlap or just touch, <see langword="false"/> otherwise.</returns>
        public static bool DoOverlapOrTouch(devDept.Geometry.Point2D firstMin, devDept.Geometry.Point2D firstMax, devDept.Geometry.Point2D secondMin, devDept.Geometry.Point2D secondMax) {
            // Compares the distance between centres with the summed half-sizes on each axis, and
            // equality counts, so a shared edge reports true. Example: (0,0)-(2,2) and (2,1)-(4,3)
            // have centres (1,1) and (3,2); |dx| = 2 ≤ 1+1 and |dy| = 1 ≤ 1+1, so they touch. Min
            // must not exceed max on either axis, or the half-sizes turn negative.
            double firstHalfX = (firstMax.X - firstMin.X) / 2;
            double firstHalfY = (firstMax.Y - firstMin.Y) / 2;
            double secondHalfX;
            double secondHalfY;
            double firstCenterX = firstMin.X + firstHalfX;
            double firstCenterY = firstMin.Y + firstHalfY;

            secondHalfX = (secondMax.X - secondMin.X) / 2;
            secondHalfY = (secondMax.Y - secondMin.Y) / 2;
            double secondCenterX = secondMin.X + secondHalfX;
            double secondCenterY = secondMin.Y + secondHalfY;

            double deltaX = secondCenterX - firstCenterX;
            double deltaY = secondCenterY - firstCenterY;

            return System.Math.Abs(deltaX) <= firstHalfX + secondHalfX && System.Math.Abs(deltaY) <= firstHalfY + secondHalfY;
        }

        /// <summary>Checks if two
        /// <see cref="devDept.Eyeshot.Entities.Mesh">meshes</see> overlap or just touch.</summary>
        /// <param name="first"><see cref="devDept.Eyeshot.Entities.Mesh"/> to check.</param>
        /// <param name="second"><see cref="devDept.Eyeshot.Entities.Mesh"/> to check.</param>
        /// <returns>True if the two
        /// <see cref="devDept.Eyeshot.Entities.Mesh">meshes</see> overlap or just touch.</returns>
        public static bool DoOverlapOrTouch(devDept.Eyeshot.Entities.Mesh first, devDept.Eyeshot.Entities.Mesh second) {
            // With touch set, any edge–triangle hit counts, including contact at a vertex or along
            // an edge.
            return MeshesIntersect(first, second, true);
        }

        /// <summary>Checks if <see cref="devDept.Eyeshot.Entities.Mesh">meshes</see>
        /// effectively overlap.</summary>
        /// <param name="first"><see cref="devDept.Eyeshot.Entities.Mesh"/> to check.</param>
        /// <param name="second"><see cref="devDept.Eyeshot.Entities.Mesh"/> to check.</param>
        /// <returns>True if the <see cref="devDept.Eyeshot.Entities.Mesh">meshes</see>
        /// effectively overlap.</returns>
        public static bool DoOverlap(devDept.Eyeshot.Entities.Mesh first, devDept.Eyeshot.Entities.Mesh second) {
            // With touch cleared, hits at an edge's ends or on an edge of the struck triangle are
            // skipped.
            return MeshesIntersect(first, second, false);
        }

        internal static bool MeshesIntersect(devDept.Eyeshot.Entities.Mesh first, devDept.Eyeshot.Entities.Mesh second, bool touch) {
            // Bounding boxes are refreshed first because BoxSize sets the planarity tolerance: one
            // millionth of the box diagonal, for example 0.001 for a diagonal of 1000.
            first.UpdateBoundingBox(null);
            second.UpdateBoundingBox(null);
            bool result;
            double firstTolerance = first.BoxSize.Diagonal * 0.000001;
            double secondTolerance = second.BoxSize.Diagonal * 0.000001;
            Plane firstPlane;
            // A non-planar mesh is tried as a container for the other mesh's vertices. One mesh
            // lying wholly inside the other therefore reports true even with no crossing edges,
            // and this check ignores touch.
            if (!first.TryGetPlanarPlane(firstTolerance, out firstPlane)) {
                if (MeshContainsAnyVertex(second, first)) {
                    return true;
                }
            }
            Plane secondPlane;
            if (!second.TryGetPlanarPlane(secondTolerance, out secondPlane)) {
                if (MeshContainsAnyVertex(first, second)) {
                    return true;
                }
            }

            // If containment found nothing, the answer comes from edge–triangle crossing tests in
            // both directions.
            if (touch) result = TrianglesOverlapOrTouch(first.Vertices, second.Vertices, first.Triangles, second.Triangles);
            else result = TrianglesOverlap(first.Vertices, second.Vertices, first.Triangles, second.Triangles);
            return result;
        }
        internal static bool MeshContainsAnyVertex(devDept.Eyeshot.Entities.Mesh source, devDept.Eyeshot.Entities.Mesh container) {
            int i;
            // Returns true at the first vertex of source that container reports inside; a source
            // with no vertices gives false.
            for (i = 0; i < source.Vertices.Length; i++) {
                if (container.IsPointInside(source.Vertices[i]))
                    return true;
            }
            return false;
        }
        internal static bool TrianglesOverlapOrTouch(Point3D[] firstVertices, Point3D[] secondVertices, IndexTriangle[] firstTriangles, IndexTriangle[] secondTriangles) {
            return TriangleSetsIntersect(firstVertices, secondVertices, firstTriangles, secondTriangles, true);
        }
        internal static bool TrianglesOverlap(Point3D[] firstVertices, Point3D[] secondVertices, IndexTriangle[] firstTriangles, IndexTriangle[] secondTriangles) {
            return TriangleSetsIntersect(firstVertices, secondVertices, firstTriangles, secondTriangles, false);
        }
        /// <summary>
        /// Tests each edge of the first set against every triangle of the second, then swaps roles.
        /// Both passes are needed because two triangles can meet where only the edges of one of
        /// them cross the other. Each pass costs edges times triangles, and the first accepted hit
        /// returns true.
        /// </summary>
        internal static bool TriangleSetsIntersect(Point3D[] firstVertices, Point3D[] secondVertices, IndexTriangle[] firstTriangles, IndexTriangle[] secondTriangles, bool touch) {
            int i, j;
            Point3D ipi, ipj;
            int p, q;
            Segment3D isi, isj;
            // Each row q of the result holds the two vertex indices of one edge, in columns 0 and
            // 1.
            int[,] firstEdges = Utility.GetEdgesWithoutDuplicates(firstTriangles.ToList(), firstVertices.Length);
            Segment3D isk, isl, ism;
            for (q = 0; q < firstEdges.GetLength(0); q++) {
                isi = new Segment3D(firstVertices[firstEdges[q, 0]], firstVertices[firstEdges[q, 1]]);

                for (i = 0; i < secondTriangles.Length; i++) {
                    // IntersectWith against the triangle's three corners gives the hit point ipi.
                    // In touch mode any hit returns immediately.
                    if (isi.IntersectWith(secondVertices[(secondTriangles[i]).V1], secondVertices[(secondTriangles[i]).V2], secondVertices[(secondTriangles[i]).V3], out ipi)) {
                        if (!touch) {
                            isk = new Segment3D(secondVertices[(secondTriangles[i]).V1], secondVertices[(secondTriangles[i]).V2]);
                            isl = new Segment3D(secondVertices[(secondTriangles[i]).V2], secondVertices[(secondTriangles[i]).V3]);
                            ism = new Segment3D(secondVertices[(secondTriangles[i]).V3], secondVertices[(secondTriangles[i]).V1]);

                            // In overlap-only mode, a hit is ignored when the intersection point
                            // lies at an end of the probing edge or on any edge of the struck
                            // triangle. Only a crossing strictly inside both shapes counts. The
                            // tolerance passed is one millionth of each segment's own length.
                            if (Point3D.AreEqual(ipi, isi.P0, isi.Length * 0.000001) || Point3D.AreEqual(ipi, isi.P1, isi.Length * 0.000001) ||
                                Point3D.AreEqual(ipi, isk.PointAt(isk.ClosestPointTo(ipi)), isk.Length * 0.000001) ||
                                Point3D.AreEqual(ipi, isl.PointAt(isl.ClosestPointTo(ipi)), isl.Length * 0.000001) ||
                                Point3D.AreEqual(ipi, ism.PointAt(ism.ClosestPointTo(ipi)), ism.Length * 0.000001)) {
                                continue;
                            }
                        }
                        return true;
                    }
                }
            }

            // This pass is reached only when no edge of the first set gave an accepted hit.
            int[,] secondEdges = Utility.GetEdgesWithoutDuplicates(secondTriangles.ToList(), secondVertices.Length);

            for (p = 0; p < secondEdges.GetLength(0); p++) {
                isj = new Segment3D(secondVertices[secondEdges[p, 0]], secondVertices[secondEdges[p, 1]]);

                for (j = 0; j < firstTriangles.Length; j++) {
                    if (isj.IntersectWith(firstVertices[(firstTriangles[j]).V1], firstVertices[(firstTriangles[j]).V2], firstVertices[(firstTriangles[j]).V3], out ipj)) {
                        if (!touch) {
                            Segment3D isn = new Segment3D(firstVertices[(firstTriangles[j]).V1], firstVertices[(firstTriangles[j]).V2]);
                            Segment3D iso = new Segment3D(firstVertices[(firstTriangles[j]).V2], firstVertices[(firstTriangles[j]).V3]);
                            Segment3D isp = new Segment3D(firstVertices[(firstTriangles[j]).V3], firstVertices[(firstTriangles[j]).V1]);

                            // Uses the same filter as the first pass: a hit at either end of isj,
                            // or on an edge of the struck triangle of the first set, is skipped.
                            if (Point3D.AreEqual(ipj, isj.P0, isj.Length * 0.000001) || Point3D.AreEqual(ipj, isj.P1, isj.Length * 0.000001) ||
                                Point3D.AreEqual(ipj, isn.PointAt(isn.ClosestPointTo(ipj)), isn.Length * 0.000001) ||
                                Point3D.AreEqual(ipj, iso.PointAt(iso.ClosestPointTo(ipj)), iso.Length * 0.000001) ||
                                Point3D.AreEqual(ipj, isp.PointAt(isp.ClosestPointTo(ipj)), isp.Length * 0.000001)) {
                                continue;
                            }
                        }
                        return true;
                    }
                }
            }
            return false;
        }
        #endregion

        #region Internal methods
        /// <summary>
        /// Builds an InterPoint at point, with t0 and t1 the parameters of the closest points on
        /// first and second. The two other parameters are 0, and point itself is not moved onto
        /// either curve.
        /// </summary>
        internal static InterPoint CreateInterPoint(ICurve first, ICurve second, Point3D point) {
            double t0, t1;

            first.ClosestPointTo(point, out t0);
            second.ClosestPointTo(point, out t1);

            return new InterPoint(point.X, point.Y, point.Z, t0, 0, t1, 0);
        }

        /// <summary>
        /// Cleans duplicates curves.
        /// </summary>
        /// <param name="contour">Input list of curves.</param>
        /// <returns>Cleaned list of curves.</returns>
        public static ICurve[] CleanDuplicates(IList<ICurve> contour) {
            ICurve first, second;
            bool added;
            Eyeshot.Entities.Curve c1;
            Eyeshot.Entities.EllipticalArc ea0, ea1;
            Eyeshot.Entities.Arc a0, a1;
            int i;
            Eyeshot.Entities.Curve c2;
            int x, y, z;
            Eyeshot.Entities.Ellipse b0, b1;
            Eyeshot.Entities.Circle ci0, ci1;
            List<ICurve> toReturn = new List<ICurve>();

            // Each curve is compared with every later one, and if any later curve duplicates it,
            // this one is dropped. Of a group of duplicates only the last survives: [A, B, A2]
            // with A2 equal to A gives [B, A2]. All comparisons use exact equality with no
            // tolerance.
            for (i = 0; i < contour.Count; i++) {
                first = contour[i];
                added = false;

                for (z = i + 1; z < contour.Count; z++) {
                    second = contour[z];
                    // Only the first branch whose type test holds for both curves is evaluated for
                    // a pair. Lines match only when their vertices are equal in the same order, so
                    // a reversed copy is kept.
                    if (first is Eyeshot.Entities.Line && second is Eyeshot.Entities.Line) {
                        Eyeshot.Entities.Line line0 = (Eyeshot.Entities.Line)first;
                        Eyeshot.Entities.Line line1 = (Eyeshot.Entities.Line)second;

                        if (line0.Vertices[0] == line1.Vertices[0] && line0.Vertices[1] == line1.Vertices[1])
                            added = true;
                    }
                    else if (first is Eyeshot.Entities.Arc && second is Eyeshot.Entities.Arc) {
                        a0 = (Eyeshot.Entities.Arc)first;
                        a1 = (Eyeshot.Entities.Arc)second;

                        // Arcs must agree on centre, radius, both angle bounds, and the plane's Z
                        // and X axes.
                        if (a0.Center == a1.Center && a0.Radius == a1.Radius && a0.angle.t0 == a1.angle.t0 && a0.angle.t1 == a1.angle.t1 && a0.Plane.AxisZ == a1.Plane.AxisZ && a0.Plane.AxisX == a1.Plane.AxisX) {
                            added = true;
                        }
                    }
                    else if (first is Eyeshot.Entities.Circle && second is Eyeshot.Entities.Circle) {
                        ci0 = (Eyeshot.Entities.Circle)first;
                        ci1 = (Eyeshot.Entities.Circle)second;

                        // Circles are compared on centre, radius and the plane's Z axis only.
                        if (ci0.Center == ci1.Center && ci0.Radius == ci1.Radius && ci0.Plane.AxisZ == ci1.Plane.AxisZ) {
                            added = true;
                        }
                    }
                    else if (first is Eyeshot.Entities.EllipticalArc && second is Eyeshot.Entities.EllipticalArc) {
                        ea0 = (Eyeshot.Entities.EllipticalArc)first;
                        ea1 = (Eyeshot.Entities.EllipticalArc)second;

                        // Elliptical arcs must agree on centre, both radii, both angle bounds, and
                        // the plane's Z and X axes.
                        if (ea0.Center == ea1.Center && ea0._radiusX == ea1._radiusX && ea0._radiusY == ea1._radiusY && ea0.angle.t0 == ea1.angle.t0 && ea0.angle.t1 == ea1.angle.t1 && ea0.Plane.AxisZ == ea1.Plane.AxisZ && ea0.Plane.AxisX == ea1.Plane.AxisX) {
                            added = true;
                        }
                    }
                    else if (first is Eyeshot.Entities.Ellipse && second is Eyeshot.Entities.Ellipse) {
                        b0 = (Eyeshot.Entities.Ellipse)first;
                        b1 = (Eyeshot.Entities.Ellipse)second;

                        // Ellipses are compared on centre, both radii and the plane's Z axis.
                        if (b0.Center == b1.Center && b0._radiusX == b1._radiusX && b0._radiusY == b1._radiusY && b0.Plane.AxisZ == b1.Plane.AxisZ) {
                            added = true;
                        }
                    }
                    else if (first is Eyeshot.Entities.Curve && second is Eyeshot.Entities.Curve) {
                        c1 = (Eyeshot.Entities.Curve)first;
                        c2 = (Eyeshot.Entities.Curve)second;

                        // General curves must first agree on idl(), knot vector length and degree.
                        // Control points are then compared in order and, failing that, in reverse,
                        // so a curve and its reversed copy count as duplicates. The !added guard
                        // keeps an earlier match against another curve from being cleared.
                        if (!added && c1.idl() == c2.idl() && c1.KnotVector.Length == c2.KnotVector.Length && c1.Degree == c2.Degree) {
                            added = true;
                            for (x = 0; x < c1.idl(); x++) {
                                if (c1.ControlPoints[x] != c2.ControlPoints[x]) {
                                    added = false;
                                    break;
                                }
                            }
                            if (!added) {
                                added = true;
                                for (y = 0; y < c1.idl(); y++) {
                                    if (c1.ControlPoints[y] != c2.ControlPoints[c1.idl() - 1 - y]) {
                                        added = false;
                                        break;
                                    }
                                }
                            }

                        }
                    }

                }
                // Only curves with no later duplicate are kept, in their original order.
                if (!added) {
                    toReturn.Add(first);
                }
            }
            return toReturn.ToArray();
        }

        /// <summary>
        /// Gets array of points defining the input <see cref="devDept.Eyeshot.Entities.ICurve"/>.
        /// </summary>
        /// <param name="contour"><see cref="devDept.Eyeshot.Entities.ICurve"/> to sample.</param>
        /// <returns>Array of points approssimating the input<see cref="devDept.Eyeshot.Entities.ICurve"/>.</returns>
        public static Point3D[] GetSignificantPointsOnICurve(ICurve contour) {
            if (contour is Eyeshot.Entities.Point) {
                // A Point yields a single copy of its end point.
                return new Point3D[] { new Geometry.Point3D(contour.EndPoint.X, contour.EndPoint.Y, contour.EndPoint.Z) };
            }
            if (contour is Eyeshot.Entities.LinearPath) {
                // A LinearPath returns its Vertices array as it is.
                return ((Eyeshot.Entities.LinearPath)contour).Vertices;
            }
            if (contour is Eyeshot.Entities.CompositeCurve) {
                List<Point3D> cur = new List<Point3D>();
                // Each LinearPath member adds all its vertices except the last, other members add
                // only their start point, and the composite's end point closes the list. Example:
                // a line A–B followed by a path B, C, D gives A, B, C, D. Arcs and other curved
                // members are represented by their start point only.
                foreach (ICurve curv in ((Eyeshot.Entities.CompositeCurve)contour).CurveList) {
                    if (curv is Eyeshot.Entities.LinearPath) {
                        cur.AddRange(((Eyeshot.Entities.LinearPath)curv).Vertices);
                        cur.RemoveAt(cur.Count - 1);
                    }
                    else {
                        cur.Add(curv.StartPoint);
                    }
                }
                cur.Add(contour.EndPoint);
                return cur.ToArray();
            }
            else {
                // Any other curve is reduced to its start and end points.
                return new Point3D[] { contour.StartPoint, contour.EndPoint };
            }
        }

        /// <summary>
        /// Returns where a lies between b and c as a fraction, clamped to 0..1 in single precision.
        /// For example, a = 5, b = 0, c = 10 gives 0.5, and a = 15 gives 1. When b equals c the
        /// result is 0.
        /// </summary>
        internal static float NormalizedParameter(double a, double b, double c) {
            float t = 0;
            float denom = (float)(c - b);

            if (denom != 0) {
                t = (float)(a - b) / denom;
            }

            Utility.LimitRange(0f, ref t, 1f);

            return t;
        }
        /// <summary>
        /// Finds the sample in points nearest to origin and scales direction by three times that
        /// sample's distance from start. It returns the absolute angle between origin→(end + scaled
        /// direction) and origin→end. points must not be empty, or points[0] throws.
        /// </summary>
        internal static double ComputeTangentAngle(Point3D[] points, Point3D origin, Point3D start, Point3D end, Vector3D direction) {
            double minDistance = double.MaxValue;
            int minIndex = 0;
            int i;
            double dist;

            for (i = 0; i < points.Length; i++) {
                dist = System.Math.Abs(origin.DistanceTo(points[i]));

                if (dist < minDistance) {
                    minDistance = dist;
                    minIndex = i;
                }
            }

            double lenfactor = System.Math.Abs(start.DistanceTo(points[minIndex]));
            // Example: if the nearest sample lies 2 from start, dir is end + 6·direction.
            Point3D dir = end + direction * lenfactor * 3;

            Vector3D hLine = new Vector3D(origin, dir);
            Vector3D vLine = new Vector3D(origin, end);

            hLine.Normalize();
            vLine.Normalize();

            return System.Math.Abs(Vector3D.AngleBetween(hLine, vLine));
        }
        internal static void CopyGeometryData(Entity source, Entity target) {
            int i;
            // ifm and ifn are cloned from source only when target has no ifm yet, so an existing
            // value is not overwritten; source.ifm must be set in that case. Entities that are
            // neither Solid3D nor Surface get only this step.
            if (target.ifm == null) {
                target.ifm = (Point3D)source.ifm.Clone();
                target.ifn = (Point3D)source.ifn.Clone();
            }


            int b;
            // The target is cast to Solid3D and must have at least as many faces as the source.
            // Each face's tessellation array is replaced by clones of the source meshes, and the
            // method returns.
            if (source is Eyeshot.Entities.Solid3D) {
                Eyeshot.Entities.Solid3D soli = (Eyeshot.Entities.Solid3D)source;
                Eyeshot.Entities.Solid3D solo = (Eyeshot.Entities.Solid3D)target;

                for (b = 0; b < soli.Faces.Length; b++) {
                    solo.Faces[b].Tessellation = new Eyeshot.Entities.Mesh[soli.Faces[b].Tessellation.Length];
                    for (i = 0; i < solo.Faces[b].Tessellation.Length; i++) {
                        solo.Faces[b].Tessellation[i] = (Eyeshot.Entities.Mesh)soli.Faces[b].Tessellation[i].Clone();
                    }
                }
                return;
            }
            if (source is Eyeshot.Entities.Surface) {
                Eyeshot.Entities.Surface toso, toso1;
                int a;
                toso = (Eyeshot.Entities.Surface)source;
                toso1 = (Eyeshot.Entities.Surface)target;
                // ifk is cloned element by element when the source Vertices is not null, and the
                // triangle array likewise when Triangles is not null.
                if (toso.Vertices != null) {
                    toso1.ifk = new Point3D[toso.Vertices.Length];
                    for (a = 0; a < toso1.ifk.Length; a++) {
                        toso1.ifk[a] = (Point3D)toso.ifk[a].Clone();
                    }
                }

                if (toso.Triangles != null) {
                    toso1._triangles = new IndexTriangle[toso.Triangles.Length];
                    for (b = 0; b < toso1._triangles.Length; b++) {
                        toso1._triangles[b] = (IndexTriangle)toso._triangles[b].Clone();
                    }
                }
            }
        }
        #endregion
    }
}
