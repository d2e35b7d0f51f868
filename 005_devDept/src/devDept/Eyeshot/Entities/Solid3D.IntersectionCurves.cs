/*
 * Finds the curves where this solid's boundary meets a trimming surface or a plane. The two public
 * wrappers at the end hand solid-against-solid queries to IntersectSolids.
 * ComputeIntersectionCurves moves the solid's patches and the cutter so the solid's bounding-box
 * minimum sits at the origin. It seeds points per face by intersecting every edge with the cutter
 * (CollectFaceIntersections, SelectSurfaceCandidate, AddIntersectionPoints), then takes either a
 * direct planar result or marched points (ResolveInitialPoints). Per-face results live in
 * index-aligned arrays on a BooleanOpState that is processed in parallel chunks, then moved back
 * and joined. Face planes are cached on each Face through planeAlreadySet, so each face's
 * planarity test runs once.
 */
#region Using directives
using devDept.Geometry;
using devDept.Graphics;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
#endregion

// disable obsolete warning
#pragma warning disable 0612

namespace devDept.Eyeshot.Entities
{
    public partial class Solid3D
    {
        /// <summary>
        /// Returns the joined 3D intersection curves in the solid's own frame, or an empty array
        /// when the boxes and hulls miss or no face yields seed points. The two out arrays receive
        /// paired trim curves for the solid side (A) and the cutter side (B). They stay empty
        /// unless the two lists come out the same length. When trimSurface is null the cutter is
        /// planeToIntersect, turned into a ruled surface.
        /// </summary>
        private ICurve[] ComputeIntersectionCurves(Surface trimSurface, devDept.Geometry.Plane planeToIntersect, bool isSingleMeshSolid, out ICurve[] trimCurvesIntersectionCurvesA, out ICurve[] trimCurvesIntersectionCurvesB)
        {
            BooleanOpState state = new BooleanOpState();
            state.Solid = this;

            // One shared empty array fills both outputs, so every early return leaves them empty
            // rather than unassigned.
            ICurve[] emptyResult = new TrimCurve[0];
            trimCurvesIntersectionCurvesB = emptyResult;
            trimCurvesIntersectionCurvesA = emptyResult;

            // Faces, edges and parametric patches are rebuilt before anything below reads them.
            Rebuild(0, true);

            Point3D min;
            Point3D max;

            // The cached box is used only when both corners are set; otherwise the box is measured
            // again.
            if (_cachedBoxMin != null && _cachedBoxMax != null)
            {
                min = _cachedBoxMin;
                max = _cachedBoxMax;
            }
            else
                GetBoundingBox(out min, out max);

            if (trimSurface == null)
            {
                // The plane is bounded by the solid's box, so the ruled surface covers the whole
                // solid and little more.
                state.Surface2 = Surface.CreateRuledSurfaceFromPlane(planeToIntersect, min, max);
            }
            else
            {
                state.Surface2 = trimSurface;
            }

            MarkCoplanarFacesOnPlane(state.Surface2, ref planeToIntersect);

            // The cutter is cloned and given a NURBS basis, so the evaluation and translation
            // below never alter the caller's trimSurface.
            Surface selfWithPlaneKept = (Surface)state.Surface2.Clone();
            selfWithPlaneKept.CreateINurbsSurfaceBasedOn(state.Surface2);

            Surface.SurfaceParts parts = default(Surface.SurfaceParts);
            Surface.EvaluateSSIProperties(selfWithPlaneKept, out parts.Boundaries, out parts.BaseProperties, out parts.Evaluated);
            selfWithPlaneKept = parts.Evaluated;

            selfWithPlaneKept.ControlBoundingBox(out state.BoxMin, out state.BoxMax);

            state.Offset = new Vector3D(min.X, min.Y, min.Z);

            if (planeToIntersect != null)
            {
                planeToIntersect.TransformBy(new Translation(-1 * state.Offset));
            }

            Surface.TranslateSurface(selfWithPlaneKept, -1 * state.Offset);

            state.Surface2 = selfWithPlaneKept;
            state.Surfaces = BuildParametricSurfaces(state.Offset, true);

            UpdateConvexHull();
            state.Surface2.UpdateConvexHull();

            // The method gives up only when both tests fail. Those are the box corners cast to
            // Point2D and the convex hulls of the solid and the cutter.
            if (!UtilityEx.DoOverlapOrTouch((Point2D)min, (Point2D)max, (Point2D)state.BoxMin, (Point2D)state.BoxMax) && !UtilityEx.DoOverlapOrTouch(ConvexHull, state.Surface2.ConvexHull))
            {
                return new ICurve[0];
            }

            state.Surface2.ControlBoundingBox(out state.BoxMin, out state.BoxMax);

            Dictionary<FaceKey, List<Point3D>> containmentCurvesA;
            // Each map key names one patch (shell, face, patch), and its list holds the seed
            // points the edge intersections left on it. A face with no points can still appear
            // with an empty list.
            CollectFaceIntersections(state.Surface2, null, -1, state.Surfaces, state.Offset, out containmentCurvesA, true);

            // The map is copied to an array, so each face entry has a fixed index n shared by
            // RightTrims, Curves, LeftTrims and ChunkDone.
            state.Results = containmentCurvesA.ToArray();
            int containmentCurvesLength = state.Results.Length;

            if (containmentCurvesLength == 0) return new ICurve[0];

            state.RightTrims = new List<ICurve>[containmentCurvesLength];
            state.Curves = new List<ICurve>[containmentCurvesLength];
            state.LeftTrims = new List<ICurve>[containmentCurvesLength];
            state.ChunkDone = new bool[containmentCurvesLength];

            for (int n = 0; n < state.Results.Length; n++)
            {
                KeyValuePair<FaceKey, List<Point3D>> containmentCurve = state.Results[n];
                List<Point3D> curvePoints = containmentCurve.Value;
                FaceKey faceInfo = containmentCurve.Key;

                // ShellIndex2 picks the shell (0 for the outer faces), FaceIndex the face and
                // PatchIndex the patch inside BuildParametricSurfaces' three-level array.
                Surface ownSideSurfaceNormal = state.Surfaces[faceInfo.ShellIndex2][faceInfo.FaceIndex][faceInfo.PatchIndex];
                ownSideSurfaceNormal.ControlBoundingBox(out Point3D min1, out Point3D max1);

                state.RightTrims[n] = new List<ICurve>();
                state.Curves[n] = new List<ICurve>();
                state.LeftTrims[n] = new List<ICurve>();
                state.ChunkDone[n] = true;

                if (!isSingleMeshSolid)
                {
                    ICurve[] ownTrimCurves = new ICurve[0];
                    ICurve[] otherTrimCurves = new ICurve[0];

                    Surface selfSideSurface;
                    if (trimSurface == null && planeToIntersect != null)
                        selfSideSurface = Surface.CreateRuledSurfaceFromPlane(planeToIntersect, min1, max1);
                    else
                        selfSideSurface = state.Surface2;

                    selfSideSurface.ControlBoundingBox(out Point3D min2, out Point3D max2);

                    Utility.IntersectionBox(min1, max1, min2, max2, out Point3D mIn, out Point3D mAx);
                    Size3D ss = new Size3D(mIn, mAx);
                    // The tolerance is a millionth of the overlap box diagonal. A diagonal of 50
                    // gives 5E-5.
                    double spt = ss.Diagonal * 1E-6;

                    if (selfSideSurface is PlanarSurface)
                    {
                        // When the cutter is planar, the patch is intersected with it directly,
                        // and ownTrimCurves and otherTrimCurves receive the patch-side and
                        // cutter-side trim curves.
                        state.ChunkDone[n] = Surface.IntersectWithPlanar(ownSideSurfaceNormal, selfSideSurface, planeToIntersect, false, spt, out ownTrimCurves, out otherTrimCurves);
                    }
                    else if (ownSideSurfaceNormal is PlanarSurface)
                    {
                        // When only the patch is planar, the roles swap: the cutter goes first
                        // with the patch's plane and the flag true. The out arguments are swapped
                        // too, so ownTrimCurves still belongs to the patch.
                        state.ChunkDone[n] = Surface.IntersectWithPlanar(selfSideSurface, ownSideSurfaceNormal, ((PlanarSurface)ownSideSurfaceNormal).Plane, true, spt, out otherTrimCurves, out ownTrimCurves);
                    }
                    PlanarSurface trimmedSurfaceA = null;
                    PlanarSurface trimmedSurfaceB = null;
                    bool needToEvaluateA = false;
                    bool needToEvaluateB = false;
                    Transformation makeBorderedSurfacesA = null;
                    Transformation makeBorderedSurfacesB = null;
                    if (state.ChunkDone[n])
                    {
                        // A TabulatedSurface that is a trimmed form of another surface gives back
                        // a PlanarSurface and a Transformation. The intersection is then done on
                        // that planar surface.
                        needToEvaluateA = ownSideSurfaceNormal is TabulatedSurface && ownSideSurfaceNormal.IsTrimmedSurfaceOfOtherSurface(out trimmedSurfaceA, out makeBorderedSurfacesA);
                        needToEvaluateB = state.Surface2 is TabulatedSurface && state.Surface2.IsTrimmedSurfaceOfOtherSurface(out trimmedSurfaceB, out makeBorderedSurfacesB);

                        if (needToEvaluateA && needToEvaluateB)
                        {
                            // When both sides reduce to planar surfaces, the cutter's planar form
                            // is intersected against the patch's planar form using the patch's
                            // plane.
                            state.ChunkDone[n] = Surface.IntersectWithPlanar(trimmedSurfaceB, trimmedSurfaceA, trimmedSurfaceA.Plane, true, spt, out otherTrimCurves, out ownTrimCurves);
                        }
                        else if (needToEvaluateA)
                        {
                            state.ChunkDone[n] = Surface.IntersectWithPlanar(state.Surface2, trimmedSurfaceA, trimmedSurfaceA.Plane, true, spt, out otherTrimCurves, out ownTrimCurves);
                        }
                        else if (needToEvaluateB)
                        {
                            state.ChunkDone[n] = Surface.IntersectWithPlanar(ownSideSurfaceNormal, trimmedSurfaceB, trimmedSurfaceB.Plane, false, spt, out ownTrimCurves, out otherTrimCurves);
                        }
                    }

                    // A non-empty planar result replaces marching for this entry. The curves are
                    // stored here and the continue below skips the seed-point path.
                    if (ownTrimCurves.Length != 0)
                    {
                        if (makeBorderedSurfacesA != null)
                            makeBorderedSurfacesA.Invert();

                        if (makeBorderedSurfacesB != null)
                            makeBorderedSurfacesB.Invert();

                        for (int i = 0; i < ownTrimCurves.Length; i++)
                        {
                            // The two arrays are paired by index, and a pair is kept only when
                            // both entries are non-null TrimCurves.
                            TrimCurve temp = (TrimCurve)ownTrimCurves[i];
                            TrimCurve temp1 = (TrimCurve)otherTrimCurves[i];

                            if (temp != null && temp1 != null)
                            {
                                ICurve clonedEdge = (ICurve)((Entity)temp.Edge).Clone();

                                if (makeBorderedSurfacesA != null)
                                {
                                    temp.TransformBy(makeBorderedSurfacesA);
                                }

                                // The trim curve records the surface the patch was derived from
                                // when there is one, so later owner checks compare against that
                                // source object.
                                if (ownSideSurfaceNormal.GetOriginalObject() is Surface)
                                {
                                    temp.originalSurface = (Surface)ownSideSurfaceNormal.GetOriginalObject();
                                }
                                else
                                {
                                    temp.originalSurface = ownSideSurfaceNormal;
                                }

                                if (makeBorderedSurfacesB != null)
                                {
                                    temp1.TransformBy(makeBorderedSurfacesB);
                                }

                                if (state.Surface2.GetOriginalObject() is Surface)
                                {
                                    temp1.originalSurface = (Surface)state.Surface2.GetOriginalObject();
                                }
                                else
                                {
                                    temp1.originalSurface = state.Surface2;
                                }

                                temp.FaceInfo = faceInfo;

                                // Each seed is built from the 3D end of the edge plus the X and Y
                                // of both trim curves at that end. The two sides get separate but
                                // equal InitialPoint objects.
                                temp.startIp = new InitialPoint(
                                    clonedEdge.StartPoint.X,
                                     clonedEdge.StartPoint.Y,
                                     clonedEdge.StartPoint.Z,
                                     temp.StartPoint.X,
                                     temp.StartPoint.Y,
                                     temp1.StartPoint.X,
                                     temp1.StartPoint.Y
                                );

                                temp.endIp = new InitialPoint(
                                    clonedEdge.EndPoint.X,
                                    clonedEdge.EndPoint.Y,
                                    clonedEdge.EndPoint.Z,
                                    temp.EndPoint.X,
                                    temp.EndPoint.Y,
                                    temp1.EndPoint.X,
                                    temp1.EndPoint.Y
                                );

                                temp1.startIp = new InitialPoint(
                                    clonedEdge.StartPoint.X,
                                     clonedEdge.StartPoint.Y,
                                     clonedEdge.StartPoint.Z,
                                     temp.StartPoint.X,
                                     temp.StartPoint.Y,
                                     temp1.StartPoint.X,
                                     temp1.StartPoint.Y
                                );

                                temp1.endIp = new InitialPoint(
                                    clonedEdge.EndPoint.X,
                                    clonedEdge.EndPoint.Y,
                                    clonedEdge.EndPoint.Z,
                                    temp.EndPoint.X,
                                    temp.EndPoint.Y,
                                    temp1.EndPoint.X,
                                    temp1.EndPoint.Y
                                );

                                MarkCoplanarEdge(ownSideSurfaceNormal, faceInfo.FaceIndex, -1, temp, temp1);

                                // The three lists grow in step, so entry j of RightTrims, Curves
                                // and LeftTrims describes the same curve.
                                state.RightTrims[n].Add(clonedEdge);
                                state.Curves[n].Add(temp);
                                state.LeftTrims[n].Add(temp1);
                            }
                        }
                        continue;
                    }
                }

                if (state.ChunkDone[n])
                {
                    // The working size is the diagonal of the overlap between the patch box and
                    // the cutter box. Both planarity and marching tolerances scale with it.
                    Utility.IntersectionBox(min1, max1, state.BoxMin, state.BoxMax, out Point3D mIn2, out Point3D mAx2);
                    Size3D ss2 = new Size3D(mIn2, mAx2);
                    double diagonalLength = ss2.Diagonal;

                    // Shell 0 reads from _faces and inner shell k reads from Inners[k - 1],
                    // matching the layout BuildParametricSurfaces builds.
                    Face m_this = faceInfo.ShellIndex2 == 0 ? _faces[faceInfo.FaceIndex] : Inners[faceInfo.ShellIndex2 - 1][faceInfo.FaceIndex];
                    devDept.Geometry.Plane plane = null;

                    // A face whose planarity test found nothing still gets planeAlreadySet, so the
                    // test is not repeated. Its plane then stays null.
                    if (m_this.planeAlreadySet)
                    {
                        plane = m_this.plane;
                    }
                    else
                    {
                        // The tolerance is a billionth of the overlap diagonal. A diagonal of 100
                        // gives 1E-7.
                        if (ownSideSurfaceNormal.IsPlanar(diagonalLength * 1E-9, out plane))
                        {
                            m_this.plane = plane;
                        }

                        m_this.planeAlreadySet = true;
                    }

                    // Further seed points for this patch are appended to curvePoints, the same
                    // list object the map and Results hold.
                    Surface.AddInitialPoints(ownSideSurfaceNormal, state.Surface2, plane, _rebuildTol, curvePoints, diagonalLength);

                    if (curvePoints.Count > 0)
                    {
                        List<Point3D> refinedCurvePoints = new List<Point3D>();

                        ResolveInitialPoints(curvePoints, ownSideSurfaceNormal, state.Surface2, diagonalLength, state.Offset, containmentCurvesA, false, ref refinedCurvePoints, faceInfo.FaceIndex);

                        // The entry's point list is replaced by the refined points while its key
                        // is kept, and entries with no points keep their list.
                        state.Results[n] = new KeyValuePair<FaceKey, List<Point3D>>(containmentCurve.Key, refinedCurvePoints);
                    }
                }
            }

            // RegenMode is switched to RegenAndCompile only while the chunks run, and the earlier
            // mode is restored right after.
            regenType oldRegenMode = RegenMode;

            RegenMode = regenType.RegenAndCompile;

            // GetCpuCount splits the entry count into chunks, fills ChunkEnds and ChunkSizes, and
            // returns the chunk count. ChunkStarts gets one slot per chunk.
            int cpuCount = UtilityEx.GetCpuCount(containmentCurvesLength, out state.ChunkEnds, out state.ChunkSizes);

            state.ChunkStarts = new int[cpuCount];

            // Parallel.For returns only after every chunk index has run ProcessChunk on the shared
            // state, so the lists read below are final.
            Parallel.For(0, cpuCount, new Action<int, ParallelLoopState>(state.ProcessChunk));

            RegenMode = oldRegenMode;

            List<ICurve> intersectionCurves = new List<ICurve>();
            List<ICurve> trimCurvesA = new List<ICurve>();
            List<ICurve> trimCurvesB = new List<ICurve>();

            for (int i = 0; i < state.RightTrims.Length; i++)
            {
                if (state.RightTrims[i] != null)
                {
                    for (int j = 0; j < state.RightTrims[i].Count; j++)
                    {
                        Translation tn = new Translation(state.Offset);
                        ((Entity)state.RightTrims[i][j]).TransformBy(tn);
                        intersectionCurves.Add(state.RightTrims[i][j]);

                        // Trim-curve pairs are collected only for entries whose Curves list has
                        // items. Their Edge objects, not the trim curves, are translated.
                        if (state.Curves[i] != null && state.Curves[i].Count > 0)
                        {
                            TrimCurve copyA = (TrimCurve)state.Curves[i][j];
                            ((Entity)copyA.Edge).TransformBy(tn);
                            trimCurvesA.Add(copyA);

                            TrimCurve copyB = (TrimCurve)state.LeftTrims[i][j];
                            ((Entity)copyB.Edge).TransformBy(tn);
                            trimCurvesB.Add(copyB);
                        }
                    }
                }
            }

            if (intersectionCurves.Count > 0)
            {
                // Points where the intersection and trim curves meet are added within _rebuildTol,
                // and all three lists may be replaced through ref.
                AddCoincidentPointOnTrimCurve(ref intersectionCurves, ref trimCurvesA, ref trimCurvesB, _rebuildTol);

                // When the A and B lists differ in length the pairing is lost, so both outputs
                // stay empty while the curves are still returned.
                if (trimCurvesA.Count == trimCurvesB.Count)
                {
                    trimCurvesIntersectionCurvesA = trimCurvesA.ToArray();
                    trimCurvesIntersectionCurvesB = trimCurvesB.ToArray();
                }

                // Pieces are joined with a tenth of the rebuild tolerance. A _rebuildTol of 0.01
                // joins ends closer than 0.001.
                return UtilityEx.GetConnectedCurves(intersectionCurves, _rebuildTol / 10);
            }

            return new ICurve[0];
        }

