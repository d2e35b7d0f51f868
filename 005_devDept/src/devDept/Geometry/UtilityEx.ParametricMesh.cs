/*
 * Builds triangle meshes for a sphere, a flat disc or ring, a solid and convex hulls, and
 * triangulates polygons, alongside helpers for splitting curves, side and orientation tests, and
 * unit conversion. The sphere generator writes its positions and normals through AddRingVertex,
 * and its index layout follows the vertex order exactly, so the two must change together. The
 * convex hull methods perturb input points before calling MIConvexHull and then map the hull back
 * to the unperturbed points through OriginaryVertex. Both Triangulate overloads fill a TriangleNet
 * polygon with contours (the outer loop first, then the holes) and hand it to
 * TryTriangulatePolygon.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Resources;
using System.Collections;
using System.Xml.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Linq;
using System.Security.Policy;
using System.Runtime.CompilerServices;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using System.Xml.Serialization;

namespace devDept.Geometry
{
	public partial class UtilityEx : Utility
    {
        #region GenerateParametricMesh
        /// <summary>
        /// Fills vertices from a latitude ring at each interior stack, then the cap vertices, then
        /// builds triangles that index this layout. For example, with slices=4 and stacks=3 and no
        /// texture there are 2 rings of 4 plus 2 poles, giving 10 vertices and 4*2*2=16 triangles.
        /// With texture, the rings have 5 points and each pole becomes a 5-point ring, giving 20
        /// vertices. With stacks=2 there is a single ring and only cap triangles.
        /// </summary>
        internal static void GenerateParametricMesh(Mesh.natureType nature, double sphereRadius, int slices, int stacks, bool computeNormals, bool textured, out Point3D[] vertices, out IndexTriangle[] triangles, out Vector3D[] normals, out System.Drawing.PointF[] texCoords)
        {
            #region vars
            int idx;

            int i1;
            int i2;
            int i0;
            int triIdx;
            #endregion

            // A textured ring repeats its first angle as an extra last point, so the seam can
            // carry u=1 while the first point carries u=0.
            int numPointsPerRing = textured ? slices + 1 : slices;
            int numPoints = numPointsPerRing * (stacks - 1);
            // Untextured caps are single pole points, whereas textured caps need one pole copy per
            // ring column for distinct u values.
            if (textured) numPoints += 2 * numPointsPerRing;
            else numPoints += 2;

            vertices = new Point3D[numPoints];

            normals = null;
            // Normals stay null unless requested, and AddRingVertex only writes them when
            // computeNormals is set.
            if (computeNormals) normals = new Vector3D[vertices.Length];

            double[] cosTable = new double[slices];
            double[] sinTable = new double[slices];

            #region generate cos and sin tables
            int row, col, step, pos;
            int stack, texCol, bottomCol, topCol, band, seg, cap0Col, cap1Col;
            double angle = 0;
            // Holds the longitude angles k*2π/slices for k=0..slices-1, shared by every ring.
            double angleStep = 2 * Math.PI / slices;
            for (step = 0; step < slices; step++)
            {
                cosTable[step] = Math.Cos(angle);
                sinTable[step] = Math.Sin(angle);
                angle += angleStep;
            }
            #endregion

            // Latitude starts at the south pole (-π/2) and advances by π/stacks before each ring,
            // so with stacks=4 the rings lie at -π/4, 0 and π/4.
            double radius = -0.5 * Math.PI;

            double radiusStep = Math.PI / stacks;

            if (textured) texCoords = new System.Drawing.PointF[numPoints];
            else texCoords = null;

            idx = 0;
            double cosRadius, sinRadius;

            #region create rings of (slices) points each
            for (stack = 1; stack < stacks; stack++)
            {
                radius += radiusStep;
                cosRadius = Math.Cos(radius);
                sinRadius = Math.Sin(radius);
                pos = 0;
                while (pos < numPointsPerRing)
                {
                    // pos % slices maps the extra textured column back to angle 0, so the seam
                    // duplicate has the same position and normal as the ring's first point.
                    AddRingVertex(nature, 0.0, sphereRadius, idx, cosTable[pos % slices], sinTable[pos % slices], cosRadius, sinRadius, computeNormals, vertices, normals);
                    pos++; idx++;
                }

                //Texture coordinate
                if (textured)
                {
                    // Rewinds to the start of the ring just written, so texture coordinates line
                    // up index for index with its vertices.
                    idx -= numPointsPerRing;
                    texCol = 0;

                    while (texCol < numPointsPerRing)
                    {
                        // u runs from 0 to 1 across the ring (slices=4 gives 0, 0.25, 0.5, 0.75,
                        // 1) and v is the stack fraction, so the middle ring of stacks=4 gets
                        // v=0.5.
                        texCoords[idx] = new System.Drawing.PointF(0 + ((float)texCol / (float)slices), 0 + ((float)stack / (float)stacks));
                        texCol++; idx++;
                    }
                }
            }
            #endregion

            #region caps
            if (textured)
            {
                bottomCol = 0;
                while (bottomCol < numPointsPerRing)
                {
                    // Every bottom-cap copy sits at the pole and only its u differs. Because
                    // cos(-π/2) is only approximately zero in floating point, the x and y values
                    // are negligible rather than exactly zero.
                    AddRingVertex(nature, 0.0, sphereRadius, idx, cosTable[0], sinTable[0], Math.Cos(-Math.PI / 2), Math.Sin(-Math.PI / 2), computeNormals, vertices, normals);
                    texCoords[idx] = new System.Drawing.PointF(0 + ((float)bottomCol / (float)slices), 0);
                    bottomCol++; idx++;
                }

                topCol = 0;
                while (topCol < numPointsPerRing)
                {
                    AddRingVertex(nature, 0.0, sphereRadius, idx, cosTable[0], sinTable[0], Math.Cos(Math.PI / 2), Math.Sin(Math.PI / 2), computeNormals, vertices, normals);
                    texCoords[idx] = new System.Drawing.PointF(0 + ((float)topCol / slices), 1); topCol++; idx++;
                }
            }
            else
            {
                // Untextured poles land at index slices*(stacks-1) (bottom) and the index after it
                // (top), which the cap loops below rely on.
                AddRingVertex(nature, 0.0, sphereRadius, idx, cosTable[0], sinTable[0], Math.Cos(-Math.PI / 2), Math.Sin(-Math.PI / 2), computeNormals, vertices, normals);
                idx++;

                AddRingVertex(nature, 0.0, sphereRadius, idx, cosTable[0], sinTable[0], Math.Cos(Math.PI / 2), Math.Sin(Math.PI / 2), computeNormals, vertices, normals);
            }
            #endregion

            // There are stacks-2 bands of 2*slices triangles plus two caps of slices triangles
            // each, which totals 2*slices*(stacks-1).
            int numTriangles = slices * (stacks - 1) * 2;
            triangles = new IndexTriangle[numTriangles];

            triIdx = 0; idx = 0;

            if (textured)
            {
                #region the middle
                // Walks the bands between consecutive rings; the band counter only limits
                // iterations, and idx tracks the lower ring's current vertex.
                for (band = 1; band < stacks - 1; band++)
                {
                    seg = 0;
                    while (seg < slices)
                    {
                        i0 = idx;
                        i1 = idx + 1;
                        // The quad from idx to idx+1 on the lower ring and its partners one ring
                        // up is split into two triangles along the idx to idx+numPointsPerRing+1
                        // diagonal.
                        i2 = idx + numPointsPerRing + 1;
                        triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                        i1 = idx + numPointsPerRing + 1;
                        i2 = idx + numPointsPerRing;
                        triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                        seg++;
                        idx++;
                    }
                    // After slices quads, idx stands on the ring's seam duplicate, and this skips
                    // it so the next band starts at the next ring's first point.
                    idx++;
                }
                #endregion

                #region cap0
                // The bottom pole copies start right after all the latitude rings, and each
                // triangle joins one pole copy to an edge of the lowest ring.
                i0 = numPointsPerRing * (stacks - 1);
                idx = 0;
                cap0Col = 0;

                while (cap0Col < slices)
                {
                    i1 = idx + 1;
                    i2 = idx;

                    triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                    cap0Col++;
                    idx++;
                    // Advancing i0 gives each cap triangle its own pole copy, with the u matching
                    // its column.
                    i0++;
                }
                #endregion

                #region cap1
                // The top pole copies follow the bottom ones at numPointsPerRing*stacks, and the
                // edges come from the highest ring, which starts at numPointsPerRing*(stacks-2).
                i2 = numPointsPerRing * stacks;
                idx = (numPointsPerRing * (stacks - 2));
                cap1Col = 0;

                while (cap1Col < slices)
                {
                    i0 = idx;

                    i1 = idx + 1;

                    triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                    cap1Col++;
                    idx++;
                    i2++;
                }
                #endregion
            }
            else
            {
                #region generate triangles
                for (row = 1; row < stacks - 1; row++)
                {
                    for (col = 0; col < slices; col++)
                    {
                        i0 = idx;

                        // Without a seam duplicate the last column wraps: row r starts at
                        // (r-1)*slices, so for slices=4 and row 1 the column-3 quad closes back to
                        // vertex 0.
                        if (col + 1 < slices) i1 = idx + 1;
                        else i1 = (row - 1) * slices;

                        // This test is the same as col+1 < slices. When it fails, the upper-right
                        // corner wraps to the first vertex of the next ring,
                        // slices+(row-1)*slices.
                        if (col + slices + 1 < slices * 2) i2 = idx + slices + 1;
                        else i2 = slices + (row - 1) * slices;

                        triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                        if (col + slices + 1 < slices * 2) i1 = idx + slices + 1;
                        else i1 = slices + (row - 1) * slices;

                        i2 = idx + slices;

                        triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                        idx++;
                    }
                }
                #endregion

                #region cap0
                // The bottom pole index sits right after the rings, and the lowest ring's last
                // edge wraps to vertex 0.
                i0 = slices * (stacks - 1);
                idx = 0;

                cap0Col = 0;
                while (cap0Col < slices)
                {
                    if (cap0Col + 1 < slices) i1 = idx + 1;
                    else i1 = 0;

                    i2 = idx;

                    triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                    cap0Col++;
                    idx++;
                }
                #endregion

                #region cap1
                // The top pole is the last vertex. The highest ring starts at slices*(stacks-2),
                // which is also where its last edge wraps.
                i2 = slices * (stacks - 1) + 1;
                idx = slices * (stacks - 2);

                cap1Col = 0;
                while (cap1Col < slices)
                {
                    i0 = idx;

                    if (cap1Col + 1 < slices) i1 = idx + 1;
                    else i1 = slices * (stacks - 2);

                    triangles[triIdx++] = CreateTriangle(nature, i0, i1, i2, i0, i1, i2, i0, i1, i2);

                    cap1Col++;
                    idx++;
                }
                #endregion
            }
        }
        #endregion

        #region AddRingVertex
        /// <summary>
        /// Converts a longitude (theta) and latitude (phi), given as cosines and sines, into a unit
        /// direction that serves as the normal. The position is that direction times radius,
        /// shifted in the XY plane by offset along the longitude; with offset 0 the points form a
        /// sphere of the given radius about the origin. normals must be non-null when
        /// computeNormals is set.
        /// </summary>
        internal static void AddRingVertex(devDept.Eyeshot.Entities.Mesh.natureType nature, double offset, double radius, int index, double cosTheta, double sinTheta, double cosPhi, double sinPhi, bool computeNormals, System.Collections.Generic.IList<Point3D> vertices, System.Collections.Generic.IList<Vector3D> normals)
        {
            double nx = cosPhi * cosTheta;
            double ny = cosPhi * sinTheta;

            //Normals
            if (computeNormals) normals[index] = new Vector3D(nx, ny, sinPhi);

            //Position
            double ox = offset * cosTheta;
            double oy = offset * sinTheta;
            // offset only moves x and y, so z depends on latitude and radius alone.
            vertices[index] = CreateVertexForNature(nature, ox + nx * radius, oy + ny * radius, (sinPhi * radius));
        }
        #endregion

        /// <summary>
        /// Draws a flat shape in the XY plane, facing +Z or -Z depending on flipNormal. A zero
        /// radius1 gives a triangle fan disc of radius radius2; otherwise it draws a ring of quads
        /// between circles of radius1 and radius2.
        /// </summary>
        internal static void DrawCylinder(devDept.Graphics.RenderContextBase renderContext, double radius1, double radius2, int slices, int stacks, bool flipNormal)
        {
            #region Vars
            int idx;
            int[] indices;

            int i;
            #endregion

            Point3D[] points;

            // The inner circle adds a second set of slices points only when radius1 is positive.
            int numVertices = slices;
            if (radius1 > 0.0) numVertices += slices;

            double[] cosValues, sinValues;
            ComputeUnitCircle(slices, out cosValues, out sinValues);

            Vector3D normal = flipNormal ? new Vector3D(0, 0, -1) : new Vector3D(0, 0, 1);

            // Index 0 holds the fan centre, and the circle is written from index 1, which is why
            // the array has one extra slot.
            if (radius1 == 0.0)
            {
                points = new Point3D[numVertices + 1];
                points[0] = new Point3D(0, 0, 0);
                AddCircleVertices(devDept.Eyeshot.Entities.Mesh.natureType.Plain, radius2, 0, slices, sinValues, cosValues, 1, points);
                renderContext.DrawTrianglesFan(points, normal);
                return;
            }
            else
            {
                // The inner circle occupies indices 0..slices-1 and the outer circle
                // slices..2*slices-1, so point i on the inner circle pairs with i+slices on the
                // outer one.
                points = new Point3D[numVertices];
                AddCircleVertices(devDept.Eyeshot.Entities.Mesh.natureType.Plain, radius1, 0, slices, sinValues, cosValues, 0, points);
                AddCircleVertices(devDept.Eyeshot.Entities.Mesh.natureType.Plain, radius2, 0, slices, sinValues, cosValues, slices, points);
            }

            // Each of the slices quads needs two triangles of three indices; slices=4 gives 24
            // entries.
            indices = new int[slices * 6];
            idx = 0;

            for (i = 0; i < slices - 1; i++)
            {
                indices[idx++] = i;
                indices[idx++] = i + slices;
                indices[idx++] = i + 1;

                indices[idx++] = i + 1;
                indices[idx++] = i + slices;
                indices[idx++] = i + slices + 1;
            }

            // The last quad wraps from inner point slices-1 and outer point 2*slices-1 back to
            // inner 0 and outer slices.
            indices[idx++] = slices - 1;
            indices[idx++] = 2 * slices - 1;
            indices[idx++] = 0;

            indices[idx++] = 0;
            indices[idx++] = 2 * slices - 1;
            indices[idx++] = slices;

            renderContext.DrawTrianglesPlanar(points, indices, normal);
        }

        /// <summary>
        /// Delegates to BuildCylinderMesh with smooth nature and closed ends requested; the two
        /// counts it reports are not passed on.
        /// </summary>
        internal static void GenerateSolidMesh(double radius1, double radius2, double height, int slices, int stacks, out Point3D[] vertices, out IndexTriangle[] triangles, out Vector3D[] normals)
        {
            int count0, 
            count1;

            BuildCylinderMesh(devDept.Eyeshot.Entities.Mesh.natureType.Smooth, radius1, radius2, height, slices, true, out count0, out count1, out vertices, out triangles, out normals);
        }
        /// <summary>
        /// Produces a sphere mesh with rich smooth nature and normals always computed; texture
        /// coordinates are built only when textured is set.
        /// </summary>
        internal static void GenerateTexturedMesh(double radius, int slices, int stacks, bool textured, out Point3D[] vertices, out IndexTriangle[] triangles, out Vector3D[] normals, out System.Drawing.PointF[] texCoords)
        {
            GenerateParametricMesh(Mesh.natureType.RichSmooth, radius, slices, stacks, true, textured, out vertices, out triangles, out normals, out texCoords);
        }
        internal static void DrawTexturedTriangles(devDept.Graphics.RenderContextBase renderContext, Point3D[] vertices, IndexTriangle[] triangles, Vector3D[] normals, System.Drawing.PointF[] texCoords)
        {
            renderContext.DrawTriangles(vertices, normals, triangles, texCoords); return;
        }
        /// <summary>
        /// Turns each point into a curve parameter through ClosestPointTo, then splits the curve at
        /// the sorted parameters. On failure, pieces is an empty array and the result is false.
        /// </summary>
        internal static bool SplitCurveAtPoints(ICurve curve, IList<Point3D> points, out ICurve[] pieces)
        {
            #region Vars
            int i;
            List<ICurve> result = new List<ICurve>();
            List<double> parameters = new List<double>();
            #endregion

            for (i = 0; i < points.Count; i++)
            {
                Point3D pt = (Point3D)points[i];
                curve.ClosestPointTo(pt, out double t);
                // Contains compares doubles exactly, so only identical parameters are merged;
                // nearly equal ones both remain.
                if (!parameters.Contains(t)) parameters.Add(t);
            }
            // SplitCurveRecursive always splits at the largest parameter and passes the rest on,
            // so the list must be ascending.
            parameters.Sort();

            if (SplitCurveRecursive(curve, parameters, result))
            {
                pieces = result.ToArray();
                return true;
            }
            else
            {
                pieces = new ICurve[0];
                return false;
            }
        }
        /// <summary>
        /// Drops a parameter at either end of the domain, splits at the largest remaining one and
        /// recurses on the first piece with the smaller ones. Pieces are appended in ascending
        /// order: on domain [0,1] with 0.2, 0.5 and 0.8, the split at 0.8 recurses on [0,0.8],
        /// yielding [0,0.2], [0.2,0.5], [0.5,0.8] and [0.8,1]. It returns false when no interior
        /// parameter is left or SplitAt fails.
        /// </summary>
        internal static bool SplitCurveRecursive(ICurve curve, IEnumerable<double> parameters, List<ICurve> pieces)
        {
            #region Vars
            List<double> remaining = new List<double>(parameters);
            Interval domain;
            #endregion

            if (remaining.Count > 0)
            {
                double value = remaining[0];
                domain = curve.Domain;
                double bound = domain.Low;
                domain = curve.Domain;
                // A split at a domain end would produce an empty piece, so end parameters are
                // discarded using Utility.AreEqual with the domain length as its third argument.
                if (Utility.AreEqual(value, bound, domain.Length)) remaining.RemoveAt(0);
            }
            if (remaining.Count > 0)
            {
                double value = remaining[remaining.Count - 1];
                domain = curve.Domain;
                double bound = domain.High;
                domain = curve.Domain;
                if (Utility.AreEqual(value, bound, domain.Length)) remaining.RemoveAt(remaining.Count - 1);
            }

            ICurve first, second;
            if (remaining.Count > 0 && curve.SplitAt(remaining[remaining.Count - 1], out first, out second))
            {
                remaining.RemoveAt(remaining.Count - 1);

                if (remaining.Count > 0)
                {
                    // pieces.Add(second) is a separate statement and runs in every case. first is
                    // added whole only when it could not be split further.
                    if (!SplitCurveRecursive(first, remaining, pieces)) pieces.Add(first); pieces.Add(second);
                }
                else
                {
                    pieces.Add(first); pieces.Add(second);
                }
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Compares direction with the normal of the plane fitted to the triangles. The 1E-06
        /// threshold makes perpendicular or opposing directions return false.
        /// </summary>
        internal static bool IsFacingDirection(IList<IndexTriangle> triangles, IList<Point3D> vertices, Vector3D direction)
        {
            Plane plane = Utility.GetTrianglesPlane(triangles, vertices);
            return (Vector3D.Dot(direction, plane.AxisZ) > 1E-06);
        }
        /// <summary>
        /// Fits a plane to the triangles, turns it about its normal so its Y axis follows
        /// direction, and moves its origin onto point. It then checks whether the first count
        /// vertices, measured by distance from that Y axis, reach furthest on the negative X side.
        /// </summary>
        internal static bool IsExtremeOnNegativeSide(IList<IndexTriangle> triangles, IList<Point3D> vertices, int count, Vector3D direction, Point3D point, bool flag)
        {
            Plane plane = Utility.GetTrianglesPlane(triangles, vertices);
            Point3D center;
            double angle;

            int j;
            Point3D shift;
            Vector3D offset;
            Point2D extreme;
            Vector3D dir = (Vector3D)((Point2D)direction).Clone();
            double maxDist;
            Point2D projected;
            double dist;
            Point2D origin2D = plane.Project(Point3D.Origin);
            // This is the direction expressed in the plane's 2D coordinates, obtained as the
            // difference of the projections of the direction tip and the origin.
            Vector2D dir2D = Vector2D.Subtract(plane.Project((Point3D)dir), origin2D);
            dir2D.Normalize();
            // The turn is the direction's in-plane angle minus a quarter turn: (0,1) gives 0,
            // (1,0) gives -π/2, and (0,-1) gives 3π/2-π/2=π, because for negative y the angle is
            // measured as 2π minus acos.
            angle = Math.Acos(dir2D.X); if (dir2D.Y < 0) angle = 3 * Math.PI / 2 - angle; else angle -= Math.PI / 2; center = (Point3D)((Point2D)plane.Origin).Clone();
            plane.Translate(-((Point2D)center).X, -((Point2D)center).Y, -(center.Z)); plane.Rotate(angle, plane.AxisZ); plane.Translate(((Point2D)center).X, ((Point2D)center).Y, +(center.Z)); shift = point - center;
            offset = new Vector3D(((Point2D)shift).X, ((Point2D)shift).Y, shift.Z);
            // If the Y axis still points against the direction after the first turn, a further
            // half turn reverses it.
            if (Vector3D.Dot(plane.AxisY, (Vector3D)dir) < 0)
            {
                center = (Point3D)((Point2D)plane.Origin).Clone();
                plane.Translate(-((Point2D)center).X, -((Point2D)center).Y, -(center.Z)); plane.Rotate(Math.PI, plane.AxisZ); plane.Translate(((Point2D)center).X, ((Point2D)center).Y, +(center.Z));
            }
            // Since offset equals point minus the original plane origin, this places the plane's
            // origin on point.
            plane.Translate(((Point2D)offset).X, ((Point2D)offset).Y, (offset.Z));
            extreme = null; maxDist = 0;
            // Only the first count vertices are tested. Ties keep the earliest vertex because the
            // comparison is strict.
            for (j = 0; j < count; j++)
            {
                projected = plane.Project(vertices[j]);
                dist = Math.Abs(projected.X);
                if (dist > maxDist)
                {
                    extreme = projected;
                    maxDist = dist;
                }
            }
            // With count 0, or when every vertex lies on the Y axis, no extreme is found and the
            // answer is false.
            if (extreme == null) return false;
            return extreme.X < 0;
        }
        /// <summary>
        /// Finds the NURBS control point farthest from the line through origin along axis and
        /// builds a plane containing that line and the farthest direction. It returns true when the
        /// plane's Z axis is not positively aligned with normal, within 1E-06.
        /// </summary>
        internal static bool IsCurveBehindPlane(ICurve curve, Vector3D normal, Vector3D axis, Point3D origin)
        {
            #region vars
            int c;
            Point3D pt;
            Point4D[] controlPoints;
            Vector3D dist;
            Vector3D v = (Vector3D)((Point2D)axis).Clone(); v.Normalize();

            pt = new Point3D();
            double maxLength = double.MinValue;
            double w, length;
            Vector3D farthest = new Vector3D();
            Segment3D segment = new Segment3D(origin, origin + v);
            #endregion

            controlPoints = curve.GetNurbsForm().ControlPoints;
            for (c = 0; c < controlPoints.Length; c++)
            {
                //NURBS control points need to be divided by their weight.
                w = controlPoints[c].W;
                pt.X = controlPoints[c].X / w;
                pt.Y = controlPoints[c].Y / w;
                pt.Z = controlPoints[c].Z / w;


                // The distance vector runs from the point's projection on the origin to origin+v
                // segment out to the point itself.
                Point3D projected = pt.ProjectTo(segment);
                dist = Vector3D.Subtract(pt, projected);

                length = dist.Length;

                if (length > 0.0)
                {
                    dist.Normalize();

                    if (length > maxLength)
                    {
                        maxLength = length;
                        farthest = (Vector3D)((Point2D)dist).Clone();
                    }
                }
                else
                {
                    dist = new Vector3D();
                }
            }
            // If every control point has zero distance, the curve lies along the axis, no plane
            // through the axis is determined, and an exception is thrown.
            if (maxLength == double.MinValue) throw new EyeshotException(Strings.Exception_ComputePlaneFailed);

            Plane plane = new Plane(origin, farthest, v);
            return (Vector3D.Dot(plane.AxisZ, normal) < 1E-06);
        }
        internal static bool AreCountsConsistent(float[] values, byte[] flags)
        {
            // values is read as XYZ triples, and each triple needs one flag. For example, 9 values
            // need 3 flags, and with 10 values the leftover is ignored by integer division.
            int count = values.Length / 3;
            if (flags.Length != count) return false;
            else return true;
        }
        /// <summary>
        /// Creates a convex hull from the input points.
        /// </summary>
        /// <param name="points">Input points to create convex hull.</param>
        /// <param name="domainSize">Size of a domain of maximum and minimum point.</param>
        /// <param name="fixNormal">If set true, normals of the faces of the convex hull is corrected to the outside.</param>
        /// <returns>Mesh of the input points.</returns>
        public static Mesh ConvexHull(IList<Point3D> points, double domainSize = 0.0, bool fixNormal = true)
        {
            // A zero domainSize is replaced by the bounding-box diagonal; points spanning (0,0,0)
            // to (3,4,0) give 5, hence noise of up to 0.005.
            if (domainSize == 0.0)
            {
                Utility.ComputeBoundingBox(points, out var bbMin, out var bbMax);
                domainSize = new Size3D(bbMin, bbMax).Diagonal;
            }
            ConvexHull(points, domainSize, out var vertices, out var faces, fixNormal);
            var mesh = new Mesh(vertices, faces);
            return mesh;
        }

        /// <summary>
        /// Creates a convex hull from the input points.
        /// Requires external library: devDept.MIConvexHull.dll
        /// This method automatically adds noise to the input point to avoid degenerate faces.
        /// </summary>
        /// <param name="points">Input points to create convex hull.</param>
        /// <param name="domainSize">Size of a domain of maximum and minimum point.</param>
        /// <param name="iVertices">Out parameter for vertices of a convex hull.</param>
        /// <param name="iTriangles">Out parameter for triangles of a convex hull.</param>
        /// <param name="fixNormals">If set true, normals of the faces of the convex hull is corrected to the outside.</param>
        public static void ConvexHull(IList<Point3D> points, double domainSize, out Point3D[] iVertices, out IndexTriangle[] iTriangles, bool fixNormals = true)
        {
            #region vars
            // Perturbs every point slightly, builds the hull with MIConvexHull, and returns hull
            // vertices at their unperturbed positions, with triangles indexing those vertices.
            MIConvexHull.DefaultConvexFace<MIConvexHull.DefaultVertex> face;
            int c;
            int f;
            #endregion

            //Adding noise to avoid degenerate hell created from perfectly simmetrical cads
            List<MIConvexHull.DefaultVertex> v = new List<MIConvexHull.DefaultVertex>(points.Count);
            // The fixed seed makes the noise, and so the hull, the same on every run for the same
            // input.
            Random r = new Random(0);
            // Noise is added in the positive direction only, between 0 and 0.1% of domainSize per
            // coordinate.
            double noise = domainSize * 0.001;
            for (c = 0; c < points.Count; c++)
            {
                Point3D p = (Point3D)((Point2D)points[c]).Clone();
                // OriginaryVertex records the input index, so each hull vertex can be traced back
                // to the exact point the caller gave.
                MIConvexHull.DefaultVertex u = new MIConvexHull.DefaultVertex() { Position = new double[] { p.X += r.NextDouble() * noise, p.Y += r.NextDouble() * noise, p.Z += r.NextDouble() * noise }, OriginaryVertex = c };
                v.Add(u);
            }

            var hull = MIConvexHull.ConvexHull.Create(v);
            var vertices = hull.Points.ToArray();
            iVertices = new Point3D[hull.Points.Count()];
            for (f = 0; f < vertices.Length; f++)
            {
                MIConvexHull.DefaultVertex vertex = vertices[f];
                // The output uses the caller's points rather than the noisy positions the hull was
                // computed on.
                iVertices[f] = (Point3D)((Point2D)points[vertex.OriginaryVertex]).Clone();
            }

            var faces = hull.Faces.ToArray();
            iTriangles = new IndexTriangle[hull.Faces.Count()];
            for (c = 0; c < faces.Length; c++)
            {
                face = faces[c];

                // The library's face normal is compared with the normal implied by the winding of
                // the three vertices; when they do not agree, the last two indices are swapped to
                // reverse the winding.
                if (fixNormals)
                {
                    Plane plane = new Plane(iVertices[face.IndexVertices[0]], iVertices[face.IndexVertices[1]], iVertices[face.IndexVertices[2]]);
                    if (Vector3D.Dot(new Vector3D(face.Normal[0], face.Normal[1], face.Normal[2]), plane.AxisZ) > 0)
                        iTriangles[c] = new IndexTriangle(face.IndexVertices[0], face.IndexVertices[1], face.IndexVertices[2]);
                    else
                        iTriangles[c] = new IndexTriangle(face.IndexVertices[0], face.IndexVertices[2], face.IndexVertices[1]);
                }
                else
                {
                    iTriangles[c] = new IndexTriangle(face.IndexVertices[0], face.IndexVertices[1], face.IndexVertices[2]);
                }
            }
        }
        /// <summary>
        /// Creates a convex hull of the input 2D points.
        /// Sorted in the normal direction of the plane. (ccw: positive-z-direction, cw: negative-z-direction.)
        /// Requires external library: devDept.ConvexHull.dll
        /// </summary>
        public static LinearPath ConvexHull2D(IList<Point2D> points)
        {
            // Returns the ordered, closed hull as a polyline on the XY plane.
            var convexHull2D = ConvexHull2D(points, true);
            return new LinearPath(Plane.XY, convexHull2D);
        }
        /// <summary>
        /// Creates a convex hull of the input 2D points.
        /// Requires external library: devDept.ConvexHull.dll
        /// </summary>
        public static Point2D[] ConvexHull2D(IList<Point2D> points, bool sorted)
        {
            #region vars
            int c;
            MIConvexHull.ConvexHull<MIConvexHull.DefaultVertex, MIConvexHull.DefaultConvexFace<MIConvexHull.DefaultVertex>> hull;
            int f;
            List<Point2D> sortedPoints;
            MIConvexHull.DefaultConvexFace<MIConvexHull.DefaultVertex> face;
            MIConvexHull.DefaultConvexFace<MIConvexHull.DefaultVertex> firstFace;
            #endregion
            List<MIConvexHull.DefaultVertex> input = new List<MIConvexHull.DefaultVertex>(points.Count);
            // Only X and Y go into the hull, and OriginaryVertex keeps the input index for mapping
            // results back.
            for (c = 0; c < points.Count; c++) input.Add(new MIConvexHull.DefaultVertex() { Position = new double[] { points[c].X, points[c].Y }, OriginaryVertex = c });
            hull = MIConvexHull.ConvexHull.Create(input);
            var hullVertices = hull.Points.ToArray();
            List<Point2D> result = new List<Point2D>(hull.Points.Count());
            for (f = 0; f < hullVertices.Length; f++)
            {
                MIConvexHull.DefaultVertex vertex = hullVertices[f];
                result.Add(points[vertex.OriginaryVertex]);
            }
            // In 2D each hull face is an edge. The walk starts from the first face and follows
            // Adjacency[0] around until it returns, taking vertex 0 of each face, which lists
            // every hull point in boundary order.
            if (sorted)
            {
                firstFace = hull.Faces.ElementAt(0);
                sortedPoints = new List<Point2D>();
                MIConvexHull.DefaultVertex vertex0 = firstFace.Vertices[0];
                sortedPoints.Add(points[vertex0.OriginaryVertex]);
                for (face = firstFace.Adjacency[0]; face != firstFace; face = face.Adjacency[0])
                {
                    MIConvexHull.DefaultVertex vertex = face.Vertices[0];
                    sortedPoints.Add(points[vertex.OriginaryVertex]);
                }
                // The starting vertex is added again so the returned loop is closed, with the
                // first and last points equal.
                MIConvexHull.DefaultVertex vertex1 = hull.Faces.ElementAt(0).Vertices[0];
                sortedPoints.Add(points[vertex1.OriginaryVertex]);
                return sortedPoints.ToArray();
            }
            else
            {
                return result.ToArray();
            }
        }
        internal static bool IsHigherOrderSurface(Surface surface) { return surface.iit > 1 || surface.q > 1; }
        /// <summary>
        /// Gets if the input curve is line or curve.
        /// </summary>
        public static bool IsLine(ICurve itfCurve)
        {
            // Any other ICurve, including null, gives false.
            if (itfCurve is Line) return true;
            else if (itfCurve is Curve && ((Curve)itfCurve).IsLine) return true;
            return false;
        }
        /// <summary>
        /// Tries up to three orientations of a copy of the surface, rotated by a quarter turn about
        /// the original axis and centre each time. For each orientation it tests every individual
        /// curve against the seam plane with ikm, and stops as soon as one returns true. An
        /// orientation that no curve hits is accepted, except the first. This means an accepted
        /// surface is turned by a quarter or a half turn, and ref surface is replaced only then.
        /// </summary>
        internal static bool FindSeamRotation(ref RevolvedSurface surface, IList<ICurve> curves)
        {
            #region vars
            int attempt;
            RevolvedSurface rotated = (RevolvedSurface)surface.Clone();
            bool found;
            #endregion

            for (attempt = 0; attempt < 3; attempt++)
            {
                found = false;
                foreach (ICurve curve in curves)
                {
                    foreach (ICurve curve1 in curve.GetIndividualCurves())
                    {
                        // When ikm returns false with first false and second true, the whole
                        // search stops and returns false.
                        if (RevolvedSurface.ikm(curve1, rotated.SeamPlane, out bool first, out bool second))
                        {
                            found = true;
                            break;
                        }
                        else if (!first & second)
                        {
                            return false;
                        }
                    }
                    if (found) break;
                }
                // Attempt 0 is never accepted, even when it has no hit, so the unrotated surface
                // is not returned.
                if (!found && attempt > 0)
                {
                    surface = rotated;
                    return true;
                }
                // The rotation is applied after each attempt, so attempts 1 and 2 test quarter and
                // half turns.
                rotated.Rotate(Math.PI / 2, surface.Axis, surface.Center);
            }
            return false;
        }
        /// <summary>
        /// Converts millimetres per graphics unit into model units per graphics unit; for example,
        /// Point with centimetres gives (25.4/72)/10, about 0.0353.
        /// </summary>
        internal static double GetUnitsPerGraphicsUnit(System.Drawing.GraphicsUnit unit, linearUnitsType units) { return ConvertFromGraphicsUnit(unit) / UtilityEx.GetUnitsToMmFactor(units); }
        /// <summary>
        /// Millimetres and any unlisted unit give a factor of 1.
        /// </summary>
        public static double GetUnitsToMmFactor(linearUnitsType units)
        {
            double toMm = 1;
            switch (units)
            {
                case linearUnitsType.centimeters: toMm = 10; break;
                case linearUnitsType.meters: toMm = 1000; break;
                case linearUnitsType.kilometers: toMm = 1000000; break;
                case linearUnitsType.inches: toMm = 25.4; break;
                case linearUnitsType.feet: toMm = 304.8; break;
                case linearUnitsType.miles: toMm = 1609.344 * 1000.0; break;
            }
            return toMm;
        }
        /// <summary>
        /// Returns millimetres per graphics unit as 25.4 divided by units per inch. Display gives
        /// 0.254, Document 0.0847, Point 0.353 and Millimeter 1, while every other unit falls
        /// through with f=1 and is treated as an inch.
        /// </summary>
        static float ConvertFromGraphicsUnit(System.Drawing.GraphicsUnit unit)
        {
            float f = 1f;
            switch (unit)
            {
                case System.Drawing.GraphicsUnit.Display: f = 100; break;
                case System.Drawing.GraphicsUnit.Document: f = 300; break;
                case System.Drawing.GraphicsUnit.Point: f = 72; break;
                case System.Drawing.GraphicsUnit.Millimeter: f = 25.4f; break;
                default: break;
            }
            return (float)(25.4 / f);
        }
        /// <summary>
		/// Triangulates a polygonal area. Creates a Mesh.
        /// <para>Closed loops must contain an additional glue vertex.</para>
        /// Requires external library: devDept.Triangle.dll
		/// </summary>
        /// <param name="outerLoop">Loop representing the external edge of the polygonal area. Last point must be identical to first.</param>
        /// <param name="innerLoops">One or more loops representing holes in the polygonal area. Leave null to ignore. Last point must be identical to first.</param>
        /// <param name="points">Array of points to force in triangulation. Leave null to ignore.</param>
        /// <param name="segments">Array of segments. Initial point of each segment defines the beginning of the segment; end point defines the end of the segment. Leave null to ignore.</param>
        /// <returns>A mesh representing the polygonal area. Returns null in case of failure.</returns>
        public static Mesh Triangulate(IList<Point3D> outerLoop, IList<IList<Point3D>> innerLoops, IList<Point3D> points, IList<Point3D> segments)
        {
            #region vars
            int idx, k, pointIdx;
            TriangleNet.Geometry.Polygon polygon;
            Point3D segPoint;
            #endregion
            
            // A closed loop repeats its first point, so at least 4 points are needed for a
            // triangle.
            if (outerLoop == null)
            {
                throw new ArgumentException(Utility.Strings.Exception_NullOrInvalidArgument, "outerLoop");
            }
            else if (outerLoop.Count < 4)
            {
                throw new ArgumentException(Utility.Strings.Exception_ParameterHasToContainAtLeastNPoints, "outerLoop");
            }

            polygon = new TriangleNet.Geometry.Polygon();

            // The repeated closing point is left out of the contour, so each loop contributes
            // Count-1 vertices.
            int numPoints = outerLoop.Count - 1;
            TriangleNet.Geometry.Vertex[] numHoles = new TriangleNet.Geometry.Vertex[numPoints];
            int numPoints2D;

            for (idx = 0; idx < numPoints; idx++)
            {
                Point3D pt = (Point3D)outerLoop[idx];
                // MeshVertex3D keeps Z, which lets the result below come back as 3D points.
                numHoles[idx] = new MeshVertex3D(pt.X, pt.Y, pt.Z);
            }

            numPoints2D = 0;
            // numPoints2D is the contour index: 0 for the outer loop and 1, 2 and so on for each
            // hole. The third argument marks holes.
            polygon.AddContour(numHoles, numPoints2D, false, Utility.IsPolygonConvex<Point3D>(outerLoop));

            if (innerLoops != null)
            {
                foreach (IList<Point3D> innerLoop in innerLoops)
                {
                    numPoints = innerLoop.Count - 1;
                    numHoles = new TriangleNet.Geometry.Vertex[numPoints];
                    for (k = 0; k < numPoints; k++)
                    {
                        Point3D pt = (Point3D)innerLoop[k];
                        numHoles[k] = new MeshVertex3D(pt.X, pt.Y, pt.Z);
                    }
                    numPoints2D++;
                    polygon.AddContour(numHoles, numPoints2D, true, Utility.IsPolygonConvex<Point3D>(innerLoop));
                }
            }

            if (points != null)
            {
                for (pointIdx = 0; pointIdx < points.Count; pointIdx++)
                {
                    Point3D pt = (Point3D)points[pointIdx];
                    // Free points are added as vertices with no connecting segments.
                    polygon.Points.Add(new MeshVertex3D(pt.X, pt.Y, pt.Z));
                }
            }

            if (segments != null)
            {
                // segments is a chained polyline: each point after the first gets an edge from the
                // previous one. With 5 points already present, three segment points become indices
                // 5, 6 and 7, with edges 5-6 and 6-7.
                int prevIndex = polygon.Points.Count;
                segPoint = segments[0];
                polygon.Points.Add(new MeshVertex3D(segPoint.X, segPoint.Y, segPoint.Z));

                for (int i = 1; i < segments.Count; i++)
                {
                    int curIndex = polygon.Points.Count;
                    segPoint = segments[i];
                    polygon.Points.Add(new MeshVertex3D(segPoint.X, segPoint.Y, segPoint.Z));

                    polygon.Segments.Add(new TriangleNet.Geometry.Edge(prevIndex, curIndex));
                    prevIndex = curIndex;
                }
            }

            Point2D[] triVertices;
            IndexTriangle[] iTriangles;
            TriangleNet.Meshing.IMesh triNetMesh;

            if (TryTriangulatePolygon(out triVertices, out iTriangles, polygon, out triNetMesh))
            {
                Point3D[] vertices3D = new Point3D[triVertices.Length];

                // Only the first returned vertex is checked. If it is a Point3D, every vertex is
                // cast; otherwise all vertices get Z=0.
                if ((triVertices[0]) is Point3D)
                {
                    for (int i = 0; i < triVertices.Length; i++)
                        vertices3D[i] = (Point3D)triVertices[i];
                }
                else
                {
                    for (idx = 0; idx < triVertices.Length; idx++)
                        vertices3D[idx] = new Point3D(triVertices[idx].X, triVertices[idx].Y);
                }

                Mesh mesh = new Mesh(vertices3D, iTriangles);
                return mesh;
            }
            // A failed triangulation gives null rather than an exception.
            return null;
        }
        /// <summary>
		/// Triangulates a polygonal area. Creates a Mesh.
        /// <para>Closed loops must contain an additional glue vertex.</para>
        /// Requires external library: devDept.Triangle.dll
		/// </summary>
        /// <param name="outerLoop">Loop representing the external edge of the polygonal area. Last point must be identical to first.</param>
        /// <param name="innerLoops">One or more loops representing holes in the polygonal area. Leave null to ignore. Last point must be identical to first.</param>
        /// <param name="checkDir">If True polygons are checked for proper orientation (counterclockwise for outerLoop, clockwise for innerLoops). Orientation is corrected if needed.</param>
        /// <param name="vertices">Output vertices of triangulation.</param>
        /// <param name="triangles">Output triangles of this triangulation.</param>
        /// <returns>Returns True if triangulation succeeded.</returns>
        public static bool Triangulate(IList<Point2D> outerLoop, IList<IList<Point2D>> innerLoops, bool checkDir, out Point2D[] vertices, out IndexTriangle[] triangles)
        {
            #region vars
            int idx, k;
            TriangleNet.Geometry.Vertex[] contour;
            TriangleNet.Geometry.Polygon polygon;
            #endregion
            
            // The same 4-point minimum applies because the loop is closed by a repeated point.
            if (outerLoop == null)
            {
                throw new ArgumentException(Utility.Strings.Exception_NullOrInvalidArgument, "outerLoop");
            }
            else if (outerLoop.Count < 4)
            {
                throw new ArgumentException(Utility.Strings.Exception_ParameterHasToContainAtLeastNPoints, "outerLoop");
            }

            // Orientation is corrected before the contours are copied, so the polygon receives the
            // corrected loops.
            if (checkDir) CheckDir(outerLoop, innerLoops);

            polygon = new TriangleNet.Geometry.Polygon();

            int numPoints = outerLoop.Count - 1;
            contour = new TriangleNet.Geometry.Vertex[numPoints];

            int contourIndex;

            for (idx = 0; idx < numPoints; idx++)
            {
                Point2D pt = outerLoop[idx];
                contour[idx] = new TriangleNet.Geometry.Vertex(pt.X, pt.Y);
            }

            contourIndex = 0;
            // The outer contour takes index 0 and is not a hole; each inner loop below takes the
            // next index and is a hole.
            polygon.AddContour(contour, contourIndex, false, Utility.IsPolygonConvex<Point2D>(outerLoop));

            if (innerLoops != null)
            {
                foreach (IList<Point2D> innerLoop in innerLoops)
                {
                    numPoints = innerLoop.Count - 1;
                    contour = new TriangleNet.Geometry.Vertex[numPoints];
                    for (k = 0; k < numPoints; k++)
                    {
                        Point2D pt = innerLoop[k];
                        contour[k] = new TriangleNet.Geometry.Vertex(pt.X, pt.Y);
                    }
                    contourIndex++;
                    polygon.AddContour(contour, contourIndex, true, Utility.IsPolygonConvex<Point2D>(innerLoop));
                }
            }

            TriangleNet.Meshing.IMesh triNetMesh;
            // The TriangleNet mesh is produced but only vertices and triangles are passed back to
            // the caller.
            return TryTriangulatePolygon(out vertices, out triangles, polygon, out triNetMesh);
        }
    }
}
