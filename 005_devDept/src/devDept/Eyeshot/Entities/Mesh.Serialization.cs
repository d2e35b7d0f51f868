/*
 * Provides the Mesh entity's serialization and export paths, along with mesh helpers for merging
 * duplicate vertices, hit-testing triangles, checking validity and closure, and flood-filling
 * triangles into faces. Export methods read the shared vertices, _triangles, _normals and
 * _texCoords arrays and branch on _meshNature to decide whether a triangle's normal is taken per
 * triangle (plain natures) or per corner through N1 to N3 (smooth natures). IsClosed, Dump and
 * PreProcessSilhouettes use the _adjacentEdgesData cache, which LightWeight clears.
 * GetFaceTriangles builds an edge table and walks it through FloodFaceTriangles,
 * QueueAdjacentTriangle and ComputeTriangleNormal. WriteObj2 relies on its caller passing the same
 * ref index counters to each entity it writes in turn.
 */
using devDept.Geometry;
using devDept.Graphics;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using devDept.Serialization;


namespace devDept.Eyeshot.Entities
{
    /// <summary>Defines a 3D Mesh.</summary>
	public partial class Mesh : Entity, IFace, IFaceSelectable, IFaceHost
    {
        /// <summary>Selection filter used when selecting the object in the 3D view.</summary>
        public selectionFilterType SelectionMode
        {
            get { return _selectionMode; }
            set
            {
                // The setter only stores the value; SelectedInternal reads it and
                // ApplySelectionStatus resets it to Entity on a permanent selection.
                _selectionMode = value;
            }
        }

        #region Methods
        #region Mesh methods

        /// <summary>
        /// Merges points that match within tolerance on every axis, keeping the first occurrence.
        /// It returns the unique points packed at the front of the array, rewrites numPoints to
        /// their count, and fills IndUltra2 so that each input index maps to its unique slot. Only
        /// the first numPoints input entries are read.
        /// </summary>
        static Point3D[] WeldVertices(Point3D[] verts, ref int numPoints, double tolerance, out int[] IndUltra2)
        {
            // Starts as a clone of the input prefix; the unique points then overwrite it from
            // index 0, so entries at or past the returned numPoints are leftovers and must not be
            // read.
            Point3D[] RetVal = new Point3D[numPoints];
            // Sized to the whole input array, although only the first numPoints entries receive a
            // mapping.
            IndUltra2 = new int[verts.Length];

            for (int i = 0; i < numPoints; i++)
                RetVal[i] = (Point3D)verts[i].Clone();

            int LastVert = 0;

            for (int iBase = 0; iBase < numPoints; iBase++)
            {
                int j;
                bool found = false;
                // Linear scan over the unique points kept so far. Each axis uses a strict
                // less-than test, so two points exactly tolerance apart on one axis stay separate.
                for (j = 0; j < LastVert; j++)
                {
                    if (Math.Abs(verts[iBase].X - RetVal[j].X) < tolerance && Math.Abs(verts[iBase].Y - RetVal[j].Y) < tolerance && Math.Abs(verts[iBase].Z - RetVal[j].Z) < tolerance)
                    {
                        found = true;
                        break;
                    }
                }

                if (!found)
                {
                    RetVal[LastVert] = (Point3D)verts[iBase].Clone();
                    j = LastVert;
                    LastVert += 1;
                }

                // At this point j is either the index of the matching unique point or the slot
                // just appended.
                IndUltra2[iBase] = j;
            }
            
            // Example with tolerance 0.01 and points A(0,0,0), B(0.005,0,0), C(1,0,0). A is kept
            // as 0, B matches slot 0, and C is kept as 1. The map is [0,0,1] and numPoints becomes
            // 2.
            numPoints = LastVert;

            return RetVal;
        }

        /// <summary>Gets the triangle in this mesh entity that is the first intersected by the given segment.</summary>
        /// <param name="transf">Transformation that is applied to the mesh without affecting the normals and texture coordinates
        /// (usually produced by camera view, it is not a Transformation to be applied to the Entity's vertices).</param>
        /// <param name="seg">Segment used to perform the inclusion check, in World (Absolute) coordinates and non transformed (as opposed to the Mesh's faces)</param>
        public IList<HitTriangle> FindClosestTriangle(Transformation transf, Segment3D seg)
        {
            // SortedList keeps its entries in ascending key order, so the returned Values come
            // back ordered by key. Add throws on a duplicate key, while the indexer replaces the
            // existing entry.
            SortedList<double, HitTriangle> matchList = new SortedList<double, HitTriangle>();

            // With no octree, the overload that takes the raw vertex and triangle arrays tests the
            // segment against them. Otherwise the whole search is handed to the octree, which
            // fills the same sorted list.
            if (octree == null)
            {
                FindClosestTriangle(transf, seg, vertices, _triangles, 0, -1, -1, matchList);
            }
            else // using octree
            {
                ((Octree)octree).FindClosestTriangle(seg, transf, matchList);
            }
            return matchList.Values;
        }

