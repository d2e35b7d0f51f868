/*
 * Gives Mesh its XML export, its helpers for moving profiles between a plane and XY, its merging
 * with other meshes, quads and triangles, and the nested types used for faces, natures and edge
 * computation. The mesh merge appends the other mesh's vertices, normals, texture coordinates,
 * triangles and optionally edges to this mesh's arrays, shifting each copied index by the count
 * the target array had before growing. Merge steps run in a fixed order: arrays are grown and
 * filled first, then Weld runs if asked, and only then are normals, edges and regen mode settled.
 * The quad and triangle merges append raw points and plain index triangles, then set full
 * regeneration. The edge-related nested types carry sort keys, owners and boundary flags used by
 * edge computation elsewhere in the class.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Xml.Linq;
using devDept.Geometry;
using devDept.Serialization;
using devDept.Graphics;
using System.Linq;

namespace devDept.Eyeshot.Entities
{
    /// <summary>
    /// Can represent a Quad (quadrilateral), a general polygon or any kind of triangle mesh.
    /// </summary>
	public partial class Mesh : Entity, IFace, IFaceSelectable, IFaceHost
	{
        #region GetXElement

        /// <summary>
        /// Converts current object into an XElement.
        /// This is a low level utility method for API users to access the underlying serialization mechanism.
        /// </summary>
        /// <param name="includeAttributes">Pass false to exclude attributes from serialized data.</param>
        /// <returns>An XElement with all object data.</returns>
        public override XElement GetXElement(bool includeAttributes = true)
        {
            // The mesh attributes go on the root element, followed by a vertex list and a triangle
            // list, in that order.
            XElement element = new XElement(XmlTag.Mesh, GetXAttributes(includeAttributes));

            XElement point3DList = new XElement(XmlTag.Point3DArray);
            // Vertex writing is delegated so the helper can choose how each vertex is written.
            AddVerticesToXElement(point3DList);
            element.Add(point3DList);

            XElement triangleList = new XElement(XmlTag.TriangleList);
            // Triangles are written in array order, so their vertex indices stay valid against the
            // vertex list written above.
            foreach (IndexTriangle point in _triangles)
                triangleList.Add(point.GetXElement());
            element.Add(triangleList);

            return element;
        }

        #endregion

        #region Makers

        /// <summary>
        /// Rotates a profile and its holes onto the XY plane.
        /// </summary>
        internal static void ProjectToXY(IList<Point3D> profile,
                                          IList<IList<Point3D>> holesBoundaries,
                                          Plane plane,
                                          out IList<Point2D> tProfile,
                                          out IList<IList<Point2D>> tHolesBoundaries)
        {
            // Transform points in XY plane
            Transformation rotation = new Transformation();
            // One rotation maps the given plane onto XY and is reused for the profile and every
            // hole.
            rotation.Rotation(plane, Plane.XY);

            tProfile = new Point2D[profile.Count];
            for (int i = 0; i < profile.Count; i++)
            {
                // The rotated point is cast to Point2D, so the profile comes back with the same
                // count and order as the input.
                tProfile[i] = (Point2D)(rotation * profile[i]);
            }

            // With no holes given the output is null rather than an empty list.
            tHolesBoundaries = null;
            if (holesBoundaries != null)
            {
                tHolesBoundaries = new Point2D[holesBoundaries.Count][];
                for (int i = 0; i < holesBoundaries.Count; i++)
                {
                    // Each hole keeps its own length and point order.
                    tHolesBoundaries[i] = new Point2D[holesBoundaries[i].Count];
                    for (int j = 0; j < holesBoundaries[i].Count; j++)
                    {
                        tHolesBoundaries[i][j] = (Point2D)(rotation * holesBoundaries[i][j]);
                    }
                }
            }
        }

        /// <summary>
        /// Sets the mesh vertices from a 2D profile (in XY plane at Z=0) and its triangle indexes.
        /// </summary>
        /// <param name="profile">Vertices of the profile in XY plane.</param>
        /// <param name="triangles">Triangles indexes.</param>
        private void SetGeometry(Point2D[] profile, IndexTriangle[] triangles)
        {
            // PointArray is replaced outright, so any previous vertices are dropped, and each 2D
            // point becomes a vertex at Z = 0.
            PointArray = new Point3D[profile.Length];

            for (int i = 0; i < PointArray.Length; i++)
            {
                // The vertex class follows the mesh nature, so later nature-specific code finds
                // the point type it expects.
                PointArray[i] = UtilityEx.CreateVertexForNature(_meshNature, profile[i].X, profile[i].Y, 0);
            }

            // The triangle array is replaced too; the input triangles are read only for their
            // three vertex indices.
            _triangles = new IndexTriangle[triangles.Length];

            for (int i = 0; i < triangles.Length; i++)
            {
                IndexTriangle indexLine = triangles[i];
                // Each triangle is rebuilt as the type that matches the nature, keeping the
                // indices from the input.
                _triangles[i] = UtilityEx.CreateTriangleWithVertices(_meshNature, indexLine.V1, indexLine.V2, indexLine.V3);
                // Each rebuilt triangle gets a beige color, used by natures that store color on
                // the triangle.
                SetBeigeColor(_meshNature, _triangles[i]);
            }

            // Vertices and triangles were replaced, so the mesh must regenerate and recompile.
            RegenMode = regenType.RegenAndCompile;
        }

        /// <summary>
        /// Applies a planeOld transformation to the given list of vertices.
        /// </summary>
        /// <param name="planeOld">Original plane.</param>
        /// <param name="vertices">List of vertices.</param>
        /// <param name="numberOfVertices">Number of vertices to transform.</param>
        internal static void TransformPointsToPlane(Plane planeOld, IList<Point3D> vertices, int numberOfVertices)
        {
            // The transformation is built from the plane's origin and three axes.
            Transformation rotation = new Transformation(planeOld.Origin, planeOld.AxisX, planeOld.AxisY, planeOld.AxisZ);

            // A count of zero or less leaves the list untouched; otherwise only the first
            // numberOfVertices items change and the rest stay as they were.
            if (numberOfVertices > 0)
            {
                // Only the first vertex's type is tested; when it is a PointRGB every transformed
                // vertex is cast to PointRGB, so the list must not mix point types.
                if (vertices[0] is PointRGB)
                {
                    for (int i = 0; i < numberOfVertices; i++)
                    {
                        vertices[i] = rotation * (PointRGB)vertices[i];
                    }
                }
                else
                {
                    for (int i = 0; i < numberOfVertices; i++)
                    {
                        vertices[i] = rotation * vertices[i];
                    }
                }
            }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Merges two meshes of the same type. The mesh "Nature" must be the same otherwise an exception is raised.
        /// The result is an updated instance of the current mesh.
        /// </summary>
        /// <param name="mesh">Mesh to merge with the current one.</param>
        /// <param name="weldNow">Weld mesh after merge. This could be expensive for big meshes, in case of many add operations it's better to pass false and call Weld() manually only when all meshes have been added.</param>
        /// <param name="recomputeEdges">If true (default) mesh's edges are re-computed, this could be expensive for big meshes.</param>
        /// <exception cref="EyeshotException">Thrown if the mesh "Nature" is different.</exception>
        public void MergeWith(Mesh mesh, bool weldNow = true, bool recomputeEdges = true)
        {
            // Natures must match because triangle types and vertex classes depend on the nature,
            // and the copy logic below assumes both meshes use the same ones.
            if (_meshNature != mesh._meshNature)
                throw new EyeshotException("Mesh Nature not allowed (" + _meshNature + " vs " + mesh._meshNature + ").");

            int initialTrianglesCount = _triangles.Length;
            // These counts are taken before any resize; they are the offsets added to every copied
            // index. Example: with 10 vertices here, the other mesh's triangle (0,1,2) becomes
            // (10,11,12).
            int i, originalVerticesCount = PointArray.Length;

            int modelPointsCount;

            // For a Solid.Portion only its first vertexCount entries of PointArray are taken; for
            // any other mesh the whole array is.
            if (mesh is Solid.Portion)
                modelPointsCount = ((Solid.Portion)mesh).vertexCount;
            else
                modelPointsCount = mesh.PointArray.Length;

            // vertices
            Array.Resize(ref PointArray, originalVerticesCount + modelPointsCount);

            for (int k = 0; k < modelPointsCount; k++)
            {
                // New vertices go after the existing ones, each through Clone.
                PointArray[k + originalVerticesCount] = (Point3D)mesh.PointArray[k].Clone();
            }

            // normals
            int originalNormalsCount = 0;
            // Normals are merged only when both meshes have them; otherwise this mesh's normals
            // are set to null.
            if (_normals != null && mesh.Normals != null)
            {
                originalNormalsCount = _normals.Length;
                Array.Resize(ref _normals, originalNormalsCount + mesh._normals.Length);
                for (int k = 0; k < mesh._normals.Length; k++)
                {
                    _normals[k + originalNormalsCount] = (Vector3D)mesh._normals[k].Clone();
                }
            }
            else
                _normals = null;

            // triangles
            Array.Resize(ref _triangles, initialTrianglesCount + mesh._triangles.Length);

            int originalTexCoordsCount = 0;
            // Texture coordinates are merged only when both meshes have a non-empty array;
            // otherwise the offset stays 0, the T indices of copied triangles stay as they were,
            // and this mesh's array is left unchanged.
            if (_texCoords == null || _texCoords.Length == 0 || mesh._texCoords == null || mesh._texCoords.Length == 0)
            {
                // not using texture coordinates
            }
            else
            {
                if (_texCoords == null)
                    _texCoords = new PointF[mesh._texCoords.Length];
                else
                {
                    // The old length becomes the offset added to T1, T2 and T3 of copied rich
                    // triangles.
                    originalTexCoordsCount = _texCoords.Length;
                    Array.Resize(ref _texCoords, originalTexCoordsCount + mesh._texCoords.Length);
                }

                for (int k = 0; k < mesh._texCoords.Length; k++)
                {
                    _texCoords[k + originalTexCoordsCount] = mesh._texCoords[k];
                }
            }

            // When this mesh had no triangles, slot 0 is null after the resize and is filled with
            // the other mesh's first triangle so the type tests below have something to inspect;
            // the copy loop then overwrites it with an offset clone.
            if (_triangles.Length > 0 && _triangles[0] == null)
                _triangles[0] = mesh._triangles[0];

            // The type of the first triangle picks one branch for all copied triangles, and the
            // first type that matches in this order decides which index sets (vertex, normal,
            // texture) are shifted.
            if (_triangles.Length > 0)
            {
                if (_triangles[0] is RichTriangle)
                {
                    for (int k = 0; k < mesh._triangles.Length; k++)
                    {
                        // Each triangle is cloned before its indices are shifted, so the source
                        // mesh's triangles are left unchanged.
                        _triangles[k + initialTrianglesCount] = (IndexTriangle)mesh._triangles[k].Clone();

                        _triangles[k + initialTrianglesCount].V1 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V2 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V3 += originalVerticesCount;

                        ((RichTriangle)(_triangles[k + initialTrianglesCount])).T1 += originalTexCoordsCount;
                        ((RichTriangle)(_triangles[k + initialTrianglesCount])).T2 += originalTexCoordsCount;
                        ((RichTriangle)(_triangles[k + initialTrianglesCount])).T3 += originalTexCoordsCount;
                    }
                }
                else if (_triangles[0] is RichSmoothTriangle)
                {
                    for (int k = 0; k < mesh._triangles.Length; k++)
                    {
                        _triangles[k + initialTrianglesCount] = (IndexTriangle)mesh._triangles[k].Clone();

                        _triangles[k + initialTrianglesCount].V1 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V2 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V3 += originalVerticesCount;

                        // Normal indices are shifted only when this mesh had normals before the
                        // merge.
                        if (originalNormalsCount > 0)
                        {
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N1 += originalNormalsCount;
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N2 += originalNormalsCount;
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N3 += originalNormalsCount;
                        }
                        ((RichSmoothTriangle)(_triangles[k + initialTrianglesCount])).T1 += originalTexCoordsCount;
                        ((RichSmoothTriangle)(_triangles[k + initialTrianglesCount])).T2 += originalTexCoordsCount;
                        ((RichSmoothTriangle)(_triangles[k + initialTrianglesCount])).T3 += originalTexCoordsCount;
                    }
                }
                else if (_triangles[0] is ColorTriangle)
                {
                    for (int k = 0; k < mesh._triangles.Length; k++)
                    {
                        _triangles[k + initialTrianglesCount] = (IndexTriangle)mesh._triangles[k].Clone();

                        _triangles[k + initialTrianglesCount].V1 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V2 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V3 += originalVerticesCount;
                    }
                }
                else if (_triangles[0] is ColorSmoothTriangle)
                {
                    for (int k = 0; k < mesh._triangles.Length; k++)
                    {
                        // This branch shifts normal indices before vertex indices; the result is
                        // the same because the two sets are independent.
                        _triangles[k + initialTrianglesCount] = (ColorSmoothTriangle)mesh._triangles[k].Clone();

                        if (originalNormalsCount > 0)
                        {
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N1 += originalNormalsCount;
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N2 += originalNormalsCount;
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N3 += originalNormalsCount;
                        }

                        _triangles[k + initialTrianglesCount].V1 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V2 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V3 += originalVerticesCount;
                    }
                }
                else if (_triangles[0] is SmoothTriangle)
                {
                    for (int k = 0; k < mesh._triangles.Length; k++)
                    {
                        _triangles[k + initialTrianglesCount] = (IndexTriangle)mesh._triangles[k].Clone();

                        _triangles[k + initialTrianglesCount].V1 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V2 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V3 += originalVerticesCount;

                        if (originalNormalsCount > 0)
                        {
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N1 += originalNormalsCount;
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N2 += originalNormalsCount;
                            ((SmoothTriangle)(_triangles[k + initialTrianglesCount])).N3 += originalNormalsCount;
                        }
                    }
                }
                else if (_triangles[0] != null)
                {
                    // A triangle of any other non-null type gets only its vertex indices shifted.
                    for (int k = 0; k < mesh._triangles.Length; k++)
                    {
                        _triangles[k + initialTrianglesCount] = (IndexTriangle)mesh._triangles[k].Clone();

                        _triangles[k + initialTrianglesCount].V1 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V2 += originalVerticesCount;
                        _triangles[k + initialTrianglesCount].V3 += originalVerticesCount;
                    }
                }
            }

            // edges
            if (!recomputeEdges && _edges != null && mesh._edges != null)
            {
                int edgeCount = _edges.Length;
                Array.Resize(ref _edges, edgeCount + mesh._edges.Length);

                for (i = 0; i < mesh._edges.Length; i++)
                {
                    _edges[i + edgeCount] = (IndexLine)mesh._edges[i].Clone();
                    // Edge endpoints index vertices, so they take the same vertex offset as the
                    // triangles.
                    _edges[i + edgeCount].V1 += originalVerticesCount;
                    _edges[i + edgeCount].V2 += originalVerticesCount;
                }
            }

            // Welding runs before edges are recomputed below, so computed edges use the welded
            // vertex indices.
            if (weldNow)
                Weld();

            // Without normals the mesh needs full regeneration, and edges are cleared when
            // recomputation was asked for.
            if (Normals == null || Normals.Length == 0)
            {
                RegenMode = regenType.RegenAndCompile;
                Normals = null;
                if (recomputeEdges)
                    Edges = null;
            }
            else
            {
                // With normals present only recompilation is needed, but the bounding box is
                // refreshed for the new vertices.
                RegenMode = regenType.CompileOnly;
                UpdateBoundingBox(null);

                if (recomputeEdges)
                {
                    // Edge caches are cleared before ComputeEdges so it works from the merged
                    // triangles.
                    cachedEdges = null;
                    cachedEdgeVertices = null;
                    ComputeEdges();
                }
            }
        }

        /// <summary>
        /// Merges the current instance of the mesh with a Quad.
        /// </summary>
        /// <param name="quad">Quad to merge.</param>
        /// <param name="weldNow">if set to <c>true</c> [weld now].</param>
        public virtual void MergeWith(Quad quad, bool weldNow)
        {
            // A null vertex or triangle array counts as empty; Array.Resize then creates a new
            // array.
            int ptCount = PointArray == null ? 0 : PointArray.Length;
            Array.Resize(ref PointArray, ptCount + 4);

            // The quad's first four points are appended after the existing vertices.
            Array.Copy(quad.PointArray, 0, PointArray, ptCount, 4);

            int triCount = _triangles == null ? 0 : _triangles.Length;
            Array.Resize(ref _triangles, triCount + 2);

            // The quad is split along the diagonal from its first to its third corner into (0,1,2)
            // and (0,2,3), shifted by the old vertex count. Example: with 6 existing vertices the
            // triangles are (6,7,8) and (6,8,9).
            IndexTriangle quadIndices = new IndexTriangle();
            quadIndices.V1 = ptCount;
            quadIndices.V2 = 1 + ptCount;
            quadIndices.V3 = 2 + ptCount;
            _triangles[triCount] = quadIndices;

            quadIndices = new IndexTriangle();
            quadIndices.V1 = ptCount;
            quadIndices.V2 = 2 + ptCount;
            quadIndices.V3 = 3 + ptCount;
            _triangles[triCount + 1] = quadIndices;

            // Plain IndexTriangle objects are added whatever the nature, and full regeneration is
            // requested.
            RegenMode = regenType.RegenAndCompile;

            if (weldNow)
                Weld();
        }

        /// <summary>
        /// Merges the current instance of the mesh with the specified <see cref="Quad"/>.
        /// </summary>
        /// <param name="quad">Quad to merge.</param>
        public void MergeWith(Quad quad)
        {
            // Welds right away.
            MergeWith(quad, true);
        }

        /// <summary>
        /// Merges the current instance of the mesh with the specified <see cref="Triangle"/>.
        /// </summary>
        /// <param name="triangle">Triangle to merge.</param>
        /// <param name="weldNow">if set to <c>true</c> [weld now].</param>
        public virtual void MergeWith(Triangle triangle, bool weldNow)
        {
            // A null vertex or triangle array counts as empty, as in the quad overload.
            int ptCount = PointArray == null ? 0 : PointArray.Length;
            Array.Resize(ref PointArray, ptCount + 3);

            // The triangle's first three points are appended, and one index triangle shifted by
            // the old vertex count refers to them.
            Array.Copy(triangle.PointArray, 0, PointArray, ptCount, 3);

            int triCount = _triangles == null ? 0 : _triangles.Length;
            Array.Resize(ref _triangles, triCount + 1);

            IndexTriangle triIndices = new IndexTriangle();
            triIndices.V1 = ptCount;
            triIndices.V2 = 1 + ptCount;
            triIndices.V3 = 2 + ptCount;
            _triangles[triCount] = triIndices;

            // New geometry needs full regeneration; welding follows only if asked.
            RegenMode = regenType.RegenAndCompile;

            if (weldNow)
                Weld();
        }

        /// <summary>
        /// Merges the current instance of the mesh with the specified <see cref="Triangle"/>.
        /// </summary>
        /// <param name="triangle">Triangle to merge.</param>
        public void MergeWith(Triangle triangle)
        {
            // Welds right away.
            MergeWith(triangle, true);
        }

        #endregion
        
        /// <summary>
        /// Collection of Mesh's Faces.
        /// </summary>
        public class FaceCollection : EyeshotDisposableCollection<FaceElement>
        {
            /// <summary>
            /// Clears the whole collection only when ContainsAny reports no entry in the given
            /// selection list; otherwise every face stays.
            /// </summary>
            public void ClearIfNotSelected(List<ViewportLayout.SelectionInfoSubItems> selectedFaces)
            {
                if (!ViewportLayout.SelectionInfoSubItems.ContainsAny(selectedFaces))
                    Clear();
            }
        }
        /// <summary>
        /// Represents Mesh's face entity, as a collection of triangles.
        /// </summary>
        public class FaceElement : IDisposable
        {
            /// <summary>
            /// A list of triangle indices; the list passed to the constructor is stored as is, not
            /// copied.
            /// </summary>
            private List<int> triangles;

            public List<int> Triangles
            {
                get { return triangles; }
                set { triangles = value; }
            }

            /// <summary>
            /// Graphics data is created with the face and is owned by it; Dispose releases it.
            /// </summary>
            internal EntityGraphicsData graphicsData = new EntityGraphicsData();

            public FaceElement(List<int> triangles)
            {
                Triangles = triangles;
                // The graphics data is linked back to this face as its parent.
                this.graphicsData.SetParent(this);
            }

            public void Dispose()
            {
                this.graphicsData.Dispose();
            }
        }
        /// <summary>
        /// Mesh triangle types.
        /// </summary>
        public enum natureType : byte
        {
            /// <summary>
            /// Undefined
            /// </summary>
            Undefined,
            /// <summary>
            /// Plain
            /// </summary>
            Plain,
            /// <summary>
            /// Color
            /// </summary>
            ColorPlain,
            /// <summary>
            /// Multicolor
            /// </summary>
            MulticolorPlain,
            /// <summary>
            /// Rich
            /// </summary>
            RichPlain,
            /// <summary>
            /// Smooth
            /// </summary>
            Smooth,
            /// <summary>
            /// Color + smooth
            /// </summary>
            ColorSmooth,
            /// <summary>
            /// Multicolor + smooth
            /// </summary>
            MulticolorSmooth,
            /// <summary>
            /// Rich + smooth
            /// </summary>
            RichSmooth
        };

        /// <summary>
        /// Edge style type.
        /// </summary>
        public enum edgeStyleType : byte
        {
            /// <summary>
            /// No edge
            /// </summary>
            None,
            /// <summary>
            /// Free form
            /// </summary>
            Free,
            /// <summary>
            /// Sharp
            /// </summary>
            Sharp
        };
        /// <summary>
        /// Choices for how vertex normals are averaged.
        /// </summary>
        public enum normalAveragingType { Averaged, AveragedByAngle }

        /// <summary>
        /// Callback signature that takes draw parameters.
        /// </summary>
        internal delegate void DrawParamsHandler(DrawParams p);

        #region Edges computation and utility

        /// <summary>
        /// Groups edges under one numeric key.
        /// </summary>
        internal sealed class EdgeBucket
        {
            public double Key;
            public IndexLine[] Members;
        }

        /// <summary>
        /// Pairs a triangle index with a byte of flags; the one-argument constructor sets the flags
        /// to zero.
        /// </summary>
        private struct TriangleRef
        {
            internal int Index;
            internal byte Flags;

            internal TriangleRef(int index)
            {
                this.Index = index;
                this.Flags = 0;
            }
            internal TriangleRef(int index, byte flags)
            {
                this.Index = index;
                this.Flags = flags;
            }
        }

        /// <summary>
        /// Orders edge records by SortKey, then by Angle() to break ties; records equal in both
        /// compare as 0.
        /// </summary>
        internal sealed class EdgeKeyComparer : IComparer<EdgeRecord>
        {
            public int Compare(EdgeRecord x, EdgeRecord y)
            {
                if (x.SortKey < y.SortKey)
                    return -1;
                if (x.SortKey > y.SortKey)
                    return 1;
                if (x.Angle() < y.Angle())
                    return -1;
                if (x.Angle() > y.Angle())
                    return 1;
                return 0;
            }
        }

        /// <summary>
        /// Orders edge records by SortKey alone; .NET sorts are unstable, so records with equal
        /// keys may come out in any order.
        /// </summary>
        internal sealed class ChainContext : IComparer<EdgeRecord>
        {
            public int Compare(EdgeRecord a, EdgeRecord b)
            {
                if (a.SortKey < b.SortKey)
                    return -1;
                if (a.SortKey > b.SortKey)
                    return 1;
                return 0;
            }
        }

        internal sealed partial class EdgeRecord
        {
            /// <summary>
            /// The shared edge this record refers to; the parameterless constructor gives it a new
            /// SharedEdge and the other constructor takes one from the caller.
            /// </summary>
            public SharedEdge Edge;
            public int SortKey;
            /// <summary>
            /// Not set by either constructor, so it starts false.
            /// </summary>
            public bool IsBoundary;
            internal Point3D Position;
            public IntersectionKind Owner;

            internal EdgeRecord()
            {
                Edge = new SharedEdge();
            }

            internal EdgeRecord(int sortKey, Point3D position, IntersectionKind owner, SharedEdge edge)
            {
                this.SortKey = sortKey;
                this.Position = position;
                this.Edge = edge;
                this.Owner = owner;
            }

            public override string ToString()
            {
                // Shows SortKey, Angle() and IsBoundary, in that order.
                return String.Format("vert: {0}   A: {1}   edit: {2}", SortKey, Angle(), IsBoundary);
            }
        }

        /// <summary>
        /// Pairs a vertex with the shared edge it belongs to; equality looks at the vertex only.
        /// </summary>
        private sealed class BoundaryVertex : ICloneable
        {
            public Point3D Vertex;
            public SharedEdge Edge;

            public BoundaryVertex(Point3D vert, SharedEdge e)
            {
                Vertex = vert;
                Edge = e;
            }

            public bool SameVertex(BoundaryVertex o)
            {
                // Uses Point3D's == operator on the two vertices; the edges are ignored.
                return Vertex == o.Vertex;
            }

            public object Clone()
            {
                // The vertex goes through Clone while the edge reference is shared with the copy.
                return new BoundaryVertex((Point3D)Vertex.Clone(), Edge);
            }

            public override bool Equals(object obj)
            {
                // Anything that is not a BoundaryVertex, null included, is unequal.
                if (!(obj is BoundaryVertex))
                    return false;
                return SameVertex((BoundaryVertex)obj);
            }

            public static bool operator ==(BoundaryVertex o, BoundaryVertex p)
            {
                // Object.Equals treats two nulls as equal and one null as unequal, then calls
                // Equals.
                return Object.Equals(o, p);
            }

            public static bool operator !=(BoundaryVertex o, BoundaryVertex p)
            {
                return !Object.Equals(o, p);
            }
        }

        #endregion
    }
}
