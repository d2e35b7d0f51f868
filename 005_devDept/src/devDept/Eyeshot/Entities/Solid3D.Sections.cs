/*
 * Splits and regroups intersection curves so that overlapping or crossing pieces don't duplicate
 * each other, and computes section and intersection curves of a solid. ChainCurves takes three
 * parallel lists: each intersection curve plus its two trim curves. It pulls one current curve at
 * a time and compares it with the rest. It hands each non-disjoint pair to SplitCurvePair, which
 * cuts the pair at shared end points and queues the resulting pieces as later current curves.
 * CopyBooleanFlags carries edge and boolean state from each original onto every piece it creates,
 * and Section and Intersection simply forward to ComputeIntersectionCurves.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    /// <summary>
    /// Defines a solid body using B-Rep structure.
    /// </summary>
    /// <remarks>
    /// The visual representation of a Solid3D entity consists of several shaded or unshaded regions called Solid3D.Faces.
    /// </remarks>
    public partial class Solid3D : Entity, IFace, IFaceHost, IFaceSelectable
    {
        /// <summary>
        /// Reorders and splits three index-aligned lists in place: curves[k], trimCurves[k] and
        /// secondTrimCurves[k] describe the same intersection. On success it returns true and the
        /// caller's three variables point to new result lists. On a failed split it returns false,
        /// leaving the lists it was given mutated.
        /// </summary>
        internal static bool ChainCurves(ref List<ICurve> curves, ref List<ICurve> trimCurves, ref List<ICurve> secondTrimCurves, double tol)
        {
            int i;

            // Holds the min corner of each curve's box in the first half and the max corner in the
            // second half, so one BoundingBox call gives the extents of all curves.
            Point3D[] ptsO = new Point3D[curves.Count * 2];

            for (int j = 0; j < curves.Count; j++)
            {
                Point3D ptStart, ptEnd;
                ((IEntityData)curves[j]).GetBb(out ptStart, out ptEnd);
                ptsO[j] = ptStart;
                ptsO[j + curves.Count] = ptEnd;
            }

            Point3D minO, maxO;
            Utility.BoundingBox(ptsO, out minO, out maxO);
            Size3D psO = new Size3D(minO, maxO);
            // The comparison tolerance scales with the model: a combined box diagonal of 100 gives
            // smallLen = 0.0001.
            double smallLen = psO.Diagonal * 0.000001;

            // With zero or one curve there is nothing to compare, so the lists are returned
            // untouched.
            if (curves.Count <= 1)
                return true;

            // iCurvesToRet and the two trimCurvesToAdd lists queue pieces made by SplitCurvePair
            // that still have to be checked. The three discard lists collect finished curves and
            // become the result at the end.
            List<ICurve> iCurvesToRet = new List<ICurve>(curves.Count);
            List<ICurve> trimCurvesToAdd = new List<ICurve>(curves.Count);
            List<ICurve> trimCurvesToAdd2 = new List<ICurve>(curves.Count);
            List<ICurve> iCurvestodiscard = new List<ICurve>(curves.Count);
            List<ICurve> trimCurvesToDiscard = new List<ICurve>(curves.Count);
            List<ICurve> trimCurves2ToDiscard = new List<ICurve>(curves.Count);

            // The first curve and its two trims become the current triple and are removed from the
            // input, so every list shrinks in step.
            ICurve newcurve1 = curves[0];
            curves.RemoveAt(0);

            ICurve newTrimCurve = null;
            ICurve newTrimCurve2 = null;

            newTrimCurve = trimCurves[0];
            trimCurves.RemoveAt(0);

            newTrimCurve2 = secondTrimCurves[0];
            secondTrimCurves.RemoveAt(0);

            i = 0;

            // i scans the remaining input against the current curve; it is reset to 0 whenever the
            // current curve or the input changes.
            while (curves.Count > 0)
            {
                // Reads the three entries at the same index, which relies on the lists staying
                // equal in length.
                ICurve iCurve2 = curves[i];

                ICurve trimCurve2 = trimCurves[i];
                ICurve secondTrimCurve2 = secondTrimCurves[i];

                // CompareCurves classifies the pair (Coincident, Disjoint, Overlapping,
                // Intersecting, PartiallyOverlapping) within smallLen.
                UtilityEx.CurveRelationship curveRelationship = UtilityEx.CompareCurves(newcurve1, iCurve2, smallLen);

                // A coincident match is treated as a duplicate: the current curve and its trims go
                // to the result, the matched curve is dropped from the input, and only its two
                // trims are added to the result.
                if (curveRelationship == UtilityEx.CurveRelationship.Coincident)
                {
                    iCurvestodiscard.Add(newcurve1);
                    trimCurvesToDiscard.Add(newTrimCurve);
                    trimCurves2ToDiscard.Add(newTrimCurve2);

                    curves.RemoveAt(i);
                    trimCurvesToDiscard.Add(trimCurves[i]);
                    trimCurves.RemoveAt(i);
                    trimCurves2ToDiscard.Add(secondTrimCurves[i]);
                    secondTrimCurves.RemoveAt(i);
                    i = 0;

                    // When a single curve is left it has nothing to be compared with, so it goes
                    // to the result as it is and the loop ends.
                    if (curves.Count == 1)
                    {
                        iCurvestodiscard.Add(curves[0]);
                        trimCurvesToDiscard.Add(trimCurves[0]);
                        trimCurves2ToDiscard.Add(secondTrimCurves[0]);
                        break;
                    }

                    // Pending split pieces take priority as the next current curve. Only when none
                    // are queued is the next input curve taken, so the two branches never both
                    // run.
                    if (iCurvesToRet.Count == 0 && curves.Count > 0)
                    {
                        newcurve1 = curves[0];
                        curves.RemoveAt(0);
                        newTrimCurve = trimCurves[0];
                        trimCurves.RemoveAt(0);
                        newTrimCurve2 = secondTrimCurves[0];
                        secondTrimCurves.RemoveAt(0);
                    }

                    if (iCurvesToRet.Count > 0)
                    {
                        newcurve1 = iCurvesToRet[0];
                        iCurvesToRet.RemoveAt(0);
                        newTrimCurve = trimCurvesToAdd[0];
                        trimCurvesToAdd.RemoveAt(0);
                        newTrimCurve2 = trimCurvesToAdd2[0];
                        trimCurvesToAdd2.RemoveAt(0);
                    }

                    continue;
                }

                // A disjoint pair before the last index just moves the scan on. At the last index
                // it falls through, so the current curve can be finished.
                if (curveRelationship == UtilityEx.CurveRelationship.Disjoint && i < curves.Count - 1)
                {
                    i++;
                    continue;
                }

                // SplitCurvePair returns false for Disjoint without touching the queues. For the
                // other relations it appends both curves, or their cut pieces, to the pending
                // queues.
                if (SplitCurvePair(newcurve1, newTrimCurve, newTrimCurve2, iCurve2, trimCurve2, secondTrimCurve2, iCurvesToRet, trimCurvesToAdd, trimCurvesToAdd2, curveRelationship, smallLen, tol))
                {
                    // After a successful split the matched curve lives on only through its queued
                    // pieces or its unchanged copy, so it leaves the input.
                    curves.RemoveAt(i);
                    trimCurves.RemoveAt(i);
                    secondTrimCurves.RemoveAt(i);

                    i = 0;
                }
                else
                {
                    // A non-disjoint pair that could not be split aborts the chaining. The
                    // finished curves are appended back to the input lists before returning false.
                    if (curveRelationship != UtilityEx.CurveRelationship.Disjoint)
                    {
                        curves.AddRange(iCurvestodiscard);
                        trimCurves.AddRange(trimCurvesToDiscard);
                        secondTrimCurves.AddRange(trimCurves2ToDiscard);

                        return false;
                    }
                }

                // Reached when the current curve met no partner up to the last index, and also
                // right after a split when one input curve remains. In both cases the current
                // curve is moved to the result. Example: A, B, C all disjoint: A scans B then C
                // and is finished; B then scans C and is finished; C is the last one and is added
                // before the break. The result is A, B, C.
                if (i == curves.Count - 1)
                {
                    iCurvestodiscard.Add(newcurve1);
                    trimCurvesToDiscard.Add(newTrimCurve);
                    trimCurves2ToDiscard.Add(newTrimCurve2);

                    i = 0;

                    if (curves.Count == 1)
                    {
                        iCurvestodiscard.Add(curves[0]);
                        trimCurvesToDiscard.Add(trimCurves[0]);
                        trimCurves2ToDiscard.Add(secondTrimCurves[0]);
                        break;
                    }
                }

                // Chooses the next current triple as in the coincident branch: from the input
                // front only if no pieces are queued.
                if (iCurvesToRet.Count == 0 && curves.Count > 0)
                {
                    newcurve1 = curves[0];
                    curves.RemoveAt(0);
                    newTrimCurve = trimCurves[0];
                    trimCurves.RemoveAt(0);
                    newTrimCurve2 = secondTrimCurves[0];
                    secondTrimCurves.RemoveAt(0);
                }

                // Queued pieces are taken first-in first-out, together with their matching trim
                // pieces at the same index.
                if (iCurvesToRet.Count > 0)
                {
                    newcurve1 = iCurvesToRet[0];
                    iCurvesToRet.RemoveAt(0);
                    newTrimCurve = trimCurvesToAdd[0];
                    trimCurvesToAdd.RemoveAt(0);
                    newTrimCurve2 = trimCurvesToAdd2[0];
                    trimCurvesToAdd2.RemoveAt(0);
                }
            }

            // The result lists replace the caller's lists through the ref parameters; the emptied
            // input lists are no longer returned.
            curves = iCurvestodiscard;
            trimCurves = trimCurvesToDiscard;
            secondTrimCurves = trimCurves2ToDiscard;
            return true;
        }

        /// <summary>
        /// Cuts intersection curves.
        /// Splits contiguos intersection curves from different faces
        /// </summary>
        /// <param name="iCurve1">Intersection curve 1</param>
        /// <param name="trimCurve1">Trim curve</param>  
        /// <param name="trimCurve1b">Trim curve</param> 
        /// <param name="iCurve2">Intersection curve 2</param>  
        /// <param name="trimCurve2">Trim curve</param>  
        /// <param name="trimCurve2b">Trim curve</param> 
        /// <param name="curves">Curves list</param>
        /// <param name="trimCurves">Trim curves list</param>
        /// <param name="trimCurves2">Second trim curves list</param>
        /// <param name="relation">Curves relation</param>
        /// <param name="tol">Tolerance</param>
        /// <param name="userTol">User tolerance</param>
        /// <returns>True if the curves were added to the lists, false otherwise</returns>
        internal static bool SplitCurvePair(ICurve iCurve1, ICurve trimCurve1, ICurve trimCurve1b, ICurve iCurve2, ICurve trimCurve2, ICurve trimCurve2b, List<ICurve> curves,
                                 List<ICurve> trimCurves, List<ICurve> trimCurves2, UtilityEx.CurveRelationship relation, double tol, double userTol)
        {
            // Clones are used only to orient and project. The splits below act on the original
            // iCurve1 and iCurve2, cutting them at 3D points.
            ICurve curve21 = (ICurve)((Entity)iCurve1).Clone();
            ICurve curve22 = (ICurve)((Entity)iCurve2).Clone();

            // Direct casts throw if a trim curve is not a TrimCurve; the methods below need its
            // originalSurface, FaceInfo and InitialPoint fields.
            TrimCurve trimCurve11 = (TrimCurve)trimCurve1;
            TrimCurve trimCurve12 = (TrimCurve)trimCurve1b;
            TrimCurve trimCurve22 = (TrimCurve)trimCurve2;
            TrimCurve trimCurve23 = (TrimCurve)trimCurve2b;

            Interval domain;

            // Each cut point on a 3D curve has a matching 2D (u, v) point for each of that curve's
            // two trim curves, kept at the same index.
            List<Point3D> pointsToCut1 = new List<Point3D>(2);
            List<Point3D> pointsToCut2 = new List<Point3D>(2);
            List<Point3D> pointsToCutTrim11 = new List<Point3D>(2);
            List<Point3D> pointsToCutTrim21 = new List<Point3D>(2);
            List<Point3D> pointsToCutTrim12 = new List<Point3D>(2);
            List<Point3D> pointsToCutTrim22 = new List<Point3D>(2);

            double parameter;
            Point2D paramTrim1, paramTrim2;

            // cutTrim11 and cutTrim12 mark whether the first or last piece of curve 1 is kept;
            // cutTrim21 and cutTrim22 do the same for curve 2.
            bool cutTrim11 = false;
            bool cutTrim12 = false;
            bool cutTrim21 = false;
            bool cutTrim22 = false;

            // same direction
            if (Vector3D.AreOpposite(curve21.StartTangent, curve22.StartTangent))
            {
                // When the start tangents are opposite, one clone is flipped so the start and end
                // points of both clones correspond. For Overlapping the first clone is flipped,
                // otherwise the second.
                if (relation == UtilityEx.CurveRelationship.Overlapping)
                    curve21.Reverse();
                else
                    curve22.Reverse();
            }

            // The InitialPoint records at the ends of each curve's first trim. They are copied
            // onto the new trim pieces and may already hold surface parameters for the cut points.
            InitialPoint ipc1End = trimCurve11.endIp;
            InitialPoint ipc1Start = trimCurve11.startIp;
            InitialPoint ipc2End = trimCurve22.endIp;
            InitialPoint ipc2Start = trimCurve22.startIp;

            // In the Overlapping case curve 1 lies along curve 2, so only curve 2 is cut, at the
            // points where curve 1 begins and ends.
            if (relation == UtilityEx.CurveRelationship.Overlapping)
            {
                curve22.Project(curve21.StartPoint, out parameter);
                domain = curve22.Domain;

                // A point counts as a cut only if its projection falls inside the domain within
                // tol and not at either end, because a cut at an end would produce an empty piece.
                if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                    !Utility.AreEqual(parameter, domain.High, domain.Length))
                {
                    pointsToCut2.Add(curve21.StartPoint);

                    // The stored u, v of the InitialPoint are reused when mbd is set and its owner
                    // is this trim's surface; otherwise the point is inverted onto the surface
                    // with userTol.
                    if (ipc1Start.mbd && (object)ipc1Start.startPointCurveOwner == trimCurve22.originalSurface)
                        paramTrim1 = new Point3D(ipc1Start.u, ipc1Start.v);
                    else
                        trimCurve22.originalSurface.PointInversion(curve21.StartPoint, userTol, out paramTrim1);

                    // The second surface uses the s, t pair of the same record, chosen when mbd is
                    // not set, and otherwise falls back to inversion.
                    if (!ipc1Start.mbd && (object)ipc1Start.startPointCurveOwner == trimCurve23.originalSurface)
                        paramTrim2 = new Point3D(ipc1Start.s, ipc1Start.t);
                    else
                        trimCurve23.originalSurface.PointInversion(curve21.StartPoint, userTol, out paramTrim2);

                    // Surface parameters are stored as Point3D with Z left at 0, since the trim
                    // curves are split in parameter space.
                    pointsToCutTrim21.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                    pointsToCutTrim22.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                    cutTrim21 = true;
                }

                curve22.Project(curve21.EndPoint, out parameter);
                domain = curve22.Domain;

                if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                    !Utility.AreEqual(parameter, domain.High, domain.Length))
                {
                    pointsToCut2.Add(curve21.EndPoint);

                    if (ipc1End.mbd && (object)ipc1End.startPointCurveOwner == trimCurve22.originalSurface)
                        paramTrim1 = new Point3D(ipc1End.u, ipc1End.v);
                    else
                        trimCurve22.originalSurface.PointInversion(curve21.EndPoint, userTol, out paramTrim1);

                    if (!ipc1End.mbd && (object)ipc1End.startPointCurveOwner == trimCurve23.originalSurface)
                        paramTrim2 = new Point3D(ipc1End.s, ipc1End.t);
                    else
                        trimCurve23.originalSurface.PointInversion(curve21.EndPoint, userTol, out paramTrim2);

                    pointsToCutTrim21.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                    pointsToCutTrim22.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                    cutTrim22 = true;
                }
            }
            else if (relation == UtilityEx.CurveRelationship.Intersecting)
            {
                // In the Intersecting case curve 1 is cut at the end points of curve 2 that fall
                // strictly inside it, and curve 2 is left whole.
                curve21.Project(curve22.StartPoint, out parameter);
                domain = curve21.Domain;

                if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                    !Utility.AreEqual(parameter, domain.High, domain.Length))
                {
                    pointsToCut1.Add(curve22.StartPoint);

                    if (ipc2Start.mbd && (object)ipc2Start.startPointCurveOwner == trimCurve11.originalSurface)
                        paramTrim1 = new Point3D(ipc2Start.u, ipc2Start.v);
                    else
                        trimCurve11.originalSurface.PointInversion(curve22.StartPoint, userTol, out paramTrim1);

                    if (!ipc2Start.mbd && (object)ipc2Start.startPointCurveOwner == trimCurve12.originalSurface)
                        paramTrim2 = new Point3D(ipc2Start.s, ipc2Start.t);
                    else
                        trimCurve12.originalSurface.PointInversion(curve22.StartPoint, userTol, out paramTrim2);

                    pointsToCutTrim11.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                    pointsToCutTrim12.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                    cutTrim11 = true;
                }

                curve21.Project(curve22.EndPoint, out parameter);
                domain = curve21.Domain;

                if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                    !Utility.AreEqual(parameter, domain.High, domain.Length))
                {
                    pointsToCut1.Add(curve22.EndPoint);

                    if (ipc2End.mbd && (object)ipc2End.startPointCurveOwner == trimCurve11.originalSurface)
                        paramTrim1 = new Point3D(ipc2End.u, ipc2End.v);
                    else
                        trimCurve11.originalSurface.PointInversion(curve22.EndPoint, userTol, out paramTrim1);

                    if (!ipc2End.mbd && (object)ipc2End.startPointCurveOwner == trimCurve12.originalSurface)
                        paramTrim2 = new Point3D(ipc2End.s, ipc2End.t);
                    else
                        trimCurve12.originalSurface.PointInversion(curve22.EndPoint, userTol, out paramTrim2);

                    pointsToCutTrim11.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                    pointsToCutTrim12.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                    cutTrim12 = true;
                }
            }
            else if (relation == UtilityEx.CurveRelationship.PartiallyOverlapping)
            {
                // PartiallyOverlapping: if curve 2 starts inside curve 1, curve 1 is cut there.
                // Curve 2 is then cut where curve 1 ends, if that end falls inside it. The else
                // branch tries the mirrored case from curve 2's end point.
                curve21.Project(curve22.StartPoint, out parameter);
                domain = curve21.Domain;

                if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                    !Utility.AreEqual(parameter, domain.High, domain.Length))
                {
                    pointsToCut1.Add(curve22.StartPoint);

                    if (ipc2Start.mbd && (object)ipc2Start.startPointCurveOwner == trimCurve11.originalSurface)
                        paramTrim1 = new Point3D(ipc2Start.u, ipc2Start.v);
                    else
                        trimCurve11.originalSurface.PointInversion(curve22.StartPoint, userTol, out paramTrim1);

                    if (!ipc2Start.mbd && (object)ipc2Start.startPointCurveOwner == trimCurve12.originalSurface)
                        paramTrim2 = new Point3D(ipc2Start.s, ipc2Start.t);
                    else
                        trimCurve12.originalSurface.PointInversion(curve22.StartPoint, userTol, out paramTrim2);

                    pointsToCutTrim11.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                    pointsToCutTrim12.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                    // A single cut yields two pieces of curve 1, and both flags keep the first and
                    // last of them.
                    cutTrim11 = true;
                    cutTrim12 = true;

                    curve22.Project(curve21.EndPoint, out parameter);
                    domain = curve22.Domain;

                    if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                        !Utility.AreEqual(parameter, domain.High, domain.Length))
                    {
                        pointsToCut2.Add(curve21.EndPoint);

                        if (ipc1End.mbd && (object)ipc1End.startPointCurveOwner == trimCurve22.originalSurface)
                            paramTrim1 = new Point3D(ipc1End.u, ipc1End.v);
                        else
                            trimCurve22.originalSurface.PointInversion(curve21.EndPoint, userTol, out paramTrim1);

                        if (!ipc1End.mbd && (object)ipc1End.startPointCurveOwner == trimCurve23.originalSurface)
                            paramTrim2 = new Point3D(ipc1End.s, ipc1End.t);
                        else
                            trimCurve23.originalSurface.PointInversion(curve21.EndPoint, userTol, out paramTrim2);

                        pointsToCutTrim21.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                        pointsToCutTrim22.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                        // Only the last piece of curve 2 is kept, the part beyond curve 1's end.
                        cutTrim21 = false;
                        cutTrim22 = true;
                    }
                }
                else
                {
                    curve21.Project(curve22.EndPoint, out parameter);
                    domain = curve21.Domain;

                    if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                        !Utility.AreEqual(parameter, domain.High, domain.Length))
                    {
                        pointsToCut1.Add(curve22.EndPoint);

                        if (ipc2End.mbd && (object)ipc2End.startPointCurveOwner == trimCurve11.originalSurface)
                            paramTrim1 = new Point3D(ipc2End.u, ipc2End.v);
                        else
                            trimCurve11.originalSurface.PointInversion(curve22.EndPoint, userTol, out paramTrim1);

                        if (!ipc2End.mbd && (object)ipc2End.startPointCurveOwner == trimCurve12.originalSurface)
                            paramTrim2 = new Point3D(ipc2End.s, ipc2End.t);
                        else
                            trimCurve12.originalSurface.PointInversion(curve22.EndPoint, userTol, out paramTrim2);

                        pointsToCutTrim11.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                        pointsToCutTrim12.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                        cutTrim11 = true;
                        cutTrim12 = true;

                        curve22.Project(curve21.StartPoint, out parameter);
                        domain = curve22.Domain;

                        if (domain.Includes(parameter, tol) && !Utility.AreEqual(parameter, domain.Low, domain.Length) &&
                            !Utility.AreEqual(parameter, domain.High, domain.Length))
                        {
                            pointsToCut2.Add(curve21.StartPoint);

                            if (ipc1Start.mbd && (object)ipc1Start.startPointCurveOwner == trimCurve22.originalSurface)
                                paramTrim1 = new Point3D(ipc1Start.u, ipc1Start.v);
                            else
                                trimCurve22.originalSurface.PointInversion(curve21.StartPoint, userTol, out paramTrim1);

                            if (!ipc1Start.mbd && (object)ipc1Start.startPointCurveOwner == trimCurve23.originalSurface)
                                paramTrim2 = new Point3D(ipc1Start.s, ipc1Start.t);
                            else
                                trimCurve23.originalSurface.PointInversion(curve21.StartPoint, userTol, out paramTrim2);

                            pointsToCutTrim21.Add(new Point3D(paramTrim1.X, paramTrim1.Y));
                            pointsToCutTrim22.Add(new Point3D(paramTrim2.X, paramTrim2.Y));

                            // Mirrored case: only the first piece of curve 2 is kept, the part
                            // before curve 1's start.
                            cutTrim21 = true;
                            cutTrim22 = false;
                        }
                    }
                }
            }
            else
                return false;

            // Curve 1 and its two trims are split by their matching point lists, so the piece
            // counts must agree.
            if (pointsToCut1.Count > 0)
            {
                ICurve[] curves1, curvesTrim11, curvesTrim12;

                iCurve1.SplitBy(pointsToCut1, out curves1);
                trimCurve11.SplitBy(pointsToCutTrim11, out curvesTrim11);
                trimCurve12.SplitBy(pointsToCutTrim12, out curvesTrim12);

                // Mismatched piece counts, or no pieces at all, end the split with false.
                if (curvesTrim11.Length != curves1.Length || curvesTrim12.Length != curves1.Length ||
                    curves1.Length == 0)
                    return false;

                // The first piece of curve 1 is kept with new trim curves rebuilt on it. They run
                // from curve 1's original start record to curve 2's start record.
                if (cutTrim11)
                {
                    CopyBooleanFlags(iCurve1, curves1[0]);
                    curves.Add(curves1[0]);

                    // CreateTrimCurve ties the 2D trim piece to its 3D piece; the surface,
                    // FaceInfo and end records are then copied from the unsplit trim.
                    curvesTrim11[0] = ((Curve)curvesTrim11[0]).CreateTrimCurve(curves1[0]);
                    ((TrimCurve)curvesTrim11[0]).originalSurface = trimCurve11.originalSurface;
                    ((TrimCurve)curvesTrim11[0]).FaceInfo = trimCurve11.FaceInfo;
                    ((TrimCurve)curvesTrim11[0]).startIp = ipc1Start;
                    ((TrimCurve)curvesTrim11[0]).endIp = ipc2Start;
                    CopyBooleanFlags(trimCurve11, curvesTrim11[0]);

                    curvesTrim12[0] = ((Curve)curvesTrim12[0]).CreateTrimCurve(curves1[0]);
                    ((TrimCurve)curvesTrim12[0]).originalSurface = trimCurve12.originalSurface;
                    ((TrimCurve)curvesTrim12[0]).FaceInfo = trimCurve12.FaceInfo;
                    ((TrimCurve)curvesTrim12[0]).startIp = ipc1Start;
                    ((TrimCurve)curvesTrim12[0]).endIp = ipc2Start;
                    CopyBooleanFlags(trimCurve12, curvesTrim12[0]);

                    trimCurves.Add(curvesTrim11[0]);
                    trimCurves2.Add(curvesTrim12[0]);
                }

                // The last piece is kept with its start record set to curve 2's end and its end
                // record set to curve 1's original end. With two cut points, the piece between
                // them is not added.
                if (cutTrim12)
                {
                    int cutx = curves1.Length - 1;
                    CopyBooleanFlags(iCurve1, curves1[cutx]);
                    curves.Add(curves1[cutx]);

                    curvesTrim11[cutx] = ((Curve)curvesTrim11[cutx]).CreateTrimCurve(curves1[cutx]);
                    ((TrimCurve)curvesTrim11[cutx]).originalSurface = trimCurve11.originalSurface;
                    ((TrimCurve)curvesTrim11[cutx]).FaceInfo = trimCurve11.FaceInfo;
                    ((TrimCurve)curvesTrim11[cutx]).endIp = ipc1End;
                    ((TrimCurve)curvesTrim11[cutx]).startIp = ipc2End;
                    CopyBooleanFlags(trimCurve11, curvesTrim11[cutx]);

                    curvesTrim12[cutx] = ((Curve)curvesTrim12[cutx]).CreateTrimCurve(curves1[cutx]);
                    ((TrimCurve)curvesTrim12[cutx]).originalSurface = trimCurve12.originalSurface;
                    ((TrimCurve)curvesTrim12[cutx]).FaceInfo = trimCurve12.FaceInfo;
                    ((TrimCurve)curvesTrim12[cutx]).endIp = ipc1End;
                    ((TrimCurve)curvesTrim12[cutx]).startIp = ipc2End;
                    CopyBooleanFlags(trimCurve12, curvesTrim12[cutx]);

                    trimCurves.Add(curvesTrim11[cutx]);
                    trimCurves2.Add(curvesTrim12[cutx]);
                }
            }
            else
            {
                // With no cut, curve 1 and its original trims are passed on unchanged so the
                // caller still sees both curves.
                curves.Add(iCurve1);
                trimCurves.Add(trimCurve1);
                trimCurves2.Add(trimCurve1b);
            }

            // Curve 2 is handled like curve 1, with the same count check and first or last piece
            // selection.
            if (pointsToCut2.Count > 0)
            {
                ICurve[] curves2, curvesTrim21, curvesTrim22;

                iCurve2.SplitBy(pointsToCut2, out curves2);
                trimCurve22.SplitBy(pointsToCutTrim21, out curvesTrim21);
                trimCurve23.SplitBy(pointsToCutTrim22, out curvesTrim22);

                if (curvesTrim21.Length == 0 || curvesTrim21.Length != curves2.Length ||
                    curvesTrim22.Length != curves2.Length)
                    return false;

                if (cutTrim21)
                {
                    CopyBooleanFlags(iCurve2, curves2[0]);
                    curves.Add(curves2[0]);

                    curvesTrim21[0] = ((Curve)curvesTrim21[0]).CreateTrimCurve(curves2[0]);
                    ((TrimCurve)curvesTrim21[0]).originalSurface = trimCurve22.originalSurface;
                    ((TrimCurve)curvesTrim21[0]).FaceInfo = trimCurve22.FaceInfo;
                    ((TrimCurve)curvesTrim21[0]).endIp = ipc1Start;
                    ((TrimCurve)curvesTrim21[0]).startIp = ipc2Start;
                    CopyBooleanFlags(trimCurve22, curvesTrim21[0]);

                    curvesTrim22[0] = ((Curve)curvesTrim22[0]).CreateTrimCurve(curves2[0]);
                    ((TrimCurve)curvesTrim22[0]).originalSurface = trimCurve23.originalSurface;
                    ((TrimCurve)curvesTrim22[0]).FaceInfo = trimCurve23.FaceInfo;
                    ((TrimCurve)curvesTrim22[0]).endIp = ipc1Start;
                    ((TrimCurve)curvesTrim22[0]).startIp = ipc2Start;
                    CopyBooleanFlags(trimCurve23, curvesTrim22[0]);

                    trimCurves.Add(curvesTrim21[0]);
                    trimCurves2.Add(curvesTrim22[0]);
                }

                if (cutTrim22)
                {
                    int cutx = curves2.Length - 1;
                    // The EdgeIndex is set from the clone and then taken again from iCurve2 by
                    // CopyBooleanFlags on the next line.
                    curves2[cutx].EdgeIndex = curve22.EdgeIndex;
                    CopyBooleanFlags(iCurve2, curves2[cutx]);
                    curves.Add(curves2[cutx]);

                    curvesTrim21[cutx] = ((Curve)curvesTrim21[cutx]).CreateTrimCurve(curves2[cutx]);
                    ((TrimCurve)curvesTrim21[cutx]).originalSurface = trimCurve22.originalSurface;
                    ((TrimCurve)curvesTrim21[cutx]).FaceInfo = trimCurve22.FaceInfo;
                    ((TrimCurve)curvesTrim21[cutx]).endIp = ipc2End;
                    ((TrimCurve)curvesTrim21[cutx]).startIp = ipc1End;
                    CopyBooleanFlags(trimCurve22, curvesTrim21[cutx]);

                    curvesTrim22[cutx] = ((Curve)curvesTrim22[cutx]).CreateTrimCurve(curves2[cutx]);
                    ((TrimCurve)curvesTrim22[cutx]).originalSurface = trimCurve23.originalSurface;
                    ((TrimCurve)curvesTrim22[cutx]).FaceInfo = trimCurve23.FaceInfo;
                    ((TrimCurve)curvesTrim22[cutx]).endIp = ipc2End;
                    ((TrimCurve)curvesTrim22[cutx]).startIp = ipc1End;
                    CopyBooleanFlags(trimCurve23, curvesTrim22[cutx]);

                    trimCurves.Add(curvesTrim21[cutx]);
                    trimCurves2.Add(curvesTrim22[cutx]);
                }
            }
            else
            {
                // No cut on curve 2: the original and its trims are passed on unchanged.
                curves.Add(iCurve2);
                trimCurves.Add(trimCurve2);
                trimCurves2.Add(trimCurve2b);
            }

            // Reaching here means both curves, or their kept pieces, were appended in the order
            // curve 1 then curve 2.
            return true;
        }

        /// <summary>
        /// Copies edge and boolean-operation state from an original onto a piece made from it. For
        /// curves, a is cast to Curve whenever b is one. For faces, both must be Solid3D.Face.
        /// </summary>
        private static void CopyBooleanFlags(object a, object b)
        {
            if (a is ICurve)
            {
                ((ICurve)b).EdgeIndex = ((ICurve)a).EdgeIndex;

                // Only Curve instances carry these flags; other ICurve types get just the
                // EdgeIndex.
                if (b is Curve)
                {
                    ((Curve)b).FromBooleanIntersection = ((Curve)a).FromBooleanIntersection;
                    ((Curve)b).onCoplanar = ((Curve)a).onCoplanar;
                    ((Curve)b).onCoplanarOpposite = ((Curve)a).onCoplanarOpposite;
                    ((Curve)b).onCoplanarFaces = ((Curve)a).onCoplanarFaces;
                }

            }
            else
                if (a is Solid3D.Face)
                {
                    ((Solid3D.Face)b).Visited = ((Solid3D.Face)a).Visited;
                    ((Solid3D.Face)b).hasEdgesToSplit = ((Solid3D.Face)a).hasEdgesToSplit;
                    ((Solid3D.Face)b).coplanarFacesIndices = ((Solid3D.Face)a).coplanarFacesIndices;
                    ((Solid3D.Face)b).coplanarFacesOpposite = ((Solid3D.Face)a).coplanarFacesOpposite;
                    ((Solid3D.Face)b).planeAlreadySet = ((Solid3D.Face)a).planeAlreadySet;
                    ((Solid3D.Face)b).plane = ((Solid3D.Face)a).plane;
                }
        }

        /// <summary>
        /// Returns the section curve between this solid and the specified plane.
        /// </summary>
        /// <param name="pln">Cutting plane</param>
        /// <param name="tol">Tolerance</param>
        /// <returns>Returns the section curve between this solid and the specified plane.</returns>
        public ICurve[] Section(Plane pln, double tol)
        {
            // The computation gets a clone, so the caller's plane object is not passed on.
            Plane pl = (Plane)pln.Clone();
            ICurve[] iCurves;

            // A null surface with a plane requests a planar section; both out arguments share one
            // discarded variable.
            return ComputeIntersectionCurves((Surface)null, pl, false, out iCurves, out iCurves);
        }

        /// <summary>
        /// Returns the intersection curves between this solid and the specified surface.
        /// </summary>
        /// <param name="surface">Surface</param>
        /// <returns>Intersection curves</returns>
        public ICurve[] Intersection(Surface surface)
        {
            ICurve[] curves;

            // A null plane requests intersection with the given surface; the out curves are
            // discarded.
            return ComputeIntersectionCurves(surface, (Plane)null, false, out curves, out curves);
        }
    }
}
