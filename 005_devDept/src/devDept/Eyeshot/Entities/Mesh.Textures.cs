using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
    public partial class Mesh : Entity, IFace, IFaceSelectable, IFaceHost
    {
        /// <summary>
        /// Removes texture mapping (i.e removes <b>TextureCoords</b> and <see cref="TextureMappingData"/>).
        /// </summary>
        public void RemoveTextureMapping()
        {
            // Texture removal only acts when coordinates exist; a mesh with no TextureCoords is
            // left untouched, including its nature and regen state.
            if (TextureCoords != null)
            {
                SetTextureMapping(null);
                this.TextureCoords = null;

                int ntrg = _triangles.Length;
                int i;

                // Rich triangles carry texture indices that point into the array just cleared, so
                // they are rebuilt as their non-rich counterparts and the nature is downgraded to
                // match.
                if (MeshNature == natureType.RichPlain)
                {
                    IndexTriangle temp;
                    IndexTriangle[] plainTriangles = new IndexTriangle[ntrg];
                    for (i = 0; i < ntrg; i++)
                    {
                        temp = _triangles[i];
                        plainTriangles[i] = new IndexTriangle(temp.V1, temp.V2, temp.V3);
                    }
                    _triangles = plainTriangles;
                    _meshNature = natureType.Plain;
                }
                else if (MeshNature == natureType.RichSmooth)
                {
                    SmoothTriangle temp;
                    SmoothTriangle[] plainTriangles = new SmoothTriangle[ntrg];
                    for (i = 0; i < ntrg; i++)
                    {
                        // Smooth per-vertex normal indices are kept, so only the texture indices
                        // are dropped; the normals array stays valid for the rebuilt triangles.
                        temp = (SmoothTriangle)_triangles[i];
                        plainTriangles[i] = new SmoothTriangle(temp.V1, temp.V2, temp.V3, temp.N1, temp.N2, temp.N3);
                    }
                    _triangles = plainTriangles;
                    _meshNature = natureType.Smooth;
                }

                // Regen runs before RegenMode is set, so the compile-only request applies to data
                // already regenerated with the new triangle types.
                Regen(0);
                this.RegenMode = regenType.CompileOnly;
            }
        }

        /// <summary>
        /// Removes texture mapping and material (i.e sets <see cref="Entity.MaterialName"/> to null).
        /// </summary>
        public void RemoveMaterial()
        {
            MaterialName = null;
            RemoveTextureMapping();
        }

        #region Texture mapping related methods (internal)

        /// <summary>
        /// Fills one texture coordinate per triangle corner, so _texCoords must hold at least three
        /// times the triangle count; corner k of triangle i gets index 3*i+k (triangle 4 uses 12,
        /// 13, 14).
        /// </summary>
        private void MapTextureCoords(float frequency, float texWidth, float texHeight, Point3D s, Transformation rot)
        {
            int ncoords = 0;
            int nvrt = _triangles.Length;

            // Rich smooth triangles index shared per-vertex normals; the other branch assumes one
            // normal per triangle, stored at the triangle's own index.
            if (_meshNature == natureType.RichSmooth)
            {
                RichSmoothTriangle temp;
                Vector3D n1;
                Vector3D n2;
                Vector3D n3;
                Point3D p1;
                Point3D p2;
                Point3D p3;
                for (int i = 0; i < nvrt; i++)
                {
                    // The cast assumes every triangle is rich; a plain or smooth triangle here
                    // throws an InvalidCastException.
                    temp = (RichSmoothTriangle)_triangles[i];
                    n1 = rot * _normals[temp.N1];
                    n2 = rot * _normals[temp.N2];
                    n3 = rot * _normals[temp.N3];
                    p1 = rot * Vertices[temp.V1];
                    p2 = rot * Vertices[temp.V2];
                    p3 = rot * Vertices[temp.V3];
                    ProjectTextureCoordXY(n1, p1, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    // Assigning T1..T3 through temp only updates the stored triangle if the rich
                    // triangle types are reference types.
                    temp.T1 = ncoords++;
                    ProjectTextureCoordXY(n2, p2, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordXY(n3, p3, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
            else
            {
                RichTriangle temp;
                Vector3D n1;
                Point3D p1;
                Point3D p2;
                Point3D p3;
                for (int i = 0; i < nvrt; i++)
                {
                    temp = (RichTriangle)_triangles[i];
                    // A flat triangle uses its single face normal for all three corners, so the
                    // three corners always fall into the same projection case.
                    n1 = rot * _normals[i];
                    p1 = rot * Vertices[temp.V1];
                    p2 = rot * Vertices[temp.V2];
                    p3 = rot * Vertices[temp.V3];
                    ProjectTextureCoordXY(n1, p1, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T1 = ncoords++;
                    ProjectTextureCoordXY(n1, p2, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordXY(n1, p3, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
        }

        /// <summary>
        /// Despite its name, this variant uses the cylindrical projection and has the same
        /// array-size and indexing rules as MapTextureCoords.
        /// </summary>
        private void MapTextureCoordsPlanar(float frequency, float texWidth, float texHeight, Point3D s, Transformation rot)
        {
            int ncoords = 0;
            int nvrt = _triangles.Length;

            if (_meshNature == natureType.RichSmooth)
            {
                RichSmoothTriangle temp;
                Vector3D n1;
                Vector3D n2;
                Vector3D n3;
                Point3D p1;
                Point3D p2;
                Point3D p3;
                for (int i = 0; i < nvrt; i++)
                {
                    temp = (RichSmoothTriangle)_triangles[i];
                    n1 = rot * _normals[temp.N1];
                    n2 = rot * _normals[temp.N2];
                    n3 = rot * _normals[temp.N3];
                    p1 = rot * Vertices[temp.V1];
                    p2 = rot * Vertices[temp.V2];
                    p3 = rot * Vertices[temp.V3];
                    ProjectTextureCoordCylindrical(n1, p1, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T1 = ncoords++;
                    ProjectTextureCoordCylindrical(n2, p2, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordCylindrical(n3, p3, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
            else
            {
                RichTriangle temp;
                Vector3D n1;
                Point3D p1;
                Point3D p2;
                Point3D p3;
                for (int i = 0; i < nvrt; i++)
                {
                    temp = (RichTriangle)_triangles[i];
                    n1 = rot * _normals[i];
                    p1 = rot * Vertices[temp.V1];
                    p2 = rot * Vertices[temp.V2];
                    p3 = rot * Vertices[temp.V3];
                    ProjectTextureCoordCylindrical(n1, p1, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T1 = ncoords++;
                    ProjectTextureCoordCylindrical(n1, p2, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordCylindrical(n1, p3, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
        }

        /// <summary>
        /// Uses the spherical projection; the bounding box is refreshed first, ahead of the
        /// projection loop.
        /// </summary>
        private void MapTextureCoordsAveraged(float frequency, float texWidth, float texHeight, Point3D s, Transformation rot)
        {
            UpdateBoundingBox(null);

            int ncoords = 0;
            int nvrt = _triangles.Length;

            // In the flat branch this axis, taken from _normals[1] (or _normals[0] when only one
            // normal exists), is used for every triangle; the smooth branch overwrites it per
            // triangle with the sum of the three corner normals.
            Vector3D ax = rot * (_normals.Length > 1 ? _normals[1] : _normals[0]);

            if (_meshNature == natureType.RichSmooth)
            {
                RichSmoothTriangle temp;
                Vector3D n1;
                Vector3D n2;
                Vector3D n3;
                Point3D p1;
                Point3D p2;
                Point3D p3;
                for (int i = 0; i < nvrt; i++)
                {
                    temp = (RichSmoothTriangle)_triangles[i];
                    n1 = rot * _normals[temp.N1];
                    n2 = rot * _normals[temp.N2];
                    n3 = rot * _normals[temp.N3];
                    // The unnormalised sum of the corner normals is only compared by the sign of
                    // its Y component in the projection, so its length does not matter.
                    ax = n1 + n2 + n3;
                    p1 = rot * Vertices[temp.V1];
                    p2 = rot * Vertices[temp.V2];
                    p3 = rot * Vertices[temp.V3];
                    ProjectTextureCoordSpherical(n1, p1, ax, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T1 = ncoords++;
                    ProjectTextureCoordSpherical(n2, p2, ax, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordSpherical(n3, p3, ax, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
            else
            {
                RichTriangle temp;
                Vector3D n1;
                Point3D p1;
                Point3D p2;
                Point3D p3;
                for (int i = 0; i < nvrt; i++)
                {
                    temp = (RichTriangle)_triangles[i];
                    n1 = rot * _normals[i];
                    p1 = rot * Vertices[temp.V1];
                    p2 = rot * Vertices[temp.V2];
                    p3 = rot * Vertices[temp.V3];
                    ProjectTextureCoordSpherical(n1, p1, ax, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T1 = ncoords++;
                    ProjectTextureCoordSpherical(n1, p2, ax, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordSpherical(n1, p3, ax, frequency, texWidth, texHeight, s, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
        }

        /// <summary>
        /// Coordinates depend only on normal directions, not positions, so the mapping is
        /// independent of mesh size and of any offset point.
        /// </summary>
        private void MapTextureCoordsByTriangle(float scaleU, float scaleV, Transformation rot)
        {
            int ncoords = 0;
            int nvrt = _triangles.Length;

            Vector3D axis;

            if (_meshNature == natureType.RichSmooth)
            {
                RichSmoothTriangle temp;
                Vector3D n1;
                Vector3D n2;
                Vector3D n3;
                for (int i = 0; i < nvrt; i++)
                {
                    temp = (RichSmoothTriangle)_triangles[i];
                    n1 = rot * _normals[temp.N1];
                    n2 = rot * _normals[temp.N2];
                    n3 = rot * _normals[temp.N3];
                    axis = n1 + n2 + n3;
                    ProjectTextureCoordPolar(ncoords, n1, axis, scaleU, scaleV, out _texCoords[ncoords]);
                    temp.T1 = ncoords++;
                    ProjectTextureCoordPolar(ncoords, n2, axis, scaleU, scaleV, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordPolar(ncoords, n3, axis, scaleU, scaleV, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
            else
            {
                RichTriangle temp;
                for (int i = 0; i < nvrt; i++)
                {
                    temp = (RichTriangle)_triangles[i];
                    axis = rot * _normals[i];
                    // For flat triangles the face normal serves as both the direction and the
                    // axis, so all three corners of a triangle get the same UV.
                    ProjectTextureCoordPolar(ncoords, axis, axis, scaleU, scaleV, out _texCoords[ncoords]);
                    temp.T1 = ncoords++;
                    ProjectTextureCoordPolar(ncoords, axis, axis, scaleU, scaleV, out _texCoords[ncoords]);
                    temp.T2 = ncoords++;
                    ProjectTextureCoordPolar(ncoords, axis, axis, scaleU, scaleV, out _texCoords[ncoords]);
                    temp.T3 = ncoords++;
                }
            }
        }

        /// <summary>
        /// fPhi is the normal's angle measured from straight down, in 0..pi; only normals within 45
        /// degrees of the Z axis (up or down) get a planar XY projection, all others map to (0,0)
        /// before scaling and offset.
        /// </summary>
        static void ProjectTextureCoordXY(Vector3D n, Point3D p, float tile, float texWidth, float texHeight, Point3D s, out PointF uv)
        {
            double fPhi = Math.PI * 0.5 + n.AngleFromXY;
            var normX = (float)(p.X - s.X) / tile;
            var normY = (float)(p.Y - s.Y) / tile;

            if (fPhi >= Math.PI * 0.75)
                uv = new PointF(normX, normY);
            else if (fPhi <= Math.PI * 0.25)
                uv = new PointF(normX, normY);
            else
                uv = new PointF();

            // Scale then shift by 0.5: a point at s maps to (0.5, 0.5), and a point one tile
            // further in X with texWidth 1 maps to U = 1.5.
            uv.X *= texWidth;
            uv.Y *= texHeight;

            uv.X += 0.5f;
            uv.Y += 0.5f;
        }

        static void ProjectTextureCoordCylindrical(Vector3D n, Point3D p, float tile, float texWidth, float texHeight, Point3D s, out PointF uv)
        {
            // AngleInXY is in -pi..pi; it is wrapped below into 0..2pi so each quadrant test is a
            // single contiguous range.
            double theta = n.AngleInXY;           //-pi  pi
            double phi = (Math.PI * 0.5 + n.AngleFromXY);

            var normX = (float)(p.X - s.X) / tile;
            var normY = (float)(p.Y - s.Y) / tile;
            var normZ = (float)(p.Z - s.Z) / tile;

            if (theta < 0)
                theta += Math.PI * 2;

            // Side-facing normals (phi strictly between 45 and 135 degrees) pick a box face by
            // direction in XY and project onto it; the 1 - x forms mirror the faces looking back
            // along +Y and -X so the texture is not flipped there.
            if ((theta >= Math.PI * 1.75 || theta < Math.PI * 0.25) &&
                phi > Math.PI * 0.25 && phi < Math.PI * 0.75)
                uv = new PointF(normY, normZ);
            else if (theta >= Math.PI * 0.25 && theta < Math.PI * 0.75 &&
                     phi > Math.PI * 0.25 && phi < Math.PI * 0.75)
                uv = new PointF(1 - normX, normZ);
            else if (theta >= Math.PI * 0.75 && theta < Math.PI * 1.25 &&
                                phi > Math.PI * 0.25 && phi < Math.PI * 0.75)
                uv = new PointF(1 - normY, normZ);
            else if (theta >= Math.PI * 1.25 && theta < Math.PI * 1.75 &&
                     phi > Math.PI * 0.25 && phi < Math.PI * 0.75)
                uv = new PointF(normX, normZ);
            else if (phi >= Math.PI * 0.75)
                uv = new PointF(normX, normY);
            else
                uv = new PointF(normX, 1 - normY);

            uv.X *= texWidth;
            uv.Y *= texHeight;

            uv.X += 0.5f;
            uv.Y += 0.5f;
        }

        /// <summary>
        /// Top and bottom caps (within 45 degrees of the Z axis) are projected flat; side faces
        /// take U from the normal's angle around Z and V from height.
        /// </summary>
        static void ProjectTextureCoordSpherical(Vector3D n, Point3D p, Vector3D ax, float tile, float texWidth, float texHeight, Point3D s, out PointF uv)
        {
            double fPhi = Math.PI * 0.5 + n.AngleFromXY;

            float normX = (float)(p.X - s.X) / tile;
            float normY = (float)(p.Y - s.Y) / tile;
            float normZ = (float)(p.Z - s.Z) / tile;

            if (fPhi > Math.PI * 0.75)
                uv = new PointF(normX, normY);
            else if (fPhi < Math.PI * 0.25)
                uv = new PointF(normX, 1 - normY);
            else
            {
                double fTheta = n.AngleInXY;           //-pi  pi

                if (fTheta < 0)
                    fTheta += Math.PI * 2;

                // The wrapped angle maps to U in -0.5..0.5, e.g. theta = pi gives 0; after the
                // final +0.5 offset (with texWidth 1) the full turn spans 0..1.
                uv = new PointF((float)(fTheta / (Math.PI * 2) - 0.5), 0);

                // At the seam (theta near 0, normal with no Y component) a corner belonging to a
                // triangle whose axis points to -Y is moved to U = 0.5, the other end of the
                // range, so a triangle straddling the seam does not stretch across the whole
                // texture.
                if (Math.Abs(fTheta) < 0.001 && Math.Abs(n.Y) < 0.001 && ax.Y < 0)
                    uv.X = 0.5f;

                uv.Y = normZ;
            }

            uv.X *= texWidth;
            uv.Y *= texHeight;

            uv.X += 0.5f;
            uv.Y += 0.5f;
        }

        /// <summary>
        /// index is not read; U comes from the normal's angle around Z and V from its elevation,
        /// both in -0.5..0.5 before scaling.
        /// </summary>
        static void ProjectTextureCoordPolar(int index, Vector3D n, Vector3D ax, float scaleU, float scaleV, out PointF uv)
        {
            double fTheta = n.AngleInXY;           //-pi  pi

            if (fTheta < 0)
                fTheta += Math.PI * 2;

            uv = new PointF((float)(fTheta / (Math.PI * 2) - 0.5), 0);

            if (Math.Abs(fTheta) < 0.001 && Math.Abs(n.Y) < 0.001 && ax.Y < 0)
                uv.X = 0.5f;

            // Elevation runs from -pi/2 to pi/2, so this term goes from -0.5 for a normal pointing
            // straight down to 0.5 for straight up.
            uv.Y = (float)((Math.PI * 0.5 + n.AngleFromXY) / Math.PI - 0.5);

            uv.X *= scaleU;
            uv.Y *= scaleV;

            uv.X += 0.5f;
            uv.Y += 0.5f;
        }

        #endregion

        /// <summary>
        /// Gets or sets the geometric data describing the Mesh.
        /// </summary>
        /// <value>An array of points describing the vertices of the Mesh.</value>
        /// <remarks>Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.<br /><br />Overrides <see cref="Entity.Vertices"/>.</remarks>
        public override Point3D[] Vertices
        {
            get { return vertices; }

            set
            {
                vertices = value;

                // Replacing vertices re-derives the nature and invalidates normals and edges,
                // since both are indexed against the old data.
                DetermineNature();

                Normals = null;
                Edges = null;
                this.RegenMode = regenType.RegenAndCompile;
            }
        }

        /// <summary>
        /// Gets or sets the geometric data describing the triangles (<see cref="Triangle"/>) of the Mesh.
        /// </summary>
        /// <value>An array of <b>indices</b> pointing to the vertices of a Mesh forming <see cref="Triangle"/>.</value>
        /// <remarks>Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.<br /><br />Triangles are the basic entities for creating Meshes:<br />All other constructors should work by converting their data into triangles, drawing operations are performed triangle by triangle and every Eyeshot operation (i.e. boolean operation - see <a href="ab5074c6-c30f-4d2e-8972-dbffdbaca215.htm">BooleanXXX</a>, subdivision - see <a href="5cbc1e9d-c96c-4d37-ae88-d66b963bf484.htm">SubdivideBy</a>, etc.) also operates by performing operation on each triangle. Faster operations can indeed be performed at a triangle level than on any higher level object and it would be absurd to convert any Mesh entity, for example, in <see cref="ICurve"/> to work with it.</remarks>
        public IndexTriangle[] Triangles
        {
            get { return _triangles; }

            set
            {
                _triangles = value;

                DetermineNature();

                Normals = null;
                Edges = null;
                this.RegenMode = regenType.RegenAndCompile;
            }
        }

        /// <summary>
        /// If set shows edges of mesh entity.
        /// </summary>
        /// <value>An array of Line describing edges of mesh entity to show.</value>
        /// <remarks>Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.</remarks>
        public IndexLine[] Edges
        {
            get { return _edges; }

            set
            {
                _edges = value;
                // Edges are display data only, so a compile is forced only when nothing stronger
                // is already pending.
                if (RegenMode == regenType.NoRegen)
                    RegenMode = regenType.CompileOnly;
            }
        }

        /// <summary>
        /// Gets or sets the normal averaging mode used for smooth shading.
        /// </summary>
        /// <value>The averaging mode (see <see cref="normalAveragingType"/>) for smooth shading.</value>
        /// <remarks>Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.</remarks>
        public normalAveragingType NormalAveragingMode
        {
            get { return _normalAveraging; }

            set
            {
                // Normals are discarded only when the mode actually changes, so that they get
                // recomputed with the new averaging.
                if (value != _normalAveraging)
                    _normals = null;

                _normalAveraging = value;
                this.RegenMode = regenType.RegenAndCompile;
            }
        }

        /// <summary>
        /// Gets or sets the smoothing angle of the Mesh (in Radians).
        /// </summary>
        /// <value>The angle (in Radians) by which the normal of two adjacent faces may still differ; edges and vertices shouldn't be smoothed in shading.</value>
        /// <remarks>Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.<br /><br />The value of the smoothing angle can be from 0 (no smoothing) to Pi (fully smoothed mesh).<br />It is possible for the user to set a custom angle or to use some standard values.</remarks>
        public double SmoothingAngle
        {
            get { return _smoothingAngle; }

            set
            {
                _smoothingAngle = value;
                // Negative angles are replaced by 30 degrees; a value of 0 is kept and means no
                // smoothing.
                if (_smoothingAngle < 0)
                    _smoothingAngle = Utility.DegToRad(30);

                this.RegenMode = regenType.RegenAndCompile;
            }
        }

        /// <summary>
        /// Gets or sets the edge style of the Mesh.
        /// </summary>
        /// <value>An enumeration specifying the style of the edges of the Mesh.</value>
        /// <remarks>Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.</remarks>
        public edgeStyleType EdgeStyle
        {
            get { return _edgeStyle; }

            set
            {
                _edgeStyle = value;
                this.RegenMode = regenType.RegenAndCompile;
            }
        }

        /// <summary>
        /// Gets or sets the normal vectors of the Mesh.
        /// </summary>
        /// <value>An array of Vector3D specifying the <a href="5d77d0b1-24e8-4997-8d13-5c1132de806f.htm">normals</a> of the Mesh.</value>
        /// <remarks>Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.</remarks>
        public Vector3D[] Normals
        {
            get { return _normals; }

            set { _normals = value; }
        }

        /// <summary>
        /// Gets the nature of the shading of the Mesh.
        /// </summary>
        /// <value>An enumeration specifying the nature of the shading of the Mesh.</value>
        /// <remarks>Mesh nature translates into the type of triangle used in the mesh: plain for <see cref="Triangle"/>, smooth for <see cref="SmoothTriangle"/> and rich for <see cref="RichTriangle"/> and <see cref="RichSmoothTriangle"/>.<br />Rich triangles extend basic 2-tone colored triangles with a color per vertex, normal per vertex and texture index per vertex.</remarks>
        public natureType MeshNature
        {
            get { return _meshNature; }
        }

        /// <summary>
        /// Gets or sets texture coordinates for basic <a href="033144bd-4d9e-4836-a6a6-3b70835a3109.htm">draw modes</a>...<br />Please call <a href="4028954c-236b-4b30-9bce-daf858848c2b.htm">Regen(double chordTol)</a><br />after modifying the value of this property.
        /// </summary>
        public PointF[] TextureCoords
        {
            get { return _texCoords; }

            set
            {
                _texCoords = value;
                // New coordinates on an otherwise unchanged mesh need only a recompile; if a regen
                // is already pending it is promoted to a full one.
                if (this.RegenMode == regenType.NoRegen)
                    this.RegenMode = regenType.CompileOnly;
                else
                    this.RegenMode = regenType.RegenAndCompile;
            }
        }

        /// <inheritdoc/>
        public override regenType RegenMode
        {
            get => base.RegenMode;
            set
            {
                base.RegenMode = value;
                // A full regen may change geometry, so the point-inside octree is dropped and must
                // be rebuilt with BuildOctree.
                if (RegenMode == regenType.RegenAndCompile)
                    octree = null;
            }
        }

        /// <summary>
        /// Builds the octree to be used in IsPointInside methods.
        /// </summary>
        /// <param name="maxNumTriangles">Max number of triangles per node of the octree. The lower is this threshold the deeper (and thus memory consuming) will be the octree.</param>
        /// <remarks>
        /// See also <a href="a09e9e62-9743-4185-abaf-77d575dd2e65.htm">How to convert points coordinates from one viewport clicked to another</a>.<br />
        /// See also the <a href="xeshot.htm?href=HtmlSamples/IsPointInside.cs.html">IsPointInside C# sample</a>.<br />
        /// See also the <a href="xeshot.htm?href=HtmlSamples/IsPointInside.vb.html">IsPointInside VB sample</a>.
        /// </remarks>
        public void BuildOctree(int maxNumTriangles = 1000)
        {
            octree = new Octree(this, maxNumTriangles);
            octree.DoWork();
        }

        /// <summary>
        /// Clears the octree used in IsPointInside methods.
        /// </summary>
        public void ClearOctree()
        {
            octree = null;
        }

        internal TextureMappingData GetTextureMapping()
        {
            return textureMapping;
        }

        internal void SetTextureMapping(TextureMappingData texMapData)
        {
            textureMapping = texMapData;
        }

        internal List<ViewportLayout.SelectionInfoSubItems> GetSubItemSelections()
        {
            return selectionSubItems;
        }

        /// <summary>
        /// Gets the selection status of a face of the mesh. 
        /// </summary>
        /// <returns>True if the face is selected, false otherwise.</returns>
        /// <remarks>
        /// See also <a href="2b7e5c1d-4bb3-432c-9cb7-0b7194c41353.htm">How to toggle the Mesh selection mode between Entity and Face</a>.<br />
        /// See also <a href="9cc90f5b-bbed-4a3d-8123-25747b446f46.htm">How to select or unselect a Mesh face</a>.<br />
        /// See also <a href="677d015d-7bed-3904-4978-e2e4ebc4591e.htm">Selection</a>.<br />
        /// </remarks>
        public bool GetFaceSelection(int faceIndex, Stack<BlockReference> parents = null)
        {
            // Selection state is kept per instance path (parents) in the sub-item selection list,
            // not on the faces themselves.
            return ViewportLayout.SelectionInfoItemBase.GetItemSelection<FaceElement>(this, Faces, GetSubItemSelections(), faceIndex, parents);
        }

        /// <summary>
        /// [Currently not used.]
        /// </summary>
        /// <param name="shellIndex"></param>
        /// <param name="faceIndex"></param>
        /// <param name="parents"></param>
        /// <returns></returns>
        public bool GetFaceSelection(int shellIndex, int faceIndex, Stack<BlockReference> parents = null)
        {
            throw new EyeshotException(" SolidEdit not available.");
        }

        /// <summary>
        /// Sets the Mesh face selection status.
        /// </summary>
        /// <param name="faceIndex"></param>
        /// <param name="status">true = yellow with heavyweight</param>
        /// <param name="parents"></param>
        /// <remarks>
        /// See also <a href="2b7e5c1d-4bb3-432c-9cb7-0b7194c41353.htm">How to toggle the Mesh selection mode between Entity and Face</a>.<br />
        /// See also <a href="9cc90f5b-bbed-4a3d-8123-25747b446f46.htm">How to select or unselect a Mesh face</a>.<br />
        /// See also <a href="677d015d-7bed-3904-4978-e2e4ebc4591e.htm">Selection</a>.<br />
        /// </remarks>
        public void SetFaceSelection(int shellIndex, int faceIndex, bool status, Stack<BlockReference> parents = null)
        {
            throw new EyeshotException(" SolidEdit not available.");
        }

        /// <summary>
        /// Sets the Mesh face selection status.
        /// </summary>
        /// <param name="faceIndex"></param>
        /// <param name="status">true = yellow with heavyweight</param>
        /// <param name="parents"></param>
        /// <remarks>
        /// See also <a href="2b7e5c1d-4bb3-432c-9cb7-0b7194c41353.htm">How to toggle the Mesh selection mode between Entity and Face</a>.<br />
        /// See also <a href="9cc90f5b-bbed-4a3d-8123-25747b446f46.htm">How to select or unselect a Mesh face</a>.<br />
        /// See also <a href="677d015d-7bed-3904-4978-e2e4ebc4591e.htm">Selection</a>.<br />
        /// </remarks>
        public void SetFaceSelection(int faceIndex, bool status, Stack<BlockReference> parents = null)
        {
            ViewportLayout.SelectionInfoSubItems.SetItemSelection<FaceElement>(selectionFilterType.Face, faceIndex, status, this, Faces, GetSubItemSelections(), parents);
        }

        /// <summary>
        /// Clears all face selections status of a specific instance of the entity.
        /// </summary>
        /// <param name="parents"></param>
        /// <remarks>
        /// See also <a href="2b7e5c1d-4bb3-432c-9cb7-0b7194c41353.htm">How to toggle the Mesh selection mode between Entity and Face</a>.<br />
        /// </remarks>
        public void ClearFacesSelection(Stack<BlockReference> parents = null)
        {
            // A negative index means this instance path has no selection entry, so there is
            // nothing to remove.
            var selInfoItemIndex = ViewportLayout.SelectedItemBase.GetSelectionInfoItemIndex(new ViewportLayout.SelectionInfoSubItems(parents, this), GetSubItemSelections());
            if (selInfoItemIndex >= 0)
                GetSubItemSelections().RemoveAt(selInfoItemIndex);
        }

        /// <summary>
        /// Clears all face selections status of ALL instances of the entity.
        /// </summary>
        /// <remarks>
        /// See also <a href="2b7e5c1d-4bb3-432c-9cb7-0b7194c41353.htm">How to toggle the Mesh selection mode between Entity and Face</a>.<br />
        /// </remarks>
        public void ClearFacesSelectionForAllInstances()
        {
            GetSubItemSelections().Clear();
        }

        /// <summary>
        /// In face mode the return value reports whether the instance's selected faces match the
        /// given status; entity-level status is not changed there.
        /// </summary>
        internal override bool SetSelectionStatus(Stack<BlockReference> parents, selectionStatusType status)
        {
            switch (SelectionMode)
            {
                case selectionFilterType.Entity:
                    return base.SetSelectionStatus(parents, status);

                case selectionFilterType.Face:
                    if (GetSubItemSelections().Count > 0)
                    {
                        ViewportLayout.SelectionInfoSubItems selInfoItem = null;
                        if (ViewportLayout.SelectionInfoItem.GetSelectionInfoItem(parents, this, GetSubItemSelections(), ref selInfoItem))
                        {
                            return ViewportLayout.SelectionInfoSubItems.IsSelected(selInfoItem.SelectedItems, status);
                        }
                    }

                    // Face mode with no matching selection entry, or any other mode, reports
                    // false.
                    break;
            }

            return false;
        }

        #region IHaveFaces implementation

        /// <summary>
        /// Gets the <a href="5e82f12c-cd75-4e8f-b90d-d545483372b4.htm">FaceCollection</a> associated to the Mesh (<see cref="Render.renderModeType.Full"/>, <see cref="Render.renderModeType.FullWireframe"/>, <see cref="Render.renderModeType.Smooth"/> and <see cref="Render.renderModeType.SmoothWireframe"/>).
        /// </summary>
        /// <value>A <see cref="FaceCollection"/>.</value>
        public FaceCollection Faces
        {
            get => _faces;
            set
            {
                _faces = value;
                // Stored selections refer to face indices of the old collection, so they are
                // discarded when the faces are replaced.
                GetSubItemSelections().Clear();
            }
        }

        /// <summary>
        /// Gets if any face of the mesh is selected.
        /// </summary>
        /// <returns>True if any face selected, false otherwise.</returns>
        public bool IsAnyFaceSelected()
        {
            return ViewportLayout.SelectionInfoSubItems.IsAnySelected(GetSubItemSelections());
        }

        internal override List<ViewportLayout.SelectionInfoSubItems> GetSelectionSubItems()
        {
            return GetSubItemSelections();
        }

        /// <summary>
        /// Resets selection mode of the mesh to 'Entity' only if no face is currently selected.
        /// </summary>
        public void ResetSelectionMode()
        {
            if (!IsAnyFaceSelected())
                SelectionMode = selectionFilterType.Entity;
        }

        #endregion

        /// <summary>
        /// Plain and smooth natures render as simple polygons; every colored or rich nature needs
        /// the rich polygon path.
        /// </summary>
        internal void SetNature(natureType meshNature, edgeStyleType style)
        {
            _meshNature = meshNature;

            switch (_meshNature)
            {
                case natureType.Plain:
                case natureType.Smooth:
                    entityNature = entityNatureType.Polygon;
                    break;

                default:
                    entityNature = entityNatureType.RichPolygon;
                    break;
            }

            _edgeStyle = style;
        }

        /// <summary>
        /// Creates a new Mesh that is a copy of the current instance.
        /// </summary>
        /// <returns>A new Mesh that is a copy of this instance.</returns>
        /// <remarks>
        /// Method inherited from ICloneable.<br />
        /// The member <a href="2bb4fe78-ed5f-3c78-544c-e69885132b90.htm#drawdata">drawData</a> is passed as a reference.<br />
        /// The member <a href="2bb4fe78-ed5f-3c78-544c-e69885132b90.htm#data">data</a> is passed as a reference.
        /// </remarks>
        public override object Clone()
        {
            return new Mesh(this);
        }

        /// <summary>
        /// <b>Notifies the unmanaged resources is no more in use and can be disposed.</b>
        /// </summary>
        /// <remarks>
        /// See <a href="2bb4fe78-ed5f-3c78-544c-e69885132b90.htm#alwaysdispose">Always dispose unmanaged resources used in Entities</a>. 
        /// </remarks>
        public override void Dispose()
        {
            // The base entity is disposed first, then the edge and selection draw data this mesh
            // owns.
            base.Dispose();

            drawEdgesData.Dispose();
            drawSelectedData.Dispose();

            if (this.Faces != null)
                this.Faces.Clear();
        }

        /// <summary>
        /// Evaluates if a given point is or not inside a Mesh.
        /// </summary>
        /// <param name="point">Point in 3D space.</param>
        /// <returns>True is point is inside the mesh, false otherwise.</returns>
        /// <remarks>
        /// IsPointInside detects only the wireframe structure of the mesh, no surface they create between points.<br />
        /// See also <a href="a09e9e62-9743-4185-abaf-77d575dd2e65.htm">How to convert points coordinates from one viewport clicked to another</a>.<br />
        /// See also the <a href="xeshot.htm?href=HtmlSamples/IsPointInside.cs.html">IsPointInside C# sample</a>.<br />
        /// See also the <a href="xeshot.htm?href=HtmlSamples/IsPointInside.vb.html">IsPointInside VB sample</a>.
        /// </remarks>
        public bool IsPointInside(Point3D point)
        {
            // Each test returns -1 when the crossing count is ambiguous (for instance a ray
            // grazing an edge or vertex); the next direction is tried only then, and the last
            // attempt treats -1 as outside.
            int result = TestPointInsideRays(point, UtilityEx.BoxFace.RandomDirection);
            if (result != -1)
                return result == 1;

            result = TestPointInsideRays(point, UtilityEx.BoxFace.X);
            if (result != -1)
                return result == 1;

            return TestPointInsideRays(point, UtilityEx.BoxFace.Y) == 1;
        }

        private int TestPointInsideRays(Point3D point, UtilityEx.BoxFace axialOrRandom)
        {
            Segment3D[] rays;
            int res = 0;
            rays = new Segment3D[4];

            int i;

            // Two rays through the point are built, one along the chosen direction and one tilted
            // by 10 degrees, to get a non-degenerate alternative.
            var ray0 = UtilityEx.BoxFaceSegment(point, axialOrRandom, point, point, 0);
            var ray10 = UtilityEx.BoxFaceSegment(point, axialOrRandom, point, point, Utility.DegToRad(10));

            // better using negative rays
            rays[0] = new Segment3D(point, ray0.P1);
            rays[1] = new Segment3D(ray0.P0, point);

            rays[2] = new Segment3D(point, ray10.P1);
            rays[3] = new Segment3D(ray10.P0, point);

            for (i = 0; i < rays.Length; i++)
            {
                // A fresh counter is built per ray, so every attempt uses the current vertices,
                // triangles and edges.
                var kdtree = new IntersectionCounter(vertices, _triangles, _edges);
                res = kdtree.CountCrossings(rays[i], point, axialOrRandom);
                if (res != -1)
                    return res;
            }

            return res;
        }

        /// <summary>
        /// Cuts the <see cref="Entity"/> by the given <see cref="Plane"/>.
        /// </summary>
        /// <param name="plane">The plane to cut with.</param>
        /// <returns>True on success, false on failure.</returns>
        public booleanFailureType CutBy(Plane plane)
        {
            return CutWithPlane(plane, PlaneSide.Auto);
        }

        /// <summary>
        /// Cuts the <see cref="Entity"/> by the given <see cref="Plane"/>.
        /// </summary>
        /// <param name="plane">The plane to cut with.</param>
        /// <param name="close">True to close the resulting surface, false to leave it open.</param>
        /// <returns>True on success, false on failure.</returns>
        public booleanFailureType CutBy(Plane plane, bool close)
        {
            // close = true defers to the mesh itself: capping happens only if the mesh is closed.
            if (close)
                return CutWithPlane(plane, PlaneSide.Auto);
            return CutWithPlane(plane, PlaneSide.No);
        }

        internal booleanFailureType CutWithPlane(Plane plane, PlaneSide close)
        {
            // Pending geometry changes are applied first so sectioning and subdivision work on
            // up-to-date triangles.
            if (RegenMode == regenType.RegenAndCompile)
                Regen(0);

            bool yn;

            switch (close)
            {
                case PlaneSide.Yes:
                    yn = true;
                    break;

                case PlaneSide.No:
                    yn = false;
                    break;

                default:
                    yn = IsClosed;
                    break;
            }

            ICurve[] curves = null;

            if (yn)
            {
                // Section curves are taken before subdividing so that the cut outline matches the
                // original surface; no curves means the plane misses the mesh.
                curves = Section(plane, 0);

                if (curves.Length == 0)
                    return booleanFailureType.NotIntersecting;
            }

            // Subdivision splits triangles along the plane so every triangle then lies entirely on
            // one side; zero splits means nothing to cut.
            int cutCount = (int)SubdivideBy(plane);

            if (cutCount == 0)
                return booleanFailureType.NotIntersecting;

            var newVertices = new List<Point3D>();
            var newTriangles = new List<IndexTriangle>();

            // vmap maps old vertex indices to indices in the kept mesh; -1 marks a vertex not yet
            // copied.
            var vmap = new int[vertices.Length];
            for (var i = 0; i < vmap.Length; i++)
                vmap[i] = -1;

            var cnt = 0;
            var vertexCount = 0;

            // vcurvemap maps each section-curve point to the kept-mesh vertex at the same
            // position, so cap triangles can reuse existing vertices instead of duplicating them.
            int[][] vcurvemap;

            if (curves != null)
            {
                vcurvemap = new int[curves.Length][];

                for (int i = 0; i < curves.Length; i++)
                {
                    var count = ((Entity)curves[i]).Vertices.Length;
                    vcurvemap[i] = new int[count];

                    for (var j = 0; j < count; j++)
                        vcurvemap[i][j] = -1;
                }
            }
            else
                vcurvemap = null;

            // go over all triangles
            foreach (var triangle in Triangles)
            {
                var pts = new[] { vertices[triangle.V1], vertices[triangle.V2], vertices[triangle.V3] };

                var pis = new[] { triangle.V1, triangle.V2, triangle.V3 };

                var c = ComputeCentroid(pts);

                // A triangle is kept when its centroid lies on the negative side; after
                // subdivision the centroid decides the whole triangle.
                if (plane.DistanceTo(c) < 0)
                {
                    if (curves != null)
                    {
                        for (int i = 0; i < pts.Length; i++)
                        {
                            var pt = pts[i];

                            for (var j = 0; j < curves.Length; j++)
                            {
                                var curve = (Entity)curves[j];

                                int k;
                                for (k = 0; k < curve.Vertices.Length; k++)
                                {
                                    // Points are matched by exact equality, which relies on the
                                    // section and the subdivision producing identical coordinates
                                    // on the cut.
                                    if (pt == curve.Vertices[k])
                                    {
                                        if (vmap[pis[i]] >= 0)
                                        {
                                            vcurvemap[j][k] = vmap[pis[i]];
                                            break;
                                        }

                                        // A not-yet-copied vertex receives the index it will get
                                        // once AddTriangle copies it; cnt tracks that predicted
                                        // index and is resynchronised with vertexCount after each
                                        // triangle.
                                        vcurvemap[j][k] = cnt;
                                        break;
                                    }
                                }

                                if (k < curve.Vertices.Length)
                                    break;
                            }

                            // cnt advances only for corners that are new, matching how AddTriangle
                            // assigns indices to first-seen vertices.
                            if (vmap[pis[i]] < 0)
                                cnt++;
                        }
                    }

                    AddTriangle(newVertices, newTriangles, ref vertexCount, vmap, triangle, pts);
                    cnt = vertexCount;
                }
            }

            // Vertices are assigned directly to the field, bypassing the property setter, so
            // nature, normals and edges are not reset here.
            vertices = newVertices.ToArray();

            if (curves != null && yn)
            {
                int[] faceIndices;
                int[][] loopIndices;
                // Curves are grouped into outer boundaries and the holes inside each, one planar
                // cap per boundary.
                UtilityEx.ProjectAndFindLoops(curves, out faceIndices, out loopIndices, 1, null);

                var meshes = new Mesh[faceIndices.Length];

                for (var j = 0; j < meshes.Length; j++)
                {
                    var innerIndices = new IList<Point3D>[loopIndices[j].Length];
                    for (var k = 0; k < loopIndices[j].Length; k++)
                        innerIndices[k] = ((Entity)curves[loopIndices[j][k]]).Vertices;

                    IList<Point3D> boundary = ((Entity)curves[faceIndices[j]]).Vertices;

                    meshes[j] = CreatePlanar(boundary
                                             , innerIndices
                                             , _meshNature);

                    // emap translates cap-mesh vertex indices to kept-mesh indices through the
                    // shared curve points.
                    var emap = new int[meshes[j].Vertices.Length ];

                    for (int vi = 0; vi < meshes[j].Vertices.Length; vi++)
                    {
                        int i;
                        for (i = 0; i < curves.Length; i++)
                        {
                            var curve = (Entity)curves[i];

                            int k;
                            for (k = 0; k < curve.Vertices.Length; k++)
                            {
                                if (meshes[j].Vertices[vi] == curve.Vertices[k])
                                {
                                    emap[vi] = vcurvemap[i][k];
                                    break;
                                }
                            }

                            if (k < curve.Vertices.Length)
                                break;
                        }
                        // not found
                        if (i == curves.Length)
                            emap[vi] = -1;
                    }

                    foreach (var ct in meshes[j].Triangles)
                    {
                        int ind1 = emap[ct.V1];
                        int ind2 = emap[ct.V2];
                        int ind3 = emap[ct.V3];

                        if (ind1 != -1 && ind2 != -1 && ind3 != -1)
                            AddTriangle(this, ind1, ind2, ind3, newTriangles);
                    }
                }
            }

            // The kept triangles and any cap triangles replace the old ones, then normals, unique
            // edges and display edges are rebuilt against the new indexing.
            _triangles = newTriangles.ToArray();

            UpdateNormals();

            uniqueEdges = Utility.GetEdgesWithoutDuplicates(_triangles, vertices.Length);

            BuildEdges();

            RegenMode = regenType.RegenAndCompile;

            return booleanFailureType.Success;
        }

        // triangles in mesh
        static void AddTriangleCopyingTextures(Mesh mesh, int i1, int i2, int i3, List<IndexTriangle> tris, IndexTriangle ti)
        {
            // Non-rich natures have no texture or normal indices, so zeros are passed through.
            var ntcrd1 = 0;
            var ntcrd2 = 0;
            var ntcrd3 = 0;
            var n1 = 0;
            var n2 = 0;
            var n3 = 0;
            switch (mesh._meshNature)
            {
                case natureType.RichPlain:
                    var richti = (RichTriangle)ti;
                    ntcrd1 = richti.T1;
                    ntcrd2 = richti.T2;
                    ntcrd3 = richti.T3;
                    break;

                case natureType.RichSmooth:
                    var smoothti = (RichSmoothTriangle)ti;
                    ntcrd1 = smoothti.T1;
                    ntcrd2 = smoothti.T2;
                    ntcrd3 = smoothti.T3;
                    n1 = smoothti.N1;
                    n2 = smoothti.N2;
                    n3 = smoothti.N3;
                    break;
            }

            AddTriangleOfNature(mesh, i1, i2, i3, tris, ntcrd1, ntcrd2, ntcrd3, n1, n2, n3);
        }

        static void AddTriangle(Mesh mesh, int i1, int i2, int i3, List<IndexTriangle> tris)
        {
            AddTriangleOfNature(mesh, i1, i2, i3, tris, 0, 0, 0, 0, 0, 0);
        }

        // triangles in mesh
        static void AddTriangleOfNature(Mesh mesh, int i1, int i2, int i3, List<IndexTriangle> tris, int ntcrd1, int ntcrd2, int ntcrd3, int n1, int n2, int n3)
        {
            switch (mesh._meshNature)
            {
                case natureType.Plain:
                    tris.Add(new IndexTriangle(i1, i2, i3));
                    break;

                case natureType.ColorPlain:
                case natureType.MulticolorPlain:
                    // Color natures take the mesh's single color, so per-triangle colors are not
                    // carried into triangles created here.
                    tris.Add(new ColorTriangle(i1, i2, i3, mesh.Color));
                    break;

                case natureType.RichPlain:
                    tris.Add(new RichTriangle(i1, i2, i3, ntcrd1, ntcrd2, ntcrd3));
                    break;

                case natureType.Smooth:
                    tris.Add(new SmoothTriangle(i1, i2, i3));
                    break;

                case natureType.ColorSmooth:
                case natureType.MulticolorSmooth:
                    tris.Add(new ColorSmoothTriangle(i1, i2, i3, mesh.Color));
                    break;

                case natureType.RichSmooth:
                    tris.Add(new RichSmoothTriangle(i1, i2, i3, n1, n2, n3, ntcrd1, ntcrd2, ntcrd3));
                    break;

                // Any other nature falls back to a plain index triangle.
                default:
                    tris.Add(new IndexTriangle(i1, i2, i3));
                    break;
            }
        }

        /// <summary>
        /// Determines whether the current entity, or some of its subentities is inside a frustum.
        /// </summary>
        /// <returns>Whether the specified entity is or not inside the frustum.</returns>
        protected internal override bool InsideOrCrossingFrustum(FrustumParams data)
        {
            // The cheaper triangle pre-check runs first; only if it passes are the vertices and
            // triangles tested against the frustum.
            if (!EvaluateIntersectTriangles(data))
                return false;

            return UtilityEx.InsideOrCrossingFrustum(data, vertices, _triangles);
        }
    }
}
