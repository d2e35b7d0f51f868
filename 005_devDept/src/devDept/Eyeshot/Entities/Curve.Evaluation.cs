/*
 * Evaluates a NURBS-style curve and answers geometric queries on it: points, derivatives,
 * curvature, normals, tangents, arc length, point projection, closest points, distance between two
 * curves and isolation of overlapping pieces. Point and derivative evaluation take the rational or
 * the polynomial path depending on IsClipped, which UpdateCachedFlags sets from the control-point
 * weights, so that method must run after control points change. Projection runs a Newton iteration
 * in RefineProjectionParameter from several starting samples on each piece returned by Decompose,
 * and IsProjectionConverged decides acceptance. ClassifyKind caches the curve kind in ija, and the
 * decomposition is cached in idc. Both caches are filled on first use. Arc length integrates
 * SpeedAt span by span with an adaptive rule in Integrate, using a weight array kept in iiv.
 */
using System;
using System.Collections.Generic;
using Point3D = devDept.Geometry.Point3D;
using Vector3D = devDept.Geometry.Vector3D;
using Point4D = devDept.Geometry.Point4D;
using Interval = devDept.Geometry.Interval;
using PointU = devDept.Geometry.PointU;

namespace devDept.Eyeshot.Entities
{
    public partial class Curve : NurbsBase, ICurve, IBoundingBoxProvider
    {
        /// <summary>
        /// Narrows both curves down to pieces whose control bounding boxes, enlarged by
        /// boxTolerance, meet a piece of the other curve. It marks each piece through IsClosed2,
        /// drops unmarked pieces and splits marked ones, and repeats until neither list changes.
        /// Returns false as soon as either list empties; otherwise the out lists hold the surviving
        /// pieces.
        /// </summary>
        private static bool FindOverlappingSegments(Curve first, Curve second, double boxTolerance, out LinkedList<SplittableCurve> firstSegments, out LinkedList<SplittableCurve> secondSegments, double tol)
        {
            LinkedListNode<SplittableCurve> secondNode, firstNode;
            LinkedList<SplittableCurve> secondSplit, firstSplit;
            bool secondChanged;
            SplittableCurve secondSegment;
            bool firstChanged;
            SplittableCurve firstSegment;
            // Splits are requested at one hundredth of the overlap tolerance. For example, tol =
            // 0.1 gives splitTolerance = 0.001.
            double splitTolerance = tol * 0.01;
            SplittableCurve firstCopy = first.ToNurbsCopy();
            SplittableCurve secondCopy = second.ToNurbsCopy();
            firstSegments = new LinkedList<SplittableCurve>();
            secondSegments = new LinkedList<SplittableCurve>();
            firstSegments.AddLast(firstCopy);
            secondSegments.AddLast(secondCopy);
            Point3D secondMin, secondMax, firstMin, firstMax;
            // Each pass marks, filters and splits both lists. The loop ends only when no TrySplit
            // succeeded on either side during a pass.
            do
            {
                // A piece is marked when its box meets the box of any piece in the other list.
                // Flags are never cleared inside this loop, so a piece kept whole stays marked on
                // later passes.
                foreach (SplittableCurve segment in secondSegments)
                {
                    segment.ControlBoundingBox(boxTolerance, out secondMin, out secondMax);
                    foreach (SplittableCurve other in firstSegments)
                    {
                        other.ControlBoundingBox(boxTolerance, out firstMin, out firstMax);
                        if (devDept.Geometry.Utility.DoOverlapOrTouch(secondMin, secondMax, firstMin, firstMax, tol))
                        {
                            segment.IsClosed2 = true;
                            other.IsClosed2 = true;
                        }
                    }
                }
                secondChanged = false;
                // This check must come before the walks below, because they read First.Value
                // without testing for an empty list.
                if (secondSegments.Count == 0 || firstSegments.Count == 0)
                {
                    return false;
                }
                secondSplit = new LinkedList<SplittableCurve>();
                secondNode = secondSegments.First;
                // Marked pieces are replaced by their two halves when TrySplit succeeds and kept
                // whole when it fails; unmarked pieces are removed in place. For example, with [A
                // marked, B unmarked, C marked], where A splits into A1 and A2 and C fails,
                // secondSplit becomes [A1, A2, C].
                do
                {
                    secondSegment = secondNode.Value;
                    if (secondSegment.IsClosed2)
                    {
                        SplittableCurve left, right;
                        if (secondSegment.TrySplit(splitTolerance, out left, out right))
                        {
                            secondSplit.AddLast(left);
                            secondSplit.AddLast(right);
                            secondChanged = true;
                        }
                        else
                        {
                            secondSplit.AddLast(secondSegment);
                        }
                        secondNode = secondNode.Next;
                    }
                    else
                    {
                        LinkedListNode<SplittableCurve> next = secondNode.Next;
                        secondSegments.Remove(secondNode);
                        secondNode = next;
                    }
                } while (secondNode != null);
                // When nothing split, secondSegments already holds exactly the kept pieces after
                // the in-place removals, so it is only rebuilt when a split happened.
                if (secondChanged)
                {
                    secondSegments = new LinkedList<SplittableCurve>(secondSplit);
                }
                firstChanged = false;
                firstSplit = new LinkedList<SplittableCurve>();
                firstNode = firstSegments.First;
                do
                {
                    firstSegment = firstNode.Value;
                    if (firstSegment.IsClosed2)
                    {
                        SplittableCurve left, right;
                        if (firstSegment.TrySplit(splitTolerance, out left, out right))
                        {
                            firstSplit.AddLast(left);
                            firstSplit.AddLast(right);
                            firstChanged = true;
                        }
                        else
                        {
                            firstSplit.AddLast(firstSegment);
                        }
                        firstNode = firstNode.Next;
                    }
                    else
                    {
                        LinkedListNode<SplittableCurve> next = firstNode.Next;
                        firstSegments.Remove(firstNode);
                        firstNode = next;
                    }
                } while (firstNode != null);
                if (firstChanged)
                {
                    firstSegments = new LinkedList<SplittableCurve>(firstSplit);
                }
            } while (firstChanged | secondChanged);

            // Flags from the loop are reset, and the final marking uses the DoOverlapOrTouch
            // overload without tol. Only pieces meeting under that test survive the removal below.
            foreach (SplittableCurve segment in firstSegments)
            {
                segment.IsClosed2 = false;
            }
            foreach (SplittableCurve segment in secondSegments)
            {
                segment.IsClosed2 = false;
            }
            foreach (SplittableCurve segment in secondSegments)
            {
                segment.ControlBoundingBox(boxTolerance, out secondMin, out secondMax);
                foreach (SplittableCurve other in firstSegments)
                {
                    other.ControlBoundingBox(boxTolerance, out firstMin, out firstMax);
                    if (devDept.Geometry.Utility.DoOverlapOrTouch(secondMin, secondMax, firstMin, firstMax))
                    {
                        segment.IsClosed2 = true;
                        other.IsClosed2 = true;
                    }
                }
            }
            // This guard again protects the node walks that follow, which dereference First
            // without a null test.
            if (secondSegments.Count == 0 || firstSegments.Count == 0)
            {
                return false;
            }
            // Unmarked pieces are unlinked while walking. Next is read before Remove because a
            // removed node no longer links to the list.
            secondNode = secondSegments.First;
            do
            {
                if (!secondNode.Value.IsClosed2)
                {
                    LinkedListNode<SplittableCurve> next = secondNode.Next;
                    secondSegments.Remove(secondNode);
                    secondNode = next;
                }
                else
                {
                    secondNode = secondNode.Next;
                }
            } while (secondNode != null);
            firstNode = firstSegments.First;
            do
            {
                if (!firstNode.Value.IsClosed2)
                {
                    LinkedListNode<SplittableCurve> next = firstNode.Next;
                    firstSegments.Remove(firstNode);
                    firstNode = next;
                }
                else
                {
                    firstNode = firstNode.Next;
                }
            } while (firstNode != null);
            return true;
        }

