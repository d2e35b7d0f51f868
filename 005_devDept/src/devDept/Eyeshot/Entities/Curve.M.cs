/*
 * Fits NURBS curves to point sets by least squares, checks a fitted curve against its data, and
 * greedily removes knots while the error stays under a bound. It also extrudes curves into
 * tabulated surfaces and draws the curve, its curvature hairs, control polygon and control points.
 * The fit flows from a chord-length parametrization, through averaged knots, to
 * SolveControlPoints, which pins the end control points to the first and last data points.
 * RemoveKnotsWithinTolerance relies on the per-point parameters and errors that IsWithinTolerance
 * refines and records. Curvature hairs show only after ComputeCurvatureGraph has stored a nonzero
 * scale and recompiled.
 */
using System.Collections.Generic;
using System;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
    /// <summary>
    /// Represents NURBS curves in the 3D space.
    /// </summary>
	public partial class Curve : NurbsBase, ICurve
	{
		#region ComputeControlPointsHelpMethods

		/// <summary>
		/// Builds a parameter array of numPoints + degree + 1 entries: 0, then the knotVector
		/// values from index 1, then 1 forced into the last slot. Each point is wrapped as a
		/// Point4D control point. knotVector may hold at most numPoints + degree values, or the
		/// copy runs past the array.
		/// </summary>
		private static void PrepareFromPoints(IList<Point3D> Q, double[] knotVector, int degree, out double[] startU, out Point4D[] controlPoints)
		{
			int numPoints = Q.Count;
			controlPoints = new Point4D[numPoints];

			startU = new double[numPoints + degree + 1];
			startU[0] = 0;
			int j = 1;
			for (int i = 0; i < knotVector.Length; i++)
				startU[i + j] = knotVector[i];
			// Set after the copy, so it overrides any knot value copied into the final slot.
			startU[startU.Length - 1] = 1;

			for (int i = 0; i < numPoints; i++)
				controlPoints[i] = new Point4D(Q[i]);
		}


		/// <summary>
		/// Same layout as the Point3D overload, but each control point is a Clone of the given
		/// Point4D.
		/// </summary>
		private static void PrepareFromPoints(IList<Point4D> Q, double[] knotVector, int degree, out double[] startU, out Point4D[] controlPoints)
		{
			int numPoints = Q.Count;
			controlPoints = new Point4D[numPoints];

			startU = new double[numPoints + degree + 1];
			startU[0] = 0;
			int j = 1;
			for (int i = 0; i < knotVector.Length; i++)
				startU[i + j] = knotVector[i];
			startU[startU.Length - 1] = 1;

			for (int i = 0; i < numPoints; i++)
				controlPoints[i] = (Point4D)Q[i].Clone();
		}

		/// <summary>
		/// Walks the data points in order, starting each search from startU[k], and stops at the
		/// first failure. Because it returns early, startU and points may be only partly updated on
		/// a false result. On success, points holds each point's distance to the curve and startU
		/// holds the refined parameters.
		/// </summary>
		private bool IsWithinTolerance(IList<Point3D> Q, double[] startU, double[] points, double maxError)
		{
			int numPoints = Q.Count;


			for (int k = 0; k < numPoints; k++)
			{
				double u = startU[k];
				Vector3D pt, tan;
				if (!idd(Q[k], ref u, false, out pt, out tan))
					return false;

				// points[k] becomes the error at data point k; RemoveKnotsWithinTolerance later
				// takes this array as its starting errors.
				Point3D tmp = PointAt(u);

				points[k] = Point3D.Distance(tmp, Q[k]);

				if (points[k] > maxError)
				{
					return false;
				}

				// The refined parameter is stored only after the error check passes.
				startU[k] = u;

				if (k < numPoints - 1)
				{
					// startU[k + 1] is still the unrefined guess here. The curve at the
					// mid-parameter is compared with the chord midpoint under a looser bound of
					// ten times maxError. For example, maxError 0.01 allows a 0.1 deviation.
					u = (startU[k] + startU[k + 1]) / 2;
					tmp = PointAt(u);

					double midError = Point3D.Distance(tmp, (Q[k] + Q[k + 1]) / 2.0);
					if (midError > maxError * 10)
					{
						return false;
					}
				}
			}
			return true;
		}

		/// <summary>
		/// Point4D twin of the overload above; the points are cast to Point3D for the parameter
		/// search and the midpoint test.
		/// </summary>
		private bool IsWithinTolerance(IList<Point4D> Q, double[] startU, double[] points, double maxError)
		{
			int numPoints = Q.Count;


			for (int k = 0; k < numPoints; k++)
			{
				double u = startU[k];
				Vector3D pt, tan;
				if (!idd((Point3D)Q[k], ref u, false, out pt, out tan))
					return false;

				Point3D tmp = PointAt(u);

				points[k] = Point3D.Distance(tmp, Q[k]);

				if (points[k] > maxError)
				{
					return false;
				}

				startU[k] = u;

				if (k < numPoints - 1)
				{
					u = (startU[k] + startU[k + 1]) / 2;
					tmp = PointAt(u);

					if (Point3D.Distance(tmp, (Point3D)((Q[k] + Q[k + 1]) / 2.0)) > maxError * 10)
					{
						return false;
					}
				}
			}

			return true;
		}

		#endregion


		/// <summary>
		/// Approximates a set of points with a curve of the given degree and number of control points by the least squares method.
		/// </summary>
		/// <param name="Q"></param>
		/// <param name="p"></param>
		/// <param name="n"></param>
		/// <returns></returns>
        public static Curve LeastSquares(IList<Point3D> Q, int p, int n)
		{
			// Returns null when the least-squares solve reports failure, for example when an
			// accumulated right-hand side is nearly zero or the system cannot be solved.
			ChordLengthParametrization<Point3D>(Q, out double[] startU);

			if (ComputeAveragedKnots(Q, p, n, startU, out double[] knotVector, out Point4D[] controlPoints))
				return new Curve(p, knotVector, controlPoints, true);
			else return null;
		}

        /// <summary>
        /// Computes the knot vector by averaging the curve parameters, then the control points of a curve by the least squares method.
        /// </summary>
        /// <param name="q"></param>
        /// <param name="degree"></param>
        /// <param name="n"></param>
        /// <param name="startU"></param>
        /// <param name="knotVector"></param>
        /// <param name="controlPoints"></param>
        /// <returns></returns>
        private static bool ComputeAveragedKnots(IList<Point3D> q, int degree, int n, double[] startU, out double[] knotVector, out Point4D[] controlPoints)
		{
			//INPUT:
			//           q       - point set
			//           degree  - curve degree
			//           n       - number of control points, the knot vector is generated automatically.
			//           startU       - curve parameter u for each data point in Q
			//OUTPUT:
			//           knotVector   - knot vector used for approximation
			//           controlPoints  - control points

			knotVector = new double[n + degree + 1];
			// Clamped vector: every knot starts at 1, then the first degree + 1 are set to 0, and
			// only the interior knots are averaged.
			for (int i = 0; i < knotVector.Length; i++)
				knotVector[i] = 1;

			// d is the number of data points per control point; it can be fractional.
			double d = ((double)q.Count) / ((double)n);

			for (int i = 0; i <= degree; i++)
				knotVector[i] = 0;

			int m;
			// Each interior knot averages degree blended parameters. Example: 10 points, n = 5,
			// degree = 3 gives d = 2 and a vector of 9 knots. Only j = 1 runs, so m = 4. Every
			// alpha is 0, so knot 4 = (startU[2] + startU[4] + startU[6]) / 3.
			for (int j = 1; j < n - degree; j++)
			{
				m = j + degree;
				knotVector[m] = 0;
				for (int i = j; i < j + degree; i++)
				{
					int i1 = (int)(i * d);
					double alpha = i * d - i1;
					int i2 = (int)((i - 1) * d);
					knotVector[m] += alpha * startU[i2] + (1.0 - alpha) * startU[i1];
				}
				// Divides the sum of degree terms to give their mean.
				knotVector[m] /= degree;
			}

			return SolveControlPoints(q, degree, n, startU, knotVector, out controlPoints);
		}

        /// <summary>
        /// Compute the control points of a curve by the least squares method
        /// </summary>
        /// <param name="q"></param>
        /// <param name="degree"></param>
        /// <param name="n"></param>
        /// <param name="startU"></param>
        /// <param name="knotVector"></param>
        /// <param name="controlPoints"></param>
        /// <returns></returns>
        private static bool SolveControlPoints(IList<Point3D> q, int degree, int n, double[] startU, double[] knotVector, out Point4D[] controlPoints)
		{
			// Builds one sparse basis row per data point, holding its degree + 1 nonzero basis
			// values. It then forms the normal equations for the interior control points only,
			// since control points 0 and n - 1 are fixed to the first and last data points.
			// Returns false, with controlPoints left null, when any accumulated right-hand side is
			// nearly zero or the solver reports failure.
			controlPoints = null;

			int numPoints = q.Count;

			Point3D[] vk = new Point3D[n];
			Point3D[] rk = new Point3D[numPoints];

			Equation[] N = new Equation[numPoints];
			for (int k = 0; k < numPoints; k++)
			{
				int span = KnotVectorExtender.FindSpan(knotVector, n - 1, degree, startU[k]);
				double[] basisFunctions = KnotVectorExtender.BasisFuns(knotVector, span, startU[k], degree);

				N[k] = new Equation(degree + 1);
				for (int j = 0; j <= degree; j++)
					N[k].Add(span - degree + j, basisFunctions[j]);

				// Entries whose Pos is -1 are absent from the row and are skipped. This one is the
				// basis value of the last control point for this parameter.
				Point3D last = Point3D.Origin;
				Coefficient lastCoeff = N[k][n - 1];
				if (lastCoeff.Pos != -1)
					last = lastCoeff.Val * q[numPoints - 1];
				// Residual after subtracting the fixed end-point contributions, so the solve
				// covers only the interior unknowns.
				rk[k] = q[k] - N[k][0].Val * q[0] - last;
			}

			// vk[i] is the sum of N(k,i) * rk[k] over all data points, i.e. column i of the
			// transposed basis matrix times the residuals.
			for (int i = 0; i < n; i++)
			{
				vk[i] = new Point3D();

				for (int k = 0; k < numPoints; k++)
				{
					Coefficient nki = N[k][i];

					if (nki.Pos != -1)
						vk[i] += nki.Val * rk[k];
				}

				Point3D d = vk[i];
				// Checked for all n columns, including the two end columns, which are not used
				// further.
				if (Math.Abs(d.X) < 1e-12 && Math.Abs(d.Y) < 1e-12 && Math.Abs(d.Z) < 1e-12)
					return false;
			}

			controlPoints = new Point4D[n];

			// One row per interior control point (1 to n - 2), with x, y, z columns; the solver
			// replaces these right-hand sides with the solution in place.
			double[,] point = new double[n - 2, 3];
			for (int i = 1; i < n - 1; i++)
			{
				Point3D v = vk[i];
				point[i - 1, 0] = v.X;
				point[i - 1, 1] = v.Y;
				point[i - 1, 2] = v.Z;
			}

			// With more than four unknowns the banded sparse route is used, with bandwidth 2 *
			// degree + 1. Otherwise a dense matrix is formed and multiplied.
			if (n - 2 > 4)
			{
				// Only the rows of interior data points are kept, and the two end columns are
				// dropped from each. Array.Copy copies element values, so a reference-type
				// Equation would be shared with N.
				Equation[] cut = new Equation[numPoints - 2];
				Array.Copy(N, 1, cut, 0, numPoints - 2);

				foreach (Equation e in cut)
				{
					e.RemoveAt(n - 1);
					e.RemoveAt(0);
				}

				double[,] matrix = MatrixMath.MultiplyEquationsToMatrix(MatrixMath.BuildEquations(n - 2, numPoints - 2, cut), cut, degree + degree + 1);

				if (!ijb(matrix, ref point, degree, degree))
					return false;
			}
			else
			{
				// Dense block of rows 1 to numPoints - 2 and columns 1 to n - 2, multiplied by its
				// transpose to form the normal matrix.
				double[,] coefficients = ExtractCoefficientMatrix(N, 1, 1, numPoints - 2, n - 2);

				if (!ijb(MatrixMath.MultiplyMatrices(MatrixMath.Transpose(coefficients), coefficients), ref point))
					return false;
			}

			for (int i = 0; i < n - 2; i++)
				controlPoints[i + 1] = new Point4D(point[i, 0], point[i, 1], point[i, 2]);

			// The end control points are the end data points, so the fitted curve interpolates
			// both ends.
			controlPoints[0] = new Point4D(q[0]);
			controlPoints[n - 1] = new Point4D(q[numPoints - 1]);

			return true;
		}

		/// <summary>
		/// Four-component twin of the Point3D solve: the weight W is fitted as a fourth column, and
		/// the ends are clones of the first and last points.
		/// </summary>
		private static bool SolveControlPoints(IList<Point4D> q, int degree, int n, double[] startU, double[] knotVector, out Point4D[] controlPoints)
		{
			controlPoints = null;

			int numPoints = q.Count;

			Point4D[] vk = new Point4D[n];
			Point4D[] rk = new Point4D[numPoints];

			Equation[] N = new Equation[numPoints];
			for (int k = 0; k < numPoints; k++)
			{
				int span = KnotVectorExtender.FindSpan(knotVector, n- 1, degree, startU[k]);
				double[] basisFunctions = KnotVectorExtender.BasisFuns(knotVector, span, startU[k], degree);

				N[k] = new Equation(degree + 1);
				for (int j = 0; j <= degree; j++)
					N[k].Add(span - degree + j, basisFunctions[j]);

				Point4D last = new Point4D(0, 0, 0, 0);
				Coefficient lastCoeff = N[k][n - 1];
				if (lastCoeff.Pos != -1)
					last = lastCoeff.Val * q[numPoints - 1];
				rk[k] = q[k] - N[k][0].Val * q[0] - last;
			}

			for (int i = 0; i < n; i++)
			{
				vk[i] = new Point4D();

				for (int k = 0; k < numPoints; k++)
				{
					Coefficient nki = N[k][i];

					if (nki.Pos != -1)
						vk[i] += nki.Val * rk[k];
				}

				Point4D d = vk[i];
                if (Math.Abs(((Point2D)d).X) < 1e-12 && Math.Abs(((Point2D)d).Y) < 1e-12 && Math.Abs(((Point3D)d).Z) < 1e-12)
					return false;
			}

			controlPoints = new Point4D[n];

			double[,] point = new double[n - 2, 4];
			for (int i = 1; i < n - 1; i++)
			{
				Point4D v = vk[i];
				point[i - 1, 0] = ((Point2D)v).X;
				point[i - 1, 1] = ((Point2D)v).Y;
				point[i - 1, 2] = ((Point3D)v).Z;
				point[i - 1, 3] = v.W;
			}

			if (n - 2 > 4)
			{
				Equation[] cut = new Equation[numPoints - 2];
				Array.Copy(N, 1, cut, 0, numPoints - 2);

				foreach (Equation e in cut)
				{
					e.RemoveAt(n - 1);
					e.RemoveAt(0);
				}

				double[,] matrix = MatrixMath.MultiplyEquationsToMatrix(MatrixMath.BuildEquations(n - 2, numPoints - 2, cut), cut, degree + degree + 1);

				if (!ijb(matrix, ref point, degree, degree))
					return false;
			}
			else
			{
				double[,] coefficients = ExtractCoefficientMatrix(N, 1, 1, numPoints - 2, n - 2);

				if (!ijb(MatrixMath.MultiplyMatrices(MatrixMath.Transpose(coefficients), coefficients), ref point))
					return false;
			}

			for (int i = 0; i < n - 2; i++)
				controlPoints[i + 1] = new Point4D(point[i, 0], point[i, 1], point[i, 2], point[i, 3]);

			controlPoints[0] = (Point4D)q[0].Clone();
			controlPoints[n - 1] = (Point4D)q[numPoints - 1].Clone();

			return true;
		}

		/// <summary>
		/// Copies an npoints by n block of the sparse rows, offset by row and column, into a dense
		/// matrix; missing entries stay 0.
		/// </summary>
		private static double[,] ExtractCoefficientMatrix(Equation[] coefficient, int row, int column, int npoints, int n)
		{
			double[,] result = new double[npoints, n];

			for (int i = 0; i < npoints; i++)
			{
				for (int j = 0; j < n; j++)
				{
					Coefficient tmpCoefficient = coefficient[i + row][j + column];
					if (tmpCoefficient.Pos != -1)
						result[i, j] = tmpCoefficient.Val;
				}
			}

			return result;
		}


		/// <summary>
		/// Greedy knot removal. Each removable knot gets an estimated removal error. The knot with
		/// the smallest one is tried, and it is removed only if every affected data point's bound
		/// stays within maxError. Accepted removals update errors in place, and the bookkeeping
		/// arrays are shifted so indices follow the shrunken knot vector. The loop ends when every
		/// knot is marked notRemovable or only Degree + 1 entries remain.
		/// </summary>
		private void RemoveKnotsWithinTolerance(double[] parameters, double[] errors, double maxError)
		{
			const double notRemovable = 1e20;

			double[] knotsDelta = new double[KnotVector.Length];
			int[] knotMult = new int[KnotVector.Length];
			int[] min = new int[KnotVector.Length];
			int[] max = new int[KnotVector.Length];

			double[] h = new double[parameters.Length];
			double[] remCtrlPnt = new double[parameters.Length];

			for (int k = 0; k < knotsDelta.Length; k++)
				knotsDelta[k] = notRemovable;

			// Find remove knot position
			int currentMult = 1;
			// Only the last knot of each run of equal values is a candidate, carrying the run's
			// multiplicity; the earlier copies are marked notRemovable.
			for (int k = Degree + 1; k < idl(); k++)
			{
				if (KnotVector[k] < KnotVector[k + 1])
				{
					knotsDelta[k] = ComputeRemovalError(k, currentMult);
					knotMult[k] = currentMult;
					currentMult = 1;
				}

				else
				{
					knotsDelta[k] = notRemovable;
					knotMult[k] = 1;
					currentMult++;
				}
			}

			min[0] = 0;
			for (int i = 0; i < max.Length; i++)
				max[i] = parameters.Length - 1;


			// min[span] and max[span] record the first data-point index in each span and one past
			// its last, capped at the final index. They map knot ranges to data-point ranges.
			for (int i = 0; i < parameters.Length; i++)
			{
				int span = KnotVectorExtender.FindSpan(KnotVector, idm(), Degree, parameters[i]);
				if (min[span] == 0)
					min[span] = i;

				if (i + 1 < parameters.Length)
					max[span] = i + 1;
			}

			while (true)
			{
				// IndexOfMinimum picks the last index among ties. A minimum equal to the sentinel
				// means nothing is removable.
				int t = IndexOfMinimum(knotsDelta);
				if (knotsDelta[t] == notRemovable)
					break;

				// Knot indices whose spans a removal affects, clamped to the interior, then turned
				// into data-point indices through min and max.
				int first = Math.Max(t - Degree, Degree + 1);
				int last = Math.Min(t + Degree - knotMult[t] + 1, idm());
				first = min[first];
				last = max[last];

				bool remove = true;
				for (int i = first; i <= last; i++)
				{
					currentMult = knotMult[t];

					// The error bound is a single basis function times the removal error. Degree 3
					// with multiplicity 1 gives an even sum 4 and uses basis t - 2. Degree 2 with
					// multiplicity 1 gives an odd sum 3 and blends basis t - 1 by (1 - g), with g
					// = (u[t] - u[t-1]) / (u[t+2] - u[t-1]).
					if ((Degree + currentMult) % 2 == 0)
					{
						double alfa = parameters[i];
						int ii = (Degree + currentMult) / 2;
						h[i] = KnotVectorExtender.OneBasisFun(KnotVector, t - ii, alfa, Degree) * knotsDelta[t];
					}
					else
					{
						double alfa = parameters[i];
                        int ii = (Degree + currentMult + 1) / 2;
						double g = (KnotVector[t] - KnotVector[t - ii + 1]) / (KnotVector[t - ii + Degree + 2] - KnotVector[t - ii + 1]);
                        h[i] = (1.0 - g) * KnotVectorExtender.OneBasisFun(KnotVector, t - ii + 1, alfa, Degree) * knotsDelta[t];
					}

					// The new error bound is the old error plus the added bound; one point over
					// maxError rejects the knot.
					remCtrlPnt[i] = h[i] + errors[i];
					if (remCtrlPnt[i] > maxError)
					{
						remove = false;
						knotsDelta[t] = notRemovable;
						break;
					}
				}

				if (remove)
				{
					// Errors are committed only after the removal, and only for the checked range.
					RemoveKnot(t, knotMult[t], 1);

					for (int k = first; k <= last; k++)
					{
						errors[k] = remCtrlPnt[k];
					}

					// Stops once the control count has dropped to Degree + 1, since no interior
					// knot is left to remove.
					if (idl() <= Degree + 1)
						break;

					//Compute delta only were necessary
					first = min[t - Degree - 1];
					// Span ownership is recomputed only for points near the removed knot, using
					// the new knot vector.
					last = max[t - knotMult[t]];

					int old = -1;
					for (int k = first; k <= last; k++)
					{
						int newSpan = KnotVectorExtender.FindSpan(KnotVector, idm(), Degree, parameters[k]);
						if (newSpan != old)
						{
							min[newSpan] = k;
						}

						if (k + 1 < parameters.Length)
							max[newSpan] = k + 1;

						old = newSpan;
					}

					// Drops one span slot so that later indices line up with the shorter knot
					// vector.
					for (int k = t - knotMult[t] + 1; k < min.Length - 1; k++)
					{
						min[k] = min[k + 1];
						max[k] = max[k + 1];
					}

					Array.Resize<int>(ref min, min.Length - 1);
					Array.Resize<int>(ref max, max.Length - 1);

					// Recomputes removal errors only for knots near t. The entries after them are
					// shifted down one place, and knotsDelta shrinks by one.
					first = Math.Max(t - Degree, Degree + 1);
					last = Math.Min(t + Degree - knotMult[t] + 1, idl());

					currentMult = knotMult[first];
					for (int k = first; k <= last; k++)
					{
						if (KnotVector[k] < KnotVector[k + 1])
						{
							knotsDelta[k] = ComputeRemovalError(k, currentMult);
							knotMult[k] = currentMult;
							currentMult = 1;
						}

						else
						{
							knotsDelta[k] = notRemovable;
							knotMult[k] = 1;
							currentMult++;
						}
					}

					int u;
					for (u = last + 1; u < knotsDelta.Length - 1; u++)
					{
						knotsDelta[u] = knotsDelta[u + 1];
						knotMult[u] = knotMult[u + 1];
					}

					Array.Resize<double>(ref knotsDelta, knotsDelta.Length - 1);
				}
				else
				{
					knotsDelta[t] = notRemovable;	// go to next knot
				}

			}
		}

		/// <summary>
		/// Computes the control points that removing knot t (multiplicity actual) would produce,
		/// working inward from both ends. It returns the gap where the two passes meet, measured
		/// between Euclid forms. Degree 2, actual 1: one step, then the passes cross and tmp[1] is
		/// compared with tmp[2]. Degree 3, actual 1: one step, then they meet at h1 = t - 2, and
		/// ControlPoints2[t-2] is compared with a blend of tmp[1] and tmp[3].
		/// </summary>
		private double ComputeRemovalError(int t, int actual)
		{
			Point4D[] tmp = new Point4D[KnotVector.Length];

			int ord = Degree + 1;

			int last = t - actual;
			int first = t - Degree;
			int off = first - 1;
			double u = KnotVector[t];

			// The two control points just outside the affected range anchor both passes.
			tmp[0] = ControlPoints2[off];
			tmp[last + 1 - off] = ControlPoints2[last + 1];
			int h1 = first;
			int h2 = last;
			int h3 = 1;
			int h4 = last - off;
			double alpi;
			while ((h2 - h1 )> 0)
			{
				alpi = (u - KnotVector[h1]) / (KnotVector[h1 + ord] - KnotVector[h1]);
                double alpj = (u - KnotVector[h2]) / (KnotVector[h2 + ord] - KnotVector[h2]);
				tmp[h3] = (ControlPoints2[h1] - (1.0 - alpi) * tmp[h3 - 1]) / alpi;
				tmp[h4] = (ControlPoints2[h2] - alpj * tmp[h4 + 1]) / (1.0 - alpj);

				h1++;
				h3++;

				h2--;
				h4--;
			}

			// Crossed passes compare neighbouring estimates; a meeting index compares the existing
			// point with the alpha blend of its neighbours.
			if (h2 - h1 < 0)
				return Point3D.Distance(tmp[h3 - 1].Euclid, tmp[h4 + 1].Euclid);
			else
			{
				alpi = (u - KnotVector[h1]) / (KnotVector[h1 + ord] - KnotVector[h1]);
				return Point3D.Distance(ControlPoints2[h1].Euclid, alpi * tmp[h3 + 1].Euclid + (1.0 - alpi) * tmp[h3 - 1].Euclid);
			}
		}


		/// <summary>
		/// Uses &lt;=, so among equal values the last index wins. The array must not be empty.
		/// </summary>
		private static int IndexOfMinimum(double[] deltas)
		{
			double min = deltas[0];
			int index = 0;

			for (int i = 1; i < deltas.Length; i++)
			{
				if (deltas[i] <= min)
				{
					min = deltas[i];
					index = i;
				}
			}

			return index;
		}


		#region Tabulatedsurface and Surfaces

		/// <summary>
		/// Please note that if the curve has internal repeated knots it's split at its discontinuities before proceeding. 
		/// </summary>
		/// <param name="extrusion"></param>
		/// <returns></returns>
		private TabulatedSurface[] ToTabulatedSurfaces(Vector3D extrusion)
		{
			// Curves with an internal knot of multiplicity Degree are split into pieces first, and
			// each piece gets its own surface.
			if (HasMultipleKnots())
				return SplitToTabulatedSurfaces(this, extrusion);
			else
			{
				return new TabulatedSurface[1] { ToTabulatedSurface(extrusion, this) };
			}
		}

		internal TabulatedSurface ToTabulatedSurface(Vector3D extrusion, ICurve baseCurve)
		{
			return BuildTabulatedSurface(extrusion, baseCurve, true);
		}

		/// <summary>
		/// Builds a degree-1 surface in v whose second control row is the curve's row translated by
		/// extrusion. The surface copies the curve's color method, color and layer.
		/// </summary>
		internal TabulatedSurface BuildTabulatedSurface(Vector3D extrusion, ICurve baseCurve, bool margeColinear)
		{
			//Vector of control points
            Point4D[,] Pwtmp = new Point4D[idl(), 2];

            double w;
			for (int counter = 0; counter < idl(); counter++)
			{
				Pwtmp[counter, 0] = ((Point4D)(ControlPoints2[counter].Clone()));

				w = ControlPoints2[counter].W;
				// Each point is translated in Cartesian space and re-weighted, so weights are
				// kept. Example: (2, 4, 6, w 2) with extrusion (1, 0, 0) becomes (4, 4, 6, w 2).
				Pwtmp[counter, 1] = new Point4D(
					(ControlPoints2[counter].X / w + extrusion.X)*w,
					(ControlPoints2[counter].Y / w + extrusion.Y)*w,
					(ControlPoints2[counter].Z / w + extrusion.Z)*w,
					w);
			}


            //Vector of knots
            double vLen = extrusion.Length;
            // The v knots run from 0 to the extrusion length, so the v parameter measures distance
            // along the extrusion.
            double[] vKnot = new double[] { 0, 0, vLen, vLen};



			Vector3D extr = extrusion;
			ICurve crv = baseCurve;

			// When the flag is set, the surface receives the Clone results of the extrusion and
			// base curve instead of the arguments themselves.
			if (margeColinear)
			{
				extr = (Vector3D)((Point2D)(extrusion)).Clone();
				crv = (ICurve)((Entity)(baseCurve)).Clone();
			}

			TabulatedSurface tabulatedSurface = new TabulatedSurface(
                 Degree,
                 (double[])KnotVector.Clone(),
                1,
                vKnot,
                Pwtmp,
                extr,
                crv)
			{
				ColorMethod = this.ColorMethod,
				Color = this.Color,
				LayerName = this.LayerName
			};


			return tabulatedSurface;
		}

		private static TabulatedSurface[] SplitToTabulatedSurfaces(Curve originalCurve, Vector3D extrusion)
		{
			// Each piece is converted to NURBS form and used as both the surface source and its
			// base curve.
			ICurve[] split = originalCurve.SplitAtDiscontinuities(true);



			TabulatedSurface[] tabulatedSurfaces = new TabulatedSurface[split.Length];

			for (int i = 0; i < split.Length; i++)
			{
				Curve crv = split[i].GetNurbsForm();
				tabulatedSurfaces[i] = crv.ToTabulatedSurface(extrusion, crv);
			}

			return tabulatedSurfaces;
		}


        private Surface[] ToSurfacesWithRange(double startDistance, double endDistance, Vector3D extrusion, Point3D rotationPoint)
        {
            // In the single-surface case a null surface gives a null array, unlike ToSurfaces,
            // which returns an empty one.
            if (HasMultipleKnots())
                return idd(this, startDistance, endDistance, extrusion, rotationPoint);
            else
            {
                Surface surface = ToSurfaceWithRange(startDistance, endDistance, extrusion, rotationPoint, this);
                if (surface != null)
                    return new Surface[] { surface };
                else
                    return null;
            }
        }

        private Surface[] ToSurfaces(double startDistance, Vector3D extrusion, Point3D rotationPoint)
        {
            if (HasMultipleKnots())
                return idd(this, startDistance, extrusion, rotationPoint);
            else
            {
                Surface surface = ToSurface(startDistance, extrusion, rotationPoint, this);
                if (surface != null)
                    return new Surface[] { surface };
                else
                    return new Surface[0];
            }
        }
        internal Surface ToSurface(double startDistance, Vector3D extrusion, Point3D rotationPoint, ICurve baseCurve)
        {
            // The range runs from 0 to startDistance.
            return ToSurfaceWithRange(0, startDistance, extrusion, rotationPoint, baseCurve);
        }
        internal Surface ToSurfaceWithRange(double startDistance, double endDistance, Vector3D extrusion, Point3D rotationPoint, ICurve baseCurve)
        {
            return idd(startDistance, endDistance, extrusion, rotationPoint, baseCurve, true);
        }

		#endregion

		#region ShowCurvature

        /// <summary>
        /// Gets or sets whether to show curvature hairs.
        /// </summary>
        public bool ShowCurvature
        {
            get { return _showCurvature; }
            set { _showCurvature = value; }
        }

        /// <summary>
        /// Calculate the curvature.
        /// </summary>
        public void ComputeCurvatureGraph(ViewportLayout viewportLayout, float scaleFactor)
        {
            // Zero is refused because a zero _hairScaleFactor is what Compile and
            // DrawCurveAndCurvature take to mean no curvature hairs.
            if (scaleFactor == 0)
                throw new ArgumentException(StringTable.erk(-510370566), StringTable.erk(-510370604));

            _hairScaleFactor = scaleFactor;

            // Vertices must already be generated as PointTangentU samples; each sample's curvature
            // at its U is stored in plotValue.
            if (Vertices == null)
                throw new EyeshotException(StringTable.erk(-510370597));

            for (int i = 0; i < Vertices.Length; ++i)
            {
                PointTangentU pointTangent = (PointTangentU)Vertices[i];
                pointTangent.plotValue = (float)Curvature(pointTangent.U);
            }

            // Recompiling is what builds the hair geometry from the new plotValue and scale.
            Compile(new CompileParams(viewportLayout));
        }

		#endregion


		//Entity
		protected override void InitGraphicsData()
		{
			base.InitGraphicsData();
			// Links the curvature draw data to this entity.
			drawCurvature.SetParent(this);
		}

		#region Draw

		protected internal override void Draw(DrawParams data)
		{
			// The curve and its hairs come first, then ijb(data) when iiz is set.
			DrawCurveAndCurvature(data);

			if (iiz)
				ijb(data);
		}

		private void DrawCurveAndCurvature(DrawParams data)
		{
			DrawWire(data);
			// Hairs are drawn only when requested and after a nonzero scale has been compiled.
			if (_showCurvature && _hairScaleFactor != 0)
				data.RenderContext.Draw(drawCurvature, primitiveType.LineStrip);
		}


		protected internal override void DrawForSelection(GfxDrawForSelectionParams data)
		{
			// The same routine is used for selection, so curvature hairs are part of the pickable
			// shape.
			DrawCurveAndCurvature(data);
		}

		public override void Compile(CompileParams data)
		{
            // The wire is compiled as a line strip through Vertices.
            data.RenderContext.Compile(drawData, DrawCurvatureSamples, null);
			CompilePattern(data);

			// Old hair data is released every time, so hairs vanish when the scale is zero.
			drawCurvature.Dispose();

			if (_hairScaleFactor != 0)
                data.RenderContext.Compile(drawCurvature, DrawCurvature, data);
				
		}

		protected void DrawCurvature(RenderContextBase renderContext, object myParams)
		{
			// Two points per vertex form a separate segment for DrawLines. The tip is the vertex
			// offset by NormalAt(U) times plotValue times _hairScaleFactor, so a plotValue of 0.5
			// with a scale of 2 multiplies the normal by 1.
			Point3D[] wire = new Point3D[Vertices.Length * 2];

			int j = 0;
			for (int i = 0; i < Vertices.Length; i++)
			{
				PointTangentU basePoint = (PointTangentU)Vertices[i];

				wire[j++] = (Point3D)basePoint;
				wire[j++] = (Point3D)basePoint + NormalAt(basePoint.U) * basePoint.plotValue * _hairScaleFactor;
			}
			renderContext.DrawLines(wire);
		}
		private void DrawCurvatureSamples(RenderContextBase renderContext, object myParams)
		{
			renderContext.DrawLineStrip(Vertices);
		}

		protected internal override void DrawDirection(DrawDirectionParams data)
		{
			// Places the direction arrow at the end point, aligned with the end tangent.
			UtilityEx.DrawArrowOnView(data, EndTangent, EndPoint);
		}

		internal override void DrawPolyline(RenderContextBase renderContext)
		{
			// The control polygon is drawn through the Euclid forms of the homogeneous control
			// points.
			Point3D[] wire = new Point3D[ControlPoints2.Length];
			for (int i = 0; i < ControlPoints2.Length; i++)
				wire[i] = ControlPoints2[i].Euclid;
			renderContext.DrawLineStrip(wire);
		}

		internal override void DrawControlPoints(RenderContextBase renderContext)
		{
			// The Push and Pop pair restores the shader state changed for drawing the 4-pixel
			// points.
			renderContext.PushShader();
			renderContext.SetShader(shaderType.Vertex, null);
			renderContext.SetPointSize(4);
			Point3D[] wire = new Point3D[ControlPoints2.Length];
			for (int i = 0; i < ControlPoints2.Length; i++)
				wire[i] = ControlPoints2[i].Euclid;
			renderContext.DrawPoints(wire);
			renderContext.PopShader();
		}

		protected internal override void DrawForShadow(RenderParams data)
		{
		}
        #endregion

        #region EvolutionStuff
		/// <summary>
		/// It checks if it's required to split the tabulated surface in several other surfaces (the last case: the base curve has internal multiple knots)
		/// </summary>
		/// <returns></returns>
		internal bool HasMultipleKnots()
		{
			int count = 1;


			// Counts runs of equal interior knots and reports true once a run reaches Degree. For
			// degree 3, [0,0,0,0,.5,.5,.5,1,1,1,1] reaches 3 at the second comparison. For degree
			// 1, a count of 1 already equals Degree once the loop runs, so any interior knot
			// counts.
			for (int counter = Degree + 1; counter < KnotVector.Length - Degree - 1; counter++)
			{
				if (KnotVector[counter] == KnotVector[counter + 1])
					count++;
				else
					count = 1;

				if (count == Degree)
					return true;
			}

			return false;
		}
        #endregion
	}
}