        /// <summary>Trasforms points of a 2D mesh (like Triangles, Quads or QuadStrips) in a Mesh.</summary>
        /// <param name="v">Array of vertices to convert in a Mesh.</param>
		public void FromTriangles(Point3D[] v)
        {
            // Merges exactly equal points into shared vertices and reads each consecutive run of
            // three input points as one triangle. Example: v = [A,B,C,A,C,D] gives vMap =
            // [0,1,2,0,2,3], four vertices, and the triangles (0,1,2) and (0,2,3).
            int[] vMap;

            int verticesCount = v.Length;
            vMap = new int[verticesCount];
            int iBase;
            // -1 marks an input point that has no merged index yet.
            for (iBase = 0; iBase < verticesCount; iBase++) vMap[iBase] = -1;

            int numVert = 0;
            for (iBase = 0; iBase < verticesCount; iBase++)
            {
                // Only points not claimed by an earlier duplicate start a new vertex. New indexes
                // are handed out in order of first appearance.
                if (vMap[iBase] == -1)
                {
                    vMap[iBase] = numVert;
                    // Scans forward from iBase so every later exact copy gets the same index.
                    // Equality is exact, with no tolerance, and the nested scan makes the pass
                    // quadratic in the number of points.
                    for (int k = iBase; k < verticesCount; k++)
                    {
                        if (vMap[k] == -1)
                        {
                            if (v[iBase].X == v[k].X && v[iBase].Y == v[k].Y && v[iBase].Z == v[k].Z)
                                vMap[k] = numVert;
                        }
                    }
                    numVert += 1;
                }
            }

            // Integer division means one or two trailing points beyond a multiple of three are
            // still merged into vertices but belong to no triangle.
            int triNum = v.Length / 3;
            _triangles = new SmoothTriangle[triNum];
            int j;
            for (j = 0; j < triNum; j++)
            {
                // Every triangle gets normal indexes 0, 0, 0. The normals array is not rebuilt
                // here.
                _triangles[j] = new SmoothTriangle(vMap[j * 3], vMap[j * 3 + 1], vMap[j * 3 + 2], 0, 0, 0);
            }

            vertices = new Point3D[numVert];
            // Duplicates write an equal point into the same slot, so the last occurrence's
            // instance is the one stored.
            for (j = 0; j < v.Length; j++) vertices[vMap[j]] = v[j];
        }

        #endregion


        #region Entity Methods

        internal override void SerializeBlocks(IList<IgesEntity> entities, BlockKeyedCollection blocks, ref int triangleIndex)
        {
            // Each triangle primitive is given its color, layer and material indexes and a
            // pointer, then flattened into the output list. triangleIndex is passed by ref through
            // both calls, so the counter keeps advancing across primitives and entities.
            foreach (IgesEntity f in GetPrimitives())
            {
                f.SetColorLayerMaterialIndexes(ref triangleIndex, LayerName);
                f.AssignPointer(ref triangleIndex);
                f.FlattenInto(entities);
            }
        }
		internal override IgesEntity[] GetPrimitives()
		{
			// Builds one standalone Triangle per index triangle, resolving V1 to V3 into actual
			// points so each primitive carries its own coordinates.
			int numTriangles = _triangles.Length;
			IgesEntity[] array=new IgesEntity[numTriangles];

            for (int i = 0; i < numTriangles; i++)
            {
                var tri = _triangles[i];

                Triangle t = new Triangle(vertices[tri.V1], vertices[tri.V2], vertices[tri.V3]);
                // Copies this mesh's attributes, such as color and layer, onto the temporary
                // triangle before it is converted, so the primitive inherits them.
                t.CopyAttributes(this);
                // Only the first primitive the Triangle produces is kept.
                array[i]=t.GetPrimitives()[0];
            }

		    return array;
		}
        internal override double[,] GetTriangleData(double minimum, double maximum, BlockKeyedCollection blocks)
        {
            // The local array shadows the vertices field, so the loop below must read the field
            // through this.vertices. Each row holds nine values: x, y, z of V1, then V2, then V3.
            // The minimum, maximum and blocks arguments are not used.
            double[,] vertices = new double[_triangles.Length, 9];

            for (int i = 0; i < _triangles.Length; i++)
            {
                var tri = _triangles[i];

                vertices[i, 0] = this.vertices[tri.V1].X;
                vertices[i, 1] = this.vertices[tri.V1].Y;
                vertices[i, 2] = this.vertices[tri.V1].Z;

                vertices[i, 3] = this.vertices[tri.V2].X;
                vertices[i, 4] = this.vertices[tri.V2].Y;
                vertices[i, 5] = this.vertices[tri.V2].Z;

                vertices[i, 6] = this.vertices[tri.V3].X;
                vertices[i, 7] = this.vertices[tri.V3].Y;
                vertices[i, 8] = this.vertices[tri.V3].Z;
            }

            return vertices;
        }

        /// <summary>Converts an <see cref="Mesh">Mesh</see> to the corresponding <see cref="MeshSurrogate">MeshSurrogate</see>.</summary>
        public override EntitySurrogate ConvertToSurrogate()
        {
            return new MeshSurrogate(this);
        }

