/*
 * Implements Boolean set operations and mirroring for Solid3D. Difference, Union and Intersection
 * all go through ExecuteBoolean, which rebuilds both input solids in place, runs BooleanOperation
 * and then clears the visited flags on both inputs. Difference and Union also merge faces of
 * closed results. The Mirror overloads clone the solid, reflect the clone about a plane and unite
 * it with the original. TryExecuteBoolean is a union shortcut: when MapCoincidentIndices pairs
 * faces of B with opposite coplanar faces of A, it stitches both solids into one by dropping those
 * faces and sharing their edges and vertices.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Geometry;
using System.Collections.Concurrent;

namespace devDept.Eyeshot.Entities
{
    public partial class Solid3D : Entity, IFace, IFaceHost, IFaceSelectable
    {
        /// <summary>
        /// Trims a clone of surf with the trim curves and appends one face per resulting surface to
        /// faces. Each trim curve is resolved to an index in edges, and edges are created for
        /// unresolved curves that sit between two resolved ones. Returns false when the trimming
        /// call fails without producing surfaces, or when a trim curve has no edge and lacks
        /// resolved neighbours. Faces and edges appended before such a failure stay in the lists.
        /// </summary>
        private static bool BuildTrimmedFaces(Surface surf, ICurve[] trim, double sampleTol, List<Point3D> verts, List<Solid3D.Edge> edges, List<Solid3D.Face> faces)
        {
            var cnt = new List<Surface>();
            var surfU = (Surface)surf.Clone();
            // Failure of the call is tolerated as long as it put at least one surface into cnt.
            if (!surfU.iqk(trim, true, cnt) && cnt.Count == 0)
                return false;
            // The clone itself is processed last, after any surfaces the call added.
            cnt.Add(surfU);
            for (int jj = 0; jj < cnt.Count; jj++)
            {
                var trimming = cnt[jj].Trimming;
                var loops = new Solid3D.Loop[trimming.ContourList.Count];
                for (int i = 0; i < trimming.ContourList.Count; i++)
                {
                    int edIdx;
                    Solid3D.OrientedEdge[] segs;
                    if (trimming.ContourList[i] is CompositeCurve compCrv)
                    {
                        segs = new Solid3D.OrientedEdge[compCrv.CurveList.Count];
                        for (int j = 0; j < compCrv.CurveList.Count; j++)
                        {
                            var crv = (TrimCurve)compCrv.CurveList[j];
                            edIdx = ((ICurve)crv).EdgeIndex;

                            // Neighbours wrap around the contour: with 4 curves, j = 0 has prev 3
                            // and next 1, and j = 3 has prev 2 and next 0.
                            int prev = (j + compCrv.CurveList.Count - 1) % compCrv.CurveList.Count, prevEIdx = compCrv.CurveList[prev].EdgeIndex;
                            int next = (j + 1) % compCrv.CurveList.Count, nextEIdx = compCrv.CurveList[next].EdgeIndex;
                            // A trim curve with no edge is bridged between its neighbours' edges.
                            // It starts at the far vertex of the previous edge and ends at the
                            // near vertex of the next edge. Which vertex is far or near depends on
                            // whether each neighbour trim curve runs the same way as its stored
                            // edge.
                            if (edIdx == -1 && prevEIdx != -1 && nextEIdx != -1)
                            {
                                var edi = new Solid3D.EdgeContext();
                                var EDa = edges[prevEIdx]; var EDb = edges[nextEIdx];
                                // A neighbour runs the same way when its start point lies within
                                // sampleTol of the stored edge's start vertex and the start
                                // tangents coincide. For example, if the previous trim runs
                                // opposite to EDa, the new edge starts at EDa.StartPointIndex.
                                bool sameDIStart = Point3D.Distance(verts[EDa.StartPointIndex], ((TrimCurve)compCrv.CurveList[prev]).Edge.StartPoint) < sampleTol && Vector3D.AreCoincident(((TrimCurve)compCrv.CurveList[prev]).Edge.StartTangent, EDa.Curve.StartTangent);
                                bool sameDINext = Point3D.Distance(verts[EDb.StartPointIndex], ((TrimCurve)compCrv.CurveList[next]).Edge.StartPoint) < sampleTol && Vector3D.AreCoincident(((TrimCurve)compCrv.CurveList[next]).Edge.StartTangent, EDb.Curve.StartTangent);

                                edi.Edge2 = new Edge(crv.Edge, sameDIStart ? EDa.EndPointIndex : EDa.StartPointIndex, sameDINext ? EDb.StartPointIndex : EDb.EndPointIndex);
                                // The search for an existing edge accepted by edi.ioj starts at
                                // index trim.Length - 1. Only when nothing is found is the new
                                // edge appended, so an index already in edges can be reused.
                                if ((edIdx = edges.FindIndex(trim.Length - 1, edi.ioj)) < 0)
                                {
                                    edIdx = edges.Count;
                                    edges.Add(edi.Edge2);
                                }
                            }
                            else if (((ICurve)crv).EdgeIndex == -1)
                                return false;

                            ((ICurve)crv).EdgeIndex = edIdx;
                            // Sense is true when the trim curve's edge starts within sampleTol of
                            // the stored edge's start vertex and leaves with a coincident tangent.
                            // Otherwise the loop traverses that edge reversed.
                            bool sameD = Point3D.Distance(crv.Edge.StartPoint, verts[edges[edIdx].StartPointIndex]) < sampleTol && Vector3D.AreCoincident(crv.Edge.StartTangent, edges[edIdx].Curve.StartTangent);
                            segs[j] = new Solid3D.OrientedEdge(edIdx, sameD);
                        }
                    }
                    else
                    {
                        // A contour made of a single trim curve uses its edge index directly,
                        // without the -1 check applied to composite contours.
                        var crv = (TrimCurve)trimming.ContourList[i];
                        edIdx = ((ICurve)crv).EdgeIndex;
                        bool sameD = Point3D.Distance(crv.Edge.StartPoint, verts[edges[edIdx].StartPointIndex]) < sampleTol && Vector3D.AreCoincident(crv.Edge.StartTangent, edges[edIdx].Curve.StartTangent);
                        segs = new Solid3D.OrientedEdge[] { new Solid3D.OrientedEdge(edIdx, sameD) };
                    }
                    loops[i] = new Loop(segs, true);
                }
                var surf1 = surfU.__nfd05513b26728742abbbe47f();
                // Index is the face's position in faces, taken before the face is added.
                surf1.Index = faces.Count;
                var fac= new Face(surf1, loops, true, null);
                fac.Parametric = new Surface[] { cnt[jj] };
                faces.Add(fac);
            }
            return true;
        }
        /// <summary>
        /// Returns null, discarding all results, if MergeFaces returns -1 on any closed result.
        /// Open results are returned unmerged, and a null from ExecuteBoolean is passed through.
        /// </summary>
        public static Solid3D[] Difference(Solid3D solidA, Solid3D solidB)
        {
            var solids = ExecuteBoolean(solidA, solidB, booleanOperationType.Difference);
            if (solids != null)
                for (int i = 0; i < solids.Length; i++)
                    if (solids[i].IsClosed && solids[i].MergeFaces() == -1)
                        return null;
            return solids;
        }
        /// <summary>
        /// Unlike Difference and Union, the results are returned without merging faces.
        /// </summary>
        public static Solid3D[] Intersection(Solid3D solidA, Solid3D solidB)
        {
            return ExecuteBoolean(solidA, solidB, booleanOperationType.Intersection);
        }
        /// <summary>
        /// Follows the same merging rule as Difference: a -1 from MergeFaces on any closed result
        /// makes the whole call return null.
        /// </summary>
        public static Solid3D[] Union(Solid3D solidA, Solid3D solidB)
        {
            var solids = ExecuteBoolean(solidA, solidB, booleanOperationType.Union);
            if (solids != null)
                for (int i = 0; i < solids.Length; i++)
                    if (solids[i].IsClosed && solids[i].MergeFaces() == -1)
                        return null;
            return solids;
        }
        /// <summary>
        /// The inputs are not copied. Both are rebuilt in place before the operation, and their
        /// visited flags are reset afterwards so that later traversals of a or b start unmarked.
        /// </summary>
        internal static Solid3D[] ExecuteBoolean(Solid3D a, Solid3D b, booleanOperationType booleanOperationType)
        {
            UtilityEx.IsDefinedAtRuntime();
            var solidA = a;
            var solidB = b;
            solidA.Rebuild(0, true);
            solidB.Rebuild(0, true);
            var solids = BooleanOperation(solidA, solidB, booleanOperationType, true);

            ResetVisitedFlags(solidA.Vertices, solidA.Edges, solidA.Faces, solidA.Inners, false);
            ResetVisitedFlags(solidB.Vertices, solidB.Edges, solidB.Faces, solidB.Inners, false);

            return solids;
        }
        /// <summary>
        /// The face must be exactly a PlanarSurf. The type test uses equality, so derived surface
        /// types are rejected with an exception. The result is the union of the solid and its
        /// reflected clone, so it can be null under the same rule as Union.
        /// </summary>
        public static Solid3D[] Mirror(int planarFaceIndex, Solid3D solid)
        {
            var face = solid.Faces[planarFaceIndex].Surface;
            if (face.GetType() != typeof(devDept.Geometry.PlanarSurf))
                throw new EyeshotException(MessageCatalog.erk(-510417019));
            var target = (Solid3D)solid.Clone();
            target.TransformBy(new Mirror(((PlanarSurf)face).Plane));
            return Solid3D.Union(solid, target);
        }
        public static Solid3D[] Mirror(Face planarFace, Solid3D solid)
        {
            // Performs the same exact-type check as the index overload, applied to the given face.
            if (planarFace.Surface.GetType() != typeof(devDept.Geometry.PlanarSurf))
                throw new EyeshotException(MessageCatalog.erk(-510417019));
            var target = (Solid3D)solid.Clone();
            target.TransformBy(new Mirror(((PlanarSurf)planarFace.Surface).Plane));
            return Solid3D.Union(solid, target);
        }
        /// <summary>
        /// No type check is needed here because the mirror plane is given directly.
        /// </summary>
        public static Solid3D[] Mirror(devDept.Geometry.Plane mirrorPlane, Solid3D solid)
        {
            var target = (Solid3D)solid.Clone();
            target.TransformBy(new Mirror(mirrorPlane));
            return Solid3D.Union(solid, target);
        }
        /// <summary>
        /// Shortcut for unions whose operands touch along opposite coplanar faces. It returns false
        /// with an empty array when the operation is not Union or no faces match. Otherwise it
        /// builds one solid from both operands without the shared faces.
        /// </summary>
        internal static bool TryExecuteBoolean(Solid3D a, Solid3D b, booleanOperationType booleanOperationType, out Solid3D[] solids)
        {
            solids = new Solid3D[0];

            #region find coincident faces

            if (booleanOperationType == booleanOperationType.Union && MapCoincidentIndices(a, b, out Dictionary<int, int> vertexMap, out Dictionary<int, int> edgeMap, out Dictionary<int, int> faceMap))
            {
                var faces = new List<Face>(a.Faces.Length + b.Faces.Length);
                var edges = new List<Edge>(a.Edges.Length + b.Edges.Length);
                var verts = new List<Point3D>(a.Vertices.Length + b.Vertices.Length);
                // For A edges that are dropped, the aveIndex entry stays 0.
                var aveIndex = new int[a.Edges.Length]; //indices of edges of solid A
                for (int i = 0; i < a.Vertices.Length; i++)
                {
                    var dsh = (Vertex)((Point2D)a.Vertices[i]).Clone();
                    dsh.Parents = null;
                    verts.Add(dsh);
                }
                for (int i = 0; i < a.Edges.Length; i++)
                {
                    var ccv = (Edge)a.Edges[i].Clone();
                    // faceMap values are A face indices, so an A edge is dropped only when both of
                    // its parent faces are coincident faces.
                    if (!(faceMap.ContainsValue(ccv.Parents[0]) && faceMap.ContainsValue(ccv.Parents[1])))
                    {//add only if it's not common to two coincident faces
                        ccv.Parents = null;
                        aveIndex[i] = edges.Count;
                        edges.Add(ccv);
                    }
                }
                var vboIndex = new int[b.Vertices.Length]; //indices of vertices of solid B
                for (int i = 0; i < b.Vertices.Length; i++)
                {
                    var dsh = (Vertex)((Point2D)b.Vertices[i]).Clone();
                    dsh.Parents = null;
                    int verIdx = i;
                    // A coincident B vertex reuses the A vertex index, so the merged list holds a
                    // single copy of each shared point.
                    if (vertexMap.ContainsKey(verIdx)) //if it corresponds to one coincident in A
                        verIdx = vertexMap[i];
                    else
                    {
                        verIdx = verts.Count;
                        verts.Add(dsh);
                    }
                    vboIndex[i] = verIdx;
                }
                // Keyed by B edge index; B edges dropped below get no entry.
                var avboEIdx = new Dictionary<int, int>(b.Edges.Length); //indices of edges of solid b
                for (int i = 0; i < b.Edges.Length; i++)
                {
                    var ccv = (Edge)b.Edges[i].Clone();
                    int edIdx = i;
                    // faceMap keys are B face indices, so this applies the same drop rule as for
                    // A, from B's side.
                    if (!(faceMap.ContainsKey(ccv.Parents[0]) && faceMap.ContainsKey(ccv.Parents[1])))
                    {//add only if it's not common to two coincident faces
                        ccv.Parents = null;
                        // A coincident B edge is not added. It takes the merged index of its A
                        // counterpart through aveIndex.
                        if (edgeMap.ContainsKey(edIdx)) //if it corresponds to one coincident in A
                            edIdx = aveIndex[edgeMap[i]];
                        else
                        {
                            edIdx = edges.Count;
                            edges.Add(ccv);
                        }
                        avboEIdx.Add(i, edIdx);
                        // Only newly added B edges have their vertex indices rewritten from B
                        // numbering to merged numbering; mapped edges use A's copy.
                        if (!edgeMap.ContainsKey(i))
                        {
                            ccv.StartPointIndex = vboIndex[ccv.StartPointIndex];
                            ccv.EndPointIndex = vboIndex[ccv.EndPointIndex];
                        }
                    }
                }
                // The remaining A faces have their loop segments renumbered through aveIndex.
                // Their surfaces are copied without any trim-edge remapping.
                for (int i = 0; i < a.Faces.Length; i++)
                {
                    if (!faceMap.ContainsValue(i))
                    {
                        var face = (Face)a.Faces[i].Clone();
                        for (int j = 0; j < face.Loops.Length; j++)
                        {
                            for (int k = 0; k < face.Loops[j].Segments.Length; k++)
                                face.Loops[j].Segments[k] = new OrientedEdge(aveIndex[face.Loops[j].Segments[k].CurveIndex], face.Loops[j].Segments[k].Sense);
                        }
                        CopyFaceSurfaces(a.Faces[i], face, false, null, a.RebuildTolerance);
                        faces.Add(face);
                    }
                }
                for (int i = 0; i < b.Faces.Length; i++)
                {
                    if (!faceMap.ContainsKey(i))
                    {
                        var face = (Face)b.Faces[i].Clone();
                        // Unlike the A faces, B surfaces get their trim edges remapped through
                        // avboEIdx, because B edge indices shift by the full count of kept A
                        // edges.
                        CopyFaceSurfaces(b.Faces[i], face, false, avboEIdx, a.RebuildTolerance);
                        for (int j = 0; j < face.Loops.Length; j++)
                        {
                            for (int k = 0; k < face.Loops[j].Segments.Length; k++)
                            {
                                var orientedEdge = face.Loops[j].Segments[k];
                                var sense = orientedEdge.Sense;
                                // For a shared edge the merged edge is A's, so the sense flips
                                // when A's edge runs the other way. Open curves compare start
                                // points, and closed curves compare start tangents. For example, a
                                // segment with Sense true on an open edge whose A copy starts
                                // elsewhere gets Sense false.
                                if (edgeMap.ContainsKey(orientedEdge.CurveIndex))
                                { // common edge
                                    if (!b.Edges[orientedEdge.CurveIndex].Curve.IsClosed)
                                        sense = orientedEdge.Sense == (a.Edges[edgeMap[orientedEdge.CurveIndex]].Curve.StartPoint == b.Edges[orientedEdge.CurveIndex].Curve.StartPoint);
                                    else
                                        sense = orientedEdge.Sense == Vector3D.AreCoincident(a.Edges[edgeMap[orientedEdge.CurveIndex]].Curve.StartTangent, b.Edges[orientedEdge.CurveIndex].Curve.StartTangent);
                                }
                                face.Loops[j].Segments[k] = new OrientedEdge(avboEIdx[orientedEdge.CurveIndex], sense);
                            }
                        }
                        faces.Add(face);
                    }
                }
                // Inner data is passed as null, and the merged solid becomes the single result.
                var  solid = new Solid3D(verts.ToArray(), edges.ToArray(), faces.ToArray(), null, false, a.RebuildTolerance);
                solids = new Solid3D[1] { solid };
                return true;
            }
            #endregion
            return false;
        }
        /// <summary>
        /// Gives b its own clones of a's parametric surfaces, optionally reversed in U. When
        /// indexMap is set, RemapTrimEdges is called after each clone is stored, so it runs once
        /// per surface.
        /// </summary>
        private static void CopyFaceSurfaces(Solid3D.Face a, Solid3D.Face b, bool reverse, Dictionary<int, int> indexMap, double rebuildTol)
        {
            b.Parametric = new Surface[a.Parametric.Length];
            for (int i = 0; i < a.Parametric.Length; i++)
            {
                b.Parametric[i] = (Surface)a.Parametric[i].Clone();
                if (reverse)
                    b.Parametric[i].ReverseU();
                if (indexMap != null)
                    b.RemapTrimEdges(indexMap, rebuildTol);
            }

        }
        /// <summary>
        /// Fills three maps from B indices to A indices: si for vertices, ei for edges and r for
        /// faces. Each B face is tried against the A faces flagged as opposite and coplanar,
        /// stopping at the first A face whose loops match. Returns false as soon as a tried pair
        /// reports a mismatch. Otherwise it returns true only when at least one face pair was
        /// found.
        /// </summary>
        internal static bool MapCoincidentIndices(Solid3D a, Solid3D b, out Dictionary<int, int> si, out Dictionary<int, int> ei, out Dictionary<int, int> r)
        {
            r = new Dictionary<int, int>(a.Faces.Length);
            ei = new Dictionary<int, int>(a.Edges.Length);
            si = new Dictionary<int, int>(a.Vertices.Length);

            for (int iiMap = 0; iiMap < b.Faces.Length; iiMap++)
            {
                var faceB = b.Faces[iiMap];
                if (faceB.coplanarFacesOpposite != null)
                for (int i = 0; i < faceB.coplanarFacesOpposite.Count; i++)
                {
                        if (faceB.coplanarFacesOpposite[i])
                        {
                            var coincfaceindex = faceB.coplanarFacesIndices[i];
                            // MatchLoopsTo adds matched edge pairs to ei by reference, and the
                            // segment loop below reads them back.
                            if (a.Faces[coincfaceindex].MatchLoopsTo(faceB, a.Edges, b.Edges, a.RebuildTolerance, ref ei, out bool mismatch))
                            {
                                r.Add(iiMap, coincfaceindex);
                                foreach (var loop in faceB.Loops)
                                {
                                    foreach (var segment in loop.Segments)
                                    {
                                        var edgeBIndex = ei[segment.CurveIndex];
                                        var edgeB = b.Edges[segment.CurveIndex];
                                        var edgeA = a.Edges[edgeBIndex];
                                        // For a closed edge, only the start vertex is mapped.
                                        if (edgeB.Curve.IsClosed)
                                        {
                                            if (!si.ContainsKey(edgeB.StartPointIndex))
                                                si.Add(edgeB.StartPointIndex, edgeA.StartPointIndex);
                                        }
                                        else
                                        {
                                            // Vertices are compared with ==. Equal start vertices
                                            // mean the edges run the same way, so start maps to
                                            // start and end maps to end; otherwise the ends are
                                            // crossed. The first mapping recorded for a B vertex
                                            // is kept.
                                            if (a.Vertices[edgeA.StartPointIndex] == b.Vertices[edgeB.StartPointIndex]) //same edge sense
                                            {
                                                if (!si.ContainsKey(edgeB.StartPointIndex))
                                                    si.Add(edgeB.StartPointIndex, edgeA.StartPointIndex);
                                                if (!si.ContainsKey(edgeB.EndPointIndex))
                                                    si.Add(edgeB.EndPointIndex, edgeA.EndPointIndex);
                                            }
                                            else //opposite edge sense
                                            {
                                                if (!si.ContainsKey(edgeB.StartPointIndex))
                                                    si.Add(edgeB.StartPointIndex, edgeA.EndPointIndex);
                                                if (!si.ContainsKey(edgeB.EndPointIndex))
                                                    si.Add(edgeB.EndPointIndex, edgeA.StartPointIndex);
                                            }
                                        }
                                    }
                                }
                                // Stops after the first matching A face for this B face.
                                break;
                            }
                            // A mismatch on any tried pair abandons the whole mapping, even if
                            // other faces have already matched.
                            if (mismatch)
                                return false;
                        }
                    }
            }

            // With no matched pair, the caller's union shortcut is not taken.
            return r.Count != 0;
        }
    }
}