        /// <summary>
        /// Returns false for a null curve. Otherwise it finds the curve's start point on both
        /// surfaces, crosses the two normals there, and compares that direction with the curve's
        /// start tangent.
        /// </summary>
        private static bool IsTangentAlongSurfaces(ICurve curve, Surface surface, Surface curveClosedSideNormal, double Bufferdistance)
        {
            bool available = false;
            if (curve != null)
            {
                surface.PointInversion(curve.StartPoint, Bufferdistance, out double uNormal, out double vNormal);

                curveClosedSideNormal.PointInversion(curve.StartPoint, Bufferdistance, out double uNormal1, out double vNormal1);

                Vector3D normalOwnA = surface.Normal(uNormal, vNormal);
                Vector3D normalOwnB = curveClosedSideNormal.Normal(uNormal1, vNormal1);

                // The cross product of the two normals points along the line where the surfaces
                // meet at that spot.
                Vector3D inContact = Vector3D.Cross(normalOwnA, normalOwnB);

                inContact.Normalize();
                curve.StartTangent.Normalize();
                // The result is true when the dot product is below 1E-9: directions about
                // perpendicular or pointing apart. Parallel unit vectors give 1, which returns
                // false.
                available = Vector3D.Dot(inContact, curve.StartTangent) < 1E-9;
            }
            return available;
        }

