/*
 * Builds solid primitives (cylinder, cone, sphere, torus) and extruded or revolved solids by
 * assembling boundary-representation arrays: vertices, edges that pair a curve with vertex
 * indices, and faces that bind a surface to loops of oriented edges referring to edges by array
 * index. Most factories fill these arrays by hand and pass them with the tolerance to the Solid3D
 * constructor. The hollow or oblique cone overload instead goes through planar region surfaces and
 * Ruled, or BuildRuledTopology for a pointed apex. Extrusion and revolution explode profile
 * curves, build side faces per loop with running vertex and edge offsets so indices stay valid
 * across loops, then add planar caps where needed.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
    /// <summary>Entity to create and sculpt 3D solid modeling objects.</summary>
    public partial class Solid3D : Entity, IFace, IFaceHost, IFaceSelectable
    {
        /// <summary>Create a 3D cylinder.</summary>
        /// <param name="radius">Radius of the Cylinder.</param>
        /// <param name="height">Height of the Cylinder.</param>
        /// <param name="tolerance">Small value defining the tolerance of this solid (0.001).</param>
        public static Solid3D CreateCylinder(double radius, double height, double tolerance = 0.001)
        {
            // Both vertices sit on the seam at angle zero: v[0] at (radius,0,0) on the bottom
            // circle and v[1] at (radius,0,height) on the top, which is where each full circle
            // starts and ends.
            Point3D[] v = new Point3D[2] { new Vertex(radius, 0, 0), new Vertex(radius, 0, height) };

            Circle bot = new Circle(Plane.XY, radius);
            Circle top = new Circle(Plane.XY, radius);
            top.Translate(0, 0, height);
            // The seam line gets clones of the vertex points, so the edge curve and the vertex
            // array do not hold the same Point3D instances.
            Line lateral = new Line((Point3D)v[0].Clone(), (Point3D)v[1].Clone());

            // The integers are indices into v: each closed circle starts and ends on its one seam
            // vertex (0,0 and 1,1), and the seam line runs from vertex 0 to vertex 1.
            Edge[] E = new Edge[3]
            { 
                new Edge(bot,0,0),
                new Edge(top,1,1),
                new Edge(lateral,0,1)
            };

            // OrientedEdge pairs an index into E with a direction flag; the bottom loop runs
            // circle 0 reversed and the top loop runs circle 1 forward.
            OrientedEdge[] bottom = new OrientedEdge[1]{ new OrientedEdge(0,false) };
            OrientedEdge[] top2 = new OrientedEdge[1]{ new OrientedEdge(1,true) };

            // The lateral loop walks the cylinder as a rectangle cut open at the seam: bottom
            // circle forward, up the seam, top circle backward, down the seam, so edge 2 is used
            // twice in opposite directions.
            OrientedEdge[] lat = new OrientedEdge[4]
            {
                new OrientedEdge(0,true),
                new OrientedEdge(2,true),
                new OrientedEdge(1,false),
                new OrientedEdge(2,false)
            };

            // The bottom plane is built with the same +Z axis as the top one, but its face below
            // is created with sense false, unlike the other two faces.
            PlanarSurf bottomFace = new PlanarSurf(v[0], Vector3D.AxisZ, Vector3D.AxisX, 2);
            CylindricalSurf lateralFace = new CylindricalSurf(Point3D.Origin, Vector3D.AxisZ, Vector3D.AxisX, radius, 1);
            PlanarSurf topFace = new PlanarSurf(v[1], Vector3D.AxisZ, Vector3D.AxisX, 0);

            Face[] F = new Face[3]
            {
                new Face(bottomFace, new Loop(bottom), false),
                new Face(lateralFace, new Loop(lat)),
                new Face(topFace, new Loop(top2))
            };

            return new Solid3D(v, E, F, null, false, tolerance);
        }

        /// <summary>Create a 3D truncated cone with top radius = 0.</summary>
        /// <param name="baseRadius">Radius at the bottom.</param>
        /// <param name="height">Height of the Cone.</param>
        public static Solid3D CreateCone(double baseRadius, double height)
        {
            return CreateCone(baseRadius, 0, height);
        }

        /// <summary>Create a 3D cone.</summary>
        /// <param name="baseRadius">Radius at the bottom.</param>
        /// <param name="topRadius">Radius at the top.</param>
        /// <param name="height">Height of the Cone.</param>
        /// <param name="tolerance">Small value defining the tolerance of this solid (0.001).</param>
        public static Solid3D CreateCone(double baseRadius, double topRadius, double height, double tolerance = 0.001)
        {
            // A height below 1e-9 is rejected here before it is used as a divisor in the
            // half-angle formula.
            if (baseRadius < 1e-09 || height < 1e-09)
                throw new EyeshotException(MessageCatalog.GetString(-510412132));

            // When topRadius is 0, v[1] lands on the axis at (0,0,height) and becomes the apex.
            Point3D[] v = new Point3D[2] { new Vertex(baseRadius, 0, 0), new Vertex(topRadius, 0, height) };
            // These empty arrays are replaced in both branches below.
            Edge[] E = new Edge[0];
            Face[] F = new Face[0];
            // Half angle traced: baseRadius 2, topRadius 1, height 1 gives -atan(1) = -π/4; equal
            // radii give 0, and a cone that narrows upward always yields a negative angle.
            double halfAngle = -Math.Atan((baseRadius - topRadius) / height);
            Line lat = new Line((Point3D)v[0].Clone(), (Point3D)v[1].Clone());
            Circle baseCircle = new Circle(Plane.XY, baseRadius);
            OrientedEdge[] base1 = new OrientedEdge[1]{ new OrientedEdge(0, false) };
            AnalyticSurf s2 = new ConicalSurf(Point3D.Origin, Vector3D.AxisZ, Vector3D.AxisX, baseRadius, halfAngle, 0);
            AnalyticSurf s3 = new PlanarSurf(Point3D.Origin, Vector3D.AxisZ, Vector3D.AxisX, 1);

            // Any topRadius not above zero, including a negative one, takes the apex branch with
            // two edges and two faces.
            if (topRadius > 0)
            {
                E = new Edge[3];
                F = new Face[3];
                Circle circle1 = new Circle(Plane.XY, topRadius);
                circle1.Translate(0, 0, height);

                E[0] = new Edge(baseCircle, 0, 0);
                E[1] = new Edge(circle1, 1, 1);
                E[2] = new Edge(lat, 0, 1);

                OrientedEdge[] top = new OrientedEdge[1] { new OrientedEdge(1, true) };
                // Same seam-rectangle loop as the cylinder side: base circle forward, seam up, top
                // circle backward, seam down.
                OrientedEdge[] lateral = new OrientedEdge[4]
                {
                    new OrientedEdge(0, true),
                    new OrientedEdge(2, true),
                    new OrientedEdge(1, false),
                    new OrientedEdge(2, false)
                };

                AnalyticSurf s1 = new PlanarSurf(new Point3D(0, 0, height), Vector3D.AxisZ, Vector3D.AxisX, 2);
                F[0] = new Face(s3, new Loop(base1), false);
                F[1] = new Face(s2, new Loop(lateral));
                F[2] = new Face(s1, new Loop(top));
            }
            else
            {
                E = new Edge[2];
                F = new Face[2];

                E[0] = new Edge(baseCircle, 0, 0);
                E[1] = new Edge(lat, 0, 1);

                // With an apex there is no top circle, so the side loop is seam down, base circle
                // forward, seam back up, closing at the apex vertex.
                OrientedEdge[] lateral = new OrientedEdge[3] { new OrientedEdge(1, false), new OrientedEdge(0, true), new OrientedEdge(1, true) };
                F[0] = new Face(s3, new Loop(base1), false);
                F[1] = new Face(s2, new Loop(lateral));
            }

            return new Solid3D(v, E, F, null, false, tolerance);
        }

        /// <summary>Create a 3D truncated cone.</summary>
        /// <param name="baseRadius">Radius at the bottom.</param>
        /// <param name="baseInnerRadius">Inner radius at the bottom.</param>
        /// <param name="topRadius">Radius at the top.</param>
        /// <param name="topInnerRadius">Inner radius at the top.</param>
        /// <param name="height">Height of the Cone.</param>
        /// <param name="distance">Distance of top from cone axis.</param>
        /// <param name="tolerance">Small value defining the tolerance of this solid (0.001).</param>
        public static Solid3D CreateCone(double baseRadius, double baseInnerRadius, double topRadius, double topInnerRadius, double height, double distance = 0, double tolerance = 0.001)
        {
            // Same size check as the other cone overload; the remaining rules for inner radii
            // follow.
            if (baseRadius < 1e-09 || height < 1e-09)
                throw new EyeshotException(MessageCatalog.GetString(-510412132));

            double thicknessBase = baseRadius - baseInnerRadius;

            // Rejected: an inner radius larger than its outer one; for a nonzero topRadius, a hole
            // at only one end (exactly one of the two inner radii is 0); a base wall thinner than
            // 1e-9. For example base 5 inner 2 with top 3 inner 0 throws.
            if (topRadius < topInnerRadius ||
                baseRadius < baseInnerRadius ||
                (topRadius != 0 && (baseInnerRadius == 0) != (topInnerRadius == 0)) ||
                thicknessBase < 1e-09)
                throw new EyeshotException(MessageCatalog.GetString(-510412043));

            // With a real top circle, both ends become planar region surfaces and the solid
            // between them comes from Ruled; distance shifts the top along X, giving an oblique
            // cone.
            if (topRadius > 0)
            {
                Circle baseCircle = new Circle(Plane.XY, baseRadius);
                Circle topCircle = new Circle(Plane.XY, topRadius);
                topCircle.Translate(distance, 0, height);

                Surface surfB, surfT;
                // The base thickness equals baseRadius exactly only when baseInnerRadius is 0, so
                // this branch means the cone has a hole; e.g. base 5 inner 0 gives thickness 5 and
                // takes the solid branch.
                if (thicknessBase != baseRadius)
                {
                    Circle baseInnerCircle = new Circle(Plane.XY, baseInnerRadius);
                    Circle topInnerCircle = new Circle(Plane.XY, topInnerRadius);
                    topInnerCircle.Translate(distance, 0, height);

                    surfB = new Region(new List<ICurve>() { baseCircle, baseInnerCircle}).ConvertToSurface();
                    surfT = new Region(new List<ICurve>() { topCircle, topInnerCircle }).ConvertToSurface();
                }
                else
                {
                    surfB = new Region(baseCircle).ConvertToSurface();
                    surfT = new Region(topCircle).ConvertToSurface();
                }

                // The two cap surfaces are handed to Ruled with the same tolerance to build the
                // walls between them.
                return Ruled(surfB, surfT, tolerance);
            }
            else
            {
                // Create cone base path
                Circle circle0 = new Circle(Plane.XY, baseRadius);
                // The apex, shifted by distance along X for an oblique cone.
                Point3D top = new Point3D(distance, 0, height);
                Point3D[] vertices;
                List<Edge> edges;
                List<Face> faces;
                Loop[] baseLoops, topLoops;

                if (thicknessBase == baseRadius) // Cone without hole
                {
                    // Arguments are the outer base curves, arrays of base hole curves, outer top
                    // curves, and arrays of top hole curves; here there are no holes and the top
                    // degenerates to a Point at the apex.
                    BuildRuledTopology(new ICurve[] { circle0 },
                                       new ICurve[0][],
                                       new ICurve[] { new Point(top) },
                                       new ICurve[0][],
                                       out vertices, out edges, out faces, out baseLoops, out topLoops,
                                       new Dictionary<int, int>());

                    AnalyticSurf baseSurf = new Region(circle0).ConvertToSurface().ToAnalyticSurf();
                    // Index is set to faces.Count before the Add, so it equals the face's position
                    // in the list after the side faces from BuildRuledTopology.
                    baseSurf.Index = faces.Count;
                    faces.Add(new Face(baseSurf, baseLoops, false));
                    return new Solid3D(vertices, edges.ToArray(), faces.ToArray(), null, false, tolerance);
                }
                else // Cone with hole
                {
                    Circle innerCircle = new Circle(Plane.XY, baseInnerRadius);

                    // Compute first boundary point
                    Vector3D ve = new Vector3D(circle0.Center, top);
                    ve.Normalize();
                    // firstPointC is the point thicknessBase back from the apex along ve (the Y
                    // term is zero because both ends lie at y = 0); e.g. distance 0, height 10,
                    // thickness 2 gives (0,0,8). The hole loop narrows to this point, keeping the
                    // inner cavity below the apex.
                    Point3D firstPointC = new Point3D(distance - ve.X * thicknessBase, 0, height - ve.Z * thicknessBase);

                    BuildRuledTopology(new ICurve[] { circle0 },
                                       new ICurve[][] { new ICurve[] { innerCircle } },
                                       new ICurve[] { new Point(top) },
                                       new ICurve[][] { new ICurve[] { new Point(firstPointC) } },
                                       out vertices, out edges, out faces, out baseLoops, out topLoops,
                                       new Dictionary<int, int>());

                    // A region built from the outer and inner circles gives an annular base face
                    // bounded by both base loops.
                    AnalyticSurf baseSurf = new Region(new List<ICurve>() { circle0, innerCircle }).ConvertToSurface().ToAnalyticSurf();
                    baseSurf.Index = faces.Count;
                    faces.Add(new Face(baseSurf, baseLoops, false));
                    return new Solid3D(vertices, edges.ToArray(), faces.ToArray(), null, false, tolerance);
                }
            }
        }

        /// <summary>Create a 3D sphere.</summary>
        /// <param name="radius">Radius of the Sphere.</param>
        /// <param name="tolerance">Small value defining the tolerance of this solid (0.001).</param>
        public static Solid3D CreateSphere(double radius, double tolerance = 0.001)
        {
            if (radius < 1e-09)
                throw new EyeshotException(MessageCatalog.GetString(-510412132));

            // The two poles on the Z axis are the ends of the meridian seam.
            Point3D[] v = new Point3D[2]
            { 
                new Vertex(0, 0, -radius),
                new Vertex(0, 0, radius)
            };

            // The arc plane has X and Z as its axes, so 270° maps to (0,0,-radius), 360° to
            // (radius,0,0) and 450° to (0,0,radius): a half circle from v[0] through +X to v[1].
            Arc semiCircle = new Arc(new Plane(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisZ), Point3D.Origin, radius, Utility.DegToRad(270), Utility.DegToRad(450));
            Edge[] edge = new Edge[1] { new Edge(semiCircle, 0, 1) };
            // The loop runs the single meridian up and back down, so one face covers the whole
            // sphere cut open along that seam.
            OrientedEdge[] oe = new OrientedEdge[2] { new OrientedEdge(0, true), new OrientedEdge(0, false) };
            AnalyticSurf s = new SphericalSurf(Point3D.Origin, Vector3D.AxisZ, Vector3D.AxisX, radius, 0);
            Face face = new Face(s, new Loop(oe));
            Face[] f = new Face[1] { face };

            return new Solid3D(v, edge, f, null, false, tolerance);
        }

        /// <summary>Create a 3D torus.</summary>
        /// <param name="majorRadius">Ring radius.</param>
        /// <param name="minorRadius">Base radius.</param>
        /// <param name="tolerance">Small value defining the tolerance of this solid (0.001).</param>
        public static Solid3D CreateTorus(double majorRadius, double minorRadius, double tolerance = 0.001)
        {
            if (majorRadius < 1e-09 || minorRadius < 1e-09)
                throw new EyeshotException(MessageCatalog.GetString(-510412132));

            // The only vertex is the outer equator point (majorRadius+minorRadius,0,0), where both
            // seam circles start.
            Point3D[] v = new Point3D[1]
            { 
                new Vertex(majorRadius + minorRadius, 0, 0)
            };

            Circle starterCircle = new Circle(Plane.XY, majorRadius + minorRadius);
            // The tube circle lies in the XZ plane centred at (majorRadius,0,0); at angle zero it
            // passes through the single vertex, as the outer XY circle does.
            Circle guideCircle = new Circle(new Plane(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisZ), new Point3D(majorRadius, 0, 0), minorRadius);

            Edge[] edges = new Edge[2]
            {
                new Edge(starterCircle, 0, 0),
                new Edge(guideCircle, 0, 0)
            };

            // The same seam-rectangle pattern as the cylinder side, with each of the two circles
            // used once in each direction, so one face bounds the whole torus.
            OrientedEdge[] oe = new OrientedEdge[4]
            {
                new OrientedEdge(0, true),
                new OrientedEdge(1, true),
                new OrientedEdge(0, false),
                new OrientedEdge(1, false)
            };

            AnalyticSurf s = new ToroidalSurf(Point3D.Origin, Vector3D.AxisZ, Vector3D.AxisX, majorRadius, minorRadius, 0);
            Face face = new Face(s, new Loop(oe));
            Face[] f = new Face[1] { face };

            return new Solid3D(v, edges, f,null, false, tolerance);
        }

        #region Extrusion

        internal static Solid3D ExtrudeRegion(Region region, Vector3D direction, bool sense, bool flat, double tolerance)
        {
            ICurve contour;
            IList<ICurve> holes;
            // The region is split into its outer contour and hole curves, then extruded with flat
            // set to true so planar caps are added.
            region.SplitContours(out contour, out holes);
            return ExtrudeCurves(contour, holes, direction, sense, true, tolerance);
        }

        internal static Solid3D ExtrudeCurves(ICurve contour, IList<ICurve> holes, Vector3D direction, bool sense, bool flat, double tolerance)
        {
            // Curves are cloned so building the topology never changes the caller's entities;
            // index 0 is always the outer contour.
            List<ICurve> curves = new List<ICurve> { (ICurve)((Entity)contour).Clone() };
            if (holes != null)
            {
                for (int j = 0; j < holes.Count; j++) { curves.Add((ICurve)((Entity)holes[j]).Clone()); }
            }
            // count only sizes the initial list capacities, from the outer contour's individual
            // curves plus one when not flat.
            int count = curves[0].GetIndividualCurves().Length + (flat ? 0 : 1);
            List<Point3D> vertices = new List<Point3D>(count * 2);
            List<Edge> edges = new List<Edge>(count * 3);
            List<Face> faces = new List<Face>(count);
            Loop[] bottomLoops = new Loop[curves.Count];
            Loop[] topLoops = new Loop[curves.Count];
            Point3D[] loopVertices; Edge[] loopEdges; Face[] loopFaces;
            int i;
            // The outer contour starts at vertex and edge offset 0; each hole below is passed the
            // current counts so its indices continue after the earlier loops. The out loops per
            // curve are kept for the caps.
            BuildExtrudedTopology(curves[0], direction, 0, 0, sense, out loopVertices, out loopEdges, out loopFaces, out bottomLoops[0], out topLoops[0]);
            vertices.AddRange(loopVertices);
            edges.AddRange(loopEdges);
            faces.AddRange(loopFaces);
            for (i = 1; i < curves.Count; i++)
            {
                BuildExtrudedTopology(curves[i], direction, vertices.Count, edges.Count, sense, out loopVertices, out loopEdges, out loopFaces, out bottomLoops[i], out topLoops[i]);
                vertices.AddRange(loopVertices);
                edges.AddRange(loopEdges);
                faces.AddRange(loopFaces);
            }
            if (flat)
            {
                // Planar tolerance scales with the contour size: a box diagonal of 100 with
                // tolerance 0.001 gives 0.1.
                double planarTolerance = Surface.GetCurvesBoxSize(new ICurve[] { curves[0] }).Diagonal * tolerance;
                Plane plane;
                curves[0].IsPlanar(planarTolerance, out plane);
                // The top cap origin is the first vertex moved by the extrusion vector; both caps
                // take their axes from the contour's plane.
                Point3D topOrigin = (Point3D)vertices[0].Clone();
                topOrigin.TransformBy(new Translation(direction));
                PlanarSurf bottomSurf = new PlanarSurf((Point3D)vertices[0].Clone(), (Vector3D)plane.AxisZ.Clone(), (Vector3D)plane.AxisX.Clone(), 0);
                PlanarSurf topSurf = new PlanarSurf(topOrigin, (Vector3D)plane.AxisZ.Clone(), (Vector3D)plane.AxisX.Clone(), 0);
                // The caps get opposite senses, so with the same plane normal they face away from
                // each other.
                faces.Add(new Face(bottomSurf, bottomLoops, sense));
                faces.Add(new Face(topSurf, topLoops, !sense));
            }
            return new Solid3D(vertices.ToArray(), edges.ToArray(), faces.ToArray(), null, false, tolerance);
        }

        internal static Solid3D RevolveRegion(Region region, double startAngle, double angle, Vector3D axis, Point3D center, double tolerance)
        {
            int i;
            IList<ICurve> holes = null;
            // Contour and holes are cloned so the reversals below leave the region untouched.
            ICurve contour = (ICurve)((Entity)region.ContourList[0]).Clone();
            if (region.ContourList.Count > 1)
            {
                holes = new List<ICurve>();
                for (i = 1; i < region.ContourList.Count; i++) { holes.Add((ICurve)((Entity)region.ContourList[i]).Clone()); }
            }
            Vector3D revolveAxis = (Vector3D)axis.Clone();
            // The axis is flipped for a negative angle so the side test below uses the actual
            // sweep direction.
            if (angle < 0) { revolveAxis.Negate(); }
            // When this test reports the contour behind the plane, the contour and every hole are
            // reversed together so the loops keep a consistent orientation.
            if (UtilityEx.IsCurveBehindPlane(region.ContourList[0], region.Plane.AxisZ, revolveAxis, center))
            {
                contour.Reverse();
                for (i = 0; holes != null && i < holes.Count; i++) { holes[i].Reverse(); }
            }
            return RevolveCurves(contour, holes, startAngle, angle, axis, center, true, tolerance);
        }

        internal static Solid3D RevolveCurves(ICurve contour, IList<ICurve> holes, double startAngle, double angle, Vector3D axis, Point3D center, bool capEnds, double tolerance)
        {
            // A full turn means angle is a multiple of 2π within 1e-6 × tolerance: angle 2π gives
            // remainder about 0 and counts, while π does not.
            bool fullRevolution = Math.Abs(angle % (2 * Math.PI)) < 1e-06 * tolerance;
            Vector3D direction = (Vector3D)axis.Clone();
            direction.Normalize();
            startAngle = Utility.FixRevAngle(startAngle, angle).t0;
            double sweepAngle = Math.Abs(angle);

            ICurve[][] loops = new ICurve[1 + (holes != null ? holes.Count : 0)][];
            Entity profile = (Entity)((Entity)contour).Clone();
            // The profile is rotated to the start angle about the axis through center, then
            // exploded into individual curves.
            profile.Rotate(startAngle, axis, center);
            ICurve[] profileCurves;
            UtilityEx.ExplodeCurves((ICurve)profile, tolerance, false, out profileCurves);
            List<ICurve> outerCurves = profileCurves.ToList();
            List<Point3D> boxPoints = new List<Point3D>(profileCurves.Length * 2);

            // Lines lying on the axis would sweep into zero-area faces, so for a full or uncapped
            // revolution they are removed from the outer loop.
            if (fullRevolution || !capEnds)
            {
                int linesOnAxis = 0;
                for (int i = 0; i < profileCurves.Length; i++)
                {
                    ICurve curve = profileCurves[i];
                    boxPoints.AddRange(((Entity)curve).EstimateBoundingBox(null));
                    if (UtilityEx.IsLine(curve))
                    {
                        // A line counts as on the axis when both endpoints equal their own
                        // projections onto the axis line.
                        Point3D projectedStart = curve.StartPoint.ProjectTo(new Segment3D(center, center + direction));
                        Point3D projectedEnd = curve.EndPoint.ProjectTo(new Segment3D(center, center + direction));
                        if (projectedStart.Equals(curve.StartPoint) && projectedEnd.Equals(curve.EndPoint))
                        {
                            outerCurves.Remove(curve);
                            linesOnAxis++;
                        }
                        // More than one on-axis line makes the method throw.
                        if (linesOnAxis > 1) { throw new EyeshotException(MessageCatalog.GetString(-510412075)); }
                    }
                }
                Point3D boxMin, boxMax;
                Utility.ComputeBoundingBox(boxPoints, out boxMin, out boxMax);
                // The box covers every profile curve, including removed axis lines; sortTolerance
                // is its diagonal times 1e-6 × tolerance.
                double sortTolerance = new Size3D(boxMin, boxMax).Diagonal * 1e-06 * tolerance;
                // Removing an axis line breaks the closed chain, so the remaining curves are
                // sorted and oriented again.
                if (contour.IsClosed && linesOnAxis > 0) { UtilityEx.SortAndOrient(outerCurves, sortTolerance); }
            }

            loops[0] = outerCurves.ToArray();
            int curveCount = outerCurves.Count;
            if (holes != null)
            {
                for (int i = 0; i < holes.Count; i++)
                {
                    Entity hole = (Entity)((Entity)holes[i]).Clone();
                    // Holes get the same start rotation and explode as the outer contour;
                    // curveCount only sizes the lists below.
                    hole.Rotate(startAngle, axis, center);
                    ICurve[] holeCurves;
                    UtilityEx.ExplodeCurves((ICurve)hole, tolerance, false, out holeCurves);
                    loops[i + 1] = holeCurves;
                    curveCount += holeCurves.Length;
                }
            }

            List<Point3D> vertices = new List<Point3D>(curveCount * 2);
            List<Edge> edges = new List<Edge>(curveCount * 3);
            List<Face> faces = new List<Face>(curveCount);
            // For a full revolution each hole sweeps into a separate closed cavity, collected here
            // as an inner shell rather than part of the outer faces.
            List<Face[]> innerShells = new List<Face[]>();
            Loop[] startLoops = new Loop[loops.Length];
            Loop[] endLoops = new Loop[loops.Length];

            for (int i = 0; i < loops.Length; i++)
            {
                List<Face> loopFaces = new List<Face>(curveCount);
                // Offsets are taken before each loop so BuildRevolvedFace numbers that loop's
                // vertices and edges after those of earlier loops.
                int vertexOffset = vertices.Count;
                int edgeOffset = edges.Count;
                bool closed;
                // The outer loop counts as closed only if no axis line was removed and the
                // original contour is closed.
                if (i == 0) { closed = profileCurves.Length == loops[i].Length && contour.IsClosed; } else { closed = holes[i - 1].IsClosed; }
                OrientedEdge[] startEdges = new OrientedEdge[loops[i].Length];
                OrientedEdge[] endEdges = new OrientedEdge[loops[i].Length];
                for (int j = 0; j < loops[i].Length; j++)
                {
                    // Each curve adds its swept face and fills slot j of the start and end edge
                    // arrays used for the caps.
                    BuildRevolvedFace(loops[i][j], closed, j, loops[i].Length, sweepAngle, direction, center, vertexOffset, edgeOffset, ref vertices, ref edges, ref loopFaces, ref startEdges, ref endEdges);
                }
                // Faces are swept by the absolute angle about the unflipped axis, so for a
                // negative angle each face and its first loop have their senses inverted.
                if (angle < 0)
                {
                    for (int j = 0; j < loopFaces.Count; j++)
                    {
                        loopFaces[j].Sense = !loopFaces[j].Sense;
                        loopFaces[j].Loops[0].Sense = !loopFaces[j].Loops[0].Sense;
                    }
                }
                if (fullRevolution && i > 0) { innerShells.Add(loopFaces.ToArray()); } else { faces.AddRange(loopFaces); }
                // Start and end loop senses swap with the sign of the angle, matching the cap face
                // senses set below.
                if (angle < 0)
                {
                    startLoops[i] = new Loop(startEdges.ToArray(), false);
                    endLoops[i] = new Loop(endEdges.ToArray());
                }
                else
                {
                    startLoops[i] = new Loop(startEdges.ToArray());
                    endLoops[i] = new Loop(endEdges.ToArray(), false);
                }
            }

            // Caps are added only for a partial sweep that requests them.
            if (capEnds && !fullRevolution)
            {
                double planarTolerance = Surface.GetCurvesBoxSize(new ICurve[] { (ICurve)profile }).Diagonal * tolerance;
                Plane startPlane, endPlane;
                ((ICurve)profile).IsPlanar(planarTolerance, out startPlane);
                // The profile is rotated on by the sweep to its end position to read the end
                // plane; its start point then serves as the end cap origin.
                profile.Rotate(sweepAngle, axis, center);
                ((ICurve)profile).IsPlanar(planarTolerance, out endPlane);
                PlanarSurf startSurf = new PlanarSurf((Point3D)vertices[0].Clone(), (Vector3D)startPlane.AxisZ.Clone(), (Vector3D)startPlane.AxisX.Clone(), 0);
                PlanarSurf endSurf = new PlanarSurf(((ICurve)profile).StartPoint, (Vector3D)endPlane.AxisZ.Clone(), (Vector3D)endPlane.AxisX.Clone(), 0);
                // As with the loops, the two caps take opposite senses, swapped for a negative
                // angle.
                if (angle < 0)
                {
                    faces.Add(new Face(startSurf, startLoops, false));
                    faces.Add(new Face(endSurf, endLoops, true));
                }
                else
                {
                    faces.Add(new Face(startSurf, startLoops, true));
                    faces.Add(new Face(endSurf, endLoops, false));
                }
            }
            // innerShells is passed even when empty; it holds entries only for full revolutions
            // with holes.
            return new Solid3D(vertices.ToArray(), edges.ToArray(), faces.ToArray(), innerShells.ToArray(), false, tolerance);
        }

        #endregion
    }
}
