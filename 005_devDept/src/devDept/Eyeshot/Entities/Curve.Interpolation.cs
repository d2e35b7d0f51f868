/*
 * Reshapes and builds NURBS curves on this partial Curve class: it removes interior knots whose
 * removal keeps the shape within a tolerance, builds degree-2 rational arcs, and interpolates
 * point sets. Global interpolation gives each point a chord-length parameter and builds a knot
 * vector with ijb. It then fills a banded matrix of basis-function values and hands it to ijb
 * together with the coordinates. Local interpolation blends the chords next to each point into a
 * unit tangent, then places two cubic control points per span. Several methods write iit (used as
 * the degree), iiu (the knot vector) and ControlPoints2 directly, so their sizes must stay
 * consistent with each other.
 */
using System;
using System.Collections.Generic;

using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    /// <summary>
    /// Represents a NURBS curve.
    /// </summary>
	public partial class Curve : NurbsBase, ICurve, IEntityData
	{
        #region RemoveKnots

        /// <summary>
        /// Reverses the inserting of knots. 
        /// </summary>
        /// <param name="tol">Tolerance of geometric reduction (described as euclidean point distance).</param>
        /// <returns>The number of removed knots.</returns>
        public int RemoveKnots(double tol)
        {
            int i, j, k;
            int t;
            int off, ii, jj;
            double alfi, alfj;
            bool removable;
            Point4D[] temp;
            // All edits go through knots and cPw, and both arrays are compacted toward lower
            // indices as knots are removed. At the end ResizeKeep is called with the control-point
            // count reduced by the number of removed knots.
            double[] knots = iiu;
            Point4D[] cPw = ControlPoints2;

            int num = knots.Length - 1;

            if (IsRational)
            {
                // The tolerance is scaled by the minimum weight and by the
                // maximum distance of the control points from the origin.
                double minw = double.MaxValue;
                // Starts at the most negative double, so the first distance, which is never
                // negative, replaces it.
                double maxd = double.MinValue;
                double tmps;
                Point3D p;

                foreach (Point4D cp in ControlPoints2)
                {
                    if (cp.W < minw) minw = cp.W;
                    p = cp.Euclid;

                    tmps = Math.Sqrt(p.X * p.X + p.Y * p.Y + p.Z * p.Z);
                    if (tmps > maxd) maxd = tmps;
                }

                // For example, tol 0.01, smallest weight 0.5 and largest distance 4 give 0.01 *
                // 0.5 / 5 = 0.001. A non-rational curve keeps the tolerance it was given.
                tol = tol * minw / (1 + maxd);
            }

            int order = iit + 1;
            // num is the index of the last knot, and lastKnot is the index of the last interior
            // knot. For degree 2 with knots {0,0,0,0.5,1,1,1}: num = 6, order = 3 and lastKnot =
            // 3, which points at 0.5.
            int lastKnot = num - order;

            // A Bezier knot vector such as {0,0,0,1,1,1} gives lastKnot = 2 < 3, so it has no
            // interior knot.
            if (lastKnot < order)			// No knot removal necessary
                return 0;

            double lastValue = knots[lastKnot];
            int removed = 0;
            double u = knots[order];
            int r = order;
            while (u == knots[r + 1]) r++;

            // r is now the last index of the run of knots equal to u, so s = r - iit is that
            // knot's multiplicity. For knots {0,0,0,0.5,0.5,1,1,1} with iit = 2: r = 4 and s = 2.
            int s = r - iit;
            // first and last bracket the control points that are recomputed when u is removed, and
            // the window widens by one on each side after each success. fout is the index where
            // the remaining points are later shifted down.
            int fout = (2 * r - s - iit) / 2;
            int last = r - s;
            int first = s;
            // lastCp is the last control point already in its final compacted place, and next is
            // the next source point still to be copied.
            int lastCp = r;
            int next = lastCp + 1;
            // temp is large enough for the widest window, 2 * iit + 1 points, including the fixed
            // neighbours at both ends.
            temp = new Point4D[2 * iit + 1];

            while (true)
            {
                // Inner loop
                for (t = 0; t < s; t++)
                {
                    // temp is indexed relative to off. temp[0] holds the fixed point left of the
                    // window, and temp[last + 1 - off] holds the fixed point right of it.
                    off = first - 1;
                    temp[0] = cPw[off].Clone() as Point4D;
                    temp[last + 1 - off] = cPw[last + 1].Clone() as Point4D;
                    i = first;
                    j = last;
                    ii = first - off;
                    jj = last - off;
                    removable = false;

                    // Solves for new points from both ends toward the middle. From the left, each
                    // point is cPw[i] minus the (1 - alfi) share of the previous new point,
                    // divided by alfi. The right side works the same way with alfj.
                    while (j - i > t)
                    {
                        // Knots right of u are read with removed + t added to the index. They have
                        // not yet been moved down by the earlier removals (removed) or by the
                        // removals of this same u (t).
                        alfi = (u - knots[i]) / (knots[i + order + removed + t] - knots[i]);
                        alfj = (u - knots[j - t]) / (knots[j + order + removed] - knots[j - t]);
                        temp[ii] = (cPw[i++] - (1 - alfi) * temp[ii - 1]) / alfi;
                        temp[jj] = (cPw[j--] - alfj * temp[jj + 1]) / (1 - alfj);
                        ii++;
                        jj--;
                    }

                    // If the two sweeps crossed, the knot is removable when their last points
                    // agree within tol. Otherwise the single unsolved middle point cPw[i] must
                    // match the alfi blend of its solved neighbours.
                    if (j - i < t)             // overlap
                    {
                        if (Point4D.Distance(temp[ii - 1], temp[jj + 1]) <= tol)
                            removable = true;
                    }
                    else
                    {
                        alfi = (u - knots[i]) / (knots[i + order + removed + t] - knots[i]);
                        if (Point4D.Distance(cPw[i], alfi * temp[ii + t + 1] + (1 - alfi) * temp[ii - 1]) <= tol)
                            removable = true;
                    }

                    // The first failed attempt ends the work on this knot, and t keeps the number
                    // of copies that were removed.
                    if (!removable) break;

                    // The new points are written back in symmetric pairs only after the tolerance
                    // test passes, so a failed attempt leaves cPw unchanged.
                    i = first;
                    j = last;
                    for (; j - i > t; i++, j--)
                    {
                        cPw[i] = temp[i - off].Clone() as Point4D;
                        cPw[j] = temp[j - off].Clone() as Point4D;
                    }

                    first--;
                    last++;
                }

                // Each removal deletes one control point, so the points after the gap move down by
                // t. With t = 1 the points after fout move onto fout. With t = 2, i becomes fout +
                // 1 and the points from fout + 2 move onto fout. With t = 0, appending simply
                // continues after lastCp.
                if (t > 0)      // Shift
                {
                    j = fout;
                    i = j;
                    for (k = 1; k < t; k++)
                    {
                        if (k % 2 == 1)
                            i++;
                        else
                            j--;
                    }

                    for (k = i + 1; k <= lastCp; k++) cPw[j++] = cPw[k];
                }
                else
                    j = lastCp + 1;

                // u equal to lastValue means the last interior knot has been processed, so the
                // loop ends.
                if (u == lastValue)
                {
                    removed += t;
                    break;
                }

                // The next distinct knot run is copied down, starting at r - t + 1, over the slots
                // freed by this round. Its length becomes s and its last compacted index becomes
                // r.
                int start = i = r - t + 1;
                k = r + removed + 1;
                u = knots[k];
                while (u == knots[k]) knots[i++] = knots[k++];
                s = i - start;
                r = i - 1;
                removed += t;

                // Copies the s control points that belong to the new knot run from their source
                // position to the compacted end.
                for (k = 0; k < s; k++) cPw[j++] = cPw[next++];

                lastCp = j - 1;
                // Recomputes the shift point and window for the new knot using the same formulas
                // as before the loop.
                fout = (2 * r - iit - s) / 2;
                last = r - s;
                first = r - iit;
            }

            // Moves the order clamped end knots down by removed slots. With removed = 1, each end
            // knot moves one index lower.
            i = lastKnot + 1;
            k = i - removed;
            for (j = 1; j <= order; j++)
                knots[k++] = knots[i++];

            // ResizeKeep is given the reduced count and the unchanged degree.
            ResizeKeep(ControlPoints2.Length - removed, iit);
            return removed;
        }
        
        #endregion

        #region Arc

		/// <summary>
		/// Finds the middle control point and weight of one rational quadratic span from start to
		/// end around center. If the two tangent lines intersect, that intersection becomes mid.
		/// The line from mid toward center meets the chord at parameter d, and d gives c2 and then
		/// the weight as a ratio of dot products. If the tangent lines are parallel, weight is 0
		/// and mid is set to ri times startTan. ri comes from where the line through center along
		/// startTan meets the chord.
		/// </summary>
		void SolveArcWeight(Point3D start, Vector3D startTan, Point3D end, Vector3D endTan, Point3D center, out Point3D mid, ref double weight)
		{
            Vector3D chord = Vector3D.Subtract(end, start);
            double s, t, r, d;
            double c1, c2, c3, ri;
            double num, den;
            Point3D P;

            // A return value of 0 from Intersect3DLines is treated as the lines not being
            // parallel. Any other value falls through to the parallel case.
            if (Utility.Intersect3DLines(start, startTan, end, endTan, out s, out t, out mid) == 0)  // not parallel
            {
                Vector3D vc = Vector3D.Subtract(center, mid);
                Utility.Intersect3DLines(mid, vc, start, chord, out r, out d, out P);

                // d must lie strictly between 0 and 1 for the square root and the division to stay
                // finite.
                c1 = Math.Sqrt(d / (1.0 - d));
                c2 = c1 / (1.0 + c1);
                num = (1.0 - c2) * (1.0 - c2) * (Vector3D.Subtract(center, start) * Vector3D.Subtract(mid, center)) +
                      c2 * c2 * (Vector3D.Subtract(center, end) * Vector3D.Subtract(mid, center));
                den = 2.0 * c2 * (1.0 - c2) * (Vector3D.Subtract(mid, center) * Vector3D.Subtract(mid, center));
                weight = num / den;
                return;
            }

            weight = 0.0;
            Utility.Intersect3DLines(center, startTan, start, chord, out r, out d, out P);
            c1 = Math.Sqrt(d / (1.0 - d));
            c3 = c1 / (1.0 + c1);
            ri = 2.0 * c3 * (1.0 - c3);
            ri = -r * (1.0 - ri) / ri;
            mid = ri * startTan;
		}

        /// <summary>
        /// Builds a degree-2 rational arc with 1, 2 or 4 spans. There are 2 * nArcs + 1 control
        /// points and 2 * nArcs + 4 knots, clamped at 0 and 1. For two spans this gives knots
        /// {0,0,0,0.5,0.5,1,1,1} and 5 control points. Interior control points are scaled as
        /// homogeneous points by their weight.
        /// </summary>
        void BuildRationalArc(Point3D start, Vector3D startTan, Point3D end, Vector3D endTan, Point3D center)
        {
            double weight = 0.0;
            int nArcs;
            int i;
            Point3D mid;

            SolveArcWeight(start, startTan, end, endTan, center, out mid, ref weight);

            // A weight of -1 or less builds nothing, and iit, iiu and ControlPoints2 keep their
            // previous values.
            if (weight <= -1.0)
                return;

            // A weight of 1 or more is always drawn as a single span.
            if (weight >= 1.0)
            {
                nArcs = 1;
            }
            else
            {
                Vector3D v1 = Vector3D.Subtract(mid, start);
                Vector3D v2 = Vector3D.Subtract(mid, end);
                v1.Normalize();
                v2.Normalize();
                double angle = Vector3D.AngleBetween(v1, v2);

                // Otherwise the angle at mid between the directions to start and to end decides. A
                // positive weight with an angle above 60 degrees gives one span. A negative weight
                // with an angle above 90 degrees gives four. Every other case gives two.
                if (weight > 1e-6 && angle > Math.PI / 3.0)
                    nArcs = 1;
                else if (weight < -1e-6 && angle > Math.PI / 2.0)
                    nArcs = 4;
                else
                    nArcs = 2;
            }

            // lastIndex is the index of the end control point, and knotOffset is where the three
            // end knots of value 1 begin.
            int lastIndex = 2 * nArcs;
            int knotOffset = 2 * nArcs + 1;

            iit = 2;
            iiu = new double[knotOffset + 3];

            for (i = 0; i < 3; i++)
            {
                iiu[i] = 0.0;
                iiu[i + knotOffset] = 1.0;
            }

            ControlPoints2 = new Point4D[lastIndex + 1];
            ControlPoints2[0] = new Point4D(start.X, start.Y, start.Z);
            ControlPoints2[lastIndex] = new Point4D(end.X, end.Y, end.Z);

            if (nArcs == 1)
            {
                // With one span the knot vector is just {0,0,0,1,1,1}, so only the weighted middle
                // point remains to be set.
                ControlPoints2[1] = weight * new Point4D(mid.X, mid.Y, mid.Z);
                return;
            }

            Point3D p1, split, p2;
            double w;

            // Splits the single span at its midpoint into two spans. p1 and p2 are the new inner
            // control points, split is the shared end point, and w is their weight.
            SplitArcSegment(start, mid, weight, end, center, startTan, endTan, out p1, out split, out p2, out w);

            if (nArcs == 2)
            {
                ControlPoints2[2] = new Point4D(split.X, split.Y, split.Z);
                ControlPoints2[1] = w * new Point4D(p1.X, p1.Y, p1.Z);
                ControlPoints2[3] = w * new Point4D(p2.X, p2.Y, p2.Z);
                // The shared point split is a full-multiplicity joint for degree 2, so the
                // interior knot 0.5 appears twice.
                iiu[3] = iiu[4] = 0.5;
                return;
            }

            // For four spans, split becomes the middle control point, and the two-span weight w
            // becomes the input weight for splitting each half again.
            ControlPoints2[4] = new Point4D(split.X, split.Y, split.Z);
            weight = w;

            Point3D q1, qm, q2;

            // Each half is split with the same procedure, which fills control points 1 to 3 and
            // then 5 to 7.
            SplitArcSegment(start, p1, weight, split, center, startTan, endTan, out q1, out qm, out q2, out w);
            ControlPoints2[2] = new Point4D(qm.X, qm.Y, qm.Z);
            ControlPoints2[1] = w * new Point4D(q1.X, q1.Y, q1.Z);
            ControlPoints2[3] = w * new Point4D(q2.X, q2.Y, q2.Z);

            SplitArcSegment(split, p2, weight, end, center, startTan, endTan, out q1, out qm, out q2, out w);
            ControlPoints2[6] = new Point4D(qm.X, qm.Y, qm.Z);
            ControlPoints2[5] = w * new Point4D(q1.X, q1.Y, q1.Z);
            ControlPoints2[7] = w * new Point4D(q2.X, q2.Y, q2.Z);

            // Gives the interior knots 0.25, 0.5 and 0.75, each twice, so the full vector is
            // {0,0,0,0.25,0.25,0.5,0.5,0.75,0.75,1,1,1}.
            for (i = 0; i < 2; i++)
            {
                iiu[i + 3] = 0.25;
                iiu[i + 5] = 0.5;
                iiu[i + 7] = 0.75;
            }
        }

        /// <summary>
        /// Splits a rational quadratic span (start, control with weight, end) at its middle into
        /// two spans that share a new end point. center is used only when the tangent lines do not
        /// intersect.
        /// </summary>
        void SplitArcSegment(Point3D start, Point3D control, double weight, Point3D end, Point3D center, Vector3D startTan, Vector3D endTan, out Point3D p1, out Point3D split, out Point3D p2, out double newWeight)
        {
            double s, t, r, d;
            double c1, c2, ri;
            Point3D P;

            if (Utility.Intersect3DLines(new Vector3D(start.X, start.Y, start.Z), startTan, new Vector3D(end.X, end.Y, end.Z), endTan, out s, out t, out P) == 0)
            {
                // p1 and p2 are weighted averages of each end with the middle control point. For
                // weight 1, p1 is the midpoint of start and control.
                p1 = (start + weight * control) / (1.0 + weight);
                p2 = (weight * control + end) / (1.0 + weight);
                split = 0.5 * (p1 + p2);
                // For weight 0 this gives sqrt(0.5) ≈ 0.7071, and for weight 0.5 it gives
                // sqrt(0.75) ≈ 0.866.
                newWeight = Math.Sqrt((1.0 + weight) / 2.0);
                return;
            }

            // When the tangent lines do not intersect, both inner points are the ends moved by the
            // same offset along startTan. The offset is found the same way as in the parallel case
            // of SolveArcWeight.
            Vector3D chord = Vector3D.Subtract(end, start);
            Utility.Intersect3DLines(center, startTan, start, chord, out r, out d, out P);
            c1 = Math.Sqrt(d / (1.0 - d));
            c2 = c1 / (1.0 + c1);
            ri = 2.0 * c2 * (1.0 - c2);
            ri = -r * (1.0 - ri) / ri;
            Vector3D offset = ri * startTan;
            p1 = start + offset;
            p2 = end + offset;
            split = 0.5 * (p1 + p2);
            // Uses the constant 0.7071067811865476, which equals sqrt(0.5).
            newWeight = 0.7071067811865476;
        }

        #endregion

        #region interpolation

        /// <summary>
        /// Global curve interpolation through a set of points.
        /// </summary>
        /// <param name="Q">List of points to interpolate.</param>
        /// <param name="deg">Degree of the curve.</param>
        /// <returns>Nurbs curve.</returns>
        public static Curve GlobalInterpolation(IList<Point3D> Q, int deg)
        {
            // The parameters and knot vector produced alongside the curve are discarded here.
            double[] Uk, uIdd = null;
            return CreateGlobalCurve(Q, deg, out Uk, out uIdd); 
        }

		static Curve CreateGlobalCurve(IList<Point3D> Q, int deg, out double[] Uk, out double[] uIdd)
		{
			// Degree 0 or less throws ArgumentOutOfRangeException.
			if (deg <= 0)
				throw new ArgumentOutOfRangeException("degree", "The degree must be >0.");

            // A degree that is too high is lowered to Q.Count - 1 rather than rejected. For
            // example, three points with degree 3 give a degree-2 curve.
            if (deg >= Q.Count) 
                deg = Q.Count - 1;

			int n = Q.Count;

			// The number of control points is the same as the number of data points.
			Curve c = new Curve();
			c.Resize(n, deg);

            // Computing the knots values.
            uIdd = new double[n + deg + 1];            			
			// Uk receives one parameter per point, and ijb then writes a knot vector of n + deg +
			// 1 entries into uIdd.
			ChordLengthParametrization<Point3D>(Q, out Uk);
			ijb(Uk, deg, ref uIdd);

            return CreateFromPoints3D(Q, Uk, uIdd, deg);
		}

        /// <summary>
        /// Rebuilds this curve through Q using the parameters Uk it is given, instead of computing
        /// new ones. The degree, knots and control points of the new curve are copied onto this
        /// instance. It returns true whenever it does not throw.
        /// </summary>
        internal bool UpdateFromParameters(IList<Point3D> Q, double[] Uk, int deg)
        {
            int n = Q.Count;
            // Unlike CreateGlobalCurve, a degree that is too high throws here instead of being
            // lowered.
            if (deg >= n) throw new EyeshotException(IntentionalErrors.UnexpectedException);
            Resize(n, deg);

            // Writes the new knot vector straight into iiu before that vector is passed on to
            // CreateFromPoints3D.
            ijb(Uk, iit, ref iiu);

            Curve c = CreateFromPoints3D(Q, Uk, iiu, deg);

            // The degree, knot vector and control points are taken together from the new curve, so
            // they stay consistent with each other.
            iit = c.iit;
            iiu = c.iiu;
            ControlPoints2 = c.ControlPoints2;

            return true;
        }

		/// <summary>
		/// Sets up the interpolation system row by row: row i holds the basis values at Uk[i], and
		/// the end rows pin the first and last control points to the end data points. The rows are
		/// stored in banded form and passed to ijb with the coordinate columns. Qw is read back as
		/// the control points afterwards.
		/// </summary>
		internal static Curve CreateFromPoints3D(IList<Point3D> Q, double[] Uk, double[] uIdd, int deg)
		{
            if (deg <= 0)
                throw new ArgumentOutOfRangeException("degree", IntentionalErrors.DegreeMustBeGreaterThanZero);

            if (deg >= Q.Count)
                deg = Q.Count - 1;

            int n = Q.Count;

			int m;
			int i, k, l;
			
            int num = n - 1;
			l = deg - 1;
			
            int ln = deg - 1;			
			int lnp1 = l + ln + 1;

            // nik has lnp1 = 2 * deg - 1 columns, and column l = deg - 1 holds the diagonal. For
            // degree 3 there are 5 columns, diagonal column 2, and offsets -2 to +2.
            double[,] nik = new double [n, lnp1];

            double[,] Qw;

            // Only interior rows use basis functions. Rows 0 and n - 1 get a 1 on the diagonal
            // further down.
            for (i = 1; i < n - 1; i++)
            {                     
                int spani = KnotVectorExtender.FindSpan(uIdd, num, deg, Uk[i]);
                double[] tmp = KnotVectorExtender.BasisFuns(uIdd, spani, Uk[i], deg);

                for (k = 0; k <= deg; k++)
                {
                    // m is the offset from the diagonal of basis function spani - deg + k relative
                    // to row i. Entries that fall outside the band are skipped.
                    m = spani - i - deg + k;
                    if (l + m < 0 || l + m >= lnp1) continue;
                    nik[i, l + m] = tmp[k];
                }
            }    
			// Placing a single 1 on the diagonal of the first and last rows makes the first and
			// last control points equal the first and last data points.
			nik[0, l] = 1;
			nik[n-1, l] = 1;
            
            Qw = new double[n,3];
			for (i = 0; i < n; i++)
			{
				// X and Y are read through a cast to Point2D, while Z is read from the Point3D
				// itself.
				Qw[i, 0] = ((Point2D)Q[i]).X;
				Qw[i, 1] = ((Point2D)Q[i]).Y;
				Qw[i, 2] = Q[i].Z;
			}

			ijb(nik, ref Qw, l, ln);
            
            // The resulting control polygon is the solution stored in Qw.
			Point4D[] pw = new Point4D[n];
			for (i = 0; i < n; i++)
				pw[i] = new Point4D(Qw[i, 0], Qw[i, 1], Qw[i, 2]);

			return new Curve (deg, uIdd, pw, true);
		}

        /// <summary>
        /// Same banded system as the Point3D overload, but with four columns, so W is interpolated
        /// like a coordinate. This overload does not check or lower deg.
        /// </summary>
        internal static Curve CreateFromPoints3D(IList<Point4D> Q, double[] Uk, double[] uIdd, int deg)
        {           
            int n = Q.Count;

            int m;
            int i, k, l;

            int num = n - 1;
            l = deg - 1;

            int ln = deg - 1;
            int lnp1 = l + ln + 1;

            double[,] nik = new double[n, lnp1];

            double[,] Qw;

            for (i = 1; i < n - 1; i++)
            {
                int spani = KnotVectorExtender.FindSpan(uIdd, num, deg, Uk[i]);
                double[] tmp = KnotVectorExtender.BasisFuns(uIdd, spani, Uk[i], deg);

                for (k = 0; k <= deg; k++)
                {
                    m = spani - i - deg + k;
                    if (l + m < 0 || l + m >= lnp1) continue;
                    nik[i, l + m] = tmp[k];
                }
            }
            nik[0, l] = 1;
            nik[n - 1, l] = 1;

            // Qw has four columns because W is solved alongside X, Y and Z.
            Qw = new double[n, 4];
            for (i = 0; i < n; i++)
            {                
                Qw[i, 0] = ((Point2D)Q[i]).X;
                Qw[i, 1] = ((Point2D)Q[i]).Y;
                Qw[i, 2] = ((Point3D)Q[i]).Z;
                Qw[i, 3] = Q[i].W;
            }

            ijb(nik, ref Qw, l, ln);

            // The resulting control polygon is the solution stored in Qw.
            Point4D[] pw = new Point4D[n];
            for (i = 0; i < n; i++)
                pw[i] = new Point4D(Qw[i, 0], Qw[i, 1], Qw[i, 2], Qw[i, 3]);

            return new Curve(deg, uIdd, pw, true);
        }

        /// <summary>
        /// Interpolates each point and its tangent, so every point contributes two unknowns and
        /// points = 2 * pointsP.Count control points are solved for. In the square matrix, row 2i
        /// holds the basis values at point i and row 2i + 1 holds the first derivatives. The end
        /// rows are replaced by point and control-point difference conditions. It returns false if
        /// ijb reports failure; otherwise the control points are overwritten.
        /// </summary>
        internal bool InterpolateWithTangents(IList<Point3D> pointsP, IList<Vector3D> tangentsP, int iitP, bool isUnitLengthP, double unitLengthP)        
        {
            iit = iitP;

            // For example, 4 points give 8 control points and an 8 x 8 matrix.
            int points = 2 * pointsP.Count;
            
            Resize(points, iit);
            
            double[] tmpCoefficients;

            tmpCoefficients = new double[pointsP.Count];

            // tmpCoefficients holds the chord-length parameters, and total is the value returned
            // by ChordLengthParametrization.
            double total = ChordLengthParametrization<Point3D>(pointsP, out tmpCoefficients);

            // When isUnitLengthP is set, the tangent rows below are multiplied by total *
            // unitLengthP. This turns the given tangents into derivatives with respect to the
            // curve parameter.
            if (isUnitLengthP)            
                total *= unitLengthP;

            double[] uk;
            switch (iit)
            {
                // Degree 2 places a knot at each parameter and at each midpoint. For parameters
                // {0, 0.4, 1}, the loop writes 0 and 0.2 after the leading zeros, then 0.4 and
                // 0.7.
                case 2:
                    for (int i = 0; i <= iit; i++)
                    {
                        iiu [i] = 0;
                        iiu [iiu.Length - 1 - i] = 1;
                    }

                    for (int i = 0; i < tmpCoefficients.Length - 1; i++)
                    {
                        iiu[2 * i + iit] = tmpCoefficients[i];
                        iiu [2 * i + iit + 1] = (tmpCoefficients[i] + tmpCoefficients[i + 1]) / 2.0;
                    }

                    // Resets the first and last interior knots to the midpoint of the first and
                    // last parameter spans, overwriting what the loop wrote there.
                    iiu[iit + 1] = tmpCoefficients[1] / 2;
                    iiu[iiu.Length - iit - 2] = (tmpCoefficients[tmpCoefficients.Length - 2] + 1) / 2;                    
                    break;
                case 3:
                    // Degree 3 places two interior knots per parameter span from i = 1, at one
                    // third and two thirds of the way from tmpCoefficients[i] to tmpCoefficients[i
                    // + 1].
                    for (int i = 0; i <= iit; i++)
                    {
                        iiu[i] = 0;
                        iiu [iiu.Length - 1 - i] = 1;
                    }

                    for (int i = 1; i < tmpCoefficients.Length - 1; i++)
                    {
                        iiu[iit + 2 * i - 1] = (2 * tmpCoefficients[i] + tmpCoefficients[i + 1]) / 3.0;
                        iiu[iit + 2 * i] = (tmpCoefficients[i] + 2 * (tmpCoefficients[i + 1])) / 3.0;
                    }
                    // As for degree 2, the first and last interior knots are set to the midpoints
                    // of the end parameter spans.
                    iiu[iit + 1] = tmpCoefficients[1] / 2.0;
                    iiu[iiu.Length - iit - 2] = (tmpCoefficients[tmpCoefficients.Length - 2] + 1) / 2.0;

                    break;
                default:
                    // Any other degree doubles the parameters, adding each span's midpoint, and
                    // lets ijb derive the knots from that doubled list.
                    uk = new double[2 * pointsP.Count];

                    for (int i = 0; i < tmpCoefficients.Length - 1; i++)
                    {
                        uk[2 * i] = tmpCoefficients[i];
                        uk[2 * i + 1] = (tmpCoefficients[i] + tmpCoefficients[i + 1]) / 2;
                    }

                    uk[uk.Length - 1] = tmpCoefficients[tmpCoefficients.Length - 1];
                    // The second-to-last entry is the average of the end parameter and the last
                    // span's midpoint. For a last span from 0.6 to 1, the entries are 0.8, 0.9 and
                    // 1.
                    uk[uk.Length - 2] = (uk[uk.Length - 1] + uk[uk.Length - 3]) / 2;

                    ijb(uk, iit, ref iiu);
                    break;
            }

            double[,] tmp1 = new double[points, points];

            // Only the interior points fill rows here. The rows for the first and last points are
            // set separately below.
            for (int i = 1; i < pointsP.Count - 1; i++)
            {                
                int spani = KnotVectorExtender.FindSpan(iiu, points, iit, tmpCoefficients[i]);


                double[] tmpSpan = KnotVectorExtender.BasisFuns(iiu, spani, tmpCoefficients[i], iit);
                double[,] tmpSpanDerivative = KnotVectorExtender.DersBasisFuns(iiu, spani, tmpCoefficients[i], iit, 1);

                for (int j = 0; j <= iit; j++)
                {
                    tmp1[2 * i, spani - iit + j] = tmpSpan[j];
                    tmp1[2 * i + 1, spani - iit + j] = tmpSpanDerivative[1, j];
                }
            }
                                       
            // Row 0 pins P0, row 1 gives P1 - P0, row points - 2 gives the difference of the last
            // two control points, and row points - 1 pins the last control point.
            tmp1[0, 0] = 1;
            tmp1[1, 0] = -1;
            tmp1[1, 1] = 1;
            tmp1[points - 2, points - 2] = -1;
            tmp1[points - 2, points - 1] = 1;
            tmp1[points - 1, points - 1] = 1;

            double[,] tmp2 = new double[points, 3];

            // The loop writes point i to row 2i and tangent i to row 2i + 1. The end rows are
            // overwritten below, so the last point ends up in the final row.
            for (int i = 0; i < pointsP.Count; i++)
            {
                tmp2[2 * i, 0] = ((Point2D) pointsP[i]).X;
                tmp2[2 * i, 1] = ((Point2D)pointsP[i]).Y;
                tmp2[2 * i, 2] = pointsP[i].Z;

                tmp2[2 * i + 1, 0] = ((Point2D)tangentsP[i]).X;
                tmp2[2 * i + 1, 1] = ((Point2D)tangentsP[i]).Y;
                tmp2[2 * i + 1, 2] = ((Point3D)tangentsP[i]).Z;

                if (isUnitLengthP)
                {
                    tmp2[2 * i + 1, 0] *= total;
                    tmp2[2 * i + 1, 1] *= total;
                    tmp2[2 * i + 1, 2] *= total;
                }
            }

            // A clamped curve's start derivative is iit / iiu[iit + 1] times (P1 - P0). So P1 - P0
            // equals the tangent scaled by tmpA, and tmpB does the same at the end. For degree 2
            // with iiu[3] = 0.2, tmpA = 0.1.
            double tmpA = (double)iiu[iit + 1] / iit;
            double tmpB = (1.0 - (double)iiu[iiu.Length - iit - 2]) / iit;

            tmp2[1, 0] = tmpA * ((Point2D) tangentsP[0]).X;
            tmp2[1, 1] = tmpA * ((Point2D)tangentsP[0]).Y;
            tmp2[1, 2] = tmpA * ((Point3D)tangentsP[0]).Z;
            
            tmp2[points - 2, 0] = tmpB * ((Point2D)tangentsP[tangentsP.Count - 1]).X;
            tmp2[points - 2, 1] = tmpB * ((Point2D)tangentsP[tangentsP.Count - 1]).Y;
            tmp2[points - 2, 2] = tmpB * ((Point3D)tangentsP[tangentsP.Count - 1]).Z;

            if (isUnitLengthP)
            {
                tmp2[1, 0] *= total;
                tmp2[1, 1] *= total;
                tmp2[1, 2] *= total;
                tmp2[points - 2, 0] *= total;
                tmp2[points - 2, 1] *= total;
                tmp2[points - 2, 2] *= total;
            }

            // The last row holds the last point, matching the pinned last control point in the
            // matrix.
            tmp2[points - 1, 0] = ((Point2D)pointsP[pointsP.Count - 1]).X;
            tmp2[points - 1, 1] = ((Point2D)pointsP[pointsP.Count - 1]).Y;
            tmp2[points - 1, 2] = pointsP[pointsP.Count - 1].Z;

            // If ijb returns false, the method returns false. iit and iiu have already been
            // changed by then, but the control points have not been written.
            if (!NurbsBase.ijb (tmp1, ref tmp2))
                return false;
                                                
            for (int i = 0; i < points; i++)            
                ControlPoints2[i] = new Point4D(tmp2[i, 0], tmp2[i, 1], tmp2[i, 2]);
                        
            // The end control points are set exactly to the first and last input points, replacing
            // the solved values.
            ControlPoints2[0] = new Point4D(pointsP[0]);
            ControlPoints2[ControlPoints2.Length - 1] = new Point4D(pointsP[pointsP.Count - 1]);
            
            return true;
        }

        /// <summary>
        /// Local curve interpolation through a set of points.
        /// </summary>
        /// <param name="Q">List of points to interpolate.</param>
        /// <param name="cornerFlag">Behaviour in corners. If true each corner is preserved, if false corners are smoothed.</param>
        /// <param name="cornerEndFlag">Behaviour in corners at the extremes. If true each corner is preserved at extremes (curve closed), if false corners are smoothed (periodical).</param>
        /// <returns>Nurbs curve.</returns>
        public static Curve LocalInterpolation(IList<Point3D> Q, bool cornerFlag, bool cornerEndFlag = false)
        {
            // Eliminate duplicate points
            Q = Utility.RemoveDuplicates(Q);

            // Number of points.
            int pointsNumber = Q.Count;
            
            // At least two points must remain after duplicates are removed; otherwise
            // ArgumentException is thrown.
            if (pointsNumber < 2)
                throw new ArgumentException(IntentionalErrors.NotInzializePr, "Q");

            // Two points give a straight line in NURBS form instead of a cubic.
            if (pointsNumber == 2)
            {
                Line l = new Line(Q[0], Q[1]);
                return l.GetNurbsForm();
            }

            Vector3D[] tan;
            // tangents holds a unit tangent per point, and tan receives the extended chord array
            // that the Hermite builder reads as D.
            Vector3D[] tangents = ComputeTangents<Point3D>(Q, cornerFlag, out tan, cornerEndFlag);

            Point4D[] pws;
            double[] uks;
            BuildHermiteCurveFromTangents(Q, pointsNumber, tan, tangents, out pws, out uks);
            return new Curve(3, uks, pws, true);
        }
        
        /// <summary>
        /// T holds N + 3 chord vectors: the chord into Q[i] is stored at T[i + 1], so the real
        /// chords occupy T[2] to T[N], with two extra entries at each end. The tangent at point i
        /// blends the chords before and after it (T[i + 1] and T[i + 2]). The blend weights are the
        /// cross-product lengths of the neighbouring chord pairs, and the result is normalized.
        /// </summary>
        internal static Vector3D[] ComputeTangents<R>(IList<R> Q, bool cornerFlag, out Vector3D[] T, bool chiusaPeriodica) where R : Point3D
        {
            int pointsNumber = Q.Count;
            bool closed = (Point3D)Q[0] == (Point3D)Q[pointsNumber - 1];

            T = new Vector3D[pointsNumber + 3];

            int i;
            double a, b;
            double alfa;

            Vector3D[] tangents = new Vector3D[pointsNumber];

            // For a closed curve that is not flagged as periodic, the extra entries wrap around:
            // T[1] is the last chord, T[0] the one before it, and T[N + 1] and T[N + 2] are the
            // first two chords. This needs at least three points.
            if (closed && !chiusaPeriodica)
            {
                T[0] = Vector3D.Subtract(Q[pointsNumber - 2], Q[pointsNumber - 3]);
                T[1] = Vector3D.Subtract(Q[pointsNumber - 1], Q[pointsNumber - 2]);

                for (i = 1; i < pointsNumber; ++i)
                    T[i + 1] = Vector3D.Subtract(Q[i], Q[i - 1]);

                T[pointsNumber + 1] = Vector3D.Subtract(Q[1], Q[0]);
                T[pointsNumber + 2] = Vector3D.Subtract(Q[2], Q[1]);
            }
            else
            {
                for (i = 1; i < pointsNumber; i++)                
                    T[i + 1] = Vector3D.Subtract(Q[i], Q[i - 1]);

                // For an open curve, two chords are extrapolated before the first real chord.
                // Normally T[1] = 2 * T[2] - T[3] and T[0] = 2 * T[1] - T[2]. When the second
                // chord is much longer, T[2] is scaled by di, the ratio of their lengths, first.
                // The same is done at the far end.
                if (2.0 * ((Vector3D)T[2]).LengthSquared > ((Vector3D)T[3]).LengthSquared)
                {
                    T[1] = 2.0 * T[2] - T[3];
                    T[0] = 2.0 * T[1] - T[2];
                }
                else
                {
                    // For example, chord lengths 1 and 3 give di = 3, so T[1] = 6 * T[2] - T[3].
                    double di = T[3].Length / T[2].Length;
                    T[1] = 2.0 * di * T[2] - T[3];
                    T[0] = 2.0 * T[1] - di * T[2];
                }

                if (2.0 * ((Vector3D)T[pointsNumber]).LengthSquared > ((Vector3D)T[pointsNumber - 1]).LengthSquared)
                {
                    T[pointsNumber + 1] = 2.0 * T[pointsNumber] - T[pointsNumber - 1];
                    T[pointsNumber + 2] = 2.0 * T[pointsNumber + 1] - T[pointsNumber];
                }
                else
                {
                    double di = T[pointsNumber - 1].Length / T[pointsNumber].Length;
                    T[pointsNumber + 1] = 2.0 * di * T[pointsNumber] - T[pointsNumber - 1];
                    T[pointsNumber + 2] = 2.0 * T[pointsNumber + 1] - di * T[pointsNumber];
                }
            }

            // a measures how much the chords bend before the point, and b how much they bend after
            // it. alfa = a / (a + b) shifts the blend toward the chord on the straighter side.
            for (i = 0; i < pointsNumber; i++)
            {
                a = Vector3D.Cross(T[i], T[i + 1]).Length;
                b = Vector3D.Cross(T[i + 2], T[i + 3]).Length;
                // When both cross products are zero, the neighbours are collinear. A set
                // cornerFlag gives alfa = 1, which uses only the outgoing chord; otherwise the two
                // chords are averaged with 0.5.
                if (a + b != 0.0)                
                    alfa = a / (a + b);                
                else if (cornerFlag)                
                    alfa = 1.0;                
                else     
                    alfa = 0.5;

                // For example, a = 0 and b > 0 gives alfa = 0, and the tangent follows the
                // incoming chord T[i + 1] alone.
                tangents[i] = (1.0 - alfa) * T[i + 1] + alfa * T[i + 2];

                // A tangent that cannot be normalized, such as a zero blend, is set to the zero
                // vector.
                if (!tangents[i].Normalize())     
                    tangents[i].Zero();
            }

            return tangents;
        }

        /// <summary>
        /// Builds a cubic curve from points with unit tangents, adding two inner control points per
        /// span at distance r along each end tangent. That gives 2N control points and 2N + 4
        /// knots. Each interior knot appears twice, spaced by 3r and then scaled into 0 to 1.
        /// </summary>
        static void BuildHermiteCurve(IList<PointTangent> Q, int pointsNumber, out Point4D[] controlPolygon, out double[] Uk)
        {
            Uk = new double[pointsNumber * 2 + 4];
            Uk[0] = Uk[1] = Uk[2] = Uk[3] = 0.0;
            int k = 4;

            int ni;
            int j;

            Point3D[] tmpPto = new Point3D[pointsNumber * 2];
            tmpPto[0] = Q[0];
            int counter = 1;

            double tmp1, tmp2, tmp3;
            double r;
            double tmp4;
            double tmp6, tmp7;

            for (ni = 0; ni < pointsNumber - 1; ni++)
            {
                Vector3D tmpVector = Q[ni].Tangent + Q[ni + 1].Tangent;
                // r solves 16 - |Ti + Ti+1|² times r² + 12 times D·(Ti + Ti+1) times r - 36 |D|² =
                // 0 (with r in units of 1/3), taking the positive root. With unit tangents the sum
                // has squared length at most 4, so tmp4 is at least 12.
                tmp4 = 16.0 - (tmpVector * tmpVector);

                Vector3D diff = Vector3D.Subtract(Q[ni + 1], Q[ni]);

                tmp6 = 12.0 * diff * tmpVector;
                tmp7 = -36 * diff.LengthSquared;
                // For points (0,0,0) and (3,0,0) with both tangents (1,0,0): tmp4 = 12, tmp6 = 72,
                // tmp7 = -324, the root of the discriminant is 144, and r = 1. The inner points
                // then land at x = 1 and x = 2.
                r = (-tmp6 + Math.Sqrt(tmp6 * tmp6 - 4 * tmp4 * tmp7)) / (2 * tmp4) / 3.0;

                tmpPto[counter] = (Point3D)Q[ni] + r * Q[ni].Tangent;
                counter++;

                tmpPto[counter] = (Point3D)Q[ni + 1] - r * Q[ni + 1].Tangent;
                counter++;

                tmpVector = Vector3D.Subtract(Q[ni], tmpPto[counter - 2]);
                tmp3 = tmpVector.Length;

                // The span's parameter length is 3 times the distance from Q[ni] to its new
                // control point, which equals 3r for a unit tangent. It is written twice to give a
                // double knot.
                tmp1 = Uk[k - 1] + 3.0 * tmp3;

                Uk[k] = tmp1;
                k++;
                Uk[k] = tmp1;
                k++;
            }

            tmpPto[counter] = Q[pointsNumber - 1];

            // For N = 3 with r = 1 and then r = 2, Uk holds {0,0,0,0,3,3,9,9} at this point and k
            // becomes 6.
            k -= 2;

            tmp2 = 1.0 / Uk[k];

            // Dividing by the total parameter length, 9 in that example, turns the interior knots
            // into {1/3, 1/3}.
            for (ni = 4; ni < k; ni++)            
                Uk[ni] = Uk[ni] * tmp2;
            
            // Sets the four end knots to 1, giving {0,0,0,0,1/3,1/3,1,1,1,1} in the example.
            Uk[k] = Uk[k + 1] = Uk[k + 2] = Uk[k + 3] = 1.0;

            controlPolygon = new Point4D[tmpPto.Length];

            for (j = 0; j < controlPolygon.Length; j++)
                controlPolygon[j] = new Point4D(tmpPto[j].X, tmpPto[j].Y, tmpPto[j].Z);
        }

        /// <summary>
        /// Same construction as BuildHermiteCurve, but the tangents come from T and each span's
        /// chord is read from D[ni + 2]. D is the extended chord array from ComputeTangents, where
        /// D[ni + 2] equals Q[ni + 1] - Q[ni].
        /// </summary>
        static void BuildHermiteCurveFromTangents(IList<Point3D> Q, int pointsNumber, Vector3D[] D, Vector3D[] T, out Point4D[] controlPolygon, out double[] Uk)
        {
            Uk = new double[pointsNumber * 2 + 4];
            Uk[0] = Uk[1] = Uk[2] = Uk[3] = 0.0;
            int k = 4;

            int ni;
            int j;
           
            Point3D[] tmpPto = new Point3D[pointsNumber * 2];
            tmpPto[0] = Q[0];
            int counter = 1;

            double tmp1, tmp2, tmp3;
            double r;
            double tmp4;
            double[] tmp5 = new double[3];
            double tmp6, tmp7;

            for (ni = 0; ni < pointsNumber - 1; ni++)
            {
				// Second control point
				Vector3D tmpVector = T[ni] + T[ni + 1];
                tmp4 = 16.0 - (tmpVector * tmpVector);                              
                // Only tmp5[2] is used, and it holds the dot product of the chord with the tangent
                // sum.
                tmp5[2] = D[ni + 2] * tmpVector;
                
                tmp6 = 12.0 * (tmp5[2]);
                tmp7 = -36 * D[ni + 2].LengthSquared;
                // The root follows the same quadratic as in BuildHermiteCurve, with D[ni + 2] as
                // the chord.
                r = (-tmp6 + Math.Sqrt(tmp6 * tmp6 - 4 * tmp4 * tmp7)) / (2 * tmp4) / 3.0;
                tmpPto[counter] = Q[ni] + r * T[ni];
                counter++;


				// Second to last control point
                tmpPto[counter] = Q[ni + 1] - r * T[ni + 1];
                counter++;

                tmpVector = Vector3D.Subtract(Q[ni], tmpPto[counter - 2]);
                tmp3 = tmpVector.Length;

                tmp1 = Uk[k - 1] + 3 * tmp3;

                Uk[k] = tmp1;
                k++;
                Uk[k] = tmp1;
                k++;
            }
            
            tmpPto[counter] = Q[pointsNumber - 1];

            k -= 2;

            tmp2 = 1.0 / Uk[k];

            for (ni = 4; ni < k; ni++)
            {
                Uk[ni] = Uk[ni] * tmp2;
            }

            Uk[k] = Uk[k + 1] = Uk[k + 2] = Uk[k + 3] = 1.0;

            controlPolygon = new Point4D[tmpPto.Length];

            for (j = 0; j < controlPolygon.Length; j++)
                controlPolygon[j] = new Point4D(tmpPto[j].X, tmpPto[j].Y, tmpPto[j].Z);
        }

        /// <summary>
        /// Builds one cubic Bezier from mid to ep whose end derivatives equal midt and epn.
        /// </summary>
        static Curve CreateCubicBezier(Point3D mid, Vector3D midt, Point3D ep, Vector3D epn)
        {
            double[] uk = new double[8] { 0, 0, 0, 0, 1, 1, 1, 1 };
            Point3D[] controlPolygon = new Point3D[4];
            
            controlPolygon[0] = mid;
            // A cubic Bezier's end derivative is 3 times the first control-point difference, so
            // the inner points sit one third of each derivative away from the ends.
            controlPolygon[1] = mid + midt / 3.0;
            controlPolygon[2] = ep - epn / 3.0;
            controlPolygon[3] = ep;

            Point4D[] pw = new Point4D[controlPolygon.Length];

            for (int i = 0; i < pw.Length; i++)
                pw[i] = new Point4D(controlPolygon[i]);

            return new Curve(3, uk, pw, true);
        }

        /// <summary>
        /// Local curve interpolation through a set of points and tangents vectors.
        /// </summary>
        /// <param name="Q">List of points and tangents vectors to interpolate.</param>
        /// <returns>Nurbs curve.</returns>
        public static Curve LocalInterpolation(IList<PointTangent> Q)
        {
            // Number of points.
            if (Q.Count < 2)
                throw new ArgumentException(IntentionalErrors.NotInzializePr, "Q");

            int pointsNumber = Q.Count;

            // Each tangent is normalized and written back into the caller's PointTangent objects,
            // because BuildHermiteCurve's quadratic assumes unit tangents.
            foreach (PointTangent p in Q)
            {
                Vector3D tmpVector = new Vector3D(p.Tx, p.Ty, p.Tz);
                tmpVector.Normalize();
                p.Tx = tmpVector.X;
                p.Ty = tmpVector.Y;
                p.Tz = tmpVector.Z;
            }

            Point4D[] pws;
            double[] uks;
            // Unlike the Point3D overload, duplicates are not removed and two points are not
            // turned into a line, so every input becomes a cubic Hermite span.
            BuildHermiteCurve(Q, pointsNumber, out pws, out uks);
            return new Curve(3, uks, pws, true);
        }

        #endregion
    }
}