        /// <summary>
        /// Marches the intersection between a patch and the cutter from every seed in
        /// initialPoints. All new points go to newPoints, and refinedCurvePoints receives the
        /// refined set. Every list item must be an InitialPoint, or the cast throws.
        /// </summary>
        private void ResolveInitialPoints(List<Point3D> initialPoints, Surface ownSideSurfaceNormal, Surface selfSideSurface, double Bufferdistance, Vector3D faceMove, Dictionary<FaceKey, List<Point3D>> mapForPoints, bool isSingleMeshSolid, ref List<Point3D> refinedCurvePoints, int faceIndex)
        {
            List<Point3D> newPoints = new List<Point3D>();

            for (int i = 0; i < initialPoints.Count; i++)
            {
                InitialPoint initialPoint = (InitialPoint)initialPoints[i];
                bool canBeChecked = true;

                // For a seed that came from an edge, the extra check is allowed only on edges
                // whose first two parents are the same face, a seam that closes on itself.
                if (initialPoint.LocalIntersectEdge > -1)
                {
                    Edge edge = Edges[initialPoint.LocalIntersectEdge];
                    canBeChecked = edge.Parents.Length > 1 && edge.Parents[0] == edge.Parents[1];
                }

                // The cutter counts as the seed's owner when the mesh is single or when the owner
                // recorded on the seed is the same object as the cutter's source surface (or the
                // cutter itself).
                bool isStartPointOwnerSurface = isSingleMeshSolid || (object)initialPoint.startPointCurveOwner == (selfSideSurface.GetOriginalObject() ?? selfSideSurface);

                if (!initialPoint.isRefined)
                {
                    // Owned seeds use the refined classification and others the plain one. An On
                    // result tells the marcher the seed lies on a boundary limit.
                    bool isOnLimit = isStartPointOwnerSurface ? Surface.ClassifyPointRefined(initialPoint, ownSideSurfaceNormal, selfSideSurface, Bufferdistance) == Surface.IntersectionOutcome.On
                                                              : Surface.ClassifyPoint(initialPoint, ownSideSurfaceNormal, selfSideSurface, Bufferdistance) == Surface.IntersectionOutcome.On;

                    Surface.MarchIntersection(
                        initialPoint,
                        ownSideSurfaceNormal,
                        selfSideSurface,
                        newPoints,
                        Bufferdistance,
                        isStartPointOwnerSurface,
                        isOnLimit,
                        canBeChecked);

                    // A seed is classified only once. Later passes treat an already refined seed
                    // as lying on the limit.
                    initialPoint.isRefined = true;
                }
                else
                {
                    Surface.MarchIntersection(initialPoint, ownSideSurfaceNormal, selfSideSurface, newPoints, Bufferdistance, isStartPointOwnerSurface, true, canBeChecked);
                }

                // Parameters are updated against both surfaces after marching. The flag true goes
                // with the patch and false with the cutter.
                Surface.UpdateSurfaceParameters(initialPoint, ownSideSurfaceNormal, true, Bufferdistance);
                Surface.UpdateSurfaceParameters(initialPoint, selfSideSurface, false, Bufferdistance);
            }

            // Refinement runs once over all marched points together, using faceMove for the
            // working-frame shift.
            Surface.RefineIntersectionPoints(ownSideSurfaceNormal, selfSideSurface, Bufferdistance, newPoints, faceMove, true, ref refinedCurvePoints);
        }