        /// <summary>
        /// Delegates to the static Intersection with this curve as the first operand.
        /// </summary>
        public Point3D[] IntersectWith(ICurve C2)
        {
            return Intersection(this, C2);
        }

        /// <summary>
        /// Runs a Newton iteration on the parameter pair (u, s) so that the segment joining F(u)
        /// and G(s) becomes perpendicular to both tangents. u and s are both the start guess and
        /// the result. It returns false when the 2x2 system has no unique solution or the iteration
        /// does not settle.
        /// </summary>
        public static bool MinimumDistance(Curve F, Curve G, double tol, ref double u, ref double s, out double distance)
        {
            double nextU, nextS;
            bool closedF = F.IsClosed;
            double lowF = F.Domain.Low;
            double highF = F.Domain.High;
            bool closedG = G.IsClosed;
            double lowG = G.Domain.Low;
            double highG = G.Domain.High;
            int iterations = 0;
            distance = 0d;
            do
            {
                Vector3D[] derivativesF = F.Evaluate(u, 2);
                Vector3D pointF = derivativesF[0];
                Vector3D firstF = derivativesF[1];
                Vector3D secondF = derivativesF[2];
                Vector3D[] derivativesG = G.Evaluate(s, 2);
                Vector3D pointG = derivativesG[0];
                Vector3D firstG = derivativesG[1];
                Vector3D secondG = derivativesG[2];
                // fromF and fromG are the two opposite vectors joining the current points, and
                // each one pairs with the matching curve's derivatives in the system below.
                Vector3D fromF = new Vector3D(pointF, pointG);
                Vector3D fromG = new Vector3D(pointG, pointF);
                double deltaS, deltaU, determinant;
                // The rows are the derivatives of the two perpendicularity conditions with respect
                // to s and u. Solve2x2 must report 2 for the step to be usable.
                if (devDept.Geometry.Utility.Solve2x2(secondG * fromF + firstG * firstG, -(firstG * firstF), -(firstF * firstG), secondF * fromG + firstF * firstF, -(firstG * fromF), -(firstF * fromG), out deltaS, out deltaU, out determinant) != 2)
                {
                    return false;
                }
                nextU = u + deltaU;
                nextS = s + deltaS;
                // On a closed curve an overshoot wraps around the domain. For [0, 1], nextU = -0.1
                // becomes 0.9 and nextU = 1.2 becomes 0.2. Open curves are not clamped.
                if (closedF)
                {
                    if (nextU < lowF)
                    {
                        nextU = highF - (lowF - nextU);
                    }
                    else if (nextU > highF)
                    {
                        nextU = lowF + (nextU - highF);
                    }
                }
                if (closedG)
                {
                    if (nextS < lowG)
                    {
                        nextS = highG - (lowG - nextS);
                    }
                    else if (nextS > highG)
                    {
                        nextS = lowG + (nextS - highG);
                    }
                }
                // Convergence is judged by how far the points move in space, not by the parameter
                // change, so tol is a model-space distance.
                if (F.PointAt(u).DistanceTo(F.PointAt(nextU)) < tol && G.PointAt(s).DistanceTo(G.PointAt(nextS)) < tol)
                {
                    distance = fromG.Length;
                    return true;
                }
                u = nextU;
                s = nextS;
                // distance is measured between the points evaluated in this pass, before u and s
                // take their new values.
                distance = fromG.Length;
            } while (iterations++ < 32);
            return false;
        }

        /// <summary>
        /// Adapter that matches the Integrand delegate, so Integrate can sample the speed of the
        /// curve held in context.idy.
        /// </summary>
        private static double SpeedIntegrand(double u, IntegrationContext context)
        {
            return context.idy.SpeedAt(u);
        }

        /// <summary>
        /// The speed is the length of the first derivative, and its integral over the parameter
        /// gives arc length.
        /// </summary>
        private double SpeedAt(double u)
        {
            return Evaluate(u, 1)[1].Length;
        }

        /// <summary>
        /// Sums the integral of the speed over each knot span from index iit up to the
        /// control-point count. Spans whose knots are not increasing are skipped, so repeated knots
        /// add nothing. Each span is integrated separately to a tolerance of 1e-06.
        /// </summary>
        internal double ArcLength()
        {
            int span;
            double length;
            int workSize = 55;
            double tolerance = 1e-06;
            // The 55-entry weight table is built once by ijb and kept in iiv for later calls.
            if (iiv == null)
            {
                iiv = new double[workSize];
                this.ijb(iiv);
            }
            IntegrationContext context = new IntegrationContext(this);
            length = 0d;
            for (span = iit; span < ControlPoints2.Length; span++)
            {
                if (!(iiu[span] >= iiu[span + 1]))
                {
                    // The current span index is stored in context.idw before each span is
                    // integrated.
                    context.idw = span;
                    double error;
                    length += Integrate(new Integrand(SpeedIntegrand), context, iiu[span], iiu[span + 1], tolerance, iiv, out error);
                }
            }
            return length;
        }