        internal override bool ToBeSerialized()
        {
            // Returns true only when both normals and edges exist and are non-empty. A lightweight
            // mesh, whose edges are cleared, therefore reports false.
            return Normals != null && Normals.Length > 0 && Edges != null && Edges.Length > 0;
        }

        /// <summary>Populates a <see cref="System.Runtime.Serialization.SerializationInfo">SerializationInfo</see> object with all the data needed to serialize this instance. </summary>
        /// <param name="info">The System.Runtime.Serialization.SerializationInfo to populate with data.</param>
        /// <param name="ctxt">The destination (see <see cref="System.Runtime.Serialization.StreamingContext">System.Runtime.Serialization.StreamingContext</see>) for this serialization.</param>
        public override void GetObjectData(SerializationInfo info, StreamingContext ctxt)
        {
            // Base entity data is written first. The keys below are the names a reader must use to
            // get each field back, so renaming one breaks reading of data stored under the old
            // name.
            base.GetObjectData(info, ctxt);

            info.AddValue("NatureType", _meshNature);
            info.AddValue("Vertices", vertices);
            info.AddValue("RegenModeB", _regenModeB);
            info.AddValue("RegenMode", _regenMode);
            info.AddValue("Triangles", _triangles);
            info.AddValue("NormalAveraging", _normalAveraging);
            info.AddValue("SmoothingAngle", _smoothingAngle);
            info.AddValue("Normals", _normals);
            info.AddValue("EdgeStyle", _edgeStyle);
            info.AddValue("Edges", _edges);
            info.AddValue("TexCoords", _texCoords);
            // LightWeight is stored through its property, which reads _lightWeight.
            info.AddValue("LightWeight", LightWeight);				
        }


        #endregion

        /// <summary>Calculates an estimate of the entity's <see cref="Eyeshot.Entities.Entity.BoundingBox">BoundingBox</see> (may be smaller than the real BoundingBox).</summary>
        /// <param name="blocks">
        /// Collection of blocks. It contains both blocks and layouts.
        /// </param>
        public override Point3D[] EstimateBoundingBox(BlockKeyedCollection blocks)
        {
            return Utility.GetSampling(vertices);
        }

        /// <summary>Method to retrieve the list of specific meshes from a complex mesh like surface or solid.</summary>
        /// <returns>Collection of meshes.</returns>
        public virtual Mesh[] GetPolygonMeshes()
        {
            // A plain mesh returns itself as its only polygon mesh. The method is virtual so
            // derived types can return several.
            return new Mesh[] { this };
        }

        /// <summary>Tells if the entity contains valid information; helps to individuate serious issues that should be investigated.
        /// At the moment it does not take into account the vertices, triangles and normals arrays stored on GPU.
        /// </summary>
        public override bool IsValid()
        {
            // Checks run from the cheapest to the most costly, and the first failure returns
            // false. A null entry in any array makes the mesh invalid.
            if (entityNature == Entity.natureType.NotDefined)
                return false;

            if (_meshNature == natureType.NotDefined)
                return false;

            if (vertices == null)
                return false;

            foreach (Point3D p in vertices)
            {
                if (p == null)
                    return false;
            }

            if (_triangles == null)
                return false;

            foreach (IndexTriangle t in _triangles)
            {
                if (t == null)
                    return false;
            }

            // Normals are only required when the mode is not RegenAndCompile. With RegenAndCompile
            // the normals check is skipped entirely.
            if (RegenMode != regenType.RegenAndCompile)
            {
                if (_normals == null)
                    return false;

                foreach (Vector3D v in _normals)
                {
                    if (v == null)
                        return false;
                }
            }

            return true;
        }

        /// <summary>Gets a value indicating whether this mesh entity fully defines a 3D volume.</summary>
        public bool IsClosed
        {
            get
            {
                // Uses the cached adjacency table when present. Otherwise it builds one and reads
                // it back from the field.
                int[,] edges = _adjacentEdgesData;
                if (edges == null)
                {
                    BuildEdgeTable(true);

                    edges = _adjacentEdgesData;

                    // A lightweight mesh drops the freshly built table right after reading it, so
                    // each call rebuilds it and trades time for memory. The local edges variable
                    // keeps the table alive for the loop below.
                    if (LightWeight)
                        _adjacentEdgesData = null;
                }
                // Any row whose column 3 holds -1 makes the mesh report open. A table with zero
                // rows reports closed.
                for (int i = 0; i < edges.GetLength(0); i++)
                {
                    if (edges[i, 3] == -1)
                        return false;
                }
                return true;
            }
        }

