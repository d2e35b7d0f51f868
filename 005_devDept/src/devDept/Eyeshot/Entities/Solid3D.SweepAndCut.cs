/*
 * Builds boundary-representation topology for swept and extruded solids, and cuts an existing
 * solid with a plane or a surface. The sweep and extrusion builders turn curves into ring-ordered
 * vertex, edge and face arrays whose face loops hold four oriented edges each. Some of these
 * indices are negative, and OffsetNegativeIndices later turns them into absolute ones.
 * CompactTopology removes null vertices and edges and renumbers every reference to them. For
 * cutting, SplitBy cuts two clones from opposite sides, and CutBy clones the plane or surface and
 * passes it to CutByPlaneOrSurface. That method rebuilds this solid from the first resulting shell
 * and returns the other shells as leftovers, using a tolerance scaled from RebuildTolerance.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
	public partial class Solid3D
	{
        /// <summary>
        /// Sweeps spine along splines[spineIndex], then reads each resulting surface's boundary
        /// isocurves to build ring-ordered vertices, edges and four-edge face loops. With
        /// spineIndex 0 and an open spline chain, two rings of vertices are created, a start ring
        /// and an end ring. For any other segment only the end ring is created, and the start
        /// references point back one ring so that they reuse the previous segment's vertices and
        /// edges. When the chain closes back on itself, those back-references are negative relative
        /// indices, which OffsetNegativeIndices resolves.
        /// </summary>
        private static void BuildSweptTopology(ICurve[] splines, ICurve spine, double totalSpineArcLength, int curveStartIndex, int surfaceStartIndex, int spineIndex, sweepMethodType sweepType, out devDept.Geometry.Point3D[] points, out Solid3D.Edge[] curves, out Face[] faces, out Solid3D.OrientedEdge[] revolvedOffsetCurveOrientedEdges, out Solid3D.OrientedEdge[] offsetCurveOrientedEdges)
        {
            // These locals hold counts and loop indices, not topology objects: edge holds the
            // number of swept surfaces, face holds the number of points in one ring, and vertex is
            // the surface loop counter.
            int offset;
            int face;
            int vertex;
            int edge;
            bool isClosed;
            OrientedEdge[][] loopEdges;

            ICurve rotationAxisCurve = splines[spineIndex];
            // This is true only for the first segment (spineIndex 0) of a spline chain whose last
            // end point meets its first start point.
            isClosed = splines[splines.Length - 1].EndPoint.Equals(splines[0].StartPoint) && spineIndex == 0;

            // Each returned surface becomes one side face, so the surface count fixes the sizes of
            // all the arrays below.
            var spinedSurfaces = spine.SweepAsSurface(rotationAxisCurve, totalSpineArcLength, sweepType);

            ICurve[] startCaps = new ICurve[spinedSurfaces.Length];
            ICurve[] endCaps = new ICurve[spinedSurfaces.Length];
            ICurve[] spines = new ICurve[spinedSurfaces.Length];

            // for faces boundaries
            for (int u = 0; u < spinedSurfaces.Length; u++)
            {
                // For arc or circle axes the surface is reversed in U and its cap curves are taken
                // as V isocurves at the ends of the U knot vector. The other branch swaps U and V,
                // so both cases give caps across the sweep and a side curve at the first knot.
                if (rotationAxisCurve is Arc || rotationAxisCurve is Circle)
                {
                    spinedSurfaces[u].ReverseU();
                    
                    startCaps[u] = spinedSurfaces[u].IsocurveV(spinedSurfaces[u].KnotVectorU.First());
                    endCaps[u] = spinedSurfaces[u].IsocurveV(spinedSurfaces[u].KnotVectorU.Last());
                    spines[u] = spinedSurfaces[u].IsocurveU(spinedSurfaces[u].KnotVectorV.First());
                }
                else
                {
                    startCaps[u] = spinedSurfaces[u].IsocurveU(spinedSurfaces[u].KnotVectorV.First());
                    endCaps[u] = spinedSurfaces[u].IsocurveU(spinedSurfaces[u].KnotVectorV.Last());
                    spines[u] = spinedSurfaces[u].IsocurveV(spinedSurfaces[u].KnotVectorU.First());
                }
            }

            // edge is the number of side faces, and it is also the offset in curves where the side
            // edges start.
            edge = spinedSurfaces.Length;

            // With a closed spine the ring wraps around, so it has as many points as surfaces. For
            // example, 4 surfaces on the first segment give 8 vertices (two rings), 12 edges and 4
            // faces.
            if (spine.IsClosed)
            {                
                face = spinedSurfaces.Length;

                points = new Vertex[face* ((spineIndex > 0) ? 1 : 2)];
                curves = new Edge[face * ((spineIndex > 0) ? 2 : 3)];
                loopEdges = new OrientedEdge[face][];
                revolvedOffsetCurveOrientedEdges = new OrientedEdge[face];
                offsetCurveOrientedEdges = new OrientedEdge[face];
                faces = new Face[face];
            }
            else
            {
                // An open spine needs one extra ring point, and one extra side edge closes the
                // last surface. For example, 3 surfaces give face = 4, 8 vertices and 3*3+1 = 10
                // edges.
                face = spinedSurfaces.Length + 1;

                points = new Vertex[face* ((spineIndex > 0) ? 1 : 2)];
                curves = new Edge[spinedSurfaces.Length * ((spineIndex > 0) ? 2 : 3) + 1];
                loopEdges = new OrientedEdge[spinedSurfaces.Length][];
                revolvedOffsetCurveOrientedEdges = new OrientedEdge[face];
                offsetCurveOrientedEdges = new OrientedEdge[face];
                faces = new Face[spinedSurfaces.Length];
            }

            // Segments that share a start ring with an earlier segment step both bases back by one
            // ring (face vertices and edge curves), so that indices below the new base refer to
            // the earlier segment's ring.
            curveStartIndex = (spineIndex > 0 | isClosed) ? curveStartIndex - face : curveStartIndex;
            surfaceStartIndex = (spineIndex > 0 | isClosed) ? surfaceStartIndex - edge : surfaceStartIndex;

            for (int i = 0; i < face; i++)
            {
                // For an open spine the final ring point has no surface of its own. It comes from
                // the end point of the last cap curves, and its side edge is the isocurve at the
                // last knot of the last surface.
                if (!spine.IsClosed && i >= face - 1)
                {
                    int endPt = curveStartIndex + face;
                    ICurve lastSpine;
                    if ((rotationAxisCurve is Arc || rotationAxisCurve is Circle))
                        lastSpine = spinedSurfaces[spinedSurfaces.Length - 1].IsocurveU(spinedSurfaces[spinedSurfaces.Length - 1].KnotVectorV.Last());
                    else
                        lastSpine = spinedSurfaces[spinedSurfaces.Length - 1].IsocurveV(spinedSurfaces[spinedSurfaces.Length - 1].KnotVectorU.Last());

                    // For the 3-surface example (face = 4), the end points go into points[3] and
                    // points[7], and the last side edge goes into curves[3+3] = curves[6].
                    if (spineIndex == 0 && !isClosed)
                    {
                        Point3D p = (Point3D)((Point2D)startCaps[face - 2].EndPoint).Clone();
                        points[i] = new Vertex(p.X, p.Y, p.Z);
                        p = (Point3D)((Point2D)endCaps[face - 2].EndPoint).Clone();
                        points[face + i] = new Vertex(p.X, p.Y, p.Z);

                        curves[edge + i] = new Edge(lastSpine, curveStartIndex + i, endPt + i);
                    }
                    else
                    {
                        Point3D p = (Point3D)((Point2D)endCaps[face - 2].EndPoint).Clone();
                        points[i] = new Vertex(p.X, p.Y, p.Z);

                        // A later segment stores only the side edge. When the chain is closed, its
                        // start index i - face is negative and relative, to be resolved by
                        // OffsetNegativeIndices.
                        curves[i] = new Edge(lastSpine, i + ((isClosed) ? -face : curveStartIndex), endPt + i);
                    }

                    continue;
                }
                else
                {
                    // next wraps to 0 only when i is the last ring point, which gives the closing
                    // cap edge of a closed spine.
                    int next = (i + 1) % face;
                    offset = curveStartIndex + face;

                    // Edges are laid out in three blocks: start caps at i, side edges at edge + i
                    // and end caps at edge + face + i. With 4 surfaces on a closed spine these are
                    // 0-3, 4-7 and 8-11.
                    if (spineIndex == 0 && !isClosed)
                    {
                        Point3D p = (Point3D)((Point2D)startCaps[i].StartPoint).Clone();
                        points[i] = new Vertex(p.X, p.Y, p.Z);
                        p = (Point3D)((Point2D)endCaps[i].StartPoint).Clone();
                        points[face + i] = new Vertex(p.X, p.Y, p.Z);

                        curves[i] = new Edge(startCaps[i], curveStartIndex + i, curveStartIndex + next);
                        curves[edge + i] = new Edge(spines[i], curveStartIndex + i, offset + i);
                        curves[edge + face + i] = new Edge(endCaps[i], offset + i, offset + next);
                    }
                    else
                    {
                        // Only the end ring is new here. curves[i] is the side edge, and end caps
                        // follow after edge slots, shifted by one when the spine is open to leave
                        // room for the extra side edge.
                        Point3D p = (Point3D)((Point2D)endCaps[i].StartPoint).Clone();
                        points[i] = new Vertex(p.X, p.Y, p.Z);

                        curves[i] = new Edge(spines[i], i + (isClosed ? -face : curveStartIndex), offset + i);
                        curves[edge + i + (spine.IsClosed ? 0 : 1)] = new Edge(endCaps[i], offset + i, offset + next);
                    }
                    continue;
                }
            }
            
            // for surfaces
            for (vertex = 0; vertex < edge; vertex++)
            {
                // Each side face is bounded by start cap, next side edge, end cap and its own side
                // edge. The last two are reversed so that the loop runs in one direction.
                loopEdges[vertex] = new OrientedEdge[4];

                // On a closed chain the start cap is a negative relative index, meaning the
                // matching end cap of the earlier segment.
                if (!isClosed)
                    loopEdges[vertex][0] = new OrientedEdge(surfaceStartIndex + vertex, true);
                else
                    loopEdges[vertex][0] = new OrientedEdge(vertex - edge, true);

                // The modulo wraps the last face of a closed spine onto the first side edge. With
                // an open spine, face exceeds edge by one, so the last face reaches the extra side
                // edge instead.
                loopEdges[vertex][1] = new OrientedEdge(surfaceStartIndex + edge + (vertex + 1) % face, true);
                // With 3 surfaces on an open spine, end caps sit at 2*3 + vertex + 1, which
                // matches the 7-9 slots filled above.
                loopEdges[vertex][2] = new OrientedEdge(surfaceStartIndex + edge * 2 + vertex + (spine.IsClosed ? 0 : 1), false);
                loopEdges[vertex][3] = new OrientedEdge(surfaceStartIndex + edge + vertex, false);

                // for revolved couple edges
                revolvedOffsetCurveOrientedEdges[vertex] = new OrientedEdge(loopEdges[vertex][0].CurveIndex, true);
                offsetCurveOrientedEdges[vertex] = new OrientedEdge(loopEdges[vertex][2].CurveIndex, true);

                AnalyticSurf atomSurface;

                // Revolved surfaces are rebuilt as a RevolvedSurf from clones of their center,
                // axis, seam X axis and generatrix. Every other surface is converted through its
                // own method.
                if (spinedSurfaces[vertex] is RevolvedSurface)
                {
                    RevolvedSurface revolvedSurface = (RevolvedSurface)spinedSurfaces[vertex];
                    atomSurface = new RevolvedSurf((Point3D)((Point2D)revolvedSurface.Center).Clone(), (Vector3D)((Point2D)revolvedSurface.Axis).Clone(), (Vector3D)((Point2D)revolvedSurface.SeamPlane.AxisX).Clone(), (ICurve)((Entity)revolvedSurface.Generatrix).Clone(), 0);
                }
                else
                    atomSurface = spinedSurfaces[vertex].__nfd05513b26728742abbbe47f();

                atomSurface.Index = vertex;

                // Faces on RevolvedSurf surfaces get sense false, and every other face gets sense
                // true.
                faces[vertex] = new Face(atomSurface, new Loop[] { new Loop(loopEdges[vertex]) }, !(atomSurface is RevolvedSurf), null);
            }

        }

        /// <summary>
        /// Turns relative negative indices into absolute ones by adding them to a base. For
        /// example, with vertexStart 20 a vertex index of -4 becomes 16. Non-negative indices are
        /// left unchanged. Only segments 0-3 of each face's first loop are checked, so every face
        /// needs at least four segments there.
        /// </summary>
        private static void OffsetNegativeIndices(int vertexStart, int edgeStart, ref List<Edge> edges, ref Face[] faces)
        {
            foreach (Edge edge in edges)
            {
                if (edge.StartPointIndex < 0) edge.StartPointIndex = vertexStart + edge.StartPointIndex;
                if (edge.EndPointIndex < 0) edge.EndPointIndex = vertexStart + edge.EndPointIndex;
            }
            foreach (Face face in faces)
            {
                if (face.Loops[0].Segments[0].CurveIndex < 0) face.Loops[0].Segments[0].CurveIndex = edgeStart + face.Loops[0].Segments[0].CurveIndex;
                if (face.Loops[0].Segments[1].CurveIndex < 0) face.Loops[0].Segments[1].CurveIndex = edgeStart + face.Loops[0].Segments[1].CurveIndex;

                if (face.Loops[0].Segments[2].CurveIndex < 0) face.Loops[0].Segments[2].CurveIndex = edgeStart + face.Loops[0].Segments[2].CurveIndex;
                if (face.Loops[0].Segments[3].CurveIndex < 0) face.Loops[0].Segments[3].CurveIndex = edgeStart + face.Loops[0].Segments[3].CurveIndex;
            }
        }

        /// <summary>
        /// Extrudes a curve along direction. The curve is exploded into its segments, and for each
        /// segment the code builds a bottom edge, a translated top edge, a straight lateral line
        /// and a TabulatedSurf face. Vertex indices are based on vertexStart and curve indices on
        /// edgeStart. loop and oppositeLoop bound the bottom and top caps and have opposite senses,
        /// set by reversed.
        /// </summary>
        private static void BuildExtrudedTopology(ICurve curve, Vector3D direction, int vertexStart, int edgeStart, bool reversed, out Point3D[] points, out Edge[] edges, out Face[] faces, out Loop loop, out Loop oppositeLoop)
        {
            int onMirror;
            int i;
            int vertex;
            int start;
            int cur;
            int nxt;
            Point3D p;
            int axis;
            int edge;
            ICurve[] res;
            UtilityEx.ExplodeCurves(curve, 0, false, out res);

            // onMirror is the segment count and the number of side faces. edge is the number of
            // points in one ring.
            onMirror = res.Length;

            Point3D[] vert;
            // A closed curve of n segments gives n ring points, 3n edges (bottom, top, lateral)
            // and n faces. For example, n = 3 gives 6 vertices and 9 edges.
            if (curve.IsClosed)
            {
                edge = res.Length;

                vert = new Vertex[edge * 2];
                points = vert;
                edges = new Edge[edge * 3];
                faces = new Face[edge];
            }
            else
            {
                // An open curve needs one more ring point and one closing lateral line. For
                // example, n = 2 gives edge = 3, 6 vertices, 3*3-2 = 7 edges and 2 faces.
                edge = res.Length + 1;

                vert = new Vertex[edge * 2];
                points = vert;
                edges = new Edge[edge * 3 - 2];
                faces = new Face[edge - 1];
            }

            for (vertex = 0; vertex < edge; vertex++)
            {
                // The last point of an open curve has no segment starting there, so it is taken
                // from the end of the last segment.
                if (curve.IsClosed || vertex < edge - 1)
                {
                    p = (Point3D)((Point2D)res[vertex].StartPoint).Clone();
                }
                else
                {
                    p = (Point3D)((Point2D)res[vertex - 1].EndPoint).Clone();
                }
                points[vertex] = new Vertex(p.X, p.Y, p.Z);

                // The bottom vertex was already built from p's coordinates, so p can be moved in
                // place to give the top vertex edge slots later.
                p.TransformBy(new Translation(direction));
                points[edge + vertex] = new Vertex(p.X, p.Y, p.Z);
            }

            for (i = 0; i < onMirror; i++)
            {
                // start wraps to 0 for the last segment of a closed curve, which closes both
                // rings.
                start = (i + 1) % edge;
                axis = vertexStart + edge;

                Entity cloned = (Entity)res[i].Clone();

                // A clone is stored before cloned is translated, so the bottom edge keeps the
                // original position and the top edge gets the moved copy.
                edges[i] = new Edge((ICurve)cloned.Clone(), i + vertexStart, vertexStart + start);

                cloned.TransformBy(new Translation(direction));
                edges[onMirror + i] = new Edge((ICurve)cloned.Clone(), axis + i, axis + start);
                edges[onMirror * 2 + i] = new Edge(new Line((Point3D)((Point2D)points[i]).Clone(), (Point3D)((Point2D)points[i + edge]).Clone()), vertexStart + i, axis + i);
            }

            // The closing lateral line of an open curve takes the last slot. In the n = 2 example
            // this is edges[6], from vertex 2 to vertex 5.
            if (!curve.IsClosed)
                edges[edges.Length - 1] = new Edge(new Line((Point3D)((Point2D)points[edge - 1]).Clone(), (Point3D)((Point2D)points[edge * 2 - 1]).Clone()), vertexStart + edge - 1, vertexStart + edge * 2 - 1);

            OrientedEdge[][] OrientedEdgeArray = new OrientedEdge[onMirror][];
            OrientedEdge[] firstOrientedEdgeArray = new OrientedEdge[onMirror];
            OrientedEdge[] secondOrientedEdgeArray = new OrientedEdge[onMirror];
            for (cur = 0; cur < onMirror; cur++)
            {
                OrientedEdgeArray[cur] = new OrientedEdge[4];

                OrientedEdgeArray[cur][0] = new OrientedEdge(edgeStart + cur, true);
                // The next lateral edge is 2*onMirror + (cur+1) % edge. In the n = 2 open example,
                // cur = 1 reaches index 6, the closing line. On a closed curve the last face wraps
                // to the first lateral edge.
                OrientedEdgeArray[cur][1] = new OrientedEdge(edgeStart + onMirror * 2 + (cur + 1) % edge, true);
                OrientedEdgeArray[cur][2] = new OrientedEdge(edgeStart + onMirror + cur, false);
                OrientedEdgeArray[cur][3] = new OrientedEdge(edgeStart + onMirror * 2 + cur, false);

                firstOrientedEdgeArray[cur] = new OrientedEdge(edgeStart + cur, true);
                secondOrientedEdgeArray[cur] = new OrientedEdge(edgeStart + onMirror + cur, true);

            }
            // The bottom cap loop takes reversed as its sense and the top cap loop takes the
            // opposite, so the two caps face opposite ways.
            loop = new Loop(firstOrientedEdgeArray, reversed);
            oppositeLoop = new Loop(secondOrientedEdgeArray, !reversed);

            TabulatedSurf[] nfs = new TabulatedSurf[onMirror];
            for (nxt = 0; nxt < onMirror; nxt++)
            {
                // Each side face sweeps its segment straight along direction, and its loop and
                // face sense are both !reversed.
                nfs[nxt] = new TabulatedSurf((ICurve)((Entity)res[nxt].Clone()), (Vector3D)((Point2D)direction).Clone(), 0);
                faces[nxt] = new Face((AnalyticSurf)nfs[nxt], new Loop[] { new Loop(OrientedEdgeArray[nxt], !reversed) }, !reversed, null);
            }
        }

        /// <summary>
        /// Removes null vertices and edges and renumbers all references to them. Indices passed in
        /// are absolute, based on vertexSum and edgeSum, and array positions are found by
        /// subtracting those sums. The arrays are replaced through ref with compacted copies, and
        /// faces whose rebuilt loop is two lines are dropped.
        /// </summary>
        private static void CompactTopology(int vertexStart, int edgeStart, int vertexSum, int edgeSum, ref Point3D[] vertices, ref Edge[] edges, ref OrientedEdge[][] orientedEdges, ref Face[] faces, ref OrientedEdge[] revolvedOrientedEdges)
        {
            int m;

            int[] newStartIndices = new int[vertices.Length];
            int[] newEndIndices = new int[edges.Length];

            List<Edge> newEdges = new List<Edge>(edges.Length);
            List<Point3D> newVertices = new List<Point3D>(vertices.Length);
            List<OrientedEdge[]> newOrientedEdges = new List<OrientedEdge[]>(orientedEdges.Length);
            List<Face> newFaces = new List<Face>(faces.Length);

            for (m = 0; m < vertices.Length; m++)
            {
                if (vertices[m] != null)
                {
                    newVertices.Add(vertices[m]);
                    // A kept vertex gets vertexSum plus its position in the compacted list.
                    newStartIndices[m] = vertexSum + newVertices.Count - 1;
                }
                else
                {
                    // A null slot is redirected to vertexSum + m - vertexStart. For example, with
                    // vertexSum 10 and vertexStart 4, slot 2 maps to 8.
                    newStartIndices[m] = vertexSum + m - vertexStart;
                }
            }

            for (m = 0; m < edges.Length; m++)
            {
                if (edges[m] != null)
                {
                    // An edge whose start index is -1 is dropped, and its slot still gets an index
                    // with the same shift rule as null vertices. Null edge slots keep the default
                    // 0 in newEndIndices.
                    if (edges[m].StartPointIndex != -1)
                    {
                        // Edge endpoints must lie in vertexSum..vertexSum+vertices.Length-1, or
                        // the lookup throws.
                        edges[m].StartPointIndex = newStartIndices[edges[m].StartPointIndex - vertexSum];
                        edges[m].EndPointIndex = newStartIndices[edges[m].EndPointIndex - vertexSum];
                        newEdges.Add(edges[m]);
                        newEndIndices[m] = edgeSum + newEdges.Count - 1;
                    }
                    else
                    {
                        newEndIndices[m] = edgeSum + m - edgeStart;
                    }
                }
            }

            for (m = 0; m < orientedEdges.Length; m++)
            {
                var faceEdges = new List<OrientedEdge>();
                // Loop entries marked -1 are removed, so a loop can come out with fewer than four
                // edges. Each kept entry is remapped and keeps its sense.
                if (orientedEdges[m][0].CurveIndex != -1)
                {
                    OrientedEdge edge = new OrientedEdge(newEndIndices[orientedEdges[m][0].CurveIndex - edgeSum], orientedEdges[m][0].Sense);
                    faceEdges.Add(edge);
                }

                if (orientedEdges[m].Length > 1 && orientedEdges[m][1].CurveIndex != -1)
                {
                    OrientedEdge edge = new OrientedEdge(newEndIndices[orientedEdges[m][1].CurveIndex - edgeSum], orientedEdges[m][1].Sense);
                    faceEdges.Add(edge);
                }

                if (orientedEdges[m].Length > 2 && orientedEdges[m][2].CurveIndex != -1)
                {
                    OrientedEdge edge = new OrientedEdge(newEndIndices[orientedEdges[m][2].CurveIndex - edgeSum], orientedEdges[m][2].Sense);
                    faceEdges.Add(edge);
                }

                if (orientedEdges[m].Length > 3 && orientedEdges[m][3].CurveIndex != -1)
                {
                    OrientedEdge edge = new OrientedEdge(newEndIndices[orientedEdges[m][3].CurveIndex - edgeSum], orientedEdges[m][3].Sense);
                    faceEdges.Add(edge);
                }

                // When given, revolvedOrientedEdges must have one entry per oriented-edge array,
                // and it is remapped the same way.
                if (revolvedOrientedEdges != null)
                {
                    revolvedOrientedEdges[m].CurveIndex = newEndIndices[revolvedOrientedEdges[m].CurveIndex - edgeSum];
                }

                // A loop left with exactly two edges, both lines, bounds no area, so the face and
                // its loop are skipped.
                if (faceEdges.Count < 3 && faceEdges.Count >= 2 && newEdges[faceEdges[0].CurveIndex - edgeSum].Curve is Line && newEdges[faceEdges[1].CurveIndex - edgeSum].Curve is Line)
                    continue;
                else
                {
                    newOrientedEdges.Add(faceEdges.ToArray());
                    // The face's single new loop keeps the sense of its old first loop.
                    faces[m].Loops = new Loop[] { new Loop(faceEdges.ToArray(), faces[m].Loops[0].Sense) };
                    newFaces.Add(faces[m]);
                }
            }

            // m continues from the previous loop, so faces beyond the oriented-edge arrays are
            // kept unchanged.
            for (; m < faces.Length; m++)
            {
                newFaces.Add(faces[m]);
            }

            vertices = newVertices.ToArray();
            edges = newEdges.ToArray();
            orientedEdges = newOrientedEdges.ToArray();
            faces = newFaces.ToArray();
        }

        /// <summary>
        /// Returns cloned loops whose curve indices are shifted by the number of individual curves
        /// in curves[i]. For example, if curves[0] breaks into 3 curves, index 2 in loop 0 becomes
        /// 5. curves needs at least as many entries as loops.
        /// </summary>
        private static void OffsetLoopCurveIndices(Loop[] loops, List<ICurve> curves, out Loop[] lps)
        {
            lps = new Loop[loops.Length];
            for (int i = 0; i < loops.Length; i++)
            {
                lps[i] = (Loop)loops[i].Clone();
                for (int j = 0; j < lps[i].Segments.Length; j++)
                {
                    lps[i].Segments[j].CurveIndex += curves[i].GetIndividualCurves().Length;
                }
            }
        }

        /// <summary>
        /// Scales the epsilon used by CutByPlaneOrSurface.
        /// </summary>
        public double RebuildTolerance
        {
            get { return _rebuildTol; }

            set
            {
                // Values at or below 1e-9, including 0, negatives and NaN, are clamped to 1e-9.
                if (value > 1e-9) _rebuildTol = value;
                else _rebuildTol = 1e-9;
            }
        }

		/// <summary>
		/// It cuts the Solid with a Plane. This cut can be non exclusive. A cut is non-exclusive if both resulting pieces are needed.
		/// </summary>
		/// <param name="pln">The Plane used to cut the Solid.</param>
		/// <param name="left">The parts of the Solid on one side of the Plane. If it is null or length is 1 one side of the cut is not possible (usually is the case where there's nothing to cut or the cutting Plane does not fully cross the solid).</param>
		/// <param name="right">The parts of the Solid on the other side of the Plane (kept in the same order called in the cut method). If it is null or length is 1 one side of the cut is not possible (usually is the case where there's nothing to cut or the cutting Plane does not fully cross the solid).</param>
		/// <returns>True if the cut succeeds</returns>
		public bool SplitBy(Plane pln, out Solid3D[] left, out Solid3D[] right) {
			// Both sides are cut from separate clones, so this solid is left unchanged. left holds
			// the cut clone first, followed by its leftover shells.
			left = null;
			right = null;
			var first = (Solid3D)Clone();
			var result = first.CutBy(pln, out var firstSubResult);
			if (result) {
				var correct = new List<Solid3D>() { first };
				correct.AddRange(firstSubResult);
				left = correct.ToArray();

				var second = (Solid3D)Clone();
				// The flipped cut keeps the other side. If it fails, right stays null while left
				// is filled, and the method returns false.
				result = second.CutBy(pln, out var secondSubResult, true);
				if (result) {
					var correct2 = new List<Solid3D>() { second };
					correct2.AddRange(secondSubResult);
					right = correct2.ToArray();
				}
			}

			// The result is true only when both cuts succeed. If the first cut fails, both outputs
			// stay null.
			return result;
		}

        /// <summary>
        /// It cuts the Solid with a Surface. This cut can be non exclusive. A cut is non-exclusive if both resulting pieces are needed.
        /// </summary>
        /// <param name="G">The Surface used to cut the Solid.</param>
		/// <param name="left">The parts of the Solid on one side of the Surface. If it is null or length is 1 one side of the cut is not possible (usually is the case where there's nothing to cut or the cutting Surface does not fully cross the solid).</param>
		/// <param name="right">The parts of the Solid on the other side of the Surface (kept in the same order called in the cut method). If it is null or length is 1 one side of the cut is not possible (usually is the case where there's nothing to cut or the cutting Surface does not fully cross the solid).</param>
        /// <returns>True if the cut succeeds</returns>
        public bool SplitBy(Surface G, out Solid3D[] left, out Solid3D[] right) {
			// Same two-clone scheme as the plane overload, with the surface reversed in U for the
			// second cut.
			left = null;
			right = null;
			var first = (Solid3D)Clone();
			var result = first.CutBy(G, out var firstSubResult);
			if (result) {
				var correct = new List<Solid3D>() { first };
				correct.AddRange(firstSubResult);
				left = correct.ToArray();

				var second = (Solid3D)Clone();
				result = second.CutBy(G, out var secondSubResult, true);
				if (result) {
					var correct2 = new List<Solid3D>() { second };
					correct2.AddRange(secondSubResult);
					right = correct2.ToArray();
				}
			}

			return result;
		}

		public bool CutBy(Plane pln, bool flip = false) => CutBy(pln, out _, flip);

        public bool CutBy(Plane pln, out Solid3D[] leftOvers, bool flip = false)
        {
            var solid = this;
			// Flipping a clone leaves the caller's plane as it was.
			var trimmingPln = (Plane)pln.Clone();
			if (flip) trimmingPln.Flip();
            var result = solid.CutByPlaneOrSurface(trimmingPln, null, out leftOvers);
            // The solid is marked for regeneration only when it actually changed.
            if (result) RegenMode = regenType.RegenAndCompile;
            return result;
        }

		public bool CutBy(Surface surface, bool flip = false) => CutBy(surface, out _, flip);

        public bool CutBy(Surface surface, out Solid3D[] leftOvers, bool flip = false)
        {
            var solid = this;
			var cuttingSurface = (Surface)surface.Clone();
			// Reversing U flips the surface normal, which selects the other side to keep.
			if (flip) cuttingSurface.ReverseU();
            var result = solid.CutByPlaneOrSurface(null, cuttingSurface, out leftOvers);
            if (result) RegenMode = regenType.RegenAndCompile;
            return result;
        }

		/// <summary>
		/// Intersects every face with the cutting surface, snaps the intersection curves onto
		/// existing face edges, and builds trimmed cap faces. Each affected face is then split into
		/// new faces. The resulting solid is split into shells; the first replaces this solid's
		/// edges, faces and vertices, and the rest are returned in solids. The method returns false
		/// when there is no intersection or no topology results.
		/// </summary>
		internal bool CutByPlaneOrSurface(Plane pln, Surface cuttingSurface, out Solid3D[] solids) {
			Surface surface;
			double epsilon;

			Point3D min = null;
			Point3D max = null;
			// The bounding box is computed once and kept in ifm and ifn for later calls.
			if (ifm == null || ifn == null) {
				GetBoundingBox(out min, out max);
				ifm = min;
				ifn = max;
			}
			else {
				min = ifm;
				max = ifn;
			}

			// With no cutting surface, one is built from the plane and the box.
			if (cuttingSurface == null)
				surface = Surface.iqk(pln, min, max);
			else
				surface = cuttingSurface;

			// The tolerance is scaled from the smaller of the two diagonals. For example, a
			// diagonal of 100 with a tolerance of 0.01 gives 100 * 0.01 * 1e-5 = 1e-5.
			var solidDiagonal = Math.Min(new Size3D(min, max).Diagonal, surface.ControlBoundingBox().Diagonal);
			epsilon = solidDiagonal * _rebuildTol * 1e-5;

			var surfaceParts = default(Surface.SurfaceParts);
			Surface.iqk((Surface)surface.Clone(), out surfaceParts.isf, out surfaceParts.isg, out surfaceParts.ise);
			surface = surfaceParts.ise;
			// Flags are cleared before intersecting so that the edge indices and markers set below
			// belong to this cut only.
			Rebuild(0, true);
			ClearBooleanFlags(surface);
			MarkCoplanarFacesOnPlane(surface, ref pln);
			ComputeIntersectionCurves(cuttingSurface, pln, false, out var curves, out var trimCurves2);

			// solids is an empty array, not null, on every false return after this point.
			solids = new Solid3D[0];
			if (curves == null || curves.Length == 0)
				return false;

			var solidCurves = Edges.ToList();
			var solidPoints = new List<Point3D>();
			var solidEdges = new List<Edge>();
			var solidFaces = new List<Face>();

			var pointMap = new Dictionary<int, int>();
			var edgeMap = new Dictionary<int, int>();
			var contourAndEdgeIndices = new Dictionary<int, List<int>>();

			var dictionaryIndexedByFaceWithContour = new Dictionary<int, List<ICurve>>();

			// we need to split the solid based on how its surface interacts with the cutting surface
			var trimCurves = new List<TrimCurve>(trimCurves2.Length);

			// curves[n] and trimCurves2[n] describe the same intersection: the first carries face
			// data, and the second trims the cutting surface.
			for (int n = 0; n < curves.Length; n++) {
				var addToClosedTrimCurves = true;
				var addToOpenTrimCurves = true;
				var trimC = (TrimCurve)trimCurves2[n];
				var trimmer = (TrimCurve)curves[n];

				var surf = Faces[trimmer.FaceInfo.FaceIndex].Parametric[trimmer.FaceInfo.PatchIndex];
				var surfParts = default(Surface.SurfaceParts);
				surfParts.isd = surf;
				Surface.iqk(surfParts.isd, out surfParts.isf, out surfParts.isg, out surfParts.ise);
				surf = surfParts.ise;
				var onSurface = surf.iqk(curves[n], epsilon, out bool reversed, out int curveIndex);
				// A curve lying on a coplanar face is left out of both lists when its direction
				// matches that face's side: same sense for a same-facing face, reversed for an
				// opposite-facing one. Its edge is still created below.
				if (trimC.onCoplanar) {
					if (!trimC.onCoplanarOpposite) {
						if (onSurface && !reversed) {
							addToOpenTrimCurves = false;
							addToClosedTrimCurves = false;
						}
					}
					else if (onSurface && reversed) {
						addToOpenTrimCurves = false;
						addToClosedTrimCurves = false;
					}
				}

				var curve = trimmer.Edge;
				var startIndex = -1;
				var endIndex = -1;
				var startPt = curve.StartPoint;
				var endPt = curve.EndPoint;
				var start = new Vertex(startPt.X, startPt.Y, startPt.Z);
				// The start point is snapped to the first edge of the cut face that accepts it,
				// and the search stops there. The end point is handled the same way.
				foreach (var loop in _faces[trimmer.FaceInfo.FaceIndex].Loops) {
					foreach (var oe in loop.Segments) {
						var sld = solidCurves[oe.CurveIndex];
						SnapVertexToEdge(sld, start, solidPoints, contourAndEdgeIndices, oe.CurveIndex, pointMap, out startIndex, epsilon);
						if (startIndex != -1)
							break;
					}

					if (startIndex != -1)
						break;
				}
				// If no edge accepts the point, it becomes a new vertex.
				if (startIndex == -1) {
					startIndex = solidPoints.Count;
					solidPoints.Add(start);
				}

				var end = new Vertex(endPt.X, endPt.Y, endPt.Z);
				foreach (var loop2 in _faces[trimmer.FaceInfo.FaceIndex].Loops) {
					foreach (var oe2 in loop2.Segments) {
						var sld2 = solidCurves[oe2.CurveIndex];
						SnapVertexToEdge(sld2, end, solidPoints, contourAndEdgeIndices, oe2.CurveIndex, pointMap, out endIndex, epsilon);
						if (endIndex != -1)
							break;
					}

					if (endIndex != -1)
						break;
				}
				if (endIndex == -1) {
					endIndex = solidPoints.Count;
					solidPoints.Add(end);
				}

				var newEdge = new Edge(curve, startIndex, endIndex);
				trimmer.FromBooleanIntersection = true;
				var count = solidEdges.Count;
				// AddEdgeIfNew can return an existing edge. The cap trim curve is collected only
				// when the list grew, so a duplicate contributes once.
				var edgeIndex = AddEdgeIfNew(newEdge, solidEdges, epsilon);
				((ICurve)trimmer).EdgeIndex = edgeIndex;
				((ICurve)trimC).EdgeIndex = edgeIndex;
				if (count < solidEdges.Count && addToClosedTrimCurves)
					trimCurves.Add(trimC);

				// Curves left out by the coplanar rule do not split their face.
				if (!addToOpenTrimCurves)
					continue;
				var faceIndex = trimmer.FaceInfo.FaceIndex;
				if (!dictionaryIndexedByFaceWithContour.ContainsKey(faceIndex))
					dictionaryIndexedByFaceWithContour.Add(faceIndex, new List<ICurve>());

				dictionaryIndexedByFaceWithContour[faceIndex].Add(trimmer);
			}
			// Cap faces are built on the cutting surface first. A failure there aborts the cut.
			if (trimCurves.Count > 0 && !BuildTrimmedFaces(surface, trimCurves.ToArray(), epsilon, solidPoints, solidEdges, solidFaces))
				return false;

			// Each original edge that had points snapped to it is split at those points. Its list
			// of point indices is then replaced by the indices of the split pieces, which are
			// appended to solidCurves.
			foreach (var contour in contourAndEdgeIndices.Keys) {
				var splitEdges = SplitEdgeAtPoints((Edge)Edges[contour].Clone(), solidPoints, contourAndEdgeIndices[contour]);
				contourAndEdgeIndices[contour].Clear();
				for (int k = 0; k < splitEdges.Length; k++) {
					int splitIndex = solidCurves.Count;
					solidCurves.Add(splitEdges[k]);
					contourAndEdgeIndices[contour].Add(splitIndex);
				}
			}

			try {
				// for faces referencing a FaceLoop identifying a split face
				for (int m = 0; m < Faces.Length; m++) {
					if (!dictionaryIndexedByFaceWithContour.ContainsKey(m))
						continue;

					Faces[m].Visited = true;
					if (dictionaryIndexedByFaceWithContour[m].Count <= 0)
						continue;

					var faceLoops = BuildFaceLoops(m, 0, solidCurves, solidEdges, contourAndEdgeIndices, edgeMap, pointMap, solidPoints, solidFaces, dictionaryIndexedByFaceWithContour, out var faceParametrics, false);
					if (faceLoops == null)
						return false;
					for (int l = 0; l < faceLoops.Length; l++) {
						var loops = faceLoops[l];
						var faceSurface = (AnalyticSurf)Faces[m].Surface.Clone();
						faceSurface.Index = solidFaces.Count;
						var maybePlane = Faces[m].plane != null ? (Plane)Faces[m].plane.Clone() : null;
						// Each loop set becomes a new face that copies the original's surface,
						// sense, plane data and the matching parametric patch.
						var face = new Face(faceSurface, loops, Faces[m].Sense, null)
						{
							Parametric = new Surface[1] { faceParametrics[l] },
							planeAlreadySet = Faces[m].planeAlreadySet,
							plane = maybePlane
						};
						solidFaces.Add(face);
					}
				}
			}
			catch (EyeshotException ex) {
				if (ex != null)
					throw ex;

				return false;
			}

			// A cut that leaves no vertex, edge or face counts as failed.
			if (solidPoints.Count <= 0 || solidEdges.Count <= 0 || solidFaces.Count <= 0)
				return false;

			// The solid is built from the collected lists, and SplitIntoShells separates the
			// disconnected pieces.
			var solid = new Solid3D(solidPoints.ToArray(), solidEdges.ToArray(), solidFaces.ToArray(), null, false, 0.001);
			var shells = SplitIntoShells(solid);
			if (shells == null)
				shells = new Solid3D[1] { solid };

			// This solid takes over the first shell's data in place.
			_edges = shells[0].Edges;
			_faces = shells[0].Faces;
			ifk = shells[0].Vertices;
			RegenMode = regenType.RegenAndCompile;

			// Every shell after the first is returned as a leftover.
			var remaining = shells.ToList();
			remaining.RemoveAt(0);
			solids = remaining.ToArray();
			return true;
		}

		/// <summary>
		/// Resets the edge index to -1 and clears the boolean-intersection flag on every contour
		/// curve of the surface's trimming.
		/// </summary>
		private void ClearBooleanFlags(Surface surface) {
			for (int i = 0; i < surface.Trimming.ContourList.Count; i++) {
				var contourCurves = surface.Trimming.ContourList[i].GetIndividualCurves();
				for (int j = 0; j < contourCurves.Length; j++) {
					contourCurves[j].EdgeIndex = -1;
					contourCurves[j].FromBooleanIntersection = false;
				}
			}
		}
	}
}
