/*
 * Implements selection tests, serialization, topology repair, closest-point queries, a debug
 * layout and a box factory for a boundary-represented solid made of an outer face array and inner
 * face arrays. The picking methods pass each query to the tessellation meshes of every face and
 * tag each hit with the face index, the mesh index within the face, and a shell index: 0 for the
 * outer faces and i + 1 for inner array i. Topology repair works on list copies of a clone's
 * vertices, edges and faces. Those lists grow as faces are split and trim curves get new edges and
 * vertices; they are then written back before DoBrep and CloseVertexAndEdgeLoops run.
 * Closest-point search threads its best distance, point and sign through every shell by reference,
 * so outer and inner faces compete for one answer.
 */
namespace devDept.Eyeshot.Entities
{
    using Eyeshot.Translators;
    using devDept.Geometry;
    using devDept.Serialization;
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.IO.Compression;
    using System.Linq;
    using System.Runtime.Serialization;
    using System.Xml.Linq;

    /// <summary>
    /// Represents a 3D Solid entity using surfaces and planes to define faces, edges and vertices.
    /// </summary>
    public partial class Solid3D : Entity, IFace, IFaceSelectable
    {
        #region Internal Methods

        protected internal override bool InsideOrCrossingScreenPolygon(ScreenPolygonParams data)
        {
            // Returns false as soon as EvaluateIntersectTriangles rejects the query; otherwise
            // returns true as soon as any mesh of any face in _faces reports a hit.
            if (!EvaluateIntersectTriangles(data))
                return false;

            for (int i = 0; i < _faces.Length; i++)
            {
                foreach (Mesh m in _faces[i].Tessellation)
                {
                    if (m.InsideOrCrossingScreenPolygon(data))
                        return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Requires every mesh of every outer face to pass, so one failing mesh gives false; an
        /// empty face array gives true.
        /// </summary>
        protected internal override bool AllVerticesInFrustum(FrustumParams data)
        {
            for (int i = 0; i < _faces.Length; i++)
            {
                foreach (Mesh m in _faces[i].Tessellation)
                {
                    if (!m.AllVerticesInFrustum(data))
                        return false;
                }
            }
            return true;
        }


        protected internal override bool ThroughTriangle(FrustumParams data)
        {
            // Short-circuits on the first mesh whose triangles the frustum passes through; false
            // only when no mesh matches.
            for (int i = 0; i < _faces.Length; i++)
            {
                foreach (Mesh m in _faces[i].Tessellation)
                {
                    if (m.ThroughTriangle(data))
                        return true;
                }
            }
            return false;
        }

        protected internal override bool ThroughTriangleScreenPolygon(ScreenPolygonParams data)
        {
            // Same any-mesh search as ThroughTriangle, but tested against a screen polygon instead
            // of a frustum.
            for (int i = 0; i < _faces.Length; i++)
            {
                foreach (Mesh m in _faces[i].Tessellation)
                {
                    if (m.ThroughTriangleScreenPolygon(data))
                        return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Find triangle closest to segment. 
        /// Outputs transformed vertices.
        /// </summary>
        /// <param name="transf"></param>
        /// <param name="seg"></param>
        /// <returns></returns>
        public IList<HitTriangle> FindClosestTriangle(Transformation transf, Segment3D seg)
        {
            // Keyed by distance so that Values comes back in ascending order, nearest triangle
            // first. Outer faces are collected with shell index 0 and inner array i with index i +
            // 1.
            SortedList<double, HitTriangle> sortedDist = new SortedList<double, HitTriangle>();

            CollectClosestTriangles(_faces, transf, seg, 0, sortedDist);
            for (int i = 0; i < _inners.Length; i++)
                CollectClosestTriangles(_inners[i], transf, seg, i + 1, sortedDist);

            return sortedDist.Values;
        }


        /// <summary>
        /// Passes the face index i and the mesh index j into each per-mesh search, so every
        /// HitTriangle records which face and which tessellation mesh it came from.
        /// </summary>
        private void CollectClosestTriangles(Face[] faces, Transformation transf, Segment3D seg, int shellOrElementIndex, SortedList<double, HitTriangle> sortedDist)
        {
            for (int i = 0; i < faces.Length; i++)
            {
                for (int j = 0; j < faces[i].Tessellation.Length; j++)
                {
                    Mesh m = faces[i].Tessellation[j];
                    FindClosestTriangle(transf, seg, m.vertices, m._triangles, i, j, shellOrElementIndex, sortedDist);
                }
            }
        }

        internal override void CollectHits(HitVertexList data, int attributes)
        {
            // Outer faces are tagged with shell index 0; inner array i is tagged with i + 1,
            // matching CollectClosestTriangles.
            CollectFaceHits(data, _faces, 0, attributes);

            for (int i = 0; i < _inners.Length; i++)
                CollectFaceHits(data, _inners[i], i + 1, attributes);
        }

        internal override bool TestHits(HitTestContext data, int attributes)
        {
            bool selected = TestFaceHits(data, _faces, 0, attributes);

            // Uses |= rather than stopping early, so every shell is tested even after a hit;
            // data.Hit ends up tagged by the last shell whose mesh hit.
            for (int i = 0; i < _inners.Length; i++)
                selected |= TestFaceHits(data, _inners[i], i + 1, attributes);

            return selected;
        }

        /// <summary>
        /// Fill prompt selection data with triangles intersection.
        /// </summary>
        private static void CollectFaceHits(HitVertexList data, Face[] faces, int shellOrElementIndex, int attributes)
        {
            for (int i = 0; i < faces.Length; i++)
            {
                for (int j = 0; j < faces[i].Tessellation.Length; j++)
                {
                    Mesh m = faces[i].Tessellation[j];

                    // Only hits appended by this mesh's CollectHits, from index oldElementCount
                    // onward, are tagged. Earlier entries keep the face, mesh and shell indices
                    // they were given. For example, with 5 entries before and 8 after, entries 5,
                    // 6 and 7 get i, j and the shell index.
                    int oldElementCount = data.list.Count;
                    m.CollectHits(data, attributes);

                    for (int k = oldElementCount; k < data.list.Count; k++)
                    {
                        HitVertex hitVertex = data.list[k];

                        hitVertex.FaceIndex = i;
                        hitVertex.ParamSurfaceIndex = j;
                        hitVertex.ShellOrElementIndex = shellOrElementIndex;
                    }
                }
            }
        }

        private static bool TestFaceHits(HitTestContext data, Face[] faces, int shellOrElementIndex, int attributes)
        {
            bool selected = false;

            for (int i = 0; i < faces.Length; i++)
            {
                for (int j = 0; j < faces[i].Tessellation.Length; j++)
                {
                    Mesh m = faces[i].Tessellation[j];

                    // Scanning continues after a hit, so a later mesh that also hits overwrites
                    // the indices in data.Hit; the last hitting mesh in face and mesh order wins.
                    if (m.TestHits(data, attributes))
                    {
                        data.Hit.FaceIndex = i;
                        data.Hit.ParamSurfaceIndex = j;
                        data.Hit.ShellOrElementIndex = shellOrElementIndex;
                        selected = true;
                    }   
                }
            }

            return selected;
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Check if entity data is valid and can be drawed.
        /// </summary>
        /// <returns></returns>
        internal override bool IsValid()
        {
            // Only the first face's tessellation is checked for presence; the tessellation of the
            // other faces is not examined here.
            return base.IsValid() && this.Edges != null && this.Edges.Length != 0 && this.Faces != null && this.Faces.Length != 0 && this.Faces[0].Tessellation!=null && this.Faces[0].Tessellation.Length!=0;
        }

        /// <summary>
        /// Converts to a serializable surrogate.
        /// </summary>
        /// <returns>The surrogate object.</returns>
        public override EntitySurrogate ConvertToSurrogate()
        {
            return new Solid3DSurrogate(this);
        }

        /// <summary>
        /// Implements the ISerializable interface and returns the data needed to serialize the solid.
        /// </summary>
        /// <param name="info">A SerializationInfo object that contains the information required to serialize the solid.</param>
        /// <param name="ctxt">A StreamingContext object that contains the source and destination of the serialized stream associated with the solid.</param>
        public override void GetObjectData(SerializationInfo info, StreamingContext ctxt)
        {
            base.GetObjectData(info, ctxt);

            // Stores vertices, edges, outer faces, inner face arrays and the silhouette mode after
            // the base entity data, each under a fixed key.
            info.AddValue("Vertices", vertices);
            info.AddValue("Edges", _edges);
            info.AddValue("Faces", _faces);
            info.AddValue("Inners", _inners);
            info.AddValue("SilhouettesDrawingMode", SilhouettesDrawingMode);
        }

        /// <summary>
        /// i is a running edge-use counter passed by ref, so numbering continues across calls and
        /// across shells. Each oriented edge of each loop appends one EdgeUse to json.Edges and
        /// records that number in its loop. For example, a face with loops of 4 and 3 segments
        /// starting at i = 10 produces uses 10 to 13 and 14 to 16, and leaves i at 17.
        /// </summary>
        private List<TrimBoundary> BuildFaceDefinitions(Face[] faces, Contour json, ref int i)
        {
            List<TrimBoundary> faceIndices = new List<TrimBoundary>();

            for (int j = 0; j < faces.Length; j++)
            {
                Face face = faces[j];
                ListItem[] loopIndices = new ListItem[face.Loops.Length];
                bool[] loopSense = new bool[face.Loops.Length];

                for (int k = 0; k < face.Loops.Length; k++)
                {
                    Loop loop = face.Loops[k];
                    int[] orientedEdgeIndices = new int[loop.Segments.Length];

                    for (int w = 0; w < loop.Segments.Length; w++)
                    {
                        OrientedEdge oe = loop.Segments[w];
                        json.Edges.Add(new EdgeUse(i, oe.CurveIndex, oe.Sense));
                        orientedEdgeIndices[w] = i;
                        i++;
                    }

                    loopIndices[k] = new ListItem(orientedEdgeIndices);
                    loopSense[k] = loop.Sense;
                }

                // The persistent surface supplies only its index and construction plane; the loops
                // and loop senses built above are attached to a new TrimBoundary.
                TrimBoundary cs = face.Surface.GetPersistentVersion(null, face.Sense);
                TrimBoundary cf = new TrimBoundary(cs.idx, cs.GetConstructionPlane(), loopIndices, loopSense);

                // Color is written as a double array only when the face has one; otherwise the
                // vector is left as constructed.
                if (face.Color.HasValue)
                    cf.vector = Utility.ColorToDoubleArray(face.Color.Value);

                faceIndices.Add(cf);
            }

            return faceIndices;
        }


        /// <summary>
        /// True if the solid is closed, otherwise false.
        /// </summary>
        public bool IsClosed
        {
            get
            {
                // Each edge must have at least two parent faces; an edge with null parents or a
                // single parent makes the solid open. A solid with no edges counts as closed.
                foreach (Edge edge in Edges)
                {
                    if (edge.Parents == null || edge.Parents.Length < 2)
                        return false;
                }

                return true;
            }
        }

        /// <summary>
        /// Returns the distance to the closest point laying on the solid.
        /// </summary>
        /// <param name="P">Input Point3D.</param>
        /// <param name="closest">The closest point on the solid.</param>
        /// <returns>The distance between sides.</returns>
        public double ClosestPointTo(Point3D P, out Point3D closest)
        {
            // Starting at Double.MaxValue lets the first surface examined always become the
            // current best; closest remains null only when no face has a parametric surface.
            double value = Double.MaxValue;
            closest = null;

            double sign = 1;
            FindClosestSurfacePoint(_faces, P, ref closest, ref value, ref sign);

            foreach (Face[] inn in _inners)
            {
                FindClosestSurfacePoint(inn, P, ref closest, ref value, ref sign);
            }

            // The magnitude is the distance to the nearest surface point, and the sign tells which
            // side of that point's normal P lies on. For example, a closest distance of 2 with P
            // behind the normal returns -2.
            return sign * value;
        }

        /// <summary>
        /// Recreate valid loops for faces.
        /// </summary>
        /// <param name="theFixedSolid"></param>
        /// <returns></returns>
        public bool FixTopology(out Solid3D theFixedSolid)
        {
            // Returns false and hands back this same instance when any face cannot be rebuilt; on
            // success the repaired solid is a new clone.
            return BuildFixedCopy(out theFixedSolid);
        }

        private bool BuildFixedCopy(out Solid3D theFixedSolid)
        {
            // Works on a clone so the original solid is never modified, including when repair
            // fails partway.
            Solid3D solid = (Solid3D)Clone();
            solid.Rebuild(0, true);

            // Lists rather than arrays, because RebuildFaceLoops appends split-off faces, new
            // edges and new vertices while it runs.
            List<Point3D> vertices = solid.vertices.ToList();
            List<Edge> edges = solid._edges.ToList();
            List<Face> faces = solid._faces.ToList();
            List<Face>[] inners = solid._inners.Select(x => x.ToList()).ToArray();

            // The bound comes from the original face count, so faces appended during the loop are
            // never revisited.
            for (int i = 0; i < _faces.Length; i++)
            {
                Face f = faces[i];
                // On the first face that fails, the partly modified clone is discarded and the
                // original solid is returned.
                if (!solid.RebuildFaceLoops(f, vertices, edges, faces, i))
                {
                    theFixedSolid = this;
                    return false;
                }
            }

            for (int i = 0; i < _inners.Length; i++)
            {
                for (int j = 0; j < _inners[i].Length; j++)
                {
                    // Inner faces are rebuilt into their own shell's list, so faces split off an
                    // inner face stay in that shell.
                    Face f = inners[i][j];
                    if (!solid.RebuildFaceLoops(f, vertices, edges, inners[i], j))
                    {
                        theFixedSolid = this;
                        return false;
                    }
                }
            }

            // Write back the results to the new variable
            solid.vertices = vertices.ToArray();
            // The solid arrays must be replaced before DoBrep and CloseVertexAndEdgeLoops, which
            // run on the solid's own arrays.
            solid._edges = edges.ToArray();
            solid._faces = faces.ToArray();
            solid._inners = inners.Select(x => x.ToArray()).ToArray();

            solid.DoBrep();
            solid.CloseVertexAndEdgeLoops();

            // Display settings are copied by hand so the repaired solid keeps this solid's color
            // method and silhouette mode.
            solid.ColorMethod = ColorMethod;
            solid.SilhouettesDrawingMode = SilhouettesDrawingMode;

            theFixedSolid = solid;

            return true;
        }

        private bool RebuildFaceLoops(Face f, List<Point3D> vertices, List<Edge> edges, List<Face> faces, int faceIndex)
        {
            // Each parametric surface of the face becomes its own face with loops rebuilt from
            // that surface's trimming region. A failure to match an existing edge returns false.
            for (int p = 0; p < f.Parametric.Length; p++)
            {
                // A face whose first surface is open is left as it is. Once the first surface has
                // replaced the face, every later surface, open or not, gets its own face below.
                if (p == 0 && !f.Parametric[p].IsClosedU && !f.Parametric[p].IsClosedV)
                    return true;

                // At most two new edges are created per surface. The first trim curve without an
                // edge index creates edge v0; a later curve reuses it when its start meets an end
                // of that edge and its tangent is parallel; any other curve uses edge v1, which is
                // created once.
                int v0IndexInEdge = -1;
                int v1IndexInEdge = -1;
                TrimCurve edge0 = null;
                TrimCurve edge1 = null;

                Region rg = f.Parametric[p].Trimming;

                // One output loop per contour of the trimming region, in contour order.
                Loop[] loops = new Loop[rg.ContourList.Count];

                // These indices persist across contours and curves, so the search for an existing
                // segment resumes where the previous match was found.
                int loopIndex = 0;
                int edgeIndex = 0;
                for (int c = 0; c < rg.ContourList.Count; c++)
                {
                    ICurve[] curves = rg.ContourList[c].GetIndividualCurves();
                    List<OrientedEdge> edgeIndices = new List<OrientedEdge>();
                    // Loop sense comes from the original face loop at loopIndex, which is where
                    // the previous contour's last match was found.
                    bool loopSense = f.Loops[loopIndex].Sense;

                    for (int w = 0; w < curves.Length; w++)
                    {
                        TrimCurve edge = (TrimCurve)curves[w];
                        // The tolerance is 1e-5 of the surface bounding-box diagonal; a diagonal
                        // of 200 gives 0.002.
                        double tolerance = f.Parametric[p].GetSize().Diagonal * 0.00001d;

                        // A curve with no edge index that is shorter than the tolerance falls
                        // through both branches and is dropped from the loop.
                        if (edge.EdgeIndex == -1 && edge.Edge.Length() > tolerance)
                        {
                            #region Create new edge for trim curve
                            if (v0IndexInEdge == -1)
                            {
                                // Indices wrap around the contour: with 4 curves and w = 0, the
                                // previous curve is 3 and the next is 1.
                                TrimCurve edge0_previous = (TrimCurve)curves[(w + curves.Length - 1) % curves.Length];
                                TrimCurve edge0_next = (TrimCurve)curves[(w + 1) % curves.Length];

                                v0IndexInEdge = AddTrimEdge(f, vertices, edges, edge0_previous, edge, p, edge0_next);
                                edge0 = edge;
                            }

                            bool v0_with_v0;
                            bool v0_with_v1;
                            // Tests whether this curve starts at either end of the v0 edge's
                            // curve.
                            v0_with_v0 = Point3D.Distance(edge.Edge.StartPoint, edges[v0IndexInEdge].Curve.StartPoint) < tolerance;
                            v0_with_v1 = Point3D.Distance(edge.Edge.StartPoint, edges[v0IndexInEdge].Curve.EndPoint) < tolerance;

                            if ((v0_with_v0 || v0_with_v1) && Vector3D.AreParallel(edge.StartTangent, edge0.StartTangent))
                            {
                                // True only when both starts coincide and the tangents point the
                                // same way. The stored sense is senseIndex == loopSense, so
                                // senseIndex false in a loop with sense false still gives true.
                                bool senseIndex = v0_with_v0 && Vector3D.AreCoincident(edge.StartTangent, edge0.StartTangent);

                                edge.EdgeIndex = v0IndexInEdge;
                                OrientedEdge oe0 = new OrientedEdge(v0IndexInEdge, (senseIndex == loopSense));
                                edgeIndices.Add(oe0);
                            }
                            else
                            {
                                #region Tangent edge

                                if (v1IndexInEdge == -1)
                                {
                                    TrimCurve edge1_previous = (TrimCurve)curves[(w + curves.Length - 1) % curves.Length];
                                    TrimCurve edge1_next = (TrimCurve)curves[(w + 1) % curves.Length];

                                    v1IndexInEdge = AddTrimEdge(f, vertices, edges, edge1_previous, edge, p, edge1_next);
                                    edge1 = edge;
                                }

                                // Unlike the v0 case, the start is compared with the vertex stored
                                // at the v1 edge's StartPointIndex rather than with its curve's
                                // start point.
                                bool senseIndex = Point3D.Distance(edge.Edge.StartPoint, vertices[edges[v1IndexInEdge].StartPointIndex]) < tolerance && Vector3D.AreCoincident(edge.StartTangent, edge1.StartTangent);

                                edge.EdgeIndex = v1IndexInEdge;
                                OrientedEdge tangentOrientedEdge = new OrientedEdge(v1IndexInEdge, (senseIndex == loopSense));
                                edgeIndices.Add(tangentOrientedEdge);

                                #endregion
                            }

                            #endregion
                        }
                        else if (edge.EdgeIndex != -1)
                        {
                            // Looks in the original face loops for the segment that references the
                            // same edge, starting at loopIndex and edgeIndex.
                            bool trovato = false;

                            for (int g = loopIndex; g < f.Loops.Length; g++)
                            {
                                for (int j = edgeIndex; j < f.Loops[g].Segments.Length; j++)
                                {
                                    if (f.Loops[g].Segments[j].CurveIndex == edge.EdgeIndex)
                                    {
                                        edgeIndices.Add(f.Loops[g].Segments[j]);

                                        // The working list gets a clone of the solid's edge with
                                        // Parents set to null; the edge object in the solid's own
                                        // array is left unchanged.
                                        edges[f.Loops[g].Segments[j].CurveIndex] = (Edge)_edges[f.Loops[g].Segments[j].CurveIndex].Clone();
                                        edges[f.Loops[g].Segments[j].CurveIndex].Parents = null;

                                        // Since j is below the segment count, the modulo leaves it
                                        // as j, so the next curve's search starts at this matched
                                        // segment.
                                        edgeIndex = j++ % f.Loops[g].Segments.Length;

                                        trovato = true;
                                        break;
                                    }
                                    else if (j + 1 >= f.Loops[g].Segments.Length && edgeIndex != 0)
                                    {
                                        // When the search began mid-loop and reaches the loop's
                                        // end, it restarts once from segment 0: j becomes -1 and
                                        // the loop increment brings it to 0. With edgeIndex now 0,
                                        // no second restart happens.
                                        edgeIndex = 0;
                                        j = -1;
                                    }
                                }

                                if (trovato)
                                {
                                    loopIndex = g;
                                    break;
                                }
                                else if (g + 1 >= f.Loops.Length && loopIndex != 0)
                                {
                                    // Likewise, the search over loops wraps once to loop 0. If it
                                    // reaches the last loop again with no match, the face cannot
                                    // be rebuilt and false is returned.
                                    loopIndex = 0;
                                    g = -1;
                                }
                                else if (g + 1 >= f.Loops.Length)
                                    return false;
                            }
                        }
                    }

                    // senza nessun edge lungo normalmente come il resto delle edge in loop
                    if (p == 0 && v0IndexInEdge == -1)
                        return true;

                    // Loops with sense false have their edge list reversed, so the stored order
                    // follows the loop's direction.
                    if (!loopSense)
                        edgeIndices.Reverse();

                    loops[c] = new Loop(edgeIndices.ToArray(), loopSense);
                }

                // The new face keeps the original face's other properties but carries only surface
                // p and the tessellation mesh at the same index p.
                Face face = (Face)f.Clone();
                face.Loops = loops;
                face.Parametric = new Surface[] { (Surface)f.Parametric[p].Clone() };
                face.Tessellation = f.Tessellation != null ? new[] { (Mesh)f.Tessellation[p].Clone() } : null;

                // Surface 0 replaces the original face in place; every later surface is appended
                // as an extra face.
                if (p == 0)
                {
                    faces[faceIndex] = face;
                }
                else
                {
                    faces.Add(face);
                }

            }
            return true;
        }

        private static int AddTrimEdge(Face f, List<Point3D> vertices, List<Edge> edges, TrimCurve prev, TrimCurve e, int p, TrimCurve next)
        {
            // Same relative tolerance as RebuildFaceLoops, so both agree on which points coincide.
            double tolerance = f.Parametric[p].GetSize().Diagonal * 0.00001d;

            int indiceVertice0;
            int indiceVertice1;

            // If the previous curve has no edge yet, a new vertex is appended at this curve's
            // start and its index is used. Otherwise a vertex of the neighbor's edge is shared.
            if (prev.EdgeIndex == -1)
            {
                Vertex v = new Vertex(((Point2D)e.Edge.StartPoint).X, ((Point2D)e.Edge.StartPoint).Y, e.Edge.StartPoint.Z);
                indiceVertice0 = vertices.Count;
                vertices.Add(v);
            }
            else
            {
                Edge edge = edges[prev.EdgeIndex];

                // Takes the neighbor edge's start vertex when it lies within tolerance of either
                // end of this curve; otherwise takes its end vertex.
                if (vertices[edge.StartPointIndex].DistanceTo(e.Edge.StartPoint) < tolerance || vertices[edge.StartPointIndex].DistanceTo(e.Edge.EndPoint) < tolerance)
                {
                    indiceVertice0 = edge.StartPointIndex;
                }
                else
                {
                    indiceVertice0 = edge.EndPointIndex;
                }
            }

            // Mirrors the start-vertex logic for the end vertex, using the next curve in the
            // contour.
            if (next.EdgeIndex == -1)
            {
                Vertex v = new Vertex(((Point2D)e.Edge.EndPoint).X, ((Point2D)e.Edge.EndPoint).Y, e.Edge.EndPoint.Z);
                indiceVertice1 = vertices.Count;
                vertices.Add(v);
            }
            else
            {
                Edge edge = edges[next.EdgeIndex];

                if (vertices[edge.StartPointIndex].DistanceTo(e.Edge.StartPoint) < tolerance || vertices[edge.StartPointIndex].DistanceTo(e.Edge.EndPoint) < tolerance)
                {
                    indiceVertice1 = edge.StartPointIndex;
                }
                else
                {
                    indiceVertice1 = edge.EndPointIndex;
                }
            }

            // The index returned by AddEdgeIfNew is what callers store as v0IndexInEdge or
            // v1IndexInEdge, and it is assigned to the curves' EdgeIndex.
            return AddEdgeIfNew(new Edge(e.Edge, indiceVertice0, indiceVertice1), edges, 0.00001d);
        }

        /// <summary>
        /// Used by File.Open.
        /// </summary>
        /// <param name="includeAttributes"></param>
        /// <returns></returns>
        public override XElement GetXElement(bool includeAttributes = true)
        {
            // Writes a Solid3D element with attributes, then Vertices, Edges and Faces children.
            // An Inners element holding one Chamber per inner shell is added only when inner
            // shells exist.
            XElement entityElement = new XElement("Solid3D", GetXAttributes(includeAttributes));

            XElement verticesElement = new XElement("Vertices");

            foreach (Vertex v in Vertices)
                verticesElement.Add(v.GetXElement());

            entityElement.Add(verticesElement);

            XElement edgesElement = new XElement("Edges");

            foreach (Edge edge in Edges)
                edgesElement.Add(edge.GetXElement());

            entityElement.Add(edgesElement);

            XElement facesElement = new XElement("Faces");
            AppendFaceElements(_faces, facesElement);
            entityElement.Add(facesElement);

            if (_inners.Length != 0)
            {
                XElement innersElement = new XElement("Inners");

                foreach (Face[] faces in _inners)
                {
                    XElement chamber = new XElement("Chamber");
                    // A fresh Faces element is created for each chamber, so each inner shell's
                    // faces sit under their own Chamber.
                    facesElement = new XElement("Faces");
                    AppendFaceElements(faces, facesElement);
                    chamber.Add(facesElement);

                    innersElement.Add(chamber);
                }

                entityElement.Add(innersElement);
            }

            return entityElement;
        }

        private static void AppendFaceElements(Face[] faces, XElement facesElement)
        {
            foreach (Face face in faces)
                facesElement.Add(face.GetXElement());
        }

        /// <summary>
        /// Smash trim with primitives to debug.
        /// </summary>
        /// <param name="vp"></param>
        /// <param name="layerIndex"></param>
        public void Smash(ViewportLayout vp, int layerIndex)
        {
            // Resolves the layer name by index and uses the overload that takes a name.
            Smash(vp, vp.Layers[layerIndex].Name);
        }

        /// <summary>
        /// Smash trim with primitives to debug.
        /// </summary>
        /// <param name="vp"></param>
        /// <param name="layerName"></param>
        public void Smash(ViewportLayout vp, string layerName)
        {
            // Lays every trimming region of every surface side by side along X. Each region starts
            // at the running offset plus one solid diagonal, and the offset grows by each region's
            // diagonal.
            double offset = 0;
            double scale = GetSize().Diagonal;

            // Unlike BuildFixedCopy, Rebuild is called on this solid itself, not on a clone.
            Rebuild(0, true);
            for (int i = 0; i < _faces.Length; i++)
            {
                Face f = _faces[i];

                for (int j = 0; j < f.Parametric.Length; j++)
                {
                    Surface.SurfaceParts srfData = default(Surface.SurfaceParts);
                    Surface.ParseSurface(f.Parametric[j], out srfData.First, out srfData.Second, out srfData.ParametricTrim);
                    var tr = (Region)srfData.ParametricTrim.Trimming.Clone();
                    // The cloned region is regenerated before its bounding box is read for
                    // placement.
                    tr.Regen(0.1);

                    // Moves the box minimum to the origin, then shifts by offset + scale. With a
                    // solid diagonal of 50, the first region lands at x = 50; if its diagonal is
                    // 10, the next lands at x = 60.
                    Vector3D v = new Vector3D(tr.BoxMin.X, tr.BoxMin.Y, tr.BoxMin.Z);
                    tr.Translate(-1 * v);
                    tr.Translate(offset + 1 * scale, 0, 0);

                    // Region fill is half-transparent (alpha 150): orange-red for faces with sense
                    // true, lime green otherwise.
                    vp.Entities.Add(tr, layerName, System.Drawing.Color.FromArgb(150, f.Sense ? System.Drawing.Color.OrangeRed : System.Drawing.Color.LimeGreen));

                    double size = Math.Min(tr.BoxSize.X, tr.BoxSize.Y);

                    // The face index is centered on the region at a height of one tenth of the
                    // region's smaller side.
                    Text t = new Text(Plane.XY, (tr.BoxMax + tr.BoxMin) / 2, i.ToString(), size / 10, Text.alignmentType.BottomCenter);

                    // Display text on top of curve
                    t.Translate(0, 0, 0.01);

                    vp.Entities.Add(t, layerName, f.Sense ? System.Drawing.Color.OrangeRed : System.Drawing.Color.LimeGreen);

                    offset += tr.BoxSize.Diagonal;


                    for (int k = 0; k < tr.ContourList.Count; k++)
                    {

                        var curves = tr.ContourList[k].GetIndividualCurves();

                        foreach (var item in curves)
                        {
                            // Each trim curve is cloned so that reversing it for faces with sense
                            // false leaves the region's own curves untouched.
                            var c = (TrimCurve)((Entity)item).Clone();

                            if (!f.Sense)
                                c.Reverse();

                            vp.Entities.Add(c, layerName, Color.Magenta);

                            Point3D point = c.PointAt(c.Domain.Mid);

                            // Labels the curve with its edge index at the midpoint of its
                            // parameter domain, at half the face label's height.
                            t = new Text(Plane.XY, point, c.EdgeIndex.ToString(), size / 20, Text.alignmentType.BottomCenter);
                            // The label is regenerated first so that its BoxSize is available for
                            // the offset below.
                            t.Regen(new RegenParams(0.1, vp));

                            // The tangent rotated 90 degrees about Z gives a direction
                            // perpendicular to the curve in the XY plane.
                            Vector3D nextDir = c.TangentAt(c.Domain.Mid);
                            nextDir.TransformBy(new Rotation(Math.PI / 2, Vector3D.AxisZ, Point3D.Origin));
                            nextDir.Normalize();

                            // Set text position with an offset from edge middle point.
                            t.Translate(nextDir * t.BoxSize.Max * (f.Sense ? -1 : 1));

                            vp.Entities.Add(t, layerName);
                        }
                    }

                }
            }
        }

        /// <summary>
        /// Best point, distance and sign are shared by reference, so repeated calls over different
        /// shells keep a single running minimum.
        /// </summary>
        private static void FindClosestSurfacePoint(Face[] faces, Point3D p, ref Point3D closest, ref double value, ref double sign)
        {
            foreach (Face f in faces)
            {
                foreach (Surface s in f.Parametric)
                {
                    // Projects p onto the surface to get parameters u and v, then evaluates the
                    // point and normal there.
                    s.ClosestPointTo(p, out double u, out double v);
                    s.PointAt(u, v, out Point3D point, out _, out _, out Vector3D normal);

                    double newValue = point.DistanceTo(p);

                    // Strictly less than, so on a tie the surface found first keeps the result.
                    if (newValue < value)
                    {
                        closest = point;
                        value = newValue;

                        Plane pl = new Plane(point, normal);
                        double distance = pl.DistanceTo(p);
                        // The sign is the side of the tangent plane at the closest point on which
                        // p lies. A zero distance gives +1.
                        sign = Math.Abs(distance) > 0d ? Math.Sign(distance) : 1;
                    }
                }
            }
        }

        #endregion

        /// <summary>
        /// Creates a box given width, depth and height.
        /// </summary>
        public static Solid3D CreateBox(double width, double depth, double height, double tolerance = 0.001)
        {
            // Rejects any dimension below 1e-9, including zero and negative sizes.
            if (width < 1e-9 || depth < 1e-9 || height < 1e-9)
                throw new EyeshotException("Null dimension is not allowed.");

            // Vertices 0 to 3 trace the base rectangle at z = 0 counterclockwise from the origin;
            // vertices 4 to 7 repeat it at z = height. Edges 0 to 3 join the base vertices in
            // order, 4 to 7 are the vertical sides, and 8 to 11 join the top vertices.
            Point3D[] bV = new Vertex[]
            {
                // Vertices
			    new Vertex (0,0,0),             //SO
			    new Vertex (width, 0,0),        //SE
			    new Vertex (width, depth,0),    //NE
			    new Vertex (0, depth, 0),       //NO
			    new Vertex (0,0,height),        //IO
			    new Vertex (width, 0,height),   //IE
			    new Vertex (width, depth,height),//NE
			    new Vertex (0, depth, height),  //NO
            };

            // Edges
            Edge[] bE = new Edge[]
            {
                // Base rectangle //da 0 a 3
			    new Edge(new Line(0,0,0, width,0,0), 0,1), 	           //SO_SE
			    new Edge(new Line(width,0,0, width, depth,0), 1, 2),   //SE_NE
			    new Edge(new Line(width,depth,0, 0, depth, 0), 2, 3),  //NE_NO
			    new Edge(new Line(0, depth, 0, 0,0,0), 3, 0),          //NO_SO 

			    // Sides of the box //da 4 a 7
			    new Edge(new Line(0,0,0, 0,0,height), 0, 4),	         //SO_IO 
			    new Edge(new Line(0,depth,0, 0,depth,height), 3, 7),   //NO_NOT
			    new Edge(new Line(width,depth,0, width,depth,height), 2, 6), //NE_NET
			    new Edge(new Line(width,0,0, width,0,height), 1, 5),         //SE_SET

			    // Top rectangle //da 8 a 11
			    new Edge(new Line(0,0,height, width,0,height),4,5),        //IO_ISE
			    new Edge(new Line(width, 0, height, width, depth, height), 5, 6),  //ISE_INE
			    new Edge(new Line(width, depth, height, 0, depth, height), 6, 7),  //INE_INO
			    new Edge(new Line(0, depth, height, 0, 0, height), 7, 4),          //INO_IO
            };

            // By their edges, westOE lies in z = 0, northOE in y = depth, topOE in z = height,
            // southOE in x = 0, eastOE in x = width and bottomOE in y = 0. Each face below is
            // built from a surface in the same plane as its loop.
            OrientedEdge[] westOE = new[] { new OrientedEdge(0, false), new OrientedEdge(3, false), new OrientedEdge(2, false), new OrientedEdge(1, false) };
            OrientedEdge[] northOE = new[] { new OrientedEdge(2, true), new OrientedEdge(5, true), new OrientedEdge(10, false), new OrientedEdge(6, false) };
            OrientedEdge[] topOE = new[] { new OrientedEdge(10, true), new OrientedEdge(11, true), new OrientedEdge(8, true), new OrientedEdge(9, true) };
            OrientedEdge[] southOE = new[] { new OrientedEdge(3, true), new OrientedEdge(4, true), new OrientedEdge(11, false), new OrientedEdge(5, false) };
            OrientedEdge[] eastOE = new[] { new OrientedEdge(9, false), new OrientedEdge(7, false), new OrientedEdge(1, true), new OrientedEdge(6, true) };
            OrientedEdge[] bottomOE = new[] { new OrientedEdge(0, true), new OrientedEdge(7, true), new OrientedEdge(8, false), new OrientedEdge(4, false) };


            // Each planar surface passes through a corner vertex of the plane it covers; their
            // last arguments run from 0 to 5, one per face.
            var south = new PlanarSurf(bV[3], Vector3D.AxisZ, Vector3D.AxisX, 5);
            var west = new PlanarSurf(bV[0], Vector3D.AxisY, Vector3D.AxisX, 0);
            var east = new PlanarSurf(bV[1], Vector3D.AxisX, Vector3D.AxisY, 2);

            var north = new PlanarSurf(bV[2], Vector3D.AxisY, Vector3D.AxisX, 1);
            var top = new PlanarSurf(bV[3], Vector3D.AxisX, Vector3D.AxisY, 3);
            var bottom = new PlanarSurf(bV[4], Vector3D.AxisZ, Vector3D.AxisX, 4);

            // Faces
            Face[] bF = new[]
            {
                new Face(west, new Loop(bottomOE), false),
                new Face(north, new Loop(northOE), true),
                new Face(east, new Loop(eastOE), true),
                new Face(top, new Loop(southOE), false),
                new Face(bottom, new Loop(topOE), true),
                new Face(south, new Loop(westOE), false),
            };

            Solid3D b = new Solid3D(bV, bE, bF, null, false, tolerance);
            return b;
        }
    }
}