        internal override void WriteToBuffer(BindingVertexArray bva)
        {
            // Fills the GPU binding buffer from the public Vertices, Normals, Triangles and
            // TextureCoords properties rather than the raw fields.
            MeshBufferHelper.Fill(bva, this.Vertices, this.Normals, this.Triangles, this.TextureCoords);
        }
        internal override void WriteObj2(ref int currentFaceIndex, TextWriter writer, ref int currentVertexIndex, ref int currentUVIndex, ref int currentNormalIndex,
            TextWriter mlw, LayerKeyedCollection layers, string layerName, MaterialKeyedCollection materials, double minimum, double maximum, BlockKeyedCollection blocks)
        {
            // A usemtl line is written here unless a Rich mesh has texture coordinates, since
            // those branches emit their own usemtl by material name. Color natures are also
            // skipped because they write one material per triangle color below.
            if ((_meshNature != natureType.RichPlain && _meshNature != natureType.RichSmooth) || TextureCoords==null)
            {
                if (_meshNature != natureType.ColorPlain && _meshNature != natureType.ColorSmooth)
                    WriteUsemtl(currentFaceIndex, writer, mlw, layers);
            }

            // Writes one OBJ "v" line per vertex using invariant-culture numbers, so a decimal
            // comma never appears. A PointRGB also appends its color scaled to 0..1; for example R
            // = 255 is written as 1.
            foreach (Point3D p in vertices)
            {
                writer.WriteLine("v " + ((Point2D)p).X.ToString(CultureInfo.InvariantCulture.NumberFormat) + " " +
                    ((Point2D)p).Y.ToString(CultureInfo.InvariantCulture.NumberFormat) +
                    " " + p.Z.ToString(CultureInfo.InvariantCulture.NumberFormat) +
                    (p is PointRGB ? " " + ((double)(((PointRGB)p).R / 255f)).ToString(CultureInfo.InvariantCulture.NumberFormat)
                    + " " + ((double)(((PointRGB)p).G / 255f)).ToString(CultureInfo.InvariantCulture.NumberFormat)
                    + " " + ((double)(((PointRGB)p).B / 255f)).ToString(CultureInfo.InvariantCulture.NumberFormat) : "")
                    );
            }

            // Normals and texture coordinates are written only when present. The face lines below
            // refer to them by offset index.
            if (_normals != null)
            {
                foreach (Vector3D v in _normals)
                    writer.WriteLine("vn " + ((Point2D)v).X.ToString(CultureInfo.InvariantCulture.NumberFormat) + " " +
                        ((Point2D)v).Y.ToString(CultureInfo.InvariantCulture.NumberFormat) +
                        " " + v.Z.ToString(CultureInfo.InvariantCulture.NumberFormat));
            }

            if (_texCoords != null)
            {
                foreach (PointF vt in _texCoords)
                    writer.WriteLine("vt " + vt.X.ToString(CultureInfo.InvariantCulture.NumberFormat) + " " + vt.Y.ToString(CultureInfo.InvariantCulture.NumberFormat));
            }

            // Face indexes in OBJ are 1-based and global to the file, so each local index gets the
            // running counter plus 1. Example: with currentVertexIndex = 10, local vertex 0 is
            // written as 11.
            switch (_meshNature)
            {
                case natureType.ColorPlain:
                    {
                        List<Color> colors = new List<Color>();
                        Color prevColor = Color.Empty;
                        for (int i = 0; i < _triangles.Length; i++)
                        {
                            IndexTriangle t = _triangles[i];
                            Color currColor = Color.FromArgb(((ColorTriangle)t).R, ((ColorTriangle)t).G, ((ColorTriangle)t).B);
                            // A usemtl line is emitted only when the color differs from the
                            // previous triangle's, so a run of same-colored triangles shares one
                            // switch.
                            if (currColor != prevColor)
                            {
                                // Each distinct color becomes one material definition in the
                                // material writer, named with currentFaceIndex and the color name
                                // so names from different entities do not collide.
                                if (!colors.Contains(currColor))
                                {
                                    Material m = new Material(string.Empty, currColor);
                                    m.WriteObj("newmtl material_" + currentFaceIndex + "_" + currColor.Name, mlw, null);
                                    colors.Add(currColor);
                                }
                                writer.WriteLine("usemtl material_" + currentFaceIndex + "_" + currColor.Name);
                                prevColor = currColor;
                            }
                            // Plain natures have one normal per triangle, so all three corners of
                            // triangle i use normal index i.
                            writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1)
                                + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1)
                                + " " + (((IndexTriangle)t).V3 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1));
                        }
                        break;
                    }
                case natureType.Plain:
                case natureType.MulticolorPlain:
                    {
                        for (int i = 0; i < _triangles.Length; i++)
                        {
                            IndexTriangle t = _triangles[i];
                            // Uses the "v//vn" form: a vertex and a normal with no texture
                            // coordinate.
                            writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1)
                                + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1)
                                + " " + (t.V3 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1));
                        }
                    }
                    break;
                case natureType.ColorSmooth:
                    {
                        List<Color> colors = new List<Color>();
                        Color prevColor = Color.Empty;
                        for (int i = 0; i < _triangles.Length; i++)
                        {
                            // Smooth natures store a separate normal index per corner, N1 to N3,
                            // instead of reusing the triangle index.
                            ColorSmoothTriangle t = (ColorSmoothTriangle)_triangles[i];
                            Color currColor = Color.FromArgb(((ColorTriangle)t).R, ((ColorTriangle)t).G, ((ColorTriangle)t).B);
                            if (currColor != prevColor)
                            {
                                if (!colors.Contains(currColor))
                                {
                                    Material m = new Material(string.Empty, currColor);
                                    m.WriteObj("newmtl material_" + currentFaceIndex + "_" + currColor.Name, mlw, null);
                                    colors.Add(currColor);
                                }
                                writer.WriteLine("usemtl material_" + currentFaceIndex + "_" + currColor.Name);
                                prevColor = currColor;
                            }
                            writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "//" + (((SmoothTriangle)t).N1 + currentNormalIndex + 1)
                                + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "//" + (((SmoothTriangle)t).N2 + currentNormalIndex + 1)
                                + " " + (((IndexTriangle)t).V3 + currentVertexIndex + 1) + "//" + (((SmoothTriangle)t).N3 + currentNormalIndex + 1));
                        }
                        break;
                    }
                case natureType.Smooth:
                case natureType.MulticolorSmooth:
                    {
                        foreach (IndexTriangle i in _triangles)
                        {
                            SmoothTriangle t = (SmoothTriangle)i;
                            writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "//" + (t.N1 + currentNormalIndex + 1)
                                + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "//" + (t.N2 + currentNormalIndex + 1)
                                + " " + (((IndexTriangle)t).V3 + currentVertexIndex + 1) + "//" + (t.N3 + currentNormalIndex + 1));
                        }
                        break;
                    }
                case natureType.RichPlain:
                    {
                        // With texture coordinates the "v/vt/vn" form is used, with the material
                        // named by MaterialName. Without them this falls back to the
                        // per-triangle-normal form used for Plain.
                        if (_texCoords != null)
                        {
                            WriteUsemtl(MaterialName, writer);
                            for (int i = 0; i < _triangles.Length; i++)
                            {
                                RichTriangle t = (RichTriangle)_triangles[i];
                                // Texture indexes are offset by currentUVIndex in the same 1-based
                                // way as vertices.
                                writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "/" + (t.T1 + currentUVIndex + 1) + "/" + (i + currentNormalIndex + 1)
                                    + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "/" + (t.T2 + currentUVIndex + 1) + "/" + (i + currentNormalIndex + 1)
                                    + " " + (((IndexTriangle)t).V3 + currentVertexIndex + 1) + "/" + (t.T3 + currentUVIndex + 1) + "/" + (i + currentNormalIndex + 1));
                            }
                        }
                        else
                        {
                            for (int i = 0; i < _triangles.Length; i++)
                            {
                                IndexTriangle t = _triangles[i];
                                writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1)
                                    + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1)
                                    + " " + (t.V3 + currentVertexIndex + 1) + "//" + (i + currentNormalIndex + 1));
                            }
                        }
                        break;
                    }
                case natureType.RichSmooth:
                    {
                        // Same as RichPlain, but normals come from the per-corner N1 to N3
                        // indexes.
                        if (_texCoords != null)
                        {
                            WriteUsemtl(MaterialName, writer);
                            for (int i = 0; i < _triangles.Length; i++)
                            {
                                RichSmoothTriangle t = (RichSmoothTriangle)_triangles[i];
                                writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "/" + (t.T1 + currentUVIndex + 1) + "/" + (((SmoothTriangle)t).N1 + currentNormalIndex + 1)
                                    + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "/" + (t.T2 + currentUVIndex + 1) + "/" + (((SmoothTriangle)t).N2 + currentNormalIndex + 1)
                                    + " " + (((IndexTriangle)t).V3 + currentVertexIndex + 1) + "/" + (t.T3 + currentUVIndex + 1) + "/" + (((SmoothTriangle)t).N3 + currentNormalIndex + 1));
                            }
                        }
                        else
                        {
                            foreach (IndexTriangle i in _triangles)
                            {
                                SmoothTriangle t = (SmoothTriangle)i;
                                writer.WriteLine("f " + (((IndexLine)t).V1 + currentVertexIndex + 1) + "//" + (t.N1 + currentNormalIndex + 1)
                                    + " " + (((IndexLine)t).V2 + currentVertexIndex + 1) + "//" + (t.N2 + currentNormalIndex + 1)
                                    + " " + (((IndexTriangle)t).V3 + currentVertexIndex + 1) + "//" + (t.N3 + currentNormalIndex + 1));
                            }
                        }
                        break;
                    }
            }

            // Advances the running counters by what this entity wrote, so the next entity's face
            // lines point past these entries. currentFaceIndex is not changed here.
            currentVertexIndex += vertices.Length;
            if (_texCoords != null)
                currentUVIndex += _texCoords.Length;
            if (_normals != null)
                currentNormalIndex += _normals.Length;
        }

        internal override void WriteStl(TextWriter writer, int element, double minimum, double maximum, BlockKeyedCollection blocks)
        {
            // Writes one solid block per entity, with one facet per index triangle between the
            // begin and end markers.
            WriteSolidBegin(writer, element);

            for (int i = 0; i < _triangles.Length; i++)
            {
                var t = _triangles[i];

                Vector3D n;
                switch (_meshNature)
                {
                    case natureType.ColorSmooth:
                    case natureType.Smooth:
                    case natureType.MulticolorSmooth:
                    case natureType.RichSmooth:
                        // Smooth meshes average their corner normals through N1 to N3.
                        n = ComputeTriangleNormal(i);
                        break;
                    default:
                        // Non-smooth natures build the facet normal from the three corner points
                        // instead of reading the stored normals.
                        n = new Vector3D(
                            vertices[t.V1],
                            vertices[t.V2],
                            vertices[t.V3]
                            );
                        break;
                }
                WriteFacet(vertices[t.V1], vertices[t.V2], vertices[t.V3], n, writer);
            }

            WriteSolidEnd(writer);
        }

        internal override SilhoWireData PreProcessSilhouettes(PreProcessSilhouettesParams parameters)
        {
            // A non-lightweight mesh passes its edges and closure flag. Reading IsClosed may build
            // the adjacency table if it is not cached.
            if (!LightWeight) // Lightweight meshes don't require an edge list
                return HiddenLinesView.ComputeSilhouetteData(this, parameters.Parents, Vertices, Triangles, Edges, IsClosed);
            return null;
        }

        /// <summary>Provides a string filled with debug information about the entity.
        /// It's used by the <see cref="Eyeshot.Control.Environment.MessageOutput(string)">MessageOutput</see> method of the <see cref="Eyeshot.Control.Environment">environment class</see> built-in.</summary>
        /// <remarks>Usually all fields are listed in the Dump, except for entity color that is provided by the ColorMethod property in the base Entity class.</remarks>
        public override string Dump()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder(base.Dump());
            sb.AppendLine("Nature Type:\t" + _meshNature);
            // Reading IsClosed here may build the edge table as a side effect, which costs time on
            // a large mesh.
            sb.AppendLine("Is Closed:\t" + IsClosed.ToString());
            sb.AppendLine("Edge Style:\t" + _edgeStyle);
            sb.AppendLine("Normal Averaging Mode:\t" + NormalAveragingMode);
            sb.AppendLine("Triangles Count:\t" + _triangles.Length);
            sb.AppendLine("Edges Count:\t" + ((_edges != null) ? _edges.Length : 0));
            sb.AppendLine("Smoothing Angle:\t" + _smoothingAngle);
            return sb.ToString();
        }        

        /// <summary>Lightweight meshes don't require an edge list and consequently can save memory.<br />
        /// Setting to true will remove the storage created by the <see cref="Edges">Edges</see> array and the internal (debug) representation of adjacent edges. Also disables the <see cref="Eyeshot.Control.ViewportLayout.ShowAdjacentEdges">Eyeshot.Control.ViewportLayout.ShowAdjacentEdges</see> property.<br />
        /// Normally the lightweight property is automatically set by the <see cref="Eyeshot.Model.AddLightweight()">Eyeshot.Model.AddLightweight()</see> and <see cref="Eyeshot.Model.AddRange(IList, double)">Eyeshot.Model.AddRange()</see> methods.<br />
        /// Usually use this property for meshes that will no longer be transformed and edited (<see cref="regenType.RegenAndCompile">RegenAndCompile</see> is disabled if the entity is a Lightweight mesh) after being added to the model.<br />
        /// You can also use the <see cref="Eyeshot.LightWeightMethod">Eyeshot.LightWeightMethod</see> property in the <see cref="Eyeshot.Control.Environment">environment</see> class to configure the way lightweight is applied with the methods mentioned above.
        /// </summary>
        public bool LightWeight
        {
            get
            {
                return _lightWeight;
            }
            set
            {
                // Only the change from true to false forces RegenAndCompile, so the next
                // regeneration can rebuild the edge data that lightweight mode dropped.
                if (value != _lightWeight && value == false)
                {
                    // at least someone needed it
                    RegenMode = regenType.RegenAndCompile;
                }

                _lightWeight = value;

                // Turning lightweight on releases the edge draw data and clears the edge,
                // adjacency and silhouette caches. IsClosed and silhouette processing then treat
                // them as absent.
                if (value)
                {
                    drawEdgesData.Dispose();
                    _edges = null;
                    _adjacentEdgesData = null;
                    _silhouetteEdgesData = null;
                }
            }
        }

        internal override ItemBase[] GetPlanarPolygons(Color defaultColorFront, Dictionary<string, List<ItemBase>> blockReferenceRenderData, linearUnitsType unitOfMeasurement)
        {
            int count = _triangles.Length;

            CurveTarget retVal = new CurveTarget();
            for (int i = 0; i < count; i++)
            {
                var tri = _triangles[i];

                var vertex1 = vertices[tri.V1];
                var vertex2 = vertices[tri.V2];
                var vertex3 = vertices[tri.V3];
                // Builds the triangle's normal from its three corners. A zero vector means a
                // degenerate triangle, which is skipped so no plane is built from it.
                var normal = new Vector3D(vertex1, vertex2, vertex3);
                
                if (normal.IsZero)
                    continue;

                normal.Negate(); // inverted so it can calculate the front face and assign it color instead of back face
                var plane = new Plane(vertex1, normal);
                var tmp = new List<List<CoordinateVector>>();
                tmp.Add(new List<CoordinateVector>() {new CoordinateVector(((Point2D)vertex1).ToArray()),
                                          new CoordinateVector(((Point2D)vertex2).ToArray()),
                                          new CoordinateVector(((Point2D)vertex3).ToArray()) });

                var regionWithPlane = new Element2();
                // Each region first records its plane as origin and Z axis, then the triangle
                // outline as one closed loop of three coordinates.
                regionWithPlane.AddRegion(((Point2D)plane.Origin).ToArray(), ((Point2D)plane.AxisZ).ToArray());
                regionWithPlane.AddRegion(tmp);

                retVal._Regions.Add(regionWithPlane);                
            }

            // All triangles go into one CurveTarget, which is colored once after the loop.
            AssignColor(retVal, defaultColorFront, blockReferenceRenderData);
            
            return new ItemBase[] { retVal };
        }

        /// <summary>Returns a list of triangle indexes that lie on the same face as the input triangle defined in the adjacentNormalAngle</summary>
        /// <param name="triangleIndex">Index of the triangle to use to determine the face</param>
        /// <param name="adjacentNormalAngle">The allowable angle discontinuity between two triangle normals in radians</param>
        public List<int> GetFaceTriangles(int triangleIndex, double adjacentNormalAngle)
        {
            // A public wrapper around CollectFaceTriangles. Triangles join the face while each
            // neighbor's normal is within the given angle of the triangle it was reached from.
            return CollectFaceTriangles(triangleIndex, adjacentNormalAngle);
        }

        /// <summary>Check if in specializd class SelectionMode property is supported.</summary>
        /// <returns></returns>
        protected internal override bool SelectedInternal()
        {
            // Returns true for any selection mode other than Entity, such as face selection.
            return !(SelectionMode == selectionFilterType.Entity);
        }

        internal List<int> CollectFaceTriangles(int triangleIndex, double adjacentNormalAngle)
        {
            // One visited flag per triangle, shared by the whole flood fill so that no triangle is
            // added twice.
            var trianglesSet = new bool[Triangles.Length];
            var resultList = new List<int>();

            LinkedList<SharedEdge>[] pairs;
            // Builds the shared-edge lists indexed by vertex. They are rebuilt on every call, so
            // the cost grows with the mesh size each time.
            Utility.GetEdgesWithoutDuplicates(Triangles, Vertices.Length, out pairs);

            FloodFaceTriangles(triangleIndex, trianglesSet, pairs, adjacentNormalAngle, resultList);

            return resultList;
        }

        void FloodFaceTriangles(int triangleIndex, bool[] trianglesSet, LinkedList<SharedEdge>[] pairs, double adjacentNormalAngle, List<int> resultList)
        {
            // New triangles are added at the front and taken from the front, so the fill runs
            // depth-first like a stack.
            var triangles = new LinkedList<int>();
            triangles.AddFirst(triangleIndex);

            while (triangles.First != null)
            {
                triangleIndex = triangles.First.Value;
                triangles.RemoveFirst();

                var t = Triangles[triangleIndex];
                Vector3D normal = ComputeTriangleNormal(triangleIndex);

                var indexes = new List<int>(new int[] { t.V1, t.V2, t.V3 });
                // The vertex indexes are sorted so that edge lookups start from the lower index,
                // matching how the pairs are stored. For i < j < k, the three edges are (i,j) and
                // (i,k) from pairs[i] and (j,k) from pairs[j].
                indexes.Sort();

                int i = indexes[0], j = indexes[1], k = indexes[2];

                // A triangle can be queued more than once before it is visited. This check drops
                // the later copies.
                if (trianglesSet[triangleIndex]) continue;
                trianglesSet[triangleIndex] = true;
                        
                resultList.Add(triangleIndex);

                // Plugging a pretty big principle here. Note that when we take the pairs from tri[i] we have a dad/mum because they are stored as V1 < V2
                // So if we take just the V2s from the pairs from tri[i] we know they are only for V2
                foreach (var neighbor in pairs[i])
                {
                    // Replicating for eash vertex again
                    if (neighbor.V2 == j)
                        QueueAdjacentTriangle(triangleIndex, trianglesSet, normal, adjacentNormalAngle, neighbor, triangles);
                    else if (neighbor.V2 == k)
                        QueueAdjacentTriangle(triangleIndex, trianglesSet, normal, adjacentNormalAngle, neighbor, triangles);
                }
                // tri[j] only has dad/mum for V2, so just do it for V2
                foreach (var neighbor in pairs[j])
                {
                    if (neighbor.V2 == k)
                    {
                        QueueAdjacentTriangle(triangleIndex, trianglesSet, normal, adjacentNormalAngle, neighbor, triangles);
                        // Only one (j,k) edge is expected in pairs[j], so the scan stops at the
                        // first match.
                        break;
                    }                
                }               
            }
        }

        void QueueAdjacentTriangle(int currTriangle, bool[] trianglesSet, Vector3D normal, double adjacentNormalAngle,
            SharedEdge edge, LinkedList<int> triangles)
        {            
            // A shared edge links two triangles, Mum and Dad. The candidate neighbor is whichever
            // of the two is not the current triangle.
            if (edge.Mum == currTriangle)
            {
                int potentialNbhr = edge.Dad;

                // A negative Dad means the edge has no second triangle, so there is nothing to
                // queue.
                if (edge.Dad >= 0 && !trianglesSet[potentialNbhr])
                {
                    Vector3D otherTrNorm = ComputeTriangleNormal(potentialNbhr);
                    // Compares with the current triangle's normal, not the seed's, so a face can
                    // grow across many small bends whose total angle exceeds the limit. The test
                    // is strictly less than.
                    if (Vector3D.AngleBetween(normal, otherTrNorm) < adjacentNormalAngle)
                        triangles.AddFirst(potentialNbhr);
                }
            }
            else if (!trianglesSet[edge.Mum])
            {
                // Mum is used without a negative check; only Dad is treated as possibly missing.
                int potentialNbhr = edge.Mum;
                Vector3D otherTrNorm = ComputeTriangleNormal(potentialNbhr);
                if (Vector3D.AngleBetween(normal, otherTrNorm) < adjacentNormalAngle)
                    triangles.AddFirst(potentialNbhr);
            }
        }

        Vector3D ComputeTriangleNormal(int triangleIndex)
        {
            var tri = Triangles[triangleIndex];

            Vector3D normal;

            ITriangleSupportsNormals supportsNormals;
            // Smooth triangles sum their three corner normals and normalize the result. Example:
            // corner normals (0,0,1), (0,0,1) and (1,0,0) sum to (1,0,2), which becomes about
            // (0.447,0,0.894).
            if (tri is ITriangleSupportsNormals)
            {
                supportsNormals = (ITriangleSupportsNormals)tri;
                normal = Normals[supportsNormals.N1] + Normals[supportsNormals.N2] + Normals[supportsNormals.N3];
                normal.Normalize();
            }
            else
            {
                // Plain triangles store one normal per triangle, at the same index as the
                // triangle.
                normal = Normals[triangleIndex];
            }
            return normal;
        }

        internal override void ApplySelectionStatus(selectionStatusType state)
        {
            // The select-all or deselect-all is applied to the face sub-items first.
            ViewportLayout.SelectionInfoSubItems.HandleSelectAll(state, (IFaceHost)this, GetSubItemSelections());

            // A permanent selection switches the selection mode back to Entity, so
            // SelectedInternal then returns false.
            if (state == selectionStatusType.Permanent)
                SelectionMode = selectionFilterType.Entity;
        }

        /// <summary>Set or return the selection status of face</summary>
        [Obsolete("Use SetFaceSelection()")]
        public void SelectFace(int faceIndex, bool selectionState, Stack<BlockReference> parents = null)
        {
            // Selects or clears one face through the face selection filter, using the Faces
            // collection and the block reference path in parents.
            ViewportLayout.SelectionInfoSubItems.HandleSelectFace<FaceElement>(selectionFilterType.Face, faceIndex, selectionState, (IFaceHost)this, Faces, GetSubItemSelections(), parents);
        }

        internal override List<ViewportLayout.SelectedSubItem> SelectionInfoGetSelected(Stack<BlockReference> parents, selectionStatusType state)
        {
            // A null Faces collection is passed as a face count of zero.
            return CollectSelectedFaces(parents, this, GetSubItemSelections(), state, Faces != null ? Faces.Count : 0);
        }

        internal static List<ViewportLayout.SelectedSubItem> CollectSelectedFaces(Stack<BlockReference> parents, ISelectableItem entity, List<ViewportLayout.SelectionInfoSubItems> selInfoCollection, selectionStatusType state, int faceCount)
        {
            List<ViewportLayout.SelectedSubItem> retVal = new List<ViewportLayout.SelectedSubItem>();
            // Looks up the sub-item selection record for this entity under the given parent path.
            // The method is static and takes the entity and face count as arguments rather than
            // reading them from an instance.
            ViewportLayout.SelectionInfoSubItems res = ViewportLayout.SelectionInfoItemBase.Get<ViewportLayout.SelectionInfoSubItems>(parents, entity, null, selInfoCollection, faceCount, null);

            // If there is no record or it has no faces, an empty list is returned, never null.
            if (res == null || res.faces == null || res.faces.Length == 0)
                return retVal;

            for (int i = 0; i < res.faces.Length; i++)
            {
                if (res.faces[i].IsSelected(state))
                    retVal.Add(new ViewportLayout.SelectedFace(parents, entity, i));

                // SelectedReset is called for every face, selected or not, after its status has
                // been read.
                res.faces[i].SelectedReset(state);
            }

            return retVal;
        }


        #endregion // Methods
    }
}