        /// <summary>
        /// Adaptive quadrature over [low, high]. The last entries of work supply the weights and
        /// the first entries store sampled function values, so the array must be big enough for
        /// both. Each pass doubles the number of symmetric sample pairs and stops when two error
        /// estimates fall within their limits. error comes back positive on success and negative
        /// when the limits were not met.
        /// </summary>
        private double Integrate(Integrand function, IntegrationContext context, double low, double high, double tolerance, double[] work, out double error)
        {
            double step, sum;
            int count, index, l;
            int last = work.Length - 1;
            double bound, halfLength, total, scale, increment, value, twiceWeight, errorLimit, differenceError;
            double safety = 10d;
            // The first five samples are the ends (halved), two points at step in from each end,
            // and the midpoint.
            halfLength = 0.5 * (high - low);
            twiceWeight = 2d * work[last];
            step = halfLength * work[last];
            work[0] = 0.5 * function(low, context);
            work[3] = 0.5 * function(high, context);
            work[2] = function(low + step, context);
            work[4] = function(high - step, context);
            work[1] = function(low + halfLength, context);
            // bound is half the sum of magnitudes of these samples. It scales both acceptance
            // limits to the size of the integrand.
            bound = 0.5 * (Math.Abs(work[0]) + Math.Abs(work[1]) + Math.Abs(work[2]) + Math.Abs(work[3]) + Math.Abs(work[4]));
            // Each end sample is folded into its symmetric partner so that paired values share a
            // weight.
            work[0] += work[3];
            work[2] += work[4];
            total = work[0] + work[1] + work[2];
            sum = work[0] * work[last - 1] + work[1] * work[last - 2] + work[2] * work[last - 3];
            // The estimate-change test uses bound times the square root of tolerance, while the
            // refinement test uses bound times tolerance. For tolerance 1e-06 these are bound*1e-3
            // and bound*1e-6.
            errorLimit = bound * Math.Sqrt(tolerance);
            bound *= tolerance;
            scale = 0.25;
            count = 2;
            // With work.Length = 55, index starts at 49. After pass one, count = 4 and index = 43;
            // after pass two, count = 8 and index = 33; after pass three, count = 16 and index =
            // 15, which is not above 64. So at most three passes and 14 extra sample pairs are
            // used.
            index = last - 5;
            do
            {
                double previousSum = sum;
                double previousTotal = total;
                step = halfLength * work[index + 1];
                increment = 0d;
                sum = work[0] * work[index];
                for (l = 1; l <= count; l++)
                {
                    step += increment;
                    increment += twiceWeight * (halfLength - step);
                    // Points are sampled in mirrored pairs about the midpoint and stored in work[l
                    // + count] for the next pass's weighting.
                    value = function(low + step, context) + function(high - step, context);
                    total += value;
                    sum += work[l] * work[index - l] + value * work[index - l - count];
                    work[l + count] = value;
                }
                twiceWeight = 2d * work[index + 1];
                // error compares this pass's weighted sum with the last one. differenceError
                // compares the plain total against twice the previous total. Both must be within
                // their limits for early exit.
                error = safety * count * Math.Abs(sum - previousSum);
                scale *= 0.25;
                differenceError = scale * Math.Abs(total - 2d * previousTotal);
                count *= 2;
                index -= count + 2;
                if (!(error > errorLimit) && !(differenceError > bound))
                {
                    break;
                }
            } while (index > 4 * count);
            // The weighted sum was formed on a unit-scaled interval, so it is multiplied by the
            // interval length here.
            sum *= high - low;
            // When the loop ran out of passes without meeting both limits, the returned error is
            // made negative. Callers can tell this case apart by the sign.
            if (error > errorLimit || differenceError > bound)
            {
                error = error * -Math.Abs(high - low);
            }
            else
            {
                error = bound * Math.Abs(high - low);
            }
            return sum;
        }

        /// <summary>
        /// Newton iteration for the parameter t whose curve point is closest to point. t is both
        /// the start and the result. It returns false only when t becomes NaN. distance ends as the
        /// vector between point and the final curve point, while derivative is the first derivative
        /// from the last evaluation.
        /// </summary>
        internal bool RefineProjectionParameter(Point3D point, ref double t, bool allowOutside, out Vector3D distance, out Vector3D derivative)
        {
            double next;
            double low = Domain.Low;
            double high = Domain.High;
            Vector3D[] derivatives;
            int iteration = 0;
            do
            {
                derivatives = Evaluate(t, 2);
                Vector3D position = derivatives[0];
                derivative = derivatives[1];
                Vector3D second = derivatives[2];
                distance = new Vector3D(point, position);
                double numerator = derivative * distance;
                double denominator = second * distance + derivative * derivative;
                // This is the Newton step for the zero of C'(t)·(C(t) - P). Its derivative is
                // C''·(C - P) + C'·C'.
                next = t - numerator / denominator;
                // When IsTrimmed is set, an overshoot wraps around the domain. Otherwise it is
                // clamped to the domain unless allowOutside lets t leave it.
                if (IsTrimmed)
                {
                    if (next < low)
                    {
                        next = high - (low - next);
                    }
                    else if (next > high)
                    {
                        next = low + (next - high);
                    }
                }
                else if (!allowOutside)
                {
                    if (next < low)
                    {
                        next = low;
                    }
                    else if (next > high)
                    {
                        next = high;
                    }
                }
                // Stops as soon as a step leaves t exactly unchanged, which happens when a clamp
                // pins t to an end or the update underflows.
                if (t == next)
                {
                    break;
                }
                t = next;
            } while (iteration++ < 8);
            if (double.IsNaN(t))
            {
                return false;
            }
            // distance is recomputed at the final t, because the loop's distance belongs to the
            // parameter before the last update.
            Point3D projected = PointAt(t);
            distance = new Vector3D(point, projected);
            return true;
        }

