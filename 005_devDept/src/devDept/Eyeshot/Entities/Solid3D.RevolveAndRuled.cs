/*
 * Builds boundary-representation pieces (vertices, edges, faces) for two kinds of solid.
 * BuildRevolvedFace handles one curve of a revolved profile. It appends the curve's vertices and
 * edges to lists shared with the caller: the arcs traced by its endpoints, the curve itself and
 * its rotated copy. It records the curve's seam edges in two arrays indexed by curve position,
 * then adds a planar, revolved or NURBS face unless the curve lies on the axis. Ruled checks that
 * the bottom and top surfaces have matching trimming and pairs trims that lie on opposite sides of
 * a closed surface's seam. It hands the trim edges to BuildRuledTopology for the side faces, then
 * adds the two caps before creating the Solid3D. Every index stored in an edge or loop is a
 * position in the shared lists, so those lists must keep their order.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
	#region Solid3D

	
	/// <summary>
	/// Represents a solid with curved edges
	/// </summary>
	public partial class Solid3D : Entity, IFace, IFaceHost, IFaceSelectable
	{
        /// <summary>
        /// Revolves the profile curve at index startPoint by angle about axis through center;
        /// endPoint is the exclusive end of the curve range. For the last curve of a full profile,
        /// startExtraPoint and endExtraPoint are the vertex and edge indices to close onto.
        /// </summary>
        static void BuildRevolvedFace(ICurve profile, bool isFullProfile, int startPoint, int endPoint, double angle, Vector3D axis, Point3D center, int startExtraPoint, int endExtraPoint, ref List<Point3D> vertexList, ref List<Edge> edgeList, ref List<Face> faceList, ref OrientedEdge[] seamEdge1, ref OrientedEdge[] seamEdge2)
        {
            // Used for the full-turn and on-axis tests; scaled by maxRadius for the planarity
            // test.
            const double tolerance = 1e-6;

            // Index of the first vertex this call appends; startPoint1 always takes this value.
            int ptsCount = vertexList.Count;

            // A remainder near zero means a full turn, for example 2π or −2π; an angle of 0 or 4π
            // also passes this test.
            bool revolveOverOneTurn = Math.Abs(angle % (2 * Math.PI)) < tolerance; // if is a complete round

            // Axis as a segment, so that points can be projected onto it and the radial direction
            // measured from it.
            Segment3D axisAsCurve = new Segment3D(center, center + axis);

            // True only for the last curve of the range, for example startPoint 3 with endPoint 4.
            bool isLastCurve = startPoint == endPoint - 1;

            double maxRadius;
            // Radial direction of the curve away from the axis; maxRadius comes back through the
            // out parameter. With the axis, this direction spans the meridian plane.
            Vector3D generatrixDir = profile.GetNurbsForm().GetRadialDirection(axisAsCurve, out maxRadius);

            // Perpendicular to both the axis and the radial direction, so the endpoint arcs lie in
            // a plane normal to the axis.
            Vector3D generatrixRot = Vector3D.Cross(axis, generatrixDir);

            Point3D intersPoint1 = profile.StartPoint.ProjectTo(axisAsCurve);
            double startDist = Point3D.Distance(intersPoint1, profile.StartPoint);
            // The distance from the axis is the radius of the circle swept by the start point;
            // under tolerance the point does not move and gets no arc.
            bool isProfileStartLieOnAxis = startDist < tolerance; // point of start lies on axis?

            Point3D intersPoint2 = profile.EndPoint.ProjectTo(axisAsCurve);
            double endDist = Point3D.Distance(intersPoint2, profile.EndPoint);
            bool isProfileEndLieOnAxis = endDist < tolerance; // point of end lies on axis?

            bool hasOverlappingEdges = false;
            bool isLinearProfile = false;

            bool isReverted = false;
            // Only a straight profile can lie along the axis or sweep a flat disk or annulus.
            if (UtilityEx.IsLine(profile))
            {
                Vector3D lineDir = profile.StartTangent;
                // for linear arc we need to check if it lies on axis
                hasOverlappingEdges = isProfileStartLieOnAxis & isProfileEndLieOnAxis;

                // A line at right angles to the axis and along the radial direction sweeps a flat
                // region normal to the axis.
                isLinearProfile = (Vector3D.AreOrthogonal(lineDir, axis) && Vector3D.AreParallel(lineDir, generatrixDir));

                if (isLinearProfile)
                {
                    // Picks which boundary circle becomes the outer loop of the flat face, and the
                    // sign of its normal.
                    isReverted = Vector3D.AreOpposite(generatrixDir, lineDir);
                }
            }

            // Suffix 1 is the unrotated position and suffix 2 the rotated one; start and end are
            // the profile's ends.
            int startPoint1 = -1;
            int startPoint2 = -1;
            int endPoint1 = -1;
            int endPoint2 = -1;

            // Working copies of the endpoints; each copy is rotated in place when its rotated
            // vertex is needed.
            Point3D start = (Point3D)((Point2D)profile.StartPoint).Clone();
            Point3D end = (Point3D)((Point2D)profile.EndPoint).Clone();

            // this is start vertex that will be added to face
            startPoint1 = ptsCount;
            // A full-turn orthogonal line that starts on the axis gets no start vertex, because
            // the disk centre is not part of its boundary.
            if (!(isProfileStartLieOnAxis & isLinearProfile & revolveOverOneTurn))
            {
                vertexList.Add(new Vertex(((Point2D)start).X, ((Point2D)start).Y, start.Z));
            }

            // The rotated start is the same vertex on a full turn or when the start lies on the
            // axis.
            startPoint2 = startPoint1;

            // add a end vertex if we didn't complete a full turn
            if (!revolveOverOneTurn & !isProfileStartLieOnAxis)
            {
                startPoint2 = vertexList.Count;
                ((Point2D)start).TransformBy(new Rotation(angle, axis, center));
                vertexList.Add(new Vertex(((Point2D)start).X, ((Point2D)start).Y, start.Z));
            }

            // end vertex will be added after start vertex so below calculation works
            endPoint1 = startPoint2 + 1;

            // An open profile has no following curve, so its last curve adds its own end vertex.
            if (!isFullProfile && isLastCurve)
            {
                endPoint1 = vertexList.Count;
                vertexList.Add(new Vertex(((Point2D)end).X, ((Point2D)end).Y, end.Z));
            }
            else if (isLastCurve)
            {
                endPoint1 = startExtraPoint;
            }


            // The rotated end shares the unrotated index on a full turn or when the end lies on
            // the axis.
            endPoint2 = revolveOverOneTurn || isProfileEndLieOnAxis ? endPoint1 : endPoint1 + 1;

            // Only the open profile's last curve appends a rotated end vertex, matching the plain
            // one added above.
            if (!revolveOverOneTurn & !isProfileEndLieOnAxis & !isFullProfile & isLastCurve)
            {
                endPoint2 = vertexList.Count;
                ((Point2D)end).TransformBy(new Rotation(angle, axis, center));
                vertexList.Add(new Vertex(((Point2D)end).X, ((Point2D)end).Y, end.Z));
            }
            // Start1 and Start2 are the arcs traced by the profile's start and end points; End1
            // and End2 are the profile and its rotated copy. A value of −1 means no edge.
            int edgePosStart1 = -1;
            int edgePosStart2 = -1;
            int edgePosEnd1 = -1;
            int edgePosEnd2 = -1;

            // Cloned so that rotating the curve leaves the caller's profile unchanged.
            Entity clonedCurve = (Entity)((Entity)profile).Clone();

            // we create this edge when profile do not lie on axis
            if (!isProfileStartLieOnAxis)
            {
                edgePosStart1 = edgeList.Count;

                Arc arc = new Arc(new Plane(intersPoint1, generatrixDir, generatrixRot), intersPoint1, startDist,
                    (Point3D)((Point2D)vertexList[startPoint1]).Clone(),
                    (Point3D)((Point2D)vertexList[startPoint2]).Clone(), false);

                edgeList.Add(new Edge(arc, startPoint1, startPoint2));
            }

            // The profile edge is left out only for a full-turn orthogonal line, whose flat face
            // is bounded by circles alone.
            if (!revolveOverOneTurn || !isLinearProfile)
            {
                edgePosEnd1 = edgeList.Count;
                edgeList.Add(new Edge((ICurve)clonedCurve.Clone(), startPoint1, endPoint1));
            }

            edgePosEnd2 = edgePosEnd1;
            // we need to create last edge if we do not completed full turn
            if (!revolveOverOneTurn & !hasOverlappingEdges)
            {
                edgePosEnd2 = edgeList.Count;
                clonedCurve.TransformBy(new Rotation(angle, axis, center));
                edgeList.Add(new Edge((ICurve)clonedCurve.Clone(), startPoint2, endPoint2));
            }
            
            // The end arc is created here only for an open profile's last curve. A closed profile
            // reuses the first curve's start arc. A middle curve reserves the next edge index,
            // which the following call fills with its start arc.
            if (!isFullProfile & isLastCurve && !isProfileEndLieOnAxis)
            {
                Arc arc = new Arc(new Plane(intersPoint2, generatrixDir, generatrixRot), intersPoint2, endDist,
                    (Point3D)((Point2D)vertexList[endPoint1]).Clone(),
                    (Point3D)((Point2D)vertexList[endPoint2]).Clone(), false);

                edgePosStart2 = edgeList.Count;
                edgeList.Add(new Edge(arc, endPoint1, endPoint2));
            }
            else if (isFullProfile & isLastCurve && !isProfileEndLieOnAxis)
            {
                edgePosStart2 = endExtraPoint;
            }
            // since profiles do not close we need to create another edge
            else if (!isLastCurve && !isProfileEndLieOnAxis)
            {
                edgePosStart2 = edgeList.Count;
            }

            List<OrientedEdge> faceEdges;

            List<OrientedEdge> interiorEdges = new List<OrientedEdge>(1);

            // we revolved a full turn a line orthogonal to the axis
            if (revolveOverOneTurn & isLinearProfile)
            {
                if (isReverted)
                {
                    faceEdges = new List<OrientedEdge>(1)
                            {
                                new OrientedEdge(edgePosStart1, true)
                            };

                    if (edgePosStart2 != -1)
                    {
                        interiorEdges.Add(new OrientedEdge(edgePosStart2, false));
                    }
                }
                else
                {
                    faceEdges = new List<OrientedEdge>(1)
                            {
                                new OrientedEdge(edgePosStart2, false)
                            };

                    if (edgePosStart1 != -1)
                    {
                        interiorEdges.Add(new OrientedEdge(edgePosStart1, true));
                    }
                }
            }
            else
            {
                // The loop runs: profile reversed, start arc, rotated profile, end arc reversed.
                // Missing edges are skipped, so an endpoint on the axis gives a three-edge loop.
                faceEdges = new List<OrientedEdge>(4);

                if (edgePosEnd1 != -1)
                {
                    faceEdges.Add(new OrientedEdge(edgePosEnd1, false));
                }

                if (edgePosStart1 != -1)
                {
                    faceEdges.Add(new OrientedEdge(edgePosStart1, true));
                }

                if (edgePosEnd2 != -1)
                {
                    faceEdges.Add(new OrientedEdge(edgePosEnd2, true));
                }

                if (edgePosStart2 != -1)
                {
                    faceEdges.Add(new OrientedEdge(edgePosStart2, false));
                }
            }

            // Seams are recorded even when no face follows, and hold −1 when the profile edge was
            // left out.
            seamEdge1[startPoint] = new OrientedEdge(edgePosEnd1, true);
            seamEdge2[startPoint] = new OrientedEdge(edgePosEnd2, true);

            // we do not create a surface if profile and axis overlap
            if (hasOverlappingEdges)
            {
                return;
            }

            AnalyticSurf surface = null;
            
            // plane is easy to calculate/create
            Plane plane = new Plane(center, generatrixDir, axis);
            // Planar case: a line lying in the meridian plane and at right angles to the axis. The
            // planarity tolerance is scaled by the radius.
            if (profile.IsInPlane(plane, maxRadius * tolerance) && isLinearProfile)
            {
                // The normal flips with isReverted so that it agrees with the loop chosen as
                // outer.
                Vector3D normal = isReverted ? axis : axis*-1;
                surface = new PlanarSurf(profile.StartPoint, normal, generatrixDir, 0);
            }
            else
            {
                // If the revolve yields no surface, the face is skipped. A RevolvedSurface is
                // rebuilt as an analytic RevolvedSurf from clones of its data; any other result
                // becomes a NURBS face.
                Surface[] surfaces = profile.RevolveAsSurface(0, angle, axis, center);
                if (surfaces.Length != 0)
                {
                    if (surfaces[0] is RevolvedSurface)
                    {
                        RevolvedSurface rSurface = (RevolvedSurface)surfaces[0];
                        surface = new RevolvedSurf((Point3D)((Point2D)rSurface.Center).Clone(),
                            (Vector3D)((Point2D)rSurface.Axis).Clone(),
                            (Vector3D)((Point2D)rSurface.SeamPlane.AxisX).Clone(),
                            (ICurve)((Entity)rSurface.Generatrix).Clone(), 0);
                    }
                    else surface = surfaces[0].ToNurbsFace();
                }
            }

            if (surface != null)
            {
                Loop[] loops;
                if (interiorEdges.Count != 0)
                {
                    loops = new Loop[] {new Loop(faceEdges.ToArray()), new Loop(interiorEdges.ToArray())};
                }
                else
                {
                    loops = new Loop[] {new Loop(faceEdges.ToArray())};
                }
                               
                // Loops go in as outer first, then the inner loop if one exists.
                faceList.Add(new Face(surface, loops, true, (Color?)null));
            }
        }

        /// <summary>
        /// Create a new Solid by making a surface ruled between bottom and top surface
        /// </summary>
        /// <param name="bottom">Bottom surface to connect. Its contours must be composed of one trimCurve</param>
        /// <param name="top">Top surface to connect. Its contours must be composed of one trimCurve</param>
        /// <param name="tolerance">Tolerance</param>
        /// <returns>Solid</returns>
        public static Solid3D Ruled(Surface bottom, Surface top, double tolerance = 1e-3)
        {
            // Both surfaces must have the same number of contours and the same closure in U and V.
            if (bottom.Trimming.ContourList.Count != top.Trimming.ContourList.Count)
            {
                throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_Solid3DRuledDifferentTrims);
            }

            if (bottom.IsClosedU != top.IsClosedU || bottom.IsClosedV != top.IsClosedV)
            {
                throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_Solid3DRuledDifferentTrims);
            }

            int i;

            // Keys are seam coordinates rounded to 9 decimals, so that endpoints that should match
            // but differ slightly still meet.
            Dictionary<double, int> seamDictionary = new Dictionary<double, int>(); // dictionary used to check couples of edges on the seam of a closed surface

            // Contour 0 is taken as the outer boundary; its trims are paired by position with the
            // top's.
            ICurve[] crv1 = bottom.Trimming.ContourList[0].GetIndividualCurves();
            ICurve[] crv2 = top.Trimming.ContourList[0].GetIndividualCurves();

            double value2;
            double value1;

            TrimCurve trim1;
            int index;
            Dictionary<int, int> closedLoopsDict = new Dictionary<int, int>();
            List<Face> faces;

            double value;
            ICurve[] otherCrv;

            TrimCurve trim2;

            List<ICurve> bottomSequence = new List<ICurve>(crv1.Length);
            List<ICurve> topSequence = new List<ICurve>(crv1.Length);

            if (crv1.Length != crv2.Length)
            {
                throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_Solid3DRuledDifferentTrims);
            }

            // Closed loops vertex collections
            List<ICurve[]> bottomClosedLoopsSequences = new List<ICurve[]>(bottom.Trimming.ContourList.Count - 1);
            List<ICurve[]> topClosedLoopsSequences = new List<ICurve[]>(top.Trimming.ContourList.Count - 1);

            // Each element is cast to TrimCurve, so a contour built from other curves throws here.
            for (i = 0; i < crv1.Length; i++)
            {
                trim1 = (TrimCurve)crv1[i];
                TrimCurve trim2_1 = (TrimCurve)crv2[i];

                // On a U seam, each trim's start V is stored. A later trim whose end V matches is
                // its partner on the other side. Example: A runs (Low, 0)→(Low, 1) and is stored
                // under 0. B runs (High, 1)→(High, 0) and finds A, so closedLoopsDict gets A→B.
                // This happens once the top's trim B is confirmed to start at High with the V
                // where top A ends.
                if (bottom.IsClosedU && bottom.IsOnSeamU(trim1.Edge, 0))
                {
                    value2 = Math.Round(trim1.StartPoint.Y, 9);
                    value1 = Math.Round(trim1.EndPoint.Y, 9);

                    if (!seamDictionary.ContainsKey(value1))
                        seamDictionary.Add(value2, i);
                    else
                    {
                        double startPointInSurfaceDomain = crv1[seamDictionary[value1]].StartPoint.X;
                        double endPointInSurfaceDomain = crv1[i].StartPoint.X;

                        // The dictionary key is always the trim on the Low side and the value the
                        // trim on the High side. A trim matched on the same side is stored as a
                        // new open entry.
                        if (Utility.AreEqual(startPointInSurfaceDomain, bottom.DomainU.Low, bottom.DomainU.Length))
                        {
                            if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainU.High, bottom.DomainU.Length))
                            {
                                if (!(Utility.AreEqual(crv2[i].StartPoint.X, top.DomainU.High, top.DomainU.Length) &&
                                    Utility.AreEqual(crv2[i].StartPoint.Y, crv2[seamDictionary[value1]].EndPoint.Y, top.DomainV.Length)))
                                {
                                    throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_ClosedSurfaceSeamAreNotOverlaps);
                                }

                                closedLoopsDict.Add(seamDictionary[value1], i);
                                seamDictionary.Remove(value1);
                            }
                            else if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainU.Low, bottom.DomainU.Length))
                            {
                                seamDictionary.Add(value2, i);
                            }
                        }
                        else if (Utility.AreEqual(startPointInSurfaceDomain, bottom.DomainU.High, bottom.DomainU.Length))
                        {
                            if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainU.Low, bottom.DomainU.Length))
                            {
                                if (!(Utility.AreEqual(crv2[i].StartPoint.X, top.DomainU.Low, top.DomainU.Length) &&
                                    Utility.AreEqual(crv2[i].StartPoint.Y, crv2[seamDictionary[value1]].EndPoint.Y, top.DomainV.Length)))
                                {
                                    throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_ClosedSurfaceSeamAreNotOverlaps);
                                }

                                closedLoopsDict.Add(i, seamDictionary[value1]);
                                seamDictionary.Remove(value1);
                            }
                            else if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainU.High, bottom.DomainU.Length))
                            {
                                seamDictionary.Add(value2, i);
                            }
                        }
                    }
                }
                else if (bottom.IsClosedV && bottom.IsOnSeamV(trim1.Edge, 0))
                {
                    value = Math.Round(trim1.StartPoint.X, 9);
                    value1 = Math.Round(trim1.EndPoint.X, 9);

                    if (!seamDictionary.ContainsKey(value1))
                        seamDictionary.Add(value, i);
                    else
                    {
                        double startPointInSurfaceDomain = crv1[seamDictionary[value1]].StartPoint.Y;
                        double endPointInSurfaceDomain = crv1[i].StartPoint.Y;

                        if (Utility.AreEqual(startPointInSurfaceDomain, bottom.DomainV.Low, bottom.DomainV.Length))
                        {
                            if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainV.High, bottom.DomainV.Length))
                            {
                                if (!(Utility.AreEqual(crv2[i].StartPoint.Y, top.DomainV.High, top.DomainV.Length) &&
                                    Utility.AreEqual(crv2[i].StartPoint.X, crv2[seamDictionary[value1]].EndPoint.X, top.DomainU.Length)))
                                {
                                    throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_ClosedSurfaceSeamAreNotOverlaps);
                                }

                                closedLoopsDict.Add(seamDictionary[value1], i);
                                seamDictionary.Remove(value1);
                            }
                            else if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainV.Low, bottom.DomainV.Length))
                            {
                                seamDictionary.Add(value, i);
                            }
                        }
                        else if (Utility.AreEqual(startPointInSurfaceDomain, bottom.DomainV.High, bottom.DomainV.Length))
                        {
                            if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainV.Low, bottom.DomainV.Length))
                            {
                                if (!(Utility.AreEqual(crv2[i].StartPoint.Y, top.DomainV.Low, top.DomainV.Length) &&
                                    Utility.AreEqual(crv2[i].StartPoint.X, crv2[seamDictionary[value1]].EndPoint.X, top.DomainU.Length)))
                                {
                                    throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_ClosedSurfaceSeamAreNotOverlaps);
                                }

                                closedLoopsDict.Add(i, seamDictionary[value1]);
                                seamDictionary.Remove(value1);
                            }
                            else if (Utility.AreEqual(endPointInSurfaceDomain, bottom.DomainV.High, bottom.DomainV.Length))
                            {
                                seamDictionary.Add(value, i);
                            }
                        }
                    }
                }

                // The side faces are built from the 3D edges of the trims, not from their
                // parameter-space curves.
                bottomSequence.Add(trim1.Edge);
                topSequence.Add(trim2_1.Edge);
            }

            // we have closed loop trims so make it like they are trimming as a ruled surface.
            if (bottom.Trimming.ContourList.Count > 1)
            {
                for (index = 1; index < bottom.Trimming.ContourList.Count; index++)
                {
                    otherCrv = bottom.Trimming.ContourList[index].GetIndividualCurves();

                    bottomClosedLoopsSequences.Add(new ICurve[otherCrv.Length]);

                    crv2 = top.Trimming.ContourList[index].GetIndividualCurves();

                    topClosedLoopsSequences.Add(new ICurve[crv2.Length]);

                    if (otherCrv.Length != crv2.Length)
                    {
                        throw new EyeshotException(devDept.Eyeshot.Translators.LocalizationStrings.ex_BothSurfacesMustHaveContoursWithSameNumberOfTrimCurves);
                    }

                    for (i = 0; i < otherCrv.Length; i++)
                    {
                        trim2 = (TrimCurve)otherCrv[i];
                        bottomClosedLoopsSequences[bottomClosedLoopsSequences.Count - 1][i] = trim2.Edge;

                        TrimCurve trim2_1 = (TrimCurve)crv2[i];
                        topClosedLoopsSequences[topClosedLoopsSequences.Count - 1][i] = trim2_1.Edge;
                    }
                }
            }


            Point3D[] vertexList;
            List<Edge> edgeList;
            Loop[] ruledBottomLpsArray;
            Loop[] topArray; 

            // Returns the vertices, edges and side faces, plus the loops for the two caps. The
            // seam pairs are passed through for closed surfaces.
            BuildRuledTopology(bottomSequence.ToArray(), bottomClosedLoopsSequences.ToArray(),
                topSequence.ToArray(), topClosedLoopsSequences.ToArray(), out vertexList, out edgeList,
                out faces, out ruledBottomLpsArray, out topArray, closedLoopsDict);

            AnalyticSurf ruledBottom = bottom.ToNurbsFace();

            // Each cap's Index is set to its position in the face list before it is added.
            ruledBottom.Index = faces.Count;
            faces.Add(new Face(ruledBottom, ruledBottomLpsArray, false, null));
            AnalyticSurf ruledTop = top.ToNurbsFace();

            ruledTop.Index = faces.Count;

            // The bottom cap is added with sense false and the top with sense true.
            faces.Add(new Face(ruledTop, topArray, true, null));

            // The solid is built from arrays; the tolerance passed to Ruled ends up here.
            return new Solid3D(vertexList, edgeList.ToArray(), faces.ToArray(), null, false, tolerance);
        }
	}

	#endregion

}