        /// <summary>
        /// Finds the matching seed on the face across the seed's edge and writes a joint
        /// surface-surface state into that seed. It returns early when the edge has fewer than two
        /// parents.
        /// </summary>
        private void LinkCoincidentPoint(InitialPoint initialPoint, Point3D point, Surface surfaceVisitor, Dictionary<FaceKey, List<Point3D>> mapForPoints, bool isFirst, int faceIndex)
        {
            if (Edges[initialPoint.LocalIntersectEdge].Parents.Length < 2)
            {
                return;
            }

            // The other face is the parent that is not faceIndex. When faceIndex equals neither
            // parent, Parents[0] is taken.
            int otherFaceIndex = faceIndex == Edges[initialPoint.LocalIntersectEdge].Parents[0] ? Edges[initialPoint.LocalIntersectEdge].Parents[1] : Edges[initialPoint.LocalIntersectEdge].Parents[0];

            Point3D boxMin, boxMax;
            if (initialPoint.ownerTrimCurve != null)
            {
                initialPoint.ownerTrimCurve.ControlBoundingBox(out boxMin, out boxMax);
            }
            else
            {
                surfaceVisitor.ControlBoundingBox(out boxMin, out boxMax);
            }

            // The match tolerance is a billionth of the diagonal of the owning trim curve's box,
            // or of the visitor surface's box without one.
            double tolerance = new Size3D(boxMin, boxMax).Diagonal * 1E-9;

            bool found = false;
            InitialPoint match = null;

            // Only seeds on the same edge, within tolerance and not yet refined can match. The
            // break leaves only the inner loop, so a later entry for another patch of the same
            // face can replace the match.
            foreach (KeyValuePair<FaceKey, List<Point3D>> pair in mapForPoints)
            {
                if (pair.Key.FaceIndex == otherFaceIndex)
                {
                    foreach (InitialPoint candidate in pair.Value)
                    {
                        if (candidate.LocalIntersectEdge == initialPoint.LocalIntersectEdge && candidate.DistanceTo(point) < tolerance && !candidate.isRefined)
                        {
                            match = candidate;
                            found = true;
                            break;
                        }
                    }
                }
            }

            if (found)
            {
                Surface ownerSurface = match.startPointCurveOwner;
                // The point is projected onto the matched seed's owner surface, and the match is
                // marked refined so no other seed claims it.
                ownerSurface.Project(initialPoint, out double ownerU, out double ownerV);
                match.isRefined = true;

                // Index [1, 0] holds the first derivative in u and [0, 1] the one in v.
                Vector3D[,] ownerDerivatives = ownerSurface.Evaluate(ownerU, ownerV, 1);
                Vector3D fOneU = ownerDerivatives[1, 0];
                Vector3D fOneV = ownerDerivatives[0, 1];

                // At a start the visitor's (u, v) and derivatives come first and the owner's
                // second. At an end the owner's come first and the visitor's (s, t) second.
                if (isFirst)
                {
                    Vector3D[,] reevaluateSelfStartU = surfaceVisitor.Evaluate(initialPoint.u, initialPoint.v, 1);
                    Vector3D fTwoU = reevaluateSelfStartU[1, 0];
                    Vector3D fTwoV = reevaluateSelfStartU[0, 1];

                    Surface.SetSSISingle(match, initialPoint.u, initialPoint.v, ownerU, ownerV, null, 1.0, initialPoint, fTwoU, fTwoV, fOneU, fOneV);
                    return;
                }

                Vector3D[,] reevaluateSelfEndU = surfaceVisitor.Evaluate(initialPoint.s, initialPoint.t, 1);
                Vector3D fEndU = reevaluateSelfEndU[1, 0];
                Vector3D fEndV = reevaluateSelfEndU[0, 1];

                Surface.SetSSISingle(match, ownerU, ownerV, initialPoint.s, initialPoint.t, null, 1.0, initialPoint, fOneU, fOneV, fEndU, fEndV);
            }
        }