        /// <summary>
        /// Accepts a projection when the point lies within tolerance of the curve, or when the
        /// joining vector is perpendicular to the tangent within a cosine of 1e-05. Both vectors
        /// are normalized in place, so callers must read their lengths before calling. A tangent
        /// that cannot be normalized fails the perpendicular test.
        /// </summary>
        private bool IsProjectionConverged(double tolerance, Vector3D distance, Vector3D derivative)
        {
            if (distance.Length < tolerance)
            {
                return true;
            }
            distance.Normalize();
            if (derivative.Normalize() && Math.Abs(derivative * distance) < 1e-05)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Finds the parameter of the nearest curve point, trying each continuous piece from
        /// SplitAtDiscontinuities. Each piece offers its unvalidated projection or one of its ends.
        /// t is then the candidate whose point on this curve is nearest.
        /// </summary>
        public void ClosestPointTo(Point3D point, out double t)
        {
            Curve piece;
            List<double> candidates;
            t = Domain.Low;
            // The tolerance is one millionth of the control-box diagonal, floored at 1e-12 so
            // degenerate curves still get a positive value.
            double tolerance = ControlBoundingBox().Diagonal * 1e-06;
            if (tolerance < 1e-12)
            {
                tolerance = 1e-12;
            }
            ICurve[] pieces = SplitAtDiscontinuities(false);
            candidates = new List<double>();
            double innerDistance, endDistance;
            foreach (ICurve item in pieces)
            {
                piece = (Curve)item;
                // Validation is off, so a non-converged Newton result still supplies a candidate t
                // for the distance comparison below.
                piece.ProjectWithCandidates(point, tolerance, false, false, out t);
                innerDistance = Point3D.DistanceSquared(point, PointAt(t));
                endDistance = Point3D.DistanceSquared(point, piece.EndPoint);
                // An end point replaces the inner projection when it is strictly nearer. On a tie
                // between the start and the nearer point, the start is preferred.
                if (endDistance < innerDistance)
                {
                    if (Point3D.DistanceSquared(point, piece.StartPoint) <= endDistance)
                    {
                        candidates.Add(piece.Domain.Low);
                    }
                    else
                    {
                        candidates.Add(piece.Domain.High);
                    }
                }
                else if (Point3D.DistanceSquared(point, piece.StartPoint) <= innerDistance)
                {
                    candidates.Add(piece.Domain.Low);
                }
                else
                {
                    candidates.Add(t);
                }
            }
            // Squared distances are compared, which gives the same order as distances without
            // square roots.
            double minimum = double.MaxValue;
            foreach (double candidate in candidates)
            {
                double distance = Point3D.DistanceSquared(point, PointAt(candidate));
                if (distance < minimum)
                {
                    minimum = distance;
                    t = candidate;
                }
            }
        }

        /// <summary>
        /// Projects with the default tolerance and lets the result extend beyond the domain ends.
        /// </summary>
        public bool Project(Point3D point, out double t)
        {
            return ProjectWithDefaultTolerance(point, true, out t);
        }

        internal bool ProjectWithDefaultTolerance(Point3D point, bool allowOutside, out double t)
        {
            // The tolerance is the same scaled diagonal with a 1e-12 floor as in ClosestPointTo.
            double tolerance = ControlBoundingBox().Diagonal * 1e-06;
            if (tolerance < 1e-12)
            {
                tolerance = 1e-12;
            }
            return Project(point, tolerance, allowOutside, out t);
        }

        /// <summary>
        /// First refines from the caller's prevU, which is cheap when the previous answer is near.
        /// Only when that fails to converge does it fall back to the full multi-start search.
        /// </summary>
        public bool Project(Point3D P, double coincTol, bool allowOutside, double prevU, out double u)
        {
            Vector3D distance, derivative;
            if (RefineProjectionParameter(P, ref prevU, allowOutside, out distance, out derivative) && IsProjectionConverged(coincTol, distance, derivative))
            {
                u = prevU;
                return true;
            }
            return Project(P, coincTol, allowOutside, out u);
        }

        /// <summary>
        /// Recomputes the cached flags that evaluation depends on. IsTrimmed is set when the
        /// control point at idl() - 1 is within 1e-09 of the diagonal from the first one, and seam
        /// records that point. IsClipped is set when any of the first idl() weights differs from 1
        /// by more than 1e-06; it selects rational evaluation.
        /// </summary>
        internal override void UpdateCachedFlags()
        {
            geometricalAttributesDirty = false;
            if (IsLine)
            {
                IsTrimmed = false;
            }
            else
            {
                double tolerance = ControlBoundingBox().Diagonal * 1e-09;
                IsTrimmed = true;
                if (Point3D.Distance(ControlPoints2[0].Euclid, ControlPoints2[idl() - 1].Euclid) > tolerance)
                {
                    IsTrimmed = false;
                }
                if (IsTrimmed)
                {
                    seam = new Point(ControlPoints2[0].Euclid);
                }
            }
            IsClipped = false;
            // Returns on the first weight that differs, since one is enough to require the
            // rational path.
            for (int i = 0; i < idl(); i++)
            {
                if (Math.Abs(ControlPoints2[i].W - 1d) > 1e-06)
                {
                    IsClipped = true;
                    return;
                }
            }
        }

        /// <summary>
        /// Public entry that always validates the result. It returns false with t at Domain.Low
        /// when no converged projection exists.
        /// </summary>
        public virtual bool Project(Point3D P, double coincTol, bool allowOutside, out double u)
        {
            return ProjectWithCandidates(P, coincTol, allowOutside, true, out u);
        }

        /// <summary>
        /// Multi-start projection. For a line, Newton starts at the domain midpoint. Otherwise
        /// every piece from Decompose is tried from five evenly spaced parameters, and the nearest
        /// accepted result wins. With validate false, candidates are accepted without the
        /// convergence test and the return value stays false, so only t is meaningful.
        /// </summary>
        internal bool ProjectWithCandidates(Point3D point, double tolerance, bool allowOutside, bool validate, out double t)
        {
            if (ija == CurveKind.Unknown)
            {
                ClassifyKind();
            }
            t = Domain.Low;
            Vector3D distance = null;
            Vector3D derivative = null;
            bool converged = false;
            CurveKind kind = ija;
            // For a line the first attempt is clamped, and the unclamped retry runs only when
            // validation fails and allowOutside permits it.
            if (kind == CurveKind.Line)
            {
                t = Domain.Low + Domain.Length / 2d;
                if (RefineProjectionParameter(point, ref t, false, out distance, out derivative) && validate)
                {
                    converged = IsProjectionConverged(tolerance, distance, derivative);
                    if (!converged && allowOutside)
                    {
                        t = Domain.Low + Domain.Length / 2d;
                        RefineProjectionParameter(point, ref t, true, out distance, out derivative);
                        converged = IsProjectionConverged(tolerance, distance, derivative);
                    }
                }
            }
            else if (kind == CurveKind.Regular || kind == CurveKind.Irregular)
            {
                // The decomposition is computed once and cached in idc for later projections.
                if (idc == null)
                {
                    idc = Decompose();
                }
                double best = double.MaxValue;
                double bestParameter = 0d;
                int count = idc.Length;
                for (int index = 0; index < count; index++)
                {
                    Curve segment = idc[index];
                    // The five starts are at 0, 1/4, 1/2, 3/4 and 1 of each piece's domain. For a
                    // piece on [2, 6] they are 2, 3, 4, 5 and 6.
                    for (int sample = 0; sample < 5; sample++)
                    {
                        t = segment.Domain.Low + sample * segment.Domain.Length / 4d;
                        Vector3D candidateDistance, candidateDerivative;
                        if (segment.RefineProjectionParameter(point, ref t, false, out candidateDistance, out candidateDerivative))
                        {
                            double distanceSquared = candidateDistance.LengthSquared;
                            if (distanceSquared < best)
                            {
                                // distanceSquared is taken before IsProjectionConverged normalizes
                                // candidateDistance in place.
                                if (validate)
                                {
                                    if (IsProjectionConverged(tolerance, candidateDistance, candidateDerivative))
                                    {
                                        best = distanceSquared;
                                        bestParameter = t;
                                        distance = candidateDistance;
                                        derivative = candidateDerivative;
                                    }
                                }
                                else
                                {
                                    best = distanceSquared;
                                    bestParameter = t;
                                    distance = candidateDistance;
                                    derivative = candidateDerivative;
                                }
                            }
                        }
                    }
                }
                if (distance != null)
                {
                    t = bestParameter;
                    if (validate)
                    {
                        converged = IsProjectionConverged(tolerance, distance, derivative);
                    }
                }
                // Only the first and last pieces are extended beyond the curve ends, with clamping
                // off, and only a converged result nearer than the best inside result can replace
                // it.
                if (!converged && allowOutside)
                {
                    Curve firstSegment = idc[0];
                    Vector3D startDistance, startDerivative;
                    double startSquared;
                    for (int sample = 0; sample < 5; sample++)
                    {
                        t = firstSegment.Domain.Low + sample * firstSegment.Domain.Length / 4d;
                        if (firstSegment.RefineProjectionParameter(point, ref t, true, out startDistance, out startDerivative))
                        {
                            startSquared = startDistance.LengthSquared;
                            // A first-piece result past the piece's high end lies inside the curve
                            // rather than before its start, so it is ruled out.
                            if (t > firstSegment.Domain.High)
                            {
                                startSquared = double.MaxValue;
                            }
                            if (startSquared < best && IsProjectionConverged(tolerance, startDistance, startDerivative))
                            {
                                best = startSquared;
                                bestParameter = t;
                                distance = startDistance;
                                derivative = startDerivative;
                            }
                        }
                    }
                    Curve lastSegment = idc[count - 1];
                    for (int sample = 0; sample < 5; sample++)
                    {
                        t = lastSegment.Domain.Low + sample * lastSegment.Domain.Length / 4d;
                        Vector3D endDistance, endDerivative;
                        if (lastSegment.RefineProjectionParameter(point, ref t, true, out endDistance, out endDerivative))
                        {
                            double endSquared = endDistance.LengthSquared;
                            // Likewise, a last-piece result before the piece's low end is not a
                            // point beyond the curve end.
                            if (t < lastSegment.Domain.Low)
                            {
                                endSquared = double.MaxValue;
                            }
                            if (endSquared < best && IsProjectionConverged(tolerance, endDistance, endDerivative))
                            {
                                best = endSquared;
                                bestParameter = t;
                                distance = endDistance;
                                derivative = endDerivative;
                            }
                        }
                    }
                }
                if (distance != null)
                {
                    t = bestParameter;
                    if (validate)
                    {
                        converged = IsProjectionConverged(tolerance, distance, derivative);
                    }
                }
            }
            // With validation on, a failed search leaves t at Domain.Low rather than at the last
            // sample tried.
            if (!converged && validate)
            {
                t = Domain.Low;
            }
            return converged;
        }

        /// <summary>
        /// Variant of the multi-start projection that always validates. For end pieces it continues
        /// the clamped result without clamping when allowOutside is set. Returns false with t at
        /// Domain.Low when nothing converges.
        /// </summary>
        internal bool ProjectByDecomposition(Point3D point, bool allowOutside, out double t)
        {
            double tolerance = ControlBoundingBox().Diagonal * 1e-06;
            if (tolerance < 1e-12)
            {
                tolerance = 1e-12;
            }
            if (ija == CurveKind.Unknown)
            {
                ClassifyKind();
            }
            int index;
            double distanceSquared, best;
            Vector3D distance, bestDistance;
            Curve segment;
            int sample;
            t = Domain.Low;
            bestDistance = null;
            Vector3D bestDerivative = null;
            bool converged = false;
            best = double.MaxValue;
            double bestParameter;
            Vector3D derivative;
            CurveKind kind = ija;
            if (kind == CurveKind.Line)
            {
                converged = Project(point, tolerance, allowOutside, out t);
            }
            else if (kind == CurveKind.Regular || kind == CurveKind.Irregular)
            {
                if (idc == null)
                {
                    idc = Decompose();
                }
                best = double.MaxValue;
                bestParameter = 0d;
                int count = idc.Length;
                for (index = 0; index < count; index++)
                {
                    segment = idc[index];
                    // Only the first and last pieces may extend past the curve, because an
                    // interior piece's outside points are covered by its neighbors.
                    bool isEnd = index == 0 || index == count - 1;
                    for (sample = 0; sample < 5; sample++)
                    {
                        t = segment.Domain.Low + sample * segment.Domain.Length / 4d;
                        distanceSquared = double.MaxValue;
                        if (segment.RefineProjectionParameter(point, ref t, false, out distance, out derivative))
                        {
                            distanceSquared = distance.LengthSquared;
                            if (distanceSquared < best && IsProjectionConverged(tolerance, distance, derivative))
                            {
                                best = distanceSquared;
                                bestParameter = t;
                                bestDistance = distance;
                                bestDerivative = derivative;
                            }
                            // The unclamped refinement starts from the t the clamped pass ended
                            // on, not from the original sample.
                            if (allowOutside && isEnd && segment.RefineProjectionParameter(point, ref t, true, out distance, out derivative))
                            {
                                distanceSquared = distance.LengthSquared;
                                if (distanceSquared < best && IsProjectionConverged(tolerance, distance, derivative))
                                {
                                    best = distanceSquared;
                                    bestParameter = t;
                                    bestDistance = distance;
                                    bestDerivative = derivative;
                                }
                            }
                        }
                    }
                }
                if (bestDistance != null)
                {
                    t = bestParameter;
                    converged = IsProjectionConverged(tolerance, bestDistance, bestDerivative);
                }
            }
            if (!converged)
            {
                t = Domain.Low;
            }
            return converged;
        }

        /// <summary>
        /// Collects curve points with their parameters: samplesPerSpan evenly spaced points from
        /// the start of each nonzero knot interval, excluding its end, plus the point at
        /// Domain.High. Being a stack, popping yields them from the high end back to the start.
        /// </summary>
        private Stack<PointU> SampleByKnotSpans(int samplesPerSpan)
        {
            Point3D point;
            int span, sample;
            Stack<PointU> samples;
            double low, high, parameter;
            int knotCount = iiu.Length;
            samples = new Stack<PointU>();
            for (span = 0; span < knotCount - 1; span++)
            {
                low = iiu[span];
                high = iiu[span + 1];
                if (low != high)
                {
                    for (sample = 0; sample < samplesPerSpan; sample++)
                    {
                        parameter = low + sample * (high - low) / samplesPerSpan;
                        point = Evaluate(parameter);
                        samples.Push(new PointU(point.X, point.Y, point.Z, parameter));
                    }
                }
            }
            point = Evaluate(Domain.High);
            samples.Push(new PointU(point.X, point.Y, point.Z, Domain.High));
            return samples;
        }

        /// <summary>
        /// Stores the kind in ija. Lines come first. A curve whose iit differs from 1 and whose
        /// speed varies by at most a factor of two is Regular. Everything else, including every
        /// curve with iit equal to 1, is Irregular.
        /// </summary>
        private void ClassifyKind()
        {
            if (IsLine)
            {
                ija = CurveKind.Line;
                return;
            }
            if (iit != 1 && !HasIrregularSpeed())
            {
                ija = CurveKind.Regular;
                return;
            }
            ija = CurveKind.Irregular;
        }

        /// <summary>
        /// Irregular means the fastest sampled speed exceeds twice the slowest. For example, speeds
        /// 1 and 3 give a ratio of 3.
        /// </summary>
        private bool HasIrregularSpeed()
        {
            double ratio;
            ComputeSpeedRatio(2, out ratio);
            return ratio > 2d;
        }

        /// <summary>
        /// Samples the speed at the start and midpoint of every nonzero knot interval and at
        /// Domain.High, then returns max over min.
        /// </summary>
        private void ComputeSpeedRatio(int samplesPerSpan, out double ratio)
        {
            int span, sample;
            double low, high;
            int knotCount = iiu.Length;
            double minimum = double.MaxValue;
            double maximum = double.MinValue;
            for (span = 0; span < knotCount - 1; span++)
            {
                low = iiu[span];
                high = iiu[span + 1];
                if (low != high)
                {
                    for (sample = 0; sample < samplesPerSpan; sample++)
                    {
                        double parameter = low + sample * (high - low) / samplesPerSpan;
                        UpdateSpeedRange(parameter, ref minimum, ref maximum);
                    }
                }
            }
            UpdateSpeedRange(Domain.High, ref minimum, ref maximum);
            ratio = maximum / minimum;
        }

        private void UpdateSpeedRange(double u, ref double minimum, ref double maximum)
        {
            double speed = Evaluate(u, 1)[1].Length;
            if (speed < minimum)
            {
                minimum = speed;
            }
            if (speed > maximum)
            {
                maximum = speed;
            }
        }

        /// <summary>
        /// Maps a curve onto a plane's own 2D coordinates. Each control point's Euclidean position
        /// is projected by the plane, then re-weighted with its original weight and given a zero Z.
        /// Flags are recomputed so evaluation picks the right path.
        /// </summary>
        public static Curve Drop(devDept.Geometry.Plane pln, ICurve curve)
        {
            Curve source = curve.GetNurbsForm();
            // The new curve takes the same iiu array instance as the source, so changes to one
            // knot array affect both curves.
            Curve result = new Curve() { iit = source.iit, iiu = source.iiu, ControlPoints2 = new Point4D[source.ControlPoints2.Length] };
            for (int i = 0; i < source.ControlPoints2.Length; i++)
            {
                Point4D controlPoint = source.ControlPoints2[i];
                Point3D euclid = controlPoint.Euclid;
                double x, y;
                pln.Project(euclid, out x, out y);
                // Coordinates are multiplied back by W so the result keeps homogeneous form like
                // the source.
                result.ControlPoints2[i] = new Point4D(x * controlPoint.W, y * controlPoint.W, 0d, controlPoint.W);
            }
            result.UpdateCachedFlags();
            return result;
        }

        public Point3D PointAt(double u)
        {
            return Evaluate(u);
        }

        /// <summary>
        /// IsClipped decides between dividing by the weight and ignoring weights. The polynomial
        /// path relies on UpdateCachedFlags having found all weights within 1e-06 of 1.
        /// </summary>
        public Point3D Evaluate(double u)
        {
            if (IsClipped)
            {
                return EvaluateRational(u);
            }
            return EvaluatePolynomial(u);
        }

        /// <summary>
        /// Sums the iit + 1 homogeneous control points of the span weighted by the basis values,
        /// then projects to Euclidean space.
        /// </summary>
        private Point3D EvaluateRational(double u)
        {
            int span = KnotVectorExtender.FindSpan(iiu, idm(), iit, u);
            double[] basis = KnotVectorExtender.BasisFuns(iiu, span, u, iit);
            Point4D sum = new Point4D();
            for (int i = 0; i <= iit; i++)
            {
                sum += basis[i] * ControlPoints2[span - iit + i];
            }
            return sum.Euclid;
        }

        /// <summary>
        /// Same sum as the rational path but on X, Y and Z only, which avoids the division by the
        /// weight.
        /// </summary>
        private Point3D EvaluatePolynomial(double u)
        {
            int i;
            Point3D result, controlPoint;
            double weight;
            int span = KnotVectorExtender.FindSpan(iiu, idm(), iit, u);
            double[] basis = KnotVectorExtender.BasisFuns(iiu, span, u, iit);
            result = new Point3D();
            for (i = 0; i <= iit; i++)
            {
                controlPoint = ControlPoints2[span - iit + i];
                weight = basis[i];
                result.X += weight * controlPoint.X;
                result.Y += weight * controlPoint.Y;
                result.Z += weight * controlPoint.Z;
            }
            return result;
        }

        /// <summary>
        /// Returns the point and derivatives up to order d in entries 0..d, again choosing the path
        /// by IsClipped.
        /// </summary>
        public Vector3D[] Evaluate(double u, int d)
        {
            if (IsClipped)
            {
                return EvaluateRationalDerivatives(u, d);
            }
            return EvaluatePolynomialDerivatives(u, d);
        }

        /// <summary>
        /// Converts homogeneous derivatives to Euclidean ones order by order. Each order subtracts
        /// ijb(k, i) times the weight derivative times the already computed lower-order result,
        /// then divides by the weight. That is why result is filled from k = 0 upward.
        /// </summary>
        private Vector3D[] EvaluateRationalDerivatives(double u, int order)
        {
            int k;
            Point4D[] homogeneous = EvaluateHomogeneousDerivatives(u, order);
            int i;
            Point3D value;
            Vector3D[] result = new Vector3D[order + 1];
            for (k = 0; k <= order; k++)
            {
                value = new Point3D(homogeneous[k].X, homogeneous[k].Y, homogeneous[k].Z);
                for (i = 1; i <= k; i++)
                {
                    value -= this.ijb(k, i) * homogeneous[i].W * result[k - i];
                }
                result[k] = new Vector3D(value.X / homogeneous[0].W, value.Y / homogeneous[0].W, value.Z / homogeneous[0].W);
            }
            return result;
        }

        /// <summary>
        /// Derivatives beyond iit stay zero, because only orders up to top = min(order, iit) are
        /// summed. For order 3 and iit 2, entry 3 is the zero point.
        /// </summary>
        private Point4D[] EvaluateHomogeneousDerivatives(double u, int order)
        {
            int k, j;
            Point4D[] derivatives;
            int i;
            int top = Math.Min(order, iit);
            int span = KnotVectorExtender.FindSpan(iiu, idm(), iit, u);
            double[,] basisDerivatives = KnotVectorExtender.DersBasisFuns(iiu, span, u, iit, top);
            derivatives = new Point4D[order + 1];
            for (i = 0; i < order + 1; i++)
            {
                derivatives[i] = new Point4D();
            }
            int first = span - iit;
            for (k = 0; k <= top; k++)
            {
                derivatives[k] = new Point4D();
                for (j = 0; j <= iit; j++)
                {
                    derivatives[k] += basisDerivatives[k, j] * ControlPoints2[first + j];
                }
            }
            return derivatives;
        }

        /// <summary>
        /// Polynomial counterpart of the homogeneous derivatives. Orders above iit are left as zero
        /// vectors.
        /// </summary>
        private Vector3D[] EvaluatePolynomialDerivatives(double u, int order)
        {
            int k, j;
            Vector3D[] derivatives;
            int i;
            Point4D controlPoint;
            double basis;
            int top = Math.Min(order, iit);
            int span = KnotVectorExtender.FindSpan(iiu, idm(), iit, u);
            double[,] basisDerivatives = KnotVectorExtender.DersBasisFuns(iiu, span, u, iit, top);
            derivatives = new Vector3D[order + 1];
            for (i = 0; i < order + 1; i++)
            {
                derivatives[i] = new Vector3D();
            }
            int first = span - iit;
            for (k = 0; k <= top; k++)
            {
                derivatives[k] = new Vector3D();
                for (j = 0; j <= iit; j++)
                {
                    controlPoint = ControlPoints2[first + j];
                    // derivative refers to the same object stored in the array, so updating its
                    // components updates derivatives[k] directly.
                    Vector3D derivative = derivatives[k];
                    basis = basisDerivatives[k, j];
                    derivative.X = derivative.X + basis * controlPoint.X;
                    derivative.Y = derivative.Y + basis * controlPoint.Y;
                    derivative.Z = derivative.Z + basis * controlPoint.Z;
                }
            }
            return derivatives;
        }

        /// <summary>
        /// Returns the weighted homogeneous point without dividing by W. The sum runs from the top
        /// basis index down.
        /// </summary>
        internal Point4D EvaluateHomogeneous(double u)
        {
            int span = KnotVectorExtender.FindSpan(iiu, idm(), iit, u);
            double[] basis = KnotVectorExtender.BasisFuns(iiu, span, u, iit);
            Point4D sum = new Point4D();
            for (int i = iit; i >= 0; i--)
            {
                sum += basis[i] * ControlPoints2[span - iit + i];
            }
            return sum;
        }

        /// <summary>
        /// Curvature is |C' × C''| / |C'|³. For a circle of radius r parameterized by angle, this
        /// is r² / r³ = 1/r. At a zero-speed parameter the division gives infinity or NaN.
        /// </summary>
        public double Curvature(double u)
        {
            Vector3D[] derivatives = Evaluate(u, 2);
            Vector3D first = derivatives[1];
            Vector3D second = derivatives[2];
            Vector3D cross = Vector3D.Cross(first, second);
            double speed = first.Length;
            return cross.Length / (speed * speed * speed);
        }

        /// <summary>
        /// From derivatives up to third order, it computes the curvature and its parameter
        /// derivative, and a sign from the binormal against reference. It then returns the length
        /// of factor*C'' + sign*curvatureDerivative*offset*C', where factor = 1 +
        /// sign*curvature*offset. scaledTangent receives factor*C'.
        /// </summary>
        internal double CurvatureVectorLength(double u, double offset, Vector3D reference, out Vector3D scaledTangent)
        {
            Vector3D[] derivatives = Evaluate(u, 3);
            double speed;
            Vector3D first = derivatives[1];
            Vector3D binormal;
            Vector3D second = derivatives[2];
            Vector3D cross;
            double cubedSpeed, sign, factor;
            Vector3D third = derivatives[3];
            cross = Vector3D.Cross(first, second);
            speed = first.Length;
            cubedSpeed = speed * speed * speed;
            double curvature = cross.Length / cubedSpeed;
            binormal = (Vector3D)cross.Clone();
            binormal.Normalize();
            // The sign is negated so that a binormal pointing along reference gives sign -1, and
            // factor becomes 1 - curvature*offset.
            sign = -Math.Sign(binormal * reference);
            Vector3D crossThird = Vector3D.Cross(first, third);
            // Both products reduce to scalars by operator order: the first term is |C'|² (C' ×
            // C''')·b, the second 3 (C'·C'') (C' × C'')·b, and the total is divided by |C'|⁵.
            double curvatureDerivative = (speed * speed * crossThird * binormal - 3d * first * second * cross * binormal) / (cubedSpeed * speed * speed);
            factor = 1d + sign * curvature * offset;
            scaledTangent = factor * first;
            return (factor * second + sign * curvatureDerivative * offset * first).Length;
        }

        public Vector3D NormalAt(double u)
        {
            Vector3D normal;
            ComputeNormal(u, out normal);
            return normal;
        }

        /// <summary>
        /// Removes from C'' its component along C', leaving the part perpendicular to the tangent,
        /// then normalizes. Returns what Normalize reports, so a straight stretch where the
        /// remainder is zero gives false.
        /// </summary>
        internal bool ComputeNormal(double u, out Vector3D normal)
        {
            Vector3D[] derivatives = Evaluate(u, 2);
            Vector3D first = derivatives[1];
            Vector3D second = derivatives[2];
            normal = second - second * first / (first * first) * first;
            return normal.Normalize();
        }

        public Vector3D TangentAt(double t)
        {
            Point3D point;
            Vector3D tangent;
            EvaluateTangent(t, out point, out tangent);
            return tangent;
        }

        /// <summary>
        /// Returns the point and unit tangent at t. Where the first derivative vanishes, the second
        /// derivative's direction is used instead, and a short probe may reverse it. The result is
        /// false only when neither derivative can be normalized.
        /// </summary>
        public bool EvaluateTangent(double t, out Point3D point, out Vector3D tangent)
        {
            double step;
            Vector3D[] derivatives;
            bool result = true;
            derivatives = Evaluate(t, 1);
            point = derivatives[0];
            tangent = derivatives[1];
            if (!tangent.Normalize())
            {
                derivatives = Evaluate(t, 2);
                point = derivatives[0];
                int decreasing;
                Interval domain;
                double sample;
                int steady, iteration;
                double previous;
                int side, maxIterations;
                double dot;
                Vector3D second = derivatives[2];
                tangent = second;
                result = tangent.Normalize();
                if (result)
                {
                    domain = new Interval(Domain.Low, Domain.High);
                    double spanLow, spanHigh;
                    if (domain.IsIncreasing && GetKnotSpanLimits(t, out spanLow, out spanHigh))
                    {
                        step = 0d;
                        previous = 0d;
                        sample = t;
                        side = 0;
                        // side is fixed at 0, so the probe steps toward the span end unless t
                        // equals the domain end, in which case it steps toward the span start. It
                        // gives up when the probe would go past domain.ParameterAt(0.1), or before
                        // ParameterAt(0.9) when probing backward.
                        if (t < domain.t1 && side >= 0 || t == domain.t0)
                        {
                            step = spanHigh - t;
                            if (step <= 0d || t + step > domain.ParameterAt(0.1))
                            {
                                return result;
                            }
                        }
                        else if (t > domain.t0 && side < 0 || t == domain.t1)
                        {
                            step = spanLow - t;
                            if (step >= 0d || t + step < domain.ParameterAt(0.9))
                            {
                                return result;
                            }
                        }
                        decreasing = 0;
                        steady = 0;
                        maxIterations = 3;
                        iteration = 0;
                        // Samples C'·C'' at up to three steps, halving the step each time.
                        // previous stays 0, so each sample is classed only by the sign of the dot
                        // product, and a positive value stops the probe.
                        while (iteration < maxIterations)
                        {
                            sample = t + step;
                            if (sample == t)
                            {
                                break;
                            }
                            derivatives = Evaluate(sample, 2);
                            Vector3D firstAtSample = derivatives[1];
                            Vector3D secondAtSample = derivatives[2];
                            dot = firstAtSample * secondAtSample;
                            if (dot > previous)
                            {
                                break;
                            }
                            if (dot < previous)
                            {
                                decreasing++;
                            }
                            else
                            {
                                steady++;
                            }
                            iteration++;
                            step *= 0.5;
                        }
                        // The tangent is reversed only when all three samples had a dot product of
                        // zero or below, with at least one below zero.
                        if (decreasing > 0 && maxIterations == decreasing + steady)
                        {
                            tangent.Negate();
                        }
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Looks up the knot span limits around t through idd, but only when the domain is
        /// increasing. Otherwise it returns false with both limits at 0.
        /// </summary>
        private bool GetKnotSpanLimits(double t, out double low, out double high)
        {
            low = 0d;
            high = 0d;
            bool found = false;
            Interval domain = new Interval(Domain.Low, Domain.High);
            if (domain.IsIncreasing)
            {
                found = idd(domain.t0, domain.t1, t, out low, out high);
            }
            return found;
        }
    }
}
