/*
 * Extends the triangle mesh with four groups of work: hit testing against view frustums and screen
 * polygons, computing per-triangle and per-vertex normals, extracting display edges, and reshaping
 * the geometry (transforming, compacting indices, welding, converting to solid or FEM meshes). On
 * Regen the mesh first works out its nature from the first point and first triangle, then computes
 * normals and edges if they are missing. Normals, edges and the shared-edge table are caches built
 * from PointArray and _triangles. Weld clears the edge caches so that the next Regen rebuilds them
 * from the welded geometry.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    /// <summary>
    /// Represents a triangle mesh.
    /// </summary>
    public partial class Mesh : Entity, IFace, IFaceSelectable, IFaceHost
    {
        /// <summary>
        /// Determines if the entity is inside or crossing the screen polygon.
        /// Usually is similar to <see cref="Entity.BoxInsideOrCrossingScreenPolygon"/> but this is an overload for Face Editing box/circle selection to handle holes.
        /// </summary>
        /// <param name="data">Data known to the entity to help solve the inside or crossing state.</param>
        /// <returns>True when the entity is inside or crossing, False otherwise.</returns>
        protected internal override bool InsideOrCrossingScreenPolygon(ScreenPolygonParams data)
        {
            // Triangle hit testing is skipped whenever EvaluateIntersectTriangles says it does not
            // apply, which is wireframe mode without internal wires; in that mode the ThroughEdges
            // overloads decide selection instead.
            if (!EvaluateIntersectTriangles(data))
            {
                return false;
            }

            // Runs only when triangle testing applies, and passes the raw points and index
            // triangles to the shared screen-polygon crossing test.
            return UtilityEx.TrianglesCrossScreenPolygon(this.PointArray, this._triangles, data);
        }

        protected internal override bool ThroughTriangle(FrustumParams data)
        {
            // Succeeds as soon as the shared helper finds any triangle of the set inside or
            // crossing the frustum.
            return Entity.IsTriangleSetInsideOrCrossing(data, (IList<Point3D>)this.PointArray, (IList<IndexTriangle>)this._triangles);
        }

        /// <summary>
        /// Determines if there's at least one triangle inside or crossing the screen polygon.
        /// </summary>
        /// <param name="data">Data known to the entity to help solve the inside or crossing state.</param>
        /// <returns>True when at least one triangle is inside or crossing, False otherwise.</returns>
        protected internal override bool ThroughTriangleScreenPolygon(ScreenPolygonParams data)
        {
            return Entity.AreTrianglesInsideOrCrossingPolygon((IList<Point3D>)this.PointArray, (IList<IndexTriangle>)this._triangles, data);
        }

        protected override bool EvaluateIntersectEdges(FrustumParams data)
        {
            // Exactly the opposite of EvaluateIntersectTriangles, so each display mode hit-tests
            // either the edges or the triangles and never both.
            return data.DisplayMode == displayType.Wireframe && !data.ViewportLayout.Wireframe.ShowInternalWires;
        }

        protected override bool EvaluateIntersectTriangles(FrustumParams data)
        {
            // Triangles are hit-tested in shaded modes, and in wireframe when internal wires are
            // shown, because then the internal wires are drawn along with the rest.
            return data.DisplayMode != displayType.Wireframe || data.ViewportLayout.Wireframe.ShowInternalWires;
        }

        internal override bool ThroughEdges(FrustumParams data)
        {
            // Gives up at once when the current display mode tests triangles instead of edges.
            if (!this.EvaluateIntersectEdges(data))
            {
                return false;
            }
            Transformation transformation = data.Transformation;
            // With no transformation the stored points are tested as they are; otherwise both
            // endpoints of each edge are transformed first, so the test happens in the transformed
            // space.
            if (transformation == null)
            {
                IndexLine[] edges = this.Edges;
                foreach (IndexLine indexLine in edges)
                {
                    // Returns on the first edge segment that is inside or crossing the frustum;
                    // the remaining edges are not checked.
                    if (Utility.IsSegmentInsideOrCrossing(data.Frustum, new Segment3D(this.PointArray[indexLine.V1], this.PointArray[indexLine.V2])))
                    {
                        return true;
                    }
                }
            }
            else
            {
                IndexLine[] edges2 = this.Edges;
                foreach (IndexLine indexLine2 in edges2)
                {
                    if (Utility.IsSegmentInsideOrCrossing(data.Frustum, new Segment3D(transformation * this.PointArray[indexLine2.V1], transformation * this.PointArray[indexLine2.V2])))
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        internal override bool ThroughEdges(ScreenPolygonParams data)
        {
            // Same gate as the frustum overload, so screen-polygon selection uses edges only in
            // wireframe without internal wires.
            if (!this.EvaluateIntersectEdges(data))
            {
                return false;
            }
            Transformation transformation = data.Transformation;
            if (transformation == null)
            {
                IndexLine[] edges = this.Edges;
                foreach (IndexLine indexLine in edges)
                {
                    // Any single edge crossing the screen polygon is enough for a hit.
                    if (UtilityEx.SegmentCrossesScreenPolygon(this.PointArray[indexLine.V1], this.PointArray[indexLine.V2], data))
                    {
                        return true;
                    }
                }
            }
            else
            {
                IndexLine[] edges2 = this.Edges;
                foreach (IndexLine indexLine2 in edges2)
                {
                    if (UtilityEx.SegmentCrossesScreenPolygon(transformation * this.PointArray[indexLine2.V1], transformation * this.PointArray[indexLine2.V2], data))
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Prepares the entity for rendering.
        /// </summary>
        /// <param name="data">Helper entity used to regen.</param>
        public override void Regen(RegenParams data)
        {
            // The nature must be settled before UpdateNormals, because UpdateNormals branches on
            // _meshNature to choose between per-triangle and averaged normals.
            this.DetermineNature();
            
            // Undefined here means DetermineNature found empty arrays, a null first element, or a
            // point/triangle type pairing it does not handle.
            if (this._meshNature == natureType.Undefined)
            {
                throw new EyeshotException(MessageCatalog.GetString(-510375343));
            }
     
            // Normals are computed lazily. Code that clears _normals forces them to be recomputed
            // on the next regen.
            if (this._normals == null)
            {
                this.UpdateNormals();
            }

            // Edges are likewise rebuilt only when _edges has been cleared, as Weld does.
            if (this._edges == null)
            {
                this.ComputeEdges();
            }

            if (this.Faces != null)
            {
                // The current sub-item selections are passed to the face collection before the
                // base regeneration runs.
                this.Faces.ClearIfNotSelected(this.GetSubItemSelections());
            }
            
            base.Regen(data);
        }

        internal void BuildEdgeTable(bool ignoreLightWeight)
        {
            // The shared-edge table is skipped for LightWeight meshes unless the caller forces it;
            // CollectEdges and CollectSharpEdges pass true so that they can always read the table.
            if (ignoreLightWeight || !this.LightWeight)
            {
                // Rows of this table are read elsewhere as [vertex, vertex, first triangle, second
                // triangle], where a second triangle of -1 marks an edge used by only one
                // triangle.
                this.edgesWithoutDuplicates = Utility.GetEdgesWithoutDuplicates(this._triangles, this.PointArray.Length);
            }
        }

        /// <summary>
        /// Determines the right nature value for the mesh.
        /// </summary>
        private void DetermineNature()
        {
            // On empty or null input the method returns without touching entityNature or
            // _meshNature, which leaves Regen to reject the mesh if the nature is still undefined.
            if (this.PointArray == null || this.PointArray.Length == 0 || this.PointArray[0] == null || this._triangles == null || this._triangles.Length == 0 || this._triangles[0] == null) { return; }

            // This check uses `is`, so derived types also match, and it comes before the
            // exact-type checks below.
            if (this._triangles[0] is devDept.Eyeshot.Fem.IndexTriangleEx) {
                this.entityNature = entityNatureType.Polygon;
                this._meshNature = natureType.Plain;
                return;
            }
            
            // Only the first point and the first triangle are inspected; the whole mesh is assumed
            // to use those same types.
            bool meshUsingPointRGB = this.PointArray[0] is PointRGB;
            
            // Exact type comparisons are used, so a subclass of IndexTriangle does not match this
            // branch. For example, a PointRGB vertex array combined with ColorTriangle matches no
            // branch at all.
            if (!meshUsingPointRGB && this._triangles[0].GetType() == typeof(IndexTriangle))
            {
                this.entityNature = entityNatureType.Polygon;
                this._meshNature = natureType.Plain;
            }
            else if (!meshUsingPointRGB && this._triangles[0].GetType() == typeof(ColorTriangle))
            {
                this.entityNature = entityNatureType.RichPolygon;
                this._meshNature = natureType.ColorPlain;
            }
            else if (meshUsingPointRGB && this._triangles[0].GetType() == typeof(IndexTriangle))
            {
                this.entityNature = entityNatureType.RichPolygon;
                this._meshNature = natureType.MulticolorPlain;
            }
            else if (!meshUsingPointRGB && this._triangles[0].GetType() == typeof(RichTriangle))
            {
                this.entityNature = entityNatureType.RichPolygon;
                this._meshNature = natureType.RichPlain;
            }
            else if (!meshUsingPointRGB && this._triangles[0].GetType() == typeof(SmoothTriangle))
            {
                this.entityNature = entityNatureType.Polygon;
                this._meshNature = natureType.Smooth;
            }
            else if (!meshUsingPointRGB && this._triangles[0].GetType() == typeof(ColorSmoothTriangle))
            {
                this.entityNature = entityNatureType.RichPolygon;
                this._meshNature = natureType.ColorSmooth;
            }
            else if (meshUsingPointRGB && this._triangles[0].GetType() == typeof(SmoothTriangle))
            {
                this.entityNature = entityNatureType.RichPolygon;
                this._meshNature = natureType.MulticolorSmooth;
            }
            else if (!meshUsingPointRGB && this._triangles[0].GetType() == typeof(RichSmoothTriangle))
            {
                this.entityNature = entityNatureType.RichPolygon;
                this._meshNature = natureType.RichSmooth;
            }
        }

        /// <summary>
        /// Only if mesh is 'Smooth' or 'RichSmooth'. Computes vertex normals using triangle normals and normal averaging.
        /// </summary>
        public virtual void UpdateNormals()
        {
            // Plain natures get one normal per triangle, stored in triangle order. Every other
            // nature gets per-vertex normals whose indices are written into the smooth triangles.
            switch (this._meshNature)
            {
                case natureType.Plain:
                case natureType.ColorPlain:
                case natureType.MulticolorPlain:
                case natureType.RichPlain:
                    this._normals = this.ComputeTriangleNormals();
                    break;
                default:
                    // If the averaging mode is neither of these two values, the switch does
                    // nothing and _normals keeps its previous value.
                    switch (this._normalAveraging)
                    {
                        case normalAveragingType.Averaged:
                            this.AverageNormals();
                            break;
                        case normalAveragingType.AveragedByAngle:
                            this.AverageNormalsByAngle();
                            break;
                    }
                    break;
            }

            // The regen mode is raised only from None, so a heavier pending RegenAndCompile is
            // never downgraded.
            if (this.RegenMode == regenType.None)
            {
                this.RegenMode = regenType.CompileOnly;
            }

        }

        /// <summary>
        /// Compute vertices normals.
        /// </summary>
        internal void AverageNormalsByAngle()
        {
            Vector3D[] na = ComputeTriangleNormals();
            // Two unit normals count as the same smoothing group when their dot product exceeds
            // cos(angle). For example, with a smoothing angle of π/6 the limit is about 0.866:
            // normals 20° apart (dot ≈ 0.94) are merged, while normals 45° apart (dot ≈ 0.71) stay
            // separate.
            double dotProductLimit = Math.Cos(_smoothingAngle);
            // Builds, for each vertex, the list of triangles that use it. Every triangle index is
            // added once for each of its three corners.
            List<TriangleRef>[] lstTriangles = new List<TriangleRef>[PointArray.Length];
            for (int i = 0; i < PointArray.Length; i++)
            {
                lstTriangles[i] = new List<TriangleRef>();
            }

            for (int i = 0; i < _triangles.Length; i++)
            {
                IndexTriangle t = _triangles[i];
                lstTriangles[t.V1].Add(new TriangleRef(i));
                lstTriangles[t.V2].Add(new TriangleRef(i));
                lstTriangles[t.V3].Add(new TriangleRef(i));
            }

            // The capacity allows for the worst case of one distinct normal per triangle corner.
            List<Vector3D> lstNormals = new List<Vector3D>(_triangles.Length * 3);
            for (int k = 0; k < lstTriangles.Length; k++)
            {
                int count = lstTriangles[k].Count;
                for (int i = 0; i < count; i++)
                {
                    TriangleRef r1 = lstTriangles[k][i];
                    // State 2 means this corner already has its normal index assigned; state 1
                    // means it was merged into a group that is still pending; state 0 means it has
                    // not been seen yet.
                    if (r1.State == 2)
                    {
                        continue;
                    }
                    Vector3D n1 = na[r1.Index];
                    Vector3D n1Sum = n1;
                    bool averaged = false;
                    // Every later triangle at this vertex is compared against the first triangle's
                    // own normal, not against the running sum. A triangle that is near both
                    // neighbours can therefore join a group even if it is not near every other
                    // member.
                    for (int h = i + 1; h < count; h++)
                    {
                        TriangleRef r2 = lstTriangles[k][h];
                        if (r2.State == 2)
                        {
                            continue;
                        }
                        Vector3D n2 = na[r2.Index];
                        // This is the dot product of two normals that ComputeTriangleNormals has
                        // already made unit length.
                        if (n1.X * n2.X + n1.Y * n2.Y + n1.Z * n2.Z > dotProductLimit)
                        {
                            n1Sum += n2;
                            lstTriangles[k][i] = new TriangleRef(r1.Index, 1);
                            lstTriangles[k][h] = new TriangleRef(r2.Index, 1);
                            averaged = true;
                        }
                    }
                    // A merged group is normalized once, and a single shared normal entry is
                    // created for all group members from index i onward.
                    if (averaged)
                    {
                        n1Sum.Normalize();
                        int normalIndex = -1;
                        // Every member still marked 1 at this vertex gets the shared normal and is
                        // marked 2, so later passes of the outer loop skip it.
                        for (int u = i; u < count; u++)
                        {
                            TriangleRef ru = lstTriangles[k][u];
                            if (ru.State == 1)
                            {
                                if (normalIndex == -1)
                                {
                                    lstNormals.Add(n1Sum);
                                    normalIndex = lstNormals.Count - 1;
                                }
                                if (_meshNature == natureType.Smooth || _meshNature == natureType.ColorSmooth || _meshNature == natureType.MulticolorSmooth || _meshNature == natureType.RichSmooth)
                                {
                                    // Finds which corner of the triangle is vertex k, so that the
                                    // matching N1, N2 or N3 slot receives the normal index.
                                    if (_triangles[ru.Index].V1 == k)
                                    {
                                        ((SmoothTriangle)_triangles[ru.Index]).N1 = normalIndex;
                                    }
                                    else if (_triangles[ru.Index].V2 == k)
                                    {
                                        ((SmoothTriangle)_triangles[ru.Index]).N2 = normalIndex;
                                    }
                                    else
                                    {
                                        ((SmoothTriangle)_triangles[ru.Index]).N3 = normalIndex;
                                    }
                                }
                                lstTriangles[k][u] = new TriangleRef(ru.Index, 2);
                            }
                        }
                    }
                    else
                    {
                        // A corner with no similar neighbour keeps its own triangle normal as an
                        // entry of its own, which produces a hard crease at that vertex.
                        int value = lstTriangles[k][i].Index;
                        lstNormals.Add(na[value]);
                        int normalIndex = lstNormals.Count - 1;
                        if (_triangles[value].V1 == k)
                        {
                            ((SmoothTriangle)_triangles[value]).N1 = normalIndex;
                        }
                        else if (_triangles[value].V2 == k)
                        {
                            ((SmoothTriangle)_triangles[value]).N2 = normalIndex;
                        }
                        else
                        {
                            ((SmoothTriangle)_triangles[value]).N3 = normalIndex;
                        }
                        lstTriangles[k][i] = new TriangleRef(value, 2);
                    }
                }
            }

            // Each corner ends up with an index into this list, so the list can hold more entries
            // than there are vertices.
            _normals = lstNormals.ToArray();
        }

        /// <summary>
        /// Compute vertices normals.
        /// </summary>
        internal void AverageNormals()
        {
            // Per-vertex lists of the triangles that touch each vertex, used to sum the normals of
            // the triangles around it.
            List<int>[] lstTriangles = new List<int>[PointArray.Length];
            for (int i = 0; i < PointArray.Length; i++)
            {
                lstTriangles[i] = new List<int>();
            }

            for (int i = 0; i < _triangles.Length; i++)
            {
                IndexTriangle t = _triangles[i];
                lstTriangles[t.V1].Add(i);
                lstTriangles[t.V2].Add(i);
                lstTriangles[t.V3].Add(i);
            }

            List<Vector3D> lstNormals = new List<Vector3D>(_triangles.Length * 3);
            // Unit triangle normals are used, so every triangle counts equally regardless of its
            // area.
            Vector3D[] na = ComputeTriangleNormals();

            for (int i = 0; i < lstTriangles.Length; i++)
            {
                int count = lstTriangles[i].Count;
                Vector3D nave = new Vector3D();
                for (int j = 0; j < count; j++)
                {
                    int j1 = lstTriangles[i][j];
                    Vector3D n = na[j1];
                    // For example, at a vertex shared by a triangle with normal (0,0,1) and one
                    // with normal (1,0,0), the sum is (1,0,1), which normalizes to about
                    // (0.707,0,0.707).
                    nave += n;
                }

                nave.Normalize();

                // The normal is added only when the vertex has at least one triangle, so unused
                // vertices get no entry and the list may be shorter than PointArray.
                int normalIndex = -1;

                for (int j = 0; j < count; j++)
                {
                    int value = lstTriangles[i][j];

                    if (normalIndex == -1)
                    {
                        lstNormals.Add(nave);
                        normalIndex = lstNormals.Count - 1;
                    }


                    // Every corner that touches vertex i gets the same normal index, giving one
                    // smooth normal per vertex with no creases.
                    if (_triangles[value].V1 == i)
                    {
                        ((SmoothTriangle)_triangles[value]).N1 = normalIndex;
                    }
                    else if (_triangles[value].V2 == i)
                    {
                        ((SmoothTriangle)_triangles[value]).N2 = normalIndex;
                    }
                    else
                    {
                        ((SmoothTriangle)_triangles[value]).N3 = normalIndex;
                    }
                }

            }

            _normals = lstNormals.ToArray();
        }

        /// <summary>
        /// Compute triangle normals.
        /// </summary>
        /// <returns>The computed normals.</returns>
        internal Vector3D[] ComputeTriangleNormals()
        {
            // Returns one unit normal per triangle, in the same order as _triangles.
            return ComputeFaceNormals(_triangles, PointArray);
        }

        private static Vector3D[] ComputeFaceNormals(IList<IndexTriangle> triangles, Point3D[] vertices)
        {
            int t = triangles.Count;
            Vector3D[] n = new Vector3D[t];

            for (int i = 0; i < t; i++)
            {
                IndexTriangle tri = triangles[i];

                Point3D p1 = vertices[tri.V1];
                Point3D p2 = vertices[tri.V2];
                Point3D p3 = vertices[tri.V3];

                // The two edge vectors run p3→p1 and p1→p2, and their cross product points along
                // the counter-clockwise winding normal.
                double[] v1 = { p1.X - p3.X, p1.Y - p3.Y, p1.Z - p3.Z };
                double[] v2 = { p2.X - p1.X, p2.Y - p1.Y, p2.Z - p1.Z };

                // For example, p1=(0,0,0), p2=(1,0,0), p3=(0,1,0) gives v1=(0,-1,0) and
                // v2=(1,0,0), and the cross product is (0,0,1).
                n[i] = new Vector3D((v1[1] * v2[2] - v1[2] * v2[1]), (v1[2] * v2[0] - v1[0] * v2[2]), (v1[0] * v2[1] - v1[1] * v2[0]));

                // A degenerate triangle, whose three points are collinear, cannot be normalized
                // and gets X as a fallback normal so that the entry is never left unset.
                if (!n[i].Normalize())
                {
                    n[i] = Vector3D.AxisX;
                }
            }

            return n;
        }

        /// <summary>
        /// Computes mesh edges only based on the edgeStyle and smoothingAngle parameters.
        /// </summary>
        public virtual void ComputeEdges()
        {
            // Marks the entity for recompilation only when no regen is pending yet, the same rule
            // UpdateNormals follows.
            BuildEdges();

            if (this.RegenMode == regenType.None)
            {
                this.RegenMode = regenType.CompileOnly;
            }

        }

        private void BuildEdges()
        {
            // LightWeight meshes keep whatever _edges they already have.
            if (LightWeight)
            {
                return;
            }
            switch (_edgeStyle)
            {
                // Free keeps only edges used by a single triangle, which are the open borders of
                // the mesh.
                case edgeStyleType.Free:
                    this._edges = this.CollectEdges(this._triangles, false);
                    return;
                // Sharp keeps the open borders plus interior edges where the two adjacent faces
                // bend by at least the smoothing angle.
                case edgeStyleType.Sharp:
                    this._edges = this.CollectSharpEdges(this._smoothingAngle, this._triangles, this.PointArray);
                    return;
                // Any other edge style leaves _edges unchanged.
                default:
                    return;
            }
        }

        private IndexLine[] CollectEdges(IList<IndexTriangle> triangles, bool oriented)
        {
            if (edgesWithoutDuplicates == null)
            {
                // Forces the table to be built even on LightWeight meshes, because ExtractEdges
                // reads it directly.
                BuildEdgeTable(true);
            }
            return ExtractEdges(triangles, oriented);
        }

        /// <summary>
        /// Reverse normals by flipping (parallel to Z axis) when they are oriented in the wrong direction.
        /// </summary>
        public void FlipOutward()
        {
            // Finds the triangle that holds the highest vertex. Only strictly greater Z values
            // replace the current one, so on ties the earlier triangle wins.
            double max = double.MinValue;
            int index = 0;
            for (int i = 0; i < _triangles.Length; i++)
            {
                IndexTriangle t = _triangles[i];
                if (PointArray[t.V1].Z > max)
                {
                    max = PointArray[t.V1].Z;
                    index = i;
                }
                if (PointArray[t.V2].Z > max)
                {
                    max = PointArray[t.V2].Z;
                    index = i;
                }
                if (PointArray[t.V3].Z > max)
                {
                    max = PointArray[t.V3].Z;
                    index = i;
                }
            }

            IndexTriangle t2 = _triangles[index];

            // The vector is built from the three corners of that topmost triangle and compared
            // against +Z below.
            Vector3D upTri = new Vector3D(PointArray[t2.V1], PointArray[t2.V2], PointArray[t2.V3]);
            // An angle larger than 90° from +Z means the top of the mesh faces downward, which is
            // taken as the whole mesh facing inward.
            if (Vector3D.AngleBetween(upTri, Vector3D.AxisZ) is var ang && ang > Math.PI / 2)
            {
                // the triangle with the highest z position points downwards: reverse the normals.
                FlipNormal();
            }
        }

        private IndexLine[] ExtractEdges(IList<IndexTriangle> triangles, bool oriented)
        {
            List<IndexLine> edges = new List<IndexLine>();
            if (oriented)
            {
                // With oriented set, each border edge is emitted in the direction it runs in its
                // only triangle's winding.
                for (int i = 0; i < edgesWithoutDuplicates.GetLength(0); i++)
                {
                    // Only border edges, those with no second triangle, are collected in either
                    // mode.
                    if (edgesWithoutDuplicates[i, 3] == -1)
                    {
                        // Column 2 holds the single triangle that owns this border edge.
                        if (IsEdgeReversed(triangles[edgesWithoutDuplicates[i, 2]], edgesWithoutDuplicates[i, 0], edgesWithoutDuplicates[i, 1]))
                        {
                            edges.Add(new IndexLine(edgesWithoutDuplicates[i, 1], edgesWithoutDuplicates[i, 0]));
                        }
                        else
                        {
                            edges.Add(new IndexLine(edgesWithoutDuplicates[i, 0], edgesWithoutDuplicates[i, 1]));
                        }
                    }
                }
            }
            else
            {
                for (int i = 0; i < edgesWithoutDuplicates.GetLength(0); i++)
                {
                    if (edgesWithoutDuplicates[i, 3] == -1)
                    {
                        edges.Add(new IndexLine(edgesWithoutDuplicates[i, 0], edgesWithoutDuplicates[i, 1]));
                    }
                }
            }
            return edges.ToArray();
        }

        private static bool IsEdgeReversed(IndexTriangle t, int v1, int v2)
        {
            // The three accepted pairs are the cyclic winding V1→V2, V2→V3 and V3→V1. Any other
            // pair, including a pair of indices not in the triangle, is reported as reversed.
            if (v1 == t.V1 && v2 == t.V2)
            {
                // Case 1
                return false;
            }
            if (v1 == t.V2 && v2 == t.V3)
            {
                // Case 2
                return false;
            }
            if (v1 == t.V3 && v2 == t.V1)
            {
                // Case 3
                return false;
            }
            return true;
        }

        internal IndexLine[] CollectSharpEdges(double angle, IList<IndexTriangle> triangles, Point3D[] vertices)
        {
            if (edgesWithoutDuplicates == null)
            {
                BuildEdgeTable(true);
            }

            return ExtractSharpEdges(angle, triangles, vertices);
        }

        private IndexLine[] ExtractSharpEdges(double angle, IList<IndexTriangle> triangles, Point3D[] vertices)
        {
            // The capacity is sized for the case where every unique edge turns out to be sharp.
            List<IndexLine> edges = new List<IndexLine>(edgesWithoutDuplicates.GetLength(0));
            // Unit face normals whose dot product is at most cos(angle) meet at an angle of at
            // least that much. For example, with angle π/6 the threshold is about 0.866, and two
            // faces at 90° (dot 0) give a sharp edge.
            double cosAngle = Math.Cos(angle);
            Vector3D[] normals = ComputeFaceNormals(triangles, vertices);
            for (int i = 0; i < edgesWithoutDuplicates.GetLength(0); i++)
            {
                // Border edges are always kept, whatever the angle.
                if (edgesWithoutDuplicates[i, 3] == -1)
                {
                    edges.Add(new IndexLine(edgesWithoutDuplicates[i, 0], edgesWithoutDuplicates[i, 1]));
                }
                else
                {
                    // Columns 2 and 3 hold the two triangles that share this edge, and their
                    // normals are compared with the operator * as a dot product.
                    if (normals[edgesWithoutDuplicates[i, 2]] * normals[edgesWithoutDuplicates[i, 3]] <= cosAngle)
                    {
                        edges.Add(new IndexLine(edgesWithoutDuplicates[i, 0], edgesWithoutDuplicates[i, 1]));
                    }
                }
            }
            return edges.ToArray();
        }

        /// <summary>
        /// Reverse normals by flipping.
        /// </summary>
        public void FlipNormal()
        {
            // Reverses the winding of every triangle and then negates any stored normals, so that
            // the winding and the normals stay in agreement.
            UtilityEx.FlipTriangleNormals(this._triangles);
            if (this._normals != null)
            {
                for (int i = 0; i < this._normals.Length; i++)
                {
                    this._normals[i].Negate();
                }
            }
        }

        internal void RebuildIndices(List<Point3D> verticesList, List<PointF> texturesList, List<Vector3D> normalsList, int size, int sizeNv, int sizeTv)
        {
            // Maps old vertex indices to new ones, with -1 marking indices that have not been met
            // yet.
            int[] defined = CreateIndexMap(verticesList.Count);

            // size must equal the number of distinct vertex indices the triangles reference,
            // because each new index fills the next slot.
            this.PointArray = new Point3D[size];

            int i;
            int j;
            int k;
            SmoothTriangle t;
            RichSmoothTriangle t1;

            int verticesIndex = 0;
            // Compacts the vertices in order of first use. For example, triangles (4,7,2) and
            // (7,9,4) map 4→0, 7→1, 2→2 and 9→3.
            for (i = 0; i < this._triangles.Length; i++)
            {
                IndexTriangle t0 = this._triangles[i];
                t0.V1 = RemapIndex(t0.V1, verticesList, this.PointArray, defined, ref verticesIndex);
                t0.V2 = RemapIndex(t0.V2, verticesList, this.PointArray, defined, ref verticesIndex);
                t0.V3 = RemapIndex(t0.V3, verticesList, this.PointArray, defined, ref verticesIndex);
            }

            // Normals are compacted the same way, with a fresh map and counter. A triangle whose
            // N1 is -1 has no normal indices and is left alone.
            if (normalsList != null)
            {
                defined = CreateIndexMap(normalsList.Count);
                verticesIndex = 0;
                this._normals = new Vector3D[sizeNv];
                for (j = 0; j < this._triangles.Length; j++)
                {
                    t = (SmoothTriangle)this._triangles[j];
                    if (t.N1 > -1)
                    {
                        t.N1 = RemapIndex(t.N1, normalsList, this._normals, defined, ref verticesIndex);
                        t.N2 = RemapIndex(t.N2, normalsList, this._normals, defined, ref verticesIndex);
                        t.N3 = RemapIndex(t.N3, normalsList, this._normals, defined, ref verticesIndex);
                    }
                }
            }

            // Texture coordinates are remapped only for the Rich natures, the only ones whose
            // triangles carry T1..T3 indices.
            if (texturesList != null && texturesList.Count > 0)
            {
                if (this._meshNature == natureType.RichPlain || this._meshNature == natureType.RichSmooth)
                {
                    defined = CreateIndexMap(texturesList.Count);
                    verticesIndex = 0;
                    this._texCoords = new PointF[sizeTv];
                    for (k = 0; k < this._triangles.Length; k++)
                    {
                        t1 = (RichSmoothTriangle)this._triangles[k];
                        if (t1.T1 > -1)
                        {
                            t1.T1 = RemapTexCoordIndex(t1.T1, texturesList, this._texCoords, defined, ref verticesIndex);
                            t1.T2 = RemapTexCoordIndex(t1.T2, texturesList, this._texCoords, defined, ref verticesIndex);
                            t1.T3 = RemapTexCoordIndex(t1.T3, texturesList, this._texCoords, defined, ref verticesIndex);
                        }
                    }
                }
            }
        }

        private int[] CreateIndexMap(int size)
        {
            int[] defined = new int[size];
            for (int i = 0; i < size; i++)
            {
                // -1 is the "not yet placed" marker that RemapIndex and RemapTexCoordIndex check
                // for.
                defined[i] = -1;
            }
            return defined;
        }

        private int RemapIndex<T>(int oldTriangleVertexIndex, List<T> oldList, T[] newList, int[] definedArray, ref int verticesIndex) where T : ICloneable
        {
            // A reused old index returns the new slot it was given the first time, so vertices
            // shared by several triangles stay shared.
            int ret = definedArray[oldTriangleVertexIndex];
            if (ret == -1)
            {
                // The first time an old index is seen, its element is cloned into the next free
                // slot and the counter advances.
                newList[verticesIndex] = (T)oldList[oldTriangleVertexIndex].Clone();
                ret = verticesIndex;
                definedArray[oldTriangleVertexIndex] = verticesIndex++;
            }
            return ret;
        }

        private int RemapTexCoordIndex(int oldTriangleVertexIndex, List<PointF> oldList, PointF[] newList, int[] definedArray, ref int verticesIndex)
        {
            int ret = definedArray[oldTriangleVertexIndex];
            if (ret == -1)
            {
                // PointF is a struct, so it is assigned directly here instead of going through
                // ICloneable as RemapIndex does.
                newList[verticesIndex] = oldList[oldTriangleVertexIndex];
                ret = verticesIndex;
                definedArray[oldTriangleVertexIndex] = verticesIndex++;
            }
            return ret;
        }

        /// <summary>
        /// Applies a transformation to all vertices of the entity.
        /// </summary>
        /// <param name="transform">The transformation to apply.</param>
        public override void TransformBy(Transformation transform)
        {
            // Transform vertices
            TransformAllVertices(transform);

            // Handles normal flipping when the transformation is a mirror
            if (transform.IsReversed())
            {
                // A mirror transformation turns the winding inside out, so flipping every triangle
                // keeps the front faces pointing outward.
                UtilityEx.FlipTriangleNormals(this._triangles);
            }

            // Transform normals
            if (this._normals != null)
            {
                // Stored normals are transformed along with the vertices, so no recomputation is
                // needed and compiling alone is enough.
                Utility.TransformNormals(transform, this._normals);

                // Raised only from None, so a pending full regen is kept.
                if (this.RegenMode == regenType.None)
                {
                    this.RegenMode = regenType.CompileOnly;
                }

                // Bounding
                this.UpdateBoundingBox(null);

                // Clearing these boxes makes them be recomputed for the transformed geometry.
                this.LocalBox = null;
                this.RealBox = null;
            }
            // Nothing to transform but force regen
            else
            {
                // With no normals to transform, a full regen is requested, which recomputes them
                // through UpdateNormals.
                this.RegenMode = regenType.RegenAndCompile;
            }

            // Transform OBB
            if (this.OrientedBounding != null)
            {
                // A uniform scale keeps the oriented box valid when it is simply transformed; a
                // non-uniform scale needs the box to be recomputed from the geometry.
                if (transform.IsScaleFactorUniform())
                {
                    this.OrientedBounding.ApplyTransform(transform);
                }
                else
                {
                    this.UpdateOrientedBoundingBox(new TraversalParams((Transformation)null, (ViewportLayout)null), false);
                    this.OrientedBounding.forceRegen = true;
                }
            }
        }

        /// <summary>
        /// Converts the mesh to an instance of the Solid class.
        /// </summary>
        /// <returns>The Solid object converted from the mesh.</returns>
        public Solid ConvertToSolid()
        {
            return ConvertToSolid<Solid>();
        }

        /// <summary>
        /// Converts the mesh to an instance of the Solid class.
        /// </summary>
        /// <typeparam name="T">Solid type.</typeparam>
        /// <returns>The Solid object converted from the mesh.</returns>
        public T ConvertToSolid<T>() where T : Solid, new()
        {
            // The generic overload lets callers choose a derived solid type, which must have a
            // parameterless constructor.
            return Solid.Create<T>(this);
        }

        /// <summary>
        /// Converts the mesh to an instance of the FemMesh class.
        /// </summary>
        /// <param name="mat">The material used for all 3 or 6 noded triangles generated.</param>
        /// <param name="sixNodedTriangle">If true generates 6 noded triangles (a mid-edge node is added for each edge of the original mesh).</param>
        public FemMesh ConvertToFemMesh(devDept.Graphics.Material mat, bool sixNodedTriangle)
        {
            var femMesh = new FemMesh();

            if (sixNodedTriangle)
            {
                LinkedList<SharedEdge>[] tmp;
                // tmp holds, for each vertex, its unique edges, and the return value is used as
                // the number of midpoint nodes to allocate.
                int verticesCount = Utility.GetEdgesWithoutDuplicates(this._triangles, this.PointArray.Length, out tmp);

                // Original vertices keep their indices and midpoint nodes are appended after them.
                femMesh.PointArray = new Point3D[PointArray.Length + verticesCount];

                for (int i = 0; i < this.PointArray.Length; i++)
                {
                    Point3D p = this.PointArray[i];
                    femMesh.PointArray[i] = new Fem.Node(p.X, p.Y, p.Z);
                }

                // The counter restarts at the first slot after the copied corner nodes, so
                // midpoint nodes are numbered from PointArray.Length upward.
                verticesCount = this.PointArray.Length;

                // indices[i] runs parallel to tmp[i]: the n-th edge listed for vertex i has its
                // midpoint node at the n-th entry.
                LinkedList<int>[] indices = new LinkedList<int>[tmp.Length];
                for (int j = 0; j < tmp.Length; j++)
                {
                    indices[j] = new LinkedList<int>();
                }

                for (int i = 0; i < tmp.Length; i++)
                {
                    var l = tmp[i].First;
                    if (l != null)
                    {
                        do
                        {
                            SharedEdge se = l.Value;
                            Segment3D seg = new Segment3D(this.PointArray[i], this.PointArray[se.V2]);
                            var p = seg.MidPoint;
                            // Each unique edge gets exactly one midpoint node, so adjacent
                            // triangles share their mid-edge nodes.
                            femMesh.Vertices[verticesCount] = new Fem.Node(p.X, p.Y, p.Z);
                            indices[i].AddLast(verticesCount);
                            verticesCount++;

                            l = l.Next;
                        }
                        while (l != null);
                    }

                }

                femMesh.elements = new Fem.Element[this._triangles.Length];

                for (int i = 0; i < this._triangles.Length; i++)
                {
                    var t = this._triangles[i];
                    int mid1 = FindMidpointIndex(t.V1, t.V2, tmp, indices);
                    int mid2 = FindMidpointIndex(t.V2, t.V3, tmp, indices);
                    int mid3 = FindMidpointIndex(t.V3, t.V1, tmp, indices);
                    // Tria6 nodes alternate corner and mid-edge: V1, mid(V1,V2), V2, mid(V2,V3),
                    // V3, mid(V3,V1).
                    femMesh.elements[i] = new Fem.Tria6(t.V1, mid1, t.V2, mid2, t.V3, mid3, mat);
                }
            }
            else
            {
                // The three-node case copies the vertices as nodes and keeps the triangle indices
                // unchanged.
                femMesh.PointArray = new Point3D[PointArray.Length];

                for (int i = 0; i < this.PointArray.Length; i++)
                {
                    Point3D p = this.PointArray[i];
                    femMesh.PointArray[i] = new Fem.Node(p.X, p.Y, p.Z);
                }

                femMesh.elements = new Fem.Element[this._triangles.Length];

                for (int i = 0; i < this._triangles.Length; i++)
                {
                    var t = this._triangles[i];
                    femMesh.elements[i] = new Fem.Tria3(t.V1, t.V2, t.V3, mat);
                }
            }

            return femMesh;
        }

        private int FindMidpointIndex(int t1v1, int t1v2, LinkedList<SharedEdge>[] allEdges, LinkedList<int>[] indices)
        {
            int e1;
            int e2;

            // The edge is looked up from its lower-index vertex, which is the vertex the
            // shared-edge lists are read from.
            if (t1v2 < t1v1)
            {
                e1 = t1v2;
                e2 = t1v1;
            }
            else
            {
                e1 = t1v1;
                e2 = t1v2;
            }

            // Walks the edge list and the node-index list together, so the position of the
            // matching edge gives its midpoint node.
            var l = allEdges[e1].First;
            var l2 = indices[e1].First;
            do
            {
                if (l.Value.V2 == e2)
                {
                    return l2.Value;
                }
                l = l.Next;
                l2 = l2.Next;
            }
            while (l != null);
            // -1 is returned when the list holds no edge to e2.
            return -1;
        }

        /// <summary>
        /// Weld close vertices.
        /// </summary>
        public void Weld()
        {
            // Uses a tolerance relative to the mesh size, computed by the two-argument overload.
            WeldVertices(ref this.PointArray, ref this._triangles);
            // Welding changes vertex indices and may drop triangles, so both edge caches are
            // cleared for the next Regen to rebuild.
            this._edges = null;
            this.edgesWithoutDuplicates = null;
            // A full regen is required because the vertex and triangle arrays have been replaced.
            this.RegenMode = regenType.RegenAndCompile;
        }

        /// <summary>
        /// Weld close vertices.
        /// </summary>
        /// <param name="maxGap">Close vertices gap.</param>
        public void Weld(double maxGap)
        {
            WeldVertices(ref this.PointArray, ref this._triangles, maxGap);
            this._edges = null;
            this.edgesWithoutDuplicates = null;
            this.RegenMode = regenType.RegenAndCompile;
        }

        internal static void WeldVertices(ref Point3D[] vertices, ref IndexTriangle[] triangles)
        {
            Point3D min;
            Point3D max;
            Utility.ComputeBoundingBox(vertices, out min, out max);
            var size = new Size3D(min, max);
            // The gap is one billionth of the bounding-box diagonal. For example, a box with a
            // diagonal of 100 welds vertices closer than 1e-7.
            WeldVertices(ref vertices, ref triangles, size.Diagonal * 1e-9);
        }

        internal static void WeldVertices(ref Point3D[] vertices, ref IndexTriangle[] triangles, double gap)
        {
            int[] vertexCorrIndices;
            WeldVerticesCore(ref vertices, ref triangles, gap, out vertexCorrIndices);
        }

        private static void WeldVerticesCore(ref Point3D[] vertices, ref IndexTriangle[] triangles, double gap, out int[] vertexCorrIndices)
        {
            int initNumVertices = vertices.Length;

            // initNumVertices goes in as the input count and comes back as the number of surviving
            // vertices, and vertexCorrIndices maps each old index to its welded index.
            var finalVertices = WeldVertices(vertices, ref initNumVertices, gap, out vertexCorrIndices);

            List<IndexTriangle> finalTriangles = new List<IndexTriangle>(triangles.Length);
            for (int i = 0; i < triangles.Length; i++)
            {
                IndexTriangle t = triangles[i];
                t.V1 = vertexCorrIndices[t.V1];
                t.V2 = vertexCorrIndices[t.V2];
                t.V3 = vertexCorrIndices[t.V3];
                // Triangles in which any two corners have merged into the same vertex are
                // degenerate and are dropped, so the triangle count can shrink.
                if (t.V1 != t.V2 && t.V2 != t.V3 && t.V1 != t.V3)
                {
                    finalTriangles.Add(t);
                }
            }

            triangles = finalTriangles.ToArray();

            // Only the surviving prefix of the welded array is kept.
            vertices = new Point3D[initNumVertices];
            Array.Copy(finalVertices, vertices, initNumVertices);
        }

        internal static void WeldVerticesWithLines(ref Point3D[] vertices, ref IndexTriangle[] triangles, IndexLine[] edges, double gap)
        {
            int[] vertexCorrIndices;
            // Edges are remapped through the same old-to-new table used for the triangles. Unlike
            // triangles, edges whose two ends merge are not removed.
            WeldVerticesCore(ref vertices, ref triangles, gap, out vertexCorrIndices);

            if (edges != null)
            {
                for (int i = 0; i < edges.Length; i++)
                {
                    IndexLine e = edges[i];
                    e.V1 = vertexCorrIndices[e.V1];
                    e.V2 = vertexCorrIndices[e.V2];
                }
            }
        }
    }
}