        /// <summary>
        /// Intersects every edge of this solid with surfaceSelf in the shifted frame. It files the
        /// hits under the FaceKey of each face beside the edge. ownFaceIndex and secondSolid name a
        /// face of another solid when one is cut. Here -1 and null mean the cutter is a standalone
        /// surface.
        /// </summary>
        private void CollectFaceIntersections(
            Surface surfaceSelf,
            Solid3D secondSolid,
            int ownFaceIndex,
            Surface[][][] surfaces,
            Vector3D faceMove,
            out Dictionary<FaceKey, List<Point3D>> mapForSelfSideSurface,
            bool isSingleMeshSolid)
        {
            mapForSelfSideSurface = new Dictionary<FaceKey, List<Point3D>>();

            bool hasCoplanarFaces = false;
            devDept.Geometry.Plane selfPlane = null;

            surfaceSelf.ControlBoundingBox(out Point3D selfMin, out Point3D selfMax);
            // Planarity tolerance is a billionth of the cutter box diagonal.
            double planarTolerance = new Size3D(selfMin, selfMax).Diagonal * 1E-9;

            if (ownFaceIndex > -1)
            {
                Face ownFace = secondSolid.Faces[ownFaceIndex];

                // The cached face plane is held in the unshifted frame, so a clone is shifted by
                // -faceMove into the working frame. A cached null plane leaves selfPlane null.
                if (ownFace.planeAlreadySet && ownFace.plane != null)
                {
                    selfPlane = (devDept.Geometry.Plane)ownFace.plane.Clone();
                    selfPlane.Translate(-1 * faceMove);
                }
                else if (!ownFace.planeAlreadySet)
                {
                    if (surfaceSelf.IsPlanar(planarTolerance, out selfPlane))
                    {
                        // The plane just found is in the working frame, so the stored copy is
                        // shifted back by +faceMove.
                        ownFace.plane = (devDept.Geometry.Plane)selfPlane.Clone();
                        ownFace.plane.Translate(faceMove);
                    }

                    ownFace.planeAlreadySet = true;
                }

                if (ownFace.coplanarFacesIndices != null)
                {
                    hasCoplanarFaces = true;
                }
            }
            else if (surfaceSelf.IsPlanar(planarTolerance, out selfPlane))
            {
                // With no face index, a planar cutter alone turns on the coplanar checks below.
                hasCoplanarFaces = true;
            }

            Edge edge;
            for (int edgeIndex = 0; edgeIndex < Edges.Length; edgeIndex++)
            {
                CurveSurfaceIntersector intersector = new CurveSurfaceIntersector();

                edge = Edges[edgeIndex];
                bool hasCoplanarParent = false;

                for (int j = 0; j < edge.Parents.Length; j++)
                {
                    hasCoplanarParent |= Faces[edge.Parents[j]].coplanarFacesIndices != null;
                }

                // When coplanar checks are on, an edge is skipped when any parent face lists
                // ownFaceIndex among its coplanar faces. With ownFaceIndex -1, only a list holding
                // -1 skips it.
                if (hasCoplanarFaces)
                {
                    bool hasToContinue = true;
                    for (int k = 0; k < edge.Parents.Length; k++)
                    {
                        List<int> coplanarFacesIndices = Faces[edge.Parents[k]].coplanarFacesIndices;
                        if (coplanarFacesIndices != null)
                        {
                            for (int l = 0; l < coplanarFacesIndices.Count; l++)
                            {
                                hasToContinue &= coplanarFacesIndices[l] != ownFaceIndex;
                            }
                        }
                    }

                    if (!hasToContinue)
                    {
                        continue;
                    }
                }

                // A cloned edge curve is moved into the working frame, so the solid's own edge
                // stays where it was.
                ICurve curve = (ICurve)((Entity)edge.Curve).Clone();
                ((Entity)curve).TransformBy(new Translation(-1 * faceMove));

                // An edge with one parent, or with both parents the same face, is treated as a
                // seam of a single face.
                bool isSingleMeshEdge = edge.Parents.Length <= 1 || edge.Parents[0] == edge.Parents[1];
                Surface[] neighbor1Arr = surfaces[edge.ShellIndex][edge.Parents[0]];

                Surface[] neighbor2Arr = new Surface[0];
                if (edge.Parents.Length > 1)
                {
                    neighbor2Arr = surfaces[edge.ShellIndex][edge.Parents[1]];
                }

                Surface surfaceOwner = null;
                Surface neighbourSurface = null;
                int ownerIndex = 0;
                int neighbourIndex = 0;
                int fromOwner = 0;
                int toNeighbour = 1;

                SelectSurfaceCandidate(neighbor1Arr, out surfaceOwner, edgeIndex, false, ref ownerIndex, out TrimCurve ownerTrimCurve);

                // The neighbour search uses trim-curve position 1 on seam edges, so it reads the
                // edge's second use on that face.
                SelectSurfaceCandidate(neighbor2Arr, out neighbourSurface, edgeIndex, isSingleMeshEdge, ref neighbourIndex, out TrimCurve neighbourTrimCurve);

                // When the first parent has no usable patch, the neighbour takes the owner role.
                // fromOwner then points the key at Parents[1] and no neighbour is left.
                if (surfaceOwner == null)
                {
                    if (neighbourSurface == null) continue;

                    surfaceOwner = neighbourSurface;
                    ownerIndex = neighbourIndex;
                    ownerTrimCurve = neighbourTrimCurve;

                    fromOwner = 1;

                    neighbourSurface = null;
                    neighbourIndex = -1;
                    neighbourTrimCurve = null;

                    toNeighbour = 0;
                }

                surfaceOwner.ControlBoundingBox(out Point3D ownMin, out Point3D ownMax);

                // The cheap box test comes first. Convex hulls are updated and compared only for
                // edges whose patch box touches the cutter box.
                bool resultBoundingBoxes = Utility.DoOverlapOrTouch(ownMin, ownMax, selfMin, selfMax);

                if (resultBoundingBoxes)
                {
                    surfaceOwner.UpdateConvexHull();
                    surfaceSelf.UpdateConvexHull();

                    bool firstResult = UtilityEx.DoOverlapOrTouch(surfaceOwner.ConvexHull, surfaceSelf.ConvexHull);

                    if (firstResult)
                    {
                        Utility.IntersectionBox(ownMin, ownMax, selfMin, selfMax, out Point3D mIn, out Point3D mAx);
                        Size3D ss = new Size3D(mIn, mAx);
                        double spt = ss.Diagonal;

                        // A circular edge coaxial with a cylinder-like cutter is skipped and
                        // yields no seed points.
                        bool available = IsCircularOnCylinder(surfaceSelf, curve, spt * _rebuildTol);

                        if (available == false)
                        {
                            // Missing trim curves are made from the edge's NURBS form, so both
                            // sides have one before the search.
                            if (ownerTrimCurve == null)
                            {
                                ownerTrimCurve = curve.GetNurbsForm().GetTrimCurve();
                                ownerTrimCurve.Edge = curve;
                            }

                            if (neighbourTrimCurve == null)
                            {
                                neighbourTrimCurve = curve.GetNurbsForm().GetTrimCurve();
                                neighbourTrimCurve.Edge = curve;
                            }

                            Curve d = (ownerTrimCurve != null ? ownerTrimCurve.Edge : curve).GetNurbsForm();

                            // The search uses spt as the tolerance and spt / 500 as the second
                            // tolerance. A diagonal of 10 gives 10 and 0.02.
                            Point3D[] sameEllipticalPoints = intersector.FindTrimmedIntersectionsOnPlane(d, surfaceSelf, selfPlane, spt, ownerTrimCurve, surfaceOwner, spt / 500);

                            if (hasCoplanarFaces || hasCoplanarParent)
                            {
                                for (int i = 0; i < sameEllipticalPoints.Length; i++)
                                {
                                    // The clone is moved back to the solid's frame for comparison
                                    // with vertex positions, and flags are set on the original
                                    // point in the array.
                                    InitialPoint transformedPoint = (InitialPoint)((Point2D)sameEllipticalPoints[i]).Clone();

                                    ((Point2D)transformedPoint).TransformBy(new Translation(faceMove));

                                    Vertex sPoint = (Vertex)Vertices[edge.StartPointIndex];
                                    Vertex ePoint = (Vertex)Vertices[edge.EndPointIndex];

                                    // The swap tolerance is spt times 1E-06, a small fraction
                                    // of spt itself.
                                    double swapTolerance = spt * 1E-06;

                                    // A hit on the edge's start vertex is flagged when another
                                    // edge meeting at that vertex has a parent face coplanar with
                                    // ownFaceIndex.
                                    if (Point3D.AreEqual(transformedPoint, sPoint, swapTolerance))
                                    {
                                        for (int i1 = 0; i1 < sPoint.Parents.Length; i1++)
                                        {
                                            if (sPoint.Parents[i1] != edgeIndex)
                                            {
                                                Edge me_this = Edges[sPoint.Parents[i1]];
                                                if (IsCoplanarWithFace(ownFaceIndex, me_this))
                                                {
                                                    ((InitialPoint)sameEllipticalPoints[i]).isOnCoplanarEdge = true;
                                                    break;
                                                }
                                            }
                                        }
                                    }

                                    if (Point3D.AreEqual(transformedPoint, ePoint, swapTolerance))
                                    {
                                        for (int i1 = 0; i1 < ePoint.Parents.Length; i1++)
                                        {
                                            if (ePoint.Parents[i1] != edgeIndex)
                                            {
                                                Edge me_this = Edges[ePoint.Parents[i1]];
                                                if (IsCoplanarWithFace(ownFaceIndex, me_this))
                                                {
                                                    ((InitialPoint)sameEllipticalPoints[i]).isOnCoplanarEdge = true;
                                                    break;
                                                }
                                            }
                                        }
                                    }

                                    // A hit not yet flagged is checked against the edges of the
                                    // other solid's face. It is flagged when it lies on one whose
                                    // coplanar faces include a parent of this edge.
                                    if (hasCoplanarParent && ownFaceIndex != -1 && !((InitialPoint)sameEllipticalPoints[i]).isOnCoplanarEdge)
                                    {
                                        Face mm_this = secondSolid.Faces[ownFaceIndex];

                                        for (int m = 0; m < mm_this.Loops.Length; m++)
                                        {
                                            for (int n = 0; n < mm_this.Loops[m].Segments.Length; n++)
                                            {
                                                Edge mm_edge = secondSolid.Edges[mm_this.Loops[m].Segments[n].CurveIndex];
                                                ICurve ff_edge = mm_edge.Curve;

                                                ff_edge.ClosestPointTo(transformedPoint, out double ttDomain);
                                                Point3D closestPointVertex = ff_edge.PointAt(ttDomain);

                                                if (Point3D.AreEqual(transformedPoint, closestPointVertex, swapTolerance))
                                                {
                                                    for (int x = 0; x < edge.Parents.Length; x++)
                                                    {
                                                        if (secondSolid.IsCoplanarWithFace(edge.Parents[x], mm_edge))
                                                        {
                                                            ((InitialPoint)sameEllipticalPoints[i]).isOnCoplanarEdge = true;
                                                            break;
                                                        }
                                                    }

                                                    if (((InitialPoint)sameEllipticalPoints[i]).isOnCoplanarEdge)
                                                        break;
                                                }
                                            }

                                            if (((InitialPoint)sameEllipticalPoints[i]).isOnCoplanarEdge)
                                                break;
                                        }
                                    }
                                }
                            }

                            // The same hits are filed under the owner face and, if present, under
                            // the neighbour face. Each copy carries its own side's patch and trim
                            // curve.
                            AddIntersectionPoints(mapForSelfSideSurface, sameEllipticalPoints, edge, fromOwner, ownerIndex, edgeIndex, ownerTrimCurve, surfaceOwner, isSingleMeshSolid);

                            if (neighbourSurface != null)
                            {
                                AddIntersectionPoints(
                                    mapForSelfSideSurface,
                                    sameEllipticalPoints,
                                    edge,
                                    toNeighbour,
                                    neighbourIndex,
                                    edgeIndex,
                                    neighbourTrimCurve,
                                    neighbourSurface,
                                    isSingleMeshSolid
                                );
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns true when a Circle edge lies in a plane normal to the cutter's axis and its
        /// center sits on that axis. The axis is the cylinder's axis, or for a TabulatedSurface the
        /// normal of a circular directrix.
        /// </summary>
        internal static bool IsCircularOnCylinder(Surface refSurface, ICurve edge, double tolerance)
        {
            bool sToRef = refSurface is CylindricalSurface;
            bool tToRef = refSurface is TabulatedSurface;
            if (edge is Circle && (sToRef || tToRef))
            {
                Circle circle = (Circle)edge;

                if (sToRef)
                {
                    CylindricalSurface cylinder = (CylindricalSurface)refSurface;

                    if (Vector3D.AreParallel(cylinder.Axis, circle.Plane.AxisZ))
                    {
                        Segment3D segment = new Segment3D(cylinder.Center, cylinder.Center + cylinder.Axis);

                        double lp = segment.Project(circle.Center);

                        // The center must lie within a tenth of tolerance of the axis line. A
                        // tolerance of 0.5 requires a distance under 0.05.
                        if (Point3D.Distance(segment.PointAt(lp), circle.Center) < tolerance / 10)
                        {
                            return true;
                        }
                    }
                }
                else if (tToRef)
                {
                    TabulatedSurface tabulated = (TabulatedSurface)refSurface;
                    // A tabulated cutter whose directrix is not a Circle always returns false.
                    if (tabulated.Directrix is Circle)
                    {
                        Circle circle2 = (Circle)tabulated.Directrix;

                        if (Vector3D.AreParallel(circle2.Plane.AxisZ, circle.Plane.AxisZ))
                        {
                            Segment3D segment = new Segment3D(circle2.Center, circle2.Center + circle2.Plane.AxisZ);
                            double lp = segment.Project(circle.Center);
                            if (Point3D.Distance(segment.PointAt(lp), circle.Center) < tolerance / 10)
                            {
                                return true;
                            }
                        }
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Returns true when any parent face of mEdge lists faceOut among its coplanar faces. Faces
        /// without a list are skipped, so an edge with none returns false.
        /// </summary>
        private bool IsCoplanarWithFace(int faceOut, Edge mEdge)
        {
            for (int i = 0; i < mEdge.Parents.Length; i++)
            {
                List<int> coplanarFacesIndices = Faces[mEdge.Parents[i]].coplanarFacesIndices;
                if (coplanarFacesIndices == null)
                {
                    continue;
                }

                for (int j = 0; j < coplanarFacesIndices.Count; j++)
                {
                    if (coplanarFacesIndices[j] == faceOut)
                    {
                        return true;
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Appends one clone per point to the list for the face at edge.Parents[parentPosition] and
        /// the given patch, creating the list on first use. A null array adds nothing, while an
        /// empty array still creates an empty entry.
        /// </summary>
        private static void AddIntersectionPoints(Dictionary<FaceKey, List<Point3D>> mapForSelfSideSurface, Point3D[] amElliptical, Edge edge, int parentPosition, int patchIndex, int edgeIndex, TrimCurve trimCurve, Surface ownerSurface, bool isSingleMesh)
        {
            if (amElliptical != null)
            {
                FaceKey faceInfo = default(FaceKey);

                faceInfo.ShellIndex2 = edge.ShellIndex;
                faceInfo.FaceIndex = edge.Parents[parentPosition];
                faceInfo.PatchIndex = patchIndex;

                if (!mapForSelfSideSurface.ContainsKey(faceInfo))
                {
                    mapForSelfSideSurface.Add(faceInfo, new List<Point3D>());
                }

                List<Point3D> fromMap = mapForSelfSideSurface[faceInfo];

                for (int i = 0, count = amElliptical.Length; i < count; i++)
                {
                    // Each point is cloned so the same hit filed under two faces can carry a
                    // different owner and trim curve on each.
                    InitialPoint localAmElliptical = (InitialPoint)((Point2D)amElliptical[i]).Clone();

                    localAmElliptical.LocalIntersectEdge = edgeIndex;
                    localAmElliptical.isSingleMesh = isSingleMesh;
                    localAmElliptical.ownerTrimCurve = trimCurve;
                    // The owner recorded is the patch's source object when there is one.
                    // ResolveInitialPoints compares it against the cutter in the same way.
                    localAmElliptical.startPointCurveOwner = (Surface)ownerSurface.GetOriginalObject() ?? ownerSurface;
                    fromMap.Add(localAmElliptical);
                }
            }
        }

        /// <summary>
        /// Picks the first patch that has a trim curve for the edge and reports its index through
        /// ownerIndex. An empty array gives a null surface and trim curve with index -1.
        /// </summary>
        private void SelectSurfaceCandidate(Surface[] ownerSurfaces, out Surface ownerSurface, int edgeIndex, bool isSingleMeshEdge, ref int ownerIndex, out TrimCurve ownerTrimCurve)
        {
            if (ownerSurfaces.Length == 0)
            {
                ownerSurface = null;
                ownerTrimCurve = null;
                ownerIndex = -1;
                return;
            }

            ownerSurface = ownerSurfaces[0];

            // Position 1 selects the edge's second use on a seam face, and 0 its first use.
            int position = isSingleMeshEdge ? 1 : 0;

            bool firstResults = Surface.GetTrimCurve(edgeIndex, ownerSurface, position, out ownerTrimCurve);

            // ownerIndex is left unchanged when patch 0 succeeds, so callers pass 0. When no patch
            // succeeds, the last patch and its failed lookup result are returned.
            if (!firstResults)
            {
                for (int x = 1; x < ownerSurfaces.Length; x++)
                {
                    ownerSurface = ownerSurfaces[x];

                    ownerIndex = x;

                    firstResults = Surface.GetTrimCurve(edgeIndex, ownerSurface, position, out ownerTrimCurve);

                    if (firstResults)
                        break;
                }
            }
        }

        #region For solid intersection

        /// <summary>
        /// Builds a [shell][face][patch] array of evaluated, NURBS-backed copies of every
        /// parametric patch. Index 0 holds the outer faces and index k + 1 holds inner shell k.
        /// With isSingleMesh, each copy is also shifted by -deltaTransform into the working frame.
        /// </summary>
        private Surface[][][] BuildParametricSurfaces(Vector3D deltaTransform, bool isSingleMesh)
        {
            Surface[][][] cloneSurface = new Surface[Inners.GetLength(0) + 1][][];
            int i, j;

            int cycleDimOne = Faces.Length;
            cloneSurface[0] = new Surface[cycleDimOne][];
            for (i = 0; i < cycleDimOne; i++)
            {
                cloneSurface[0][i] = new Surface[Faces[i].Parametric.Length];
                for (int x = 0; x < cloneSurface[0][i].Length; x++)
                {
                    Surface original = Faces[i].Parametric[x];

                    Surface.SurfaceParts parts = default(Surface.SurfaceParts);
                    parts.Original = original;
                    Surface.EvaluateSSIProperties(original, out parts.Boundaries, out parts.BaseProperties, out parts.Evaluated);

                    // The evaluated form is cloned before the NURBS basis is built, so the copies
                    // used for intersection are separate from the face's stored patches.
                    Surface clonedSurface = (Surface)parts.Evaluated.Clone();

                    clonedSurface.CreateINurbsSurfaceBasedOn(parts.Evaluated);

                    if (isSingleMesh)
                    {
                        Surface.TranslateSurface(clonedSurface, -1 * deltaTransform);
                    }

                    cloneSurface[0][i][x] = clonedSurface;
                }
            }

            // This loop runs over the inner shells, despite its counter's name.
            for (int edgeIndex = 0; edgeIndex < Inners.GetLength(0); edgeIndex++)
            {
                cycleDimOne = Inners[edgeIndex].Length;
                cloneSurface[edgeIndex + 1] = new Surface[cycleDimOne][];

                for (i = 0; i < cycleDimOne; i++)
                {
                    cloneSurface[edgeIndex + 1][i] = new Surface[Inners[edgeIndex][i].Parametric.Length];
                    for (j = 0; j < cloneSurface[edgeIndex + 1][i].Length; j++)
                    {
                        Surface original = Inners[edgeIndex][i].Parametric[j];

                        Surface.SurfaceParts parts = default(Surface.SurfaceParts);
                        parts.Original = original;
                        Surface.EvaluateSSIProperties(original, out parts.Boundaries, out parts.BaseProperties, out parts.Evaluated);

                        Surface clonedSurface = (Surface)parts.Evaluated.Clone();

                        clonedSurface.CreateINurbsSurfaceBasedOn(parts.Evaluated);

                        if (isSingleMesh)
                        {
                            Surface.TranslateSurface(clonedSurface, -1 * deltaTransform);
                        }

                        cloneSurface[edgeIndex + 1][i][j] = clonedSurface;
                    }
                }
            }
            return cloneSurface;
        }

        /// <summary>
        /// Computes the intersection loops between two solids.
        /// </summary>
        /// <param name="solidA">First solid.</param>
        /// <param name="solidB">Second solid.</param>
        /// <param name="intCurves">Output intersection curves.</param>
        /// <returns>The outcome of the intersection.</returns>
        public static ssiFailureType IntersectionLoops(Solid3D solidA, Solid3D solidB, out ICurve[] intCurves)
        {
            ICurve[] trimCurvesA, trimCurvesB;
            // The trim-curve outputs are discarded and the outcome from IntersectSolids is
            // returned as is.
            return IntersectSolids(solidA, solidB, out intCurves, out trimCurvesA, out trimCurvesB, false, false);
        }

        /// <summary>
        /// Checks whether two solids intersect.
        /// </summary>
        /// <param name="solidA">First solid.</param>
        /// <param name="solidB">Second solid.</param>
        /// <returns>True if the solids intersect.</returns>
        public static bool Intersect(Solid3D solidA, Solid3D solidB)
        {
            ICurve[] intCurves, trimCurvesA, trimCurvesB;
            // Any outcome other than Success, including failure kinds, reads as no intersection.
            return IntersectSolids(solidA, solidB, out intCurves, out trimCurvesA, out trimCurvesB, true, false) == ssiFailureType.Success;
        }

        #endregion
    }
}
