using System;
using System.Collections.Generic;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    public partial class Curve : NurbsBase, ICurve, IEntityData
    {
        #region Interpolation

        /// <summary>
        /// Overloads the cubic spline interpolation (CSI) with no end-tangents.
        /// The curve will be smooth between the passed points and with null second derivatives at the ends.
        /// </summary>
        /// <param name="Q">Passing-through points. Duplicates are allowed but not consecutive ones. <see cref="IList{T}"/> of <see cref="Point3D"/>type</param>
        /// <param name="cornerEnd">Curve ends will be tangent to the average vector in that end. <see cref="bool"/> type</param>
        /// <returns>The nurbs curve that passes exactly by the specified points.</returns>
        public static Curve CubicSplineInterpolation<R>(IList<R> Q, bool cornerEnd = false) where R : Point3D
        {
            // sz counts the points left after duplicate removal, so the size checks below apply to
            // the reduced list.
            Q = Utility.RemoveDuplicates(Q);
            int sz = Q.Count;

            // Four points are the fewest for which the tridiagonal solve has an interior row;
            // fewer points fall back to local interpolation.
            if (sz < 4)
            {
                if (sz < 2) throw new ArgumentException("There must be at least two passing points.", "Q");
                return LocalInterpolation((IList<Point3D>)Q, false, false);
            }

            //  Compute parameters.
            double[] ub = ComputeParameters(Q, sz, out double chordsTotalLen);

            // Determine tangents.
            Vector3D[] D = ComputeTangents(Q, false, out Vector3D[] edgesUnVects, cornerEnd);

            // The knot vector is normalized to 0..1, so the end tangents are scaled by the total
            // chord length to act as derivatives per unit of that parameter.
            Vector3D o = chordsTotalLen * D[0];
            Vector3D l = chordsTotalLen * D[sz - 1];

            #region matrix

            // A clamped cubic through sz points has sz + 2 control points: the sz points plus one
            // extra next to each end, which the end tangents fix.
            Point3D[] Pv = new Point3D[sz + 2];  // Control polygon

            //autovincolando le tangenti il sistema si riduce
            Pv[0] = (Point3D)Q[0];
            // ub here is the full knot vector from ComputeParameters, so ub[4] is the second data
            // parameter. For a clamped cubic the start derivative is 3 / ub[4] * (P1 - P0), which
            // gives this placement of P1.
            Pv[1] = Pv[0] + (ub[4] / 3) * o;
            for (int i = 1; i < sz - 1; i++)
                Pv[i + 1] = (Point3D)Q[i];
            // This mirrors the start: ub[sz + 1] is the last inner data parameter, and the end
            // derivative is 3 / (1 - ub[sz + 1]) * (Pn+1 - Pn).
            Pv[sz] = -((1 - ub[sz + 1]) / 3) * l + (Point3D)Q[sz - 1];
            Pv[sz + 1] = (Point3D)Q[sz - 1];

            #endregion

            return BuildInterpolatedCurve(Q, sz, Pv, ub);
        }

        /// <summary>
        /// Overloads the cubic spline interpolation (CSI) with end-tangents specified.
        /// </summary>
        /// <param name="Q">Passing-through points. Duplicates are allowed. <see cref="IList{T}"/> of <see cref="Point3D"/>type</param>
        /// <param name="startTang">Tangent of the curve at the first passing-through point. <see cref="Vector3D"/>type</param>
        /// <param name="endTang">Tangent of the curve at the last passing-through point. <see cref="Vector3D"/>type</param>
        /// <returns>The nurbs curve that passes exactly by the specified points.</returns>
        public static Curve CubicSplineInterpolation(IList<Point3D> Q, Vector3D startTang, Vector3D endTang)
        {
            int sz = Q.Count;
            if (sz < 2) throw new ArgumentException("There must be at least two passing points.", "Q");
            // With two points the result is a single cubic Bezier built from the given tangents.
            if (sz == 2) return CreateCubicBezier(Q[0], startTang, Q[1], endTang);

            // With three points the middle tangent is taken from ComputeTangents, and the curve
            // comes from local interpolation with tangents at all three points.
            if (sz == 3)
            {
                PointTangent[] pointsTangents = new PointTangent[3];

                // Compute the medium tangent
                Vector3D[] tangents = ComputeTangents(Q, false, out Vector3D[] edgesUnVects, false);

                pointsTangents[0] = new PointTangent(((Point2D)Q[0]).X, ((Point2D)Q[0]).Y, Q[0].Z, ((Point2D)startTang).X, ((Point2D)startTang).Y, ((Point3D)startTang).Z);
                pointsTangents[2] = new PointTangent(((Point2D)Q[2]).X, ((Point2D)Q[2]).Y, Q[2].Z, ((Point2D)endTang).X, ((Point2D)endTang).Y, ((Point3D)endTang).Z);

                pointsTangents[1] = new PointTangent(((Point2D)Q[1]).X, ((Point2D)Q[1]).Y, Q[1].Z, ((Point2D)tangents[1]).X, ((Point2D)tangents[1]).Y, ((Point3D)tangents[1]).Z);

                return LocalInterpolation(pointsTangents);
            }

            #region matrix

            Point3D[] Pv = new Point3D[sz + 2];  // Control polygon

            //autovincolando le tangenti il sistema si riduce
            Pv[0] = Q[0];
            // The given tangents are used unscaled as offsets to the second and second-last
            // control points. The resulting end derivative is therefore 3 / U[4] times startTang,
            // and likewise at the end.
            Pv[1] = Q[0] + startTang;
            for (int i = 1; i < sz - 1; i++)
                Pv[i + 1] = Q[i];
            Pv[sz] = Q[sz - 1] - endTang;
            Pv[sz + 1] = Q[sz - 1];

            // Compute parameters.
            double[] ub = ComputeParameters(Q, sz, out double chordsTotalLen);

            #endregion

            return BuildInterpolatedCurve(Q, sz, Pv, ub);
        }

        /// <summary>
        /// Returns a clamped cubic knot vector of sz + 6 entries: three zeros, the sz chord-length
        /// parameters (which run from 0 to 1), then three ones. For example, sz = 4 with parameters
        /// 0, 0.3, 0.7, 1 gives 0,0,0,0,0.3,0.7,1,1,1,1.
        /// </summary>
        static double[] ComputeParameters<T>(IList<T> Q, int sz, out double chordsTotalLen) where T : Point3D
        {
            chordsTotalLen = ChordLengthParametrization(Q, out double[] ub);

            double[] U = new double[sz + 6];
            Array.Copy(ub, 0, U, 3, ub.Length);
            // The entries below index 3 stay at their default of 0, so together with ub[0] the
            // start knot has multiplicity four.
            for (int i = sz + 3; i < sz + 6; i++) U[i] = 1.0;
            return U;
        }

        /// <summary>
        /// Pv must already hold the two fixed control points at each end. SolveControlPoints
        /// overwrites only the inner entries 2 .. sz - 1.
        /// </summary>
        static Curve BuildInterpolatedCurve<T>(IList<T> Q, int sz, Point3D[] Pv, double[] U) where T : Point3D
        {
            int p = 3;

            Point4D[] Pw = new Point4D[Pv.Length];
            for (int i = 0; i < Pv.Length; i++)
                Pw[i] = new Point4D(Pv[i]);

            // Calculate control points.
            SolveControlPoints(sz - 1, Q, U, Pw);

            // Every control point is built from a Point3D, so all weights are 1 and the result is
            // non-rational.
            return new Curve(p, U, Pw, true);
        }

        /// <summary>
        /// Solves the tridiagonal system that gives the inner control points of the cubic interpolation.
        /// </summary>
        static void SolveControlPoints<T>(int n, IList<T> Q, double[] span, Point4D[] Pw) where T : Point3D
        {
            // n = sz - 1. The unknowns are Pw[2] .. Pw[n], and the equations are C(u_k) = Q[k] for
            // k = 1 .. n - 1; Pw[0], Pw[1], Pw[n + 1] and Pw[n + 2] are fixed. Example: sz = 5
            // gives n = 4, seven control points, unknowns Pw[2..4] and rows for Q[1..3].
            double[] B;                 // basis evaluated along curve
            double m;                   // mul coefficient
            int i, j;                   // for loops
            double[] g = new double[n + 1];   // g values
            Point4D[] V = new Point4D[n];     // support vector

            // V holds the right-hand sides of the middle rows. The first and last rows are built
            // inline because they also carry the known end control points.
            for (j = 3; j < n; j++) V[j] = new Point4D(Q[j - 1]);

            // At a knot, only three cubic basis functions are non-zero. B[0], B[1] and B[2]
            // multiply the control points at span - 3, span - 2 and span - 1.
            B = KnotVectorExtender.BasisFuns(span, 4, span[4], 3);    // recupero la i-esima base bspline

            m = B[1];
            // First row: the known Pw[1] moves to the right-hand side. What is stored is the
            // forward-eliminated value, not yet the final point.
            Pw[2] = (new Point4D(Q[1]) - B[0] * Pw[1]) / m;
            for (i = 3; i < n; i++)
            {
                // Thomas-style forward elimination: g keeps each row's super-diagonal divided by
                // its pivot, for use in back substitution.
                g[i] = B[2] / m;
                B = KnotVectorExtender.BasisFuns(span, i + 2, span[i + 2], 3);
                // m is the reduced pivot. Nothing checks it for zero, and a zero pivot would make
                // the following points non-finite.
                m = B[1] - B[0] * g[i];
                Pw[i] = (V[i] - B[0] * Pw[i - 1]) / m;
            }
            g[n] = B[2] / m;
            B = KnotVectorExtender.BasisFuns(span, n + 2, span[n + 2], 3);
            m = B[1] - B[0] * g[n];
            // Last row: the known Pw[n + 1] is also moved to the right-hand side, which closes the
            // system.
            Pw[n] = (new Point4D(Q[n - 1]) - B[2] * Pw[n + 1] - B[0] * Pw[n - 1]) / m;
            // Back substitution runs from the end down to index 2, so each point uses its
            // already-final successor.
            for (j = n - 1; j >= 2; j--)
                Pw[j] = Pw[j] - g[j + 1] * Pw[j + 1];
        }

        #endregion

        #region Intersection

        /// <summary>
        /// Looks for an intersection between two curves starting from the given parameters.
        /// </summary>
        /// <param name="a">The first curve.</param>
        /// <param name="b">The second curve.</param>
        /// <param name="startParameterA">Initial guess on the first curve.</param>
        /// <param name="startParameterB">Initial guess on the second curve.</param>
        /// <param name="interPoint">The intersection found.</param>
        /// <param name="tol">Coincidence tolerance.</param>
        /// <param name="min_tol">Maximum accepted distance at convergence.</param>
        /// <returns>True if an intersection was found.</returns>
        internal static bool FindIntersection(Curve a, Curve b, double startParameterA, double startParameterB, out InterPoint interPoint, double tol, double min_tol)
        {
            // A zero offset means the axis is never read, so null is passed for it.
            return FindIntersectionIterative(a, b, 0, startParameterA, startParameterB, null, out interPoint, tol, min_tol);
        }

        /// <summary>
        /// Newton-like iteration that looks for an intersection between two (optionally offset) curves.
        /// </summary>
        /// <param name="crvA">The first curve.</param>
        /// <param name="crvB">The second curve.</param>
        /// <param name="offset">Offset applied to both curves, perpendicular to the given axis.</param>
        /// <param name="inpStartParameterA">Initial guess on the first curve.</param>
        /// <param name="inpStartParameterB">Initial guess on the second curve.</param>
        /// <param name="axis">Axis used to compute the offset direction.</param>
        /// <param name="interPoint">The intersection found.</param>
        /// <param name="refinedTol">Coincidence tolerance.</param>
        /// <param name="roughTol">Maximum accepted distance at convergence.</param>
        /// <returns>True if an intersection was found.</returns>
        static bool FindIntersectionIterative(Curve crvA, Curve crvB, double offset,
            double inpStartParameterA, double inpStartParameterB, Vector3D axis,
            out InterPoint interPoint, double refinedTol, double roughTol)
        {
            // Each step linearizes both curves at the current parameters, then solves for the
            // distances lambdaA and lambdaB along their unit tangents that bring the two tangent
            // lines closest together.
            double A1, B1;
            Vector3D P03D, offsetVectA3D;
            double lambdaA, lambdaB;
            int i;

            // inizializzo z per la norma di un vettore
            double wA = 0, wB = 0;

            double startParameterA = inpStartParameterA;
            double startParameterB = inpStartParameterB;
            double oldStartParameterA = startParameterA;
            double oldStartParameterB = startParameterB;

            int nloopFrozenA = 0, nloopFrozenB = 0;

            Vector3D centroidTmp = null;
            double dist = 0;

            bool closedA = crvA.IsClosed;
            double knotMinA = crvA.Domain.Low;
            double knotMaxA = crvA.Domain.High;

            bool closedB = crvB.IsClosed;
            double knotMinB = crvB.Domain.Low;
            double knotMaxB = crvB.Domain.High;

            interPoint = new InterPoint(0, 0, 0, 0, 0, 0, 0);

            // inizio le iterazioni
            for (i = 0; i < 32; i++)
            {
                //evaluates points and tangents
                Vector3D[] resultA;
                Vector3D[] resultB;
                if (crvA.EntityData != null) resultA = ((IEvaluable)crvA.EntityData).Evaluate(startParameterA, 1);
                else resultA = crvA.Evaluate(startParameterA, 1);

                if (crvB.EntityData != null) resultB = ((IEvaluable)crvB.EntityData).Evaluate(startParameterB, 1);
                else resultB = crvB.Evaluate(startParameterB, 1);

                Point3D P0Ai3D = resultA[0];
                Vector3D DiffA3D = resultA[1];

                Point3D P0Bi3D = resultB[0];
                Vector3D DiffB3D = resultB[1];

                // computes the norm of tangents
                wA = DiffA3D.Length;
                wB = DiffB3D.Length;

                // A derivative that is non-finite or shorter than double machine epsilon cannot be
                // turned into a parameter step, because the step divides by this length.
                if (double.IsNaN(wA) || double.IsInfinity(wA) || wA < 2.220446049250313e-16 || double.IsNaN(wB) || double.IsInfinity(wB) || wB < 2.220446049250313e-16)
                    return false;

                // changes the reference to compute offset
                Vector3D TiA3D = DiffA3D, TiB3D = DiffB3D;

                // computes offset points
                P03D = new Vector3D();
                offsetVectA3D = new Vector3D();
                // axis must be non-null whenever offset is non-zero. P03D and offsetVectA3D here
                // are the unit offset directions for A and B, not points.
                if (offset != 0)
                {
                    P03D = Vector3D.Cross(axis, DiffA3D);
                    offsetVectA3D = Vector3D.Cross(axis, DiffB3D);
                    P03D.Normalize();
                    offsetVectA3D.Normalize();

                    // sets the offset vector with offset norm
                    crvA.CurvatureVectorLength(startParameterA, offset, axis, out TiA3D);
                    crvB.CurvatureVectorLength(startParameterB, offset, axis, out TiB3D);

                    wA = TiA3D.Length;
                    wB = TiB3D.Length;

                    // updates first guesse points
                    P0Ai3D += P03D * offset;
                    P0Bi3D += offsetVectA3D * offset;
                }

                // normalizes the tangents
                TiA3D.Normalize();
                TiB3D.Normalize();

                // On the last of the 32 passes the coincidence tolerance is relaxed tenfold, to
                // accept a near miss rather than fail.
                if (i == 31) refinedTol *= 10d;
                // check if is it a real intersection
                if (Utility.PointCoincidence(P0Ai3D, P0Bi3D, refinedTol, ref centroidTmp, ref dist))
                {
                    interPoint = new InterPoint(((Point2D)P0Ai3D).X, ((Point2D)P0Ai3D).Y, P0Ai3D.Z, startParameterA, 0, startParameterB, 0);

                    // if it's tangent
                    if (Utility.AreEqual(Math.Abs(TiA3D * TiB3D), 1, 1000000.0)) interPoint.IsTangent = true;

                    return true;
                }

                // computes intersection
                double[,] W = new double[4, 2];
                W[0, 0] = ((Point2D)TiA3D).X;
                W[1, 0] = ((Point2D)TiA3D).Y;
                W[2, 0] = ((Point3D)TiA3D).Z;
                W[0, 1] = -((Point2D)TiB3D).X;
                W[1, 1] = -((Point2D)TiB3D).Y;
                W[2, 1] = -((Point3D)TiB3D).Z;

                double[] X = new double[4];
                X[0] = ((Point2D)P0Bi3D).X - ((Point2D)P0Ai3D).X;
                X[1] = ((Point2D)P0Bi3D).Y - ((Point2D)P0Ai3D).Y;
                X[2] = ((Point3D)P0Bi3D).Z - ((Point3D)P0Ai3D).Z;

                if (offset != 0)
                {
                    Vector3D unitPlnVect = Vector3D.Cross(P03D, offsetVectA3D);
                    unitPlnVect.Normalize();
                    W[3, 0] = unitPlnVect * TiA3D;
                    X[3] = 0.5 * unitPlnVect * Vector3D.Subtract(P0Bi3D, P0Ai3D);
                }

                double[] lambdas;
                try { lambdas = SolveLinearSystem(W, X); }
                catch (Exception) { return false; }

                lambdaA = lambdas[0];
                lambdaB = lambdas[1];

                // unsimplifies parameters
                A1 = startParameterA + lambdaA / wA;
                B1 = startParameterB + lambdaB / wB;

                // The tangent is unit length here, so this is just the absolute parameter step.
                double distA = ((A1 - startParameterA) * TiA3D).Length;
                double distB = ((B1 - startParameterB) * TiB3D).Length;

                // fa un controllo sufficientemente serio
                bool xCond = Utility.ParametersDontChangeSignificantly(distA, refinedTol);
                bool yCond = Utility.ParametersDontChangeSignificantly(distB, refinedTol);

                // Convergence needs both parameters to settle and the points to be within
                // roughTol. dist comes from the coincidence test of this iteration.
                if (xCond & yCond && dist <= roughTol)
                {
                    Point3D centroid = (P0Ai3D + P0Bi3D) / 2;
                    interPoint = new InterPoint(((Point2D)centroid).X, ((Point2D)centroid).Y, centroid.Z, startParameterA, 0, startParameterB, 0);

                    return true;
                }

                // corregge le soluzioni se siamo ai bordi
                if (closedA)
                {
                    // ricala i parametri sulla curva
                    if (A1 < knotMinA) A1 = knotMaxA - (knotMinA - A1);
                    else if (A1 > knotMaxA) A1 = knotMinA + (A1 - knotMaxA);
                }
                else
                {
                    // forza a stare pari agli estremi knotMin/knotMax
                    if (A1 < knotMinA)
                    {
                        // sembra incoerente ma è verificato che si debba fare cos',
                        // perché le nuove soluzioni si possano individuare.
                        if (i > 2 && knotMinA == oldStartParameterA && knotMinA - A1 > crvA.Domain.Length * 0.001)
                        {
                            A1 = AdvanceParameter(crvA, crvB, A1, ref B1, ref nloopFrozenA, ref nloopFrozenB);
                        }
                        else A1 = knotMinA;
                    }

                    else if (A1 > knotMaxA)
                    {
                        // sembra incoerente ma è verificato che si debba fare cos',
                        // perché le nuove soluzioni si possano individuare.
                        if (i > 2 && knotMaxA == oldStartParameterA && A1 - knotMaxA > crvA.Domain.Length * 0.001)
                        {
                            A1 = AdvanceParameter(crvA, crvB, A1, ref B1, ref nloopFrozenA, ref nloopFrozenB);
                        }
                        else A1 = knotMaxA;
                    }
                }
                // The old value is kept before the update, so the next iteration can tell whether
                // the parameter sat on a bound.
                oldStartParameterA = startParameterA;
                startParameterA = A1;

                if (closedB)
                {
                    // ricala i parametri sulla linea
                    if (B1 < knotMinB) B1 = knotMaxB - (knotMinB - B1);
                    else if (B1 > knotMaxB) B1 = knotMinB + (B1 - knotMaxB);
                }
                else
                {

                    // forza a stare pari agli estremi knotMin/knotMax
                    if (B1 < knotMinB)
                    {
                        // sembra incoerente ma è verificato che si debba fare cos',
                        // perché le nuove soluzioni si possano individuare.
                        if (i > 2 && knotMinB == oldStartParameterB && knotMinB - B1 > crvB.Domain.Length * 0.001)
                        {
                            // startParameterA already holds the new A value, so a jump made here
                            // for A moves the next evaluation on A directly.
                            B1 = AdvanceParameter(crvB, crvA, B1, ref startParameterA, ref nloopFrozenB, ref nloopFrozenA);
                        }
                        else B1 = knotMinB;
                    }
                    else if (B1 > knotMaxB)
                    {
                        // sembra incoerente ma è verificato che si debba fare cos',
                        // perché le nuove soluzioni si possano individuare.
                        if (i > 2 && knotMaxB == oldStartParameterB && B1 - knotMaxB > crvB.Domain.Length * 0.001)
                        {
                            B1 = AdvanceParameter(crvB, crvA, B1, ref startParameterA, ref nloopFrozenB, ref nloopFrozenA);
                        }
                        else B1 = knotMaxB;
                    }
                }
                oldStartParameterB = startParameterB;
                startParameterB = B1;
            }

            // non ci sono riuscito
            return false;
        }

        /// <summary>
        /// SALVO INTERVENTO SE IL RITROVAMENTO PARAMETRI SI BLOCCA
        /// </summary>
        /// <param name="curvaA"></param>
        /// <param name="curvaB"></param>
        /// <param name="A1"></param>
        /// <param name="B1"></param>
        /// <param name="nloopA"></param>
        /// <param name="nloopB"></param>
        /// <returns></returns>
        static double AdvanceParameter(Curve curvaA, Curve curvaB, double A1, ref double B1, ref int nloopA, ref int nloopB)
        {
            // Moves the stuck parameter to the next preset fraction of its domain. Each curve
            // walks through UnfreezeParameterRatios with its own counter.
            A1 = curvaA.Domain.ParameterAt(UnfreezeParameterRatios[nloopA]);
            nloopA += 1;
            // Once A has been moved more than two times beyond B's count, B is moved too. For
            // example, with nloopB = 0, the third move of A also moves B.
            if (nloopA > nloopB + 2)
            {
                // Provo a sbloccare il parametro B
                B1 = curvaB.Domain.ParameterAt(UnfreezeParameterRatios[nloopB]);
                nloopB += 1;
            }
            return A1;
        }

        /// <summary>
        /// Gets the intersection point(s) between given curves.
        /// </summary>
        /// <param name="C1">The first <see cref="ICurve"/>.</param>
        /// <param name="C2">The second <see cref="ICurve"/>.</param>
        /// <returns></returns>
        //  Intersezione tra due curve, il tutto formato da una serie di nurbs
        public static Point3D[] Intersection(ICurve C1, ICurve C2)
        {
            List<Point3D> intersections = new List<Point3D>();

            List<ICurve> crvs1 = new List<ICurve>();
            List<ICurve> crvs2 = new List<ICurve>();

            // Polylines and composites are split into single curves, so that each pair is
            // intersected separately.
            if (C1 is LinearPath) crvs1.AddRange(((LinearPath)C1).ConvertToLines());
            else if (C1 is CompositeCurve) crvs1.AddRange(((CompositeCurve)C1).GetFlattenedCurves());
            else crvs1.Add(C1);

            if (C2 is LinearPath) crvs2.AddRange(((LinearPath)C2).ConvertToLines());
            else if (C2 is CompositeCurve) crvs2.AddRange(((CompositeCurve)C2).GetFlattenedCurves());
            else crvs2.Add(C2);

            foreach (ICurve c1 in crvs1)
            {
                foreach (ICurve c2 in crvs2)
                {
                    // Lines are handled in closed form; for any other pair the NURBS path below
                    // runs.
                    if (Line.TryIntersectLines(c1, c2, intersections, 0)) continue;

                    //  Step 1. Live only control polygons that insists in overlapping bboxes.
                    ICurve[] nurbsSList1 = new ICurve[1];
                    ICurve[] nurbsSList2 = new ICurve[1];

                    Curve nurbsC1 = c1 is Curve ? (Curve)((Entity)c1).Clone() : c1.GetNurbsForm();
                    Curve nurbsC2 = c2 is Curve ? (Curve)((Entity)c2).Clone() : c2.GetNurbsForm();

                    // A degree-1 curve with two control points has four knots. More knots mean
                    // several segments, which are split at their corners before box testing.
                    if (nurbsC1.Degree == 1 && nurbsC1.KnotVector.Length > 4)
                        nurbsSList1 = nurbsC1.SplitAtDiscontinuities(false);
                    else
                        nurbsSList1[0] = nurbsC1;

                    if (nurbsC2.Degree == 1 && nurbsC2.KnotVector.Length > 4)
                        nurbsSList2 = nurbsC2.SplitAtDiscontinuities(false);
                    else
                        nurbsSList2[0] = nurbsC2;

                    foreach (ICurve n1 in nurbsSList1)
                    {
                        foreach (ICurve n2 in nurbsSList2)
                        {
                            ((Curve)n1).ControlBoundingBox(out Point3D min1, out Point3D max1);
                            ((Curve)n2).ControlBoundingBox(out Point3D min2, out Point3D max2);

                            // Cheaper method.
                            if (Utility.DoOverlapOrTouch(min1, max1, min2, max2))
                            {
                                // d deve essere il min tra le diagonali delle due bbox
                                double diagonalBox1 = new Size3D(min1, max1).Diagonal;
                                double diagonalBox2 = new Size3D(min2, max2).Diagonal;

                                // The smaller box diagonal is used as the search tolerance and as
                                // the distance under which two points count as the same.
                                double minDiagonal = Math.Min(diagonalBox1, diagonalBox2);

                                //  Step 2. Live only subdivisioned curves till they reach accuracy or they have degree 1 or they are single points.
                                Point3D[] intA = FindIntersectionPoints((Curve)n1, (Curve)n2, 0, minDiagonal);

                                foreach (Point3D p in intA)
                                {
                                    // The points returned here are the InterPoints built by the
                                    // refinement, so the cast holds.
                                    InterPoint intPt = (InterPoint)p;

                                    bool aggiunto = UtilityEx.AddIfDistinct(intPt, intersections, minDiagonal);

                                    if (aggiunto)
                                    {
                                        // When C1 was split, or is a circle or ellipse, the
                                        // parameter found belongs to a piece or to the NURBS form.
                                        // It is replaced by the closest-point parameter on C1
                                        // itself.
                                        if (crvs1.Count > 1 || nurbsSList1.Length > 1 || C1 is Circle || C1 is Ellipse)
                                        {
                                            C1.ClosestPointTo(intPt, out double t);
                                            intPt.u = t;
                                        }
                                    }

                                    // facciamo doppio check sulla curva C2 perchè potrebbe essere senza offset e null
                                    if (aggiunto)
                                    {
                                        if (crvs2.Count > 1 || nurbsSList2.Length > 1 || C2 is Circle || C2 is Ellipse)
                                        {
                                            C2.ClosestPointTo(intPt, out double s);
                                            intPt.s = s;
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            return intersections.ToArray();
        }

        /// <summary>
        /// Intersection between two ICurves using given maximum gap.
        /// </summary>
        public static Point3D[] Intersection(ICurve C1, ICurve C2, double maxGap)
        {
            List<Point3D> intersections = new List<Point3D>();

            // With a non-zero gap, lines are also handled in closed form.
            if (Line.TryIntersectLines(C1, C2, intersections, maxGap)) return intersections.ToArray();

            #region Handle the case of parallel circles with planes not coinciding.

            // A closed circle or ellipse whose quarter point lies within maxGap of an open curve's
            // end is reported as the single result.
            if (FindEndpointIntersection(C1, C2, maxGap, out Point3D intersection))
                return new[] { intersection };

            #endregion

            // Step 1. bb intersection with maxGap as offset to translate
            Curve nurbsA = C1 is Curve ? (Curve)C1 : C1.GetNurbsForm();
            Curve nurbsB = C2 is Curve ? (Curve)C2 : C2.GetNurbsForm();

            object evA = null;
            object evB = null;

            // For evaluable entities, the NURBS form temporarily evaluates through the original
            // entity (see the EntityData check in the iteration). The previous EntityData is
            // restored at the end.
            if (C1 is IEvaluable) { evA = ((Entity)C1).EntityData; nurbsA.EntityData = C1; }
            if (C2 is IEvaluable) { evB = ((Entity)C2).EntityData; nurbsB.EntityData = C2; }

            // The control boxes are grown by maxGap on every side, so curves that come within the
            // gap still pass the overlap test.
            nurbsA.ControlBoundingBox(maxGap, out Point3D minA, out Point3D maxA);
            nurbsB.ControlBoundingBox(maxGap, out Point3D minB, out Point3D maxB);

            if (!Utility.DoOverlapOrTouch(minA, maxA, minB, maxB))
                return new Point3D[] { };

            double diagonalA = new Size3D(minA, maxA).Diagonal;
            double diagonalB = new Size3D(minB, maxB).Diagonal;

            // d deve essere il min tra le diagonali delle due bbox
            double minDiagonal = Math.Min(diagonalA, diagonalB);

            // Step 2. Extract intersection Point3Ds by recursion of bb intersections
            Point3D[] pts = FindIntersectionPoints(nurbsA, nurbsB, maxGap, minDiagonal);

            // Ripristino del disegno grafico
            if (evA != null) ((Entity)C1).EntityData = evA;
            if (evB != null) ((Entity)C2).EntityData = evB;

            return pts;
        }

        /// <summary>
        /// Needs one closed circle or ellipse and one open curve; otherwise it returns false. Only
        /// the points at 0, 1/4, 1/2 and 3/4 of the closed curve's domain are tested, and the first
        /// one close enough is returned.
        /// </summary>
        static bool FindEndpointIntersection(ICurve crvA, ICurve crvB, double radiusOffset, out Point3D intersection)
        {
            intersection = null;
            ICurve circle = null;
            ICurve curve = null;

            if (crvA is Circle || crvA is Ellipse) if (crvA.IsClosed) circle = crvA;
            if (circle == null && (crvB is Circle || crvB is Ellipse)) if (crvB.IsClosed) circle = crvB;
            if (!crvA.IsClosed) curve = crvA; else if (!crvB.IsClosed) curve = crvB;

            if (circle != null && curve != null)
            {
                for (int i = 0; i < 4; i++)
                {
                    // get the point on the circle
                    ICurve c1 = circle;
                    double u = c1.Domain.ParameterAt(i / (double)4);
                    Point3D P0Ai3d = c1.PointAt(u);

                    // get the minimum distances from point of first curve with the element
                    double distanceStart = P0Ai3d.DistanceTo(curve.StartPoint);

                    // get the minimum distances from point of first curve with the element
                    double distanceEnd = P0Ai3d.DistanceTo(curve.EndPoint);

                    if (distanceEnd < radiusOffset || distanceStart < radiusOffset)
                    {
                        intersection = P0Ai3d;
                        return true;
                    }
                }
            }

            return false;
        }

        internal static Point3D[] FindIntersectionPoints(Curve nurbsA, Curve nurbsB, double roughTol, double minBBoxDiagonal)
        {
            List<Point3D> intersections = new List<Point3D>();

            // Calcola l'intersezione e verifica se ci sono soluzioni
            if (!RefineIntersectionCandidates(nurbsA, nurbsB, roughTol, out LinkedList<NurbsCurveData> slistA, out LinkedList<NurbsCurveData> slistB, minBBoxDiagonal)) return intersections.ToArray();

            // Try to refine every single possible intersection 
            foreach (NurbsCurveData nrbB in slistB)
            {
                foreach (NurbsCurveData nrbA in slistA)
                {
                    // Pass in the initial guess to the Intersectbs functions.
                    NurbsCurveData tmpNrbA = nrbA; NurbsCurveData tmpNrbB = nrbB;
                    // Each candidate pair is started from the middle of both piece domains.
                    if (FindIntersection(tmpNrbA, tmpNrbB, nrbA.Domain.Low + nrbA.Domain.Length / 2, nrbB.Domain.Low + nrbB.Domain.Length / 2, out InterPoint xyz, minBBoxDiagonal, roughTol))
                    {
                        // il punto deve stare dentro al dominio (tollerando errori di un ordine maggiore!)
                        if (xyz.u < nrbA.Domain.Low && !Utility.AreEqual(xyz.u, nrbA.Domain.Low, nrbA.Domain.Length * 10)) continue;
                        if (xyz.u > nrbA.Domain.High && !Utility.AreEqual(xyz.u, nrbA.Domain.High, nrbA.Domain.Length * 10)) continue;
                        if (xyz.s < nrbB.Domain.Low && !Utility.AreEqual(xyz.s, nrbB.Domain.Low, nrbB.Domain.Length * 10)) continue;
                        if (xyz.s > nrbB.Domain.High && !Utility.AreEqual(xyz.s, nrbB.Domain.High, nrbB.Domain.Length * 10)) continue;

                        if (UtilityEx.AddIfDistinct(xyz, intersections, minBBoxDiagonal))
                        {
                            Vector3D derivataA = nrbA.TangentAt(xyz.u);
                            Vector3D derivataB = nrbB.TangentAt(xyz.s);

                            // Check if the function really converged towards a solution and that the two curves are really parallel.
                            // provo a correggere il risultato
                            if (Math.Abs(derivataA * derivataB) > 0.94)
                            {
                                CollectIntersections(nrbA, nrbB, intersections, minBBoxDiagonal, roughTol);
                            }
                        }
                    }
                }
            }

            return intersections.ToArray();
        }

        /// <summary>
        /// Gets the plane intersection point(s) between given ICurves.
        /// 2D intersections are obtained by projecting all bounding boxes on given plane. 
        /// </summary>
        /// <param name="C1">First curve.</param>
        /// <param name="C2">Second curve.</param>
        /// <param name="plane">The plane.</param>
        /// <returns>All the 2D intersections. 3D intersections can be reobtanined by applying <see cref="Plane.ToWorld"/> and <see cref="Plane.ToWorldVectors"/>.</returns>
        public static Point3D[] Intersection2D(ICurve C1, ICurve C2, Plane plane)
        {
            return EntityList.Intersection2D(C1, C2, plane);
        }

        /// <summary>
        /// Runs the iteration twice, from the low ends and then from the high ends of both domains.
        /// This picks up crossings that the midpoint start did not reach.
        /// </summary>
        static void CollectIntersections(Curve nrbA, Curve nrbB, List<Point3D> intersections, double tol, double min_tol)
        {
            // Passiamo la soluzione iniziale (mi aspetto che sia tra a.Domain.First e a.Domain.Length/2)
            if (FindIntersection(nrbA, nrbB, nrbA.Domain.Low, nrbB.Domain.Low, out InterPoint xyz, tol, min_tol))
            {
                // il punto deve stare dentro al dominio (tollerando errori di un ordine maggiore!)
                bool inside = true;
                // A flag is used here instead of return, so the second search still runs when the
                // first result is outside the domain.
                if (xyz.u < nrbA.Domain.Low && !Utility.AreEqual(xyz.u, nrbA.Domain.Low, nrbA.Domain.Length * 10)) inside = false;
                if (xyz.u > nrbA.Domain.High && !Utility.AreEqual(xyz.u, nrbA.Domain.High, nrbA.Domain.Length * 10)) inside = false;
                if (xyz.s < nrbB.Domain.Low && !Utility.AreEqual(xyz.s, nrbB.Domain.Low, nrbB.Domain.Length * 10)) inside = false;
                if (xyz.s > nrbB.Domain.High && !Utility.AreEqual(xyz.s, nrbB.Domain.High, nrbB.Domain.Length * 10)) inside = false;

                if (inside) UtilityEx.AddIfDistinct(xyz, intersections, tol);
            }

            // Passiamo la soluzione iniziale (mi aspetto che sia tra a.Domain.Length/2 e a.Domain.Length)
            if (FindIntersection(nrbA, nrbB, nrbA.Domain.High, nrbB.Domain.High, out xyz, tol, min_tol))
            {
                // il punto deve stare dentro al dominio (tollerando errori di un ordine maggiore!)
                if (xyz.u < nrbA.Domain.Low && !Utility.AreEqual(xyz.u, nrbA.Domain.Low, nrbA.Domain.Length * 10)) return;
                if (xyz.u > nrbA.Domain.High && !Utility.AreEqual(xyz.u, nrbA.Domain.High, nrbA.Domain.Length * 10)) return;
                if (xyz.s < nrbB.Domain.Low && !Utility.AreEqual(xyz.s, nrbB.Domain.Low, nrbB.Domain.Length * 10)) return;
                if (xyz.s > nrbB.Domain.High && !Utility.AreEqual(xyz.s, nrbB.Domain.High, nrbB.Domain.Length * 10)) return;

                UtilityEx.AddIfDistinct(xyz, intersections, tol);
            }
        }

        internal static void ComputeBoundingBox(IEnumerable<ICurve> curves3D, out Point3D min, out Point3D max)
        {
            // The box starts inverted, so an empty input leaves min above max.
            min = Point3D.MaxValue;
            max = Point3D.MinValue;

            // One point is reused and overwritten for every control point.
            Point3D v = new Point3D();

            foreach (ICurve c3d in curves3D)
            {
                foreach (ICurve crv in c3d.GetIndividualCurves())
                {
                    Curve nurbs = crv.GetNurbsForm();

                    for (int i = 0; i < nurbs.ControlPointCount(); i++)
                    {
                        Point4D Pw = nurbs.ControlPoints2[i];

                        ((Point2D)v).X = ((Point2D)Pw).X / Pw.W;
                        ((Point2D)v).Y = ((Point2D)Pw).Y / Pw.W;
                        v.Z = ((Point3D)Pw).Z / Pw.W;

                        if (((Point2D)v).X < ((Point2D)min).X) ((Point2D)min).X = ((Point2D)v).X;
                        if (((Point2D)v).X > ((Point2D)max).X) ((Point2D)max).X = ((Point2D)v).X;
                        if (((Point2D)v).Y < ((Point2D)min).Y) ((Point2D)min).Y = ((Point2D)v).Y;
                        if (((Point2D)v).Y > ((Point2D)max).Y) ((Point2D)max).Y = ((Point2D)v).Y;
                        if (v.Z < min.Z) min.Z = v.Z;
                        if (v.Z > max.Z) max.Z = v.Z;
                    }
                }
            }
        }

        internal static void ComputeBoundingBox2D(IEnumerable<ICurve> curves3D, Plane plane, out Point2D min, out Point2D max)
        {
            min = Point2D.MaxValue;
            max = Point2D.MinValue;

            foreach (ICurve c3d in curves3D)
            {
                foreach (ICurve crv in c3d.GetIndividualCurves())
                {
                    Curve nurbs = crv.GetNurbsForm();

                    for (int i = 0; i < nurbs.ControlPointCount(); i++)
                    {
                        Point4D Pw = nurbs.ControlPoints2[i];
                        // Control points are projected onto the plane, so the box is in the
                        // plane's 2D coordinates.
                        Point2D v = plane.Project(Pw.Euclid);

                        if (v.X < min.X) min.X = v.X;
                        if (v.X > max.X) max.X = v.X;
                        if (v.Y < min.Y) min.Y = v.Y;
                        if (v.Y > max.Y) max.Y = v.Y;
                    }
                }
            }
        }

        /// <summary>
        /// Returns the Min and the Max <see cref="Point3D"/>s of BBox after inflation.
        /// </summary>
        public void ControlBoundingBox(double inflateBy, out Point3D min, out Point3D max)
        {
            // Grows the control box by inflateBy on every side. For example, 0.5 adds 1 to each
            // edge length.
            ControlBoundingBox(out min, out max);

            ((Point2D)min).X -= inflateBy;
            ((Point2D)min).Y -= inflateBy;
            min.Z -= inflateBy;

            ((Point2D)max).X += inflateBy;
            ((Point2D)max).Y += inflateBy;
            max.Z += inflateBy;
        }

        #endregion
    }
}
