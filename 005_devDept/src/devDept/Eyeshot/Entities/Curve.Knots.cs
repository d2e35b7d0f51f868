using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;
using devDept.Graphics;
using devDept.Serialization;

namespace devDept.Eyeshot.Entities
{
	public partial class Curve : NurbsBase, ICurve, IEntityData
	{
		internal Surface RevolveToSurface(double startAngle, double angularOffset, Vector3D axisFirstParallel, Point3D axisOrigin, ICurve curveProfile, bool axisFirstParallelIsParallelToAxis)
		{
			if (Math.Abs(angularOffset) < 1e-6)
				throw new ArgumentOutOfRangeException("revAngle", "cannot be 0");

			double[] localKnotArray;

			Interval revAngle = Utility.FixRevAngle(startAngle, angularOffset);

			Vector3D axisFirst = axisFirstParallel;
			// With the flag set, a copy is normalized so the vector passed in is left as given.
			if (axisFirstParallelIsParallelToAxis)
			{
				axisFirst = (Vector3D)axisFirstParallel.Clone();
			}

			axisFirst.Normalize();

			int k = 0;

			// The sweep is split into k arcs of at most 90° each, e.g. 200° gives k = 3 and
			// delta_theta ≈ 66.7°. The surface then has 2k + 1 control rows in the revolution
			// direction.
			if (Math.Abs(revAngle.Length) <= Math.PI / 2)
			{ 
				k = 1;
			}
			else if (Math.Abs(revAngle.Length) <= Math.PI)
			{
				k = 2;
			}
			else if (Math.Abs(revAngle.Length) <= 3 * Math.PI / 2)
			{
				k = 3;
			}
			else
			{ 
				k = 4;
			} 

			double delta_theta = revAngle.Length / k;

			int n = 2 * k;

			// Weight of the middle control point of each rational quadratic arc is cos(half the
			// segment angle); for a 90° segment it is cos 45° ≈ 0.7071. The end points keep the
			// profile weight d.
			double w1 = Math.Cos(delta_theta / 2);

			double OP, sintheta, costheta, d, num = 0;
			double[] cosTetaArray, sinTetaArray;
			Point3D P0 = new Point3D();
			Plane projPointsOnUV;
			Vector3D P0P1, P1P2, normalP0P1;

			cosTetaArray = new double[k + 1];
			sinTetaArray = new double[k + 1];

			// compute cos and sin of angular increments only once
			for (int j = 1; j <= k; j++)
			{
				// Angles are built from zero here. The start angle is added afterwards by rotating
				// every row with revAngle.t0.
				num = num + delta_theta;

				cosTetaArray[j] = Math.Cos(num);
				sinTetaArray[j] = Math.Sin(num);
			}

			P0 = new Point3D();
			Point4D[,] rotatedNurbsArray = new Point4D[n + 1, ControlPoints2.Length];

			Segment3D axisSegment = new Segment3D(axisOrigin, axisOrigin + axisFirst);

			if (curveProfile is Line)
			{
				Line line = (Line)curveProfile;

				// A line lying on the axis sweeps no area, so null is returned.
				if (new Segment3D(line.StartPoint, line.EndPoint).IsOnAxis(axisFirst, axisOrigin))
					return null;
			}

			for (int m = 0; m < ControlPoints2.Length; m++)
			{
				d = ControlPoints2[m].W;
				P0.X = ControlPoints2[m].X / d;
				P0.Y = ControlPoints2[m].Y / d;
				P0.Z = ControlPoints2[m].Z / d;

				Point3D P3 = P0.ProjectTo(axisSegment);
				// P1P2 is the unit radial direction from the axis to the point. For a point on the
				// axis it stays zero, so every rotated copy collapses onto P3.
				P1P2 = Vector3D.Subtract(P0, P3);
				OP = P1P2.Length;
				P0P1 = new Vector3D();
				if (OP > 0)
				{
					P1P2.Normalize();
				}
				else
				{
					P1P2 = new Vector3D();
				}

				P0P1 = Vector3D.Cross(axisFirst, P1P2);

				rotatedNurbsArray[0, m] = (Point4D)ControlPoints2[m].Clone();

				Transformation rotation = new Rotation(revAngle.t0, axisFirst, axisOrigin);
				rotatedNurbsArray[0, m].TransformBy(rotation);

				normalP0P1 = P0P1;

				int i = 0;

				for (int j = 1; j <= k; j++)
				{
					sintheta = sinTetaArray[j];
					costheta = cosTetaArray[j];

					Point3D aPoint = new Point3D(
						P3.X + OP * costheta * P1P2.X + OP * sintheta * P0P1.X,
						P3.Y + OP * costheta * P1P2.Y + OP * sintheta * P0P1.Y,
						P3.Z + OP * costheta * P1P2.Z + OP * sintheta * P0P1.Z);

					// Stored in homogeneous form (coordinates times d) so the rotated point keeps
					// the profile weight.
					rotatedNurbsArray[i + 2, m] = new Point4D(d * aPoint.X, d * aPoint.Y, d * aPoint.Z, d);

					// rotates the point
					rotatedNurbsArray[i + 2, m].TransformBy(rotation);

					Vector3D t1 = Vector3D.Add(-sintheta * P1P2, costheta * P0P1);

					Point3D P1;

					// A profile point on the axis has aPoint equal to P0, so the tangents cannot
					// be intersected and the point itself is used.
					if (P0 != aPoint)
					{
						double s, t;
						// The middle control point is where the tangents at the two arc ends meet.
						// A result of 1 from the intersection aborts the whole revolution with
						// null.
						if (Utility.Intersect3DLines(P0, normalP0P1, aPoint, t1, out s, out t, out P1) == 1)
							return null;
					}
					else
					{
						P1 = P0;
					}

					rotatedNurbsArray[i + 1, m] = new Point4D(
						w1 * d * P1.X,
						w1 * d * P1.Y,
						w1 * d * P1.Z,
						w1 * d);

					rotatedNurbsArray[i + 1, m].TransformBy(rotation);

					i = i + 2;

					// The end point and end tangent of this arc become the start of the next one.
					// After the last arc they are not needed.
					if (j < k)
					{
						P0 = aPoint;
						normalP0P1 = t1;
					}
				}
			}  

			double surfAngle;
			Vector3D axisOrthogonal = GetMaxRadialDirection(axisSegment, out surfAngle);

			// surfAngle stays double.MinValue only when no sampled distance compared greater than
			// it.
			if (surfAngle == double.MinValue)
				throw new EyeshotException("Cannot create surface");

			int rr = 2 * k + 1;

			// Degree-2 clamped knots of length 2k + 4, with double interior knots at arc joins.
			// For k = 2 and a wedge of a this gives {0,0,0,a/2,a/2,a,a,a}.
			localKnotArray = new double[n + 4];

			double wedgeAngle = Math.Abs(revAngle.Length);

			for (int j = 0; j < 3; j++)
			{
				localKnotArray[j] = 0;
				localKnotArray[j + rr] = wedgeAngle;
			}

			switch (k)
			{
				case 2:
					localKnotArray[4] = localKnotArray[3] = 0.5 * wedgeAngle; break;

				case 3:
					localKnotArray[4] = localKnotArray[3] = 1.0 / 3 * wedgeAngle;
					localKnotArray[6] = localKnotArray[5] = 2.0 / 3 * wedgeAngle;
					break;

				case 4:
					localKnotArray[4] = localKnotArray[3] = 0.25 * wedgeAngle;
					localKnotArray[6] = localKnotArray[5] = 0.5 * wedgeAngle;
					localKnotArray[8] = localKnotArray[7] = 0.75 * wedgeAngle;
					break;
			}

			// Shifting by t0 makes the parameter equal the actual rotation angle.
			KnotVectorExtender.Offset(localKnotArray, revAngle.t0);

			// A zero direction means the farthest sample lies on the axis, so no plane through the
			// axis can be built.
			if (axisOrthogonal.IsZero)
				return null;

			projPointsOnUV = new Plane(axisOrigin, axisOrthogonal, axisFirst);

			double nurbsStepMax = 0;

			for (int m = 0; m < ControlPoints2.Length - 1; m++)
			{
				nurbsStepMax = nurbsStepMax + ControlPoints2[m].Euclid.DistanceTo(ControlPoints2[m + 1].Euclid);
			}

			// 'tol' is used to tell if the curve profile is not in the rotation plane
			double tol = Math.Max(surfAngle, nurbsStepMax) * 0.000001;

			// A profile not lying in the plane through the axis gets a generic Surface rather than
			// one of the analytic types below.
			if (!IsInPlane(projPointsOnUV, tol))
			{
				return new Surface(2, localKnotArray, Degree, (double[])NurbsSurfaceKnot.Clone(), rotatedNurbsArray)
				{
					ColorMethod = ColorMethod,
					Color = Color,
					LayerName = LayerName
				};
			}

			double[] uKnots = (double[])NurbsSurfaceKnot.Clone();

			ICurve curve = curveProfile;

			if (axisFirstParallelIsParallelToAxis)
			{
				curve = (ICurve)((Entity)curveProfile).Clone();
			}

			Surface result;

			// curveProfile is a Line
			if (curveProfile is Line)
			{
				Line line = (Line)curveProfile;

				Point2D p1 = projPointsOnUV.Project(line.StartPoint);
				Point2D p2 = projPointsOnUV.Project(line.EndPoint);

				Vector2D u = new Vector2D(p1, p2);

				// The plane's X runs along axisOrthogonal and Y along the axis. An angle near 0 or
				// π therefore means the line is parallel to the axis, which gives a cylinder.
				double angle = Math.Atan2(u.X, u.Y);

				// The plane X coordinate of a profile point is its radial distance from the axis.
				double r1 = projPointsOnUV.Project(curveProfile.StartPoint).X;
				double r2 = projPointsOnUV.Project(curveProfile.EndPoint).X;

				projPointsOnUV.Origin = curveProfile.StartPoint.ProjectTo(axisSegment);

				if (Math.Abs(angle) < 1e-6 || Math.PI - Math.Abs(angle) < 1e-6)
				{
					result = new CylindricalSurface(2, localKnotArray, Degree, uKnots, rotatedNurbsArray, curve, r1, projPointsOnUV);
				}
				else
				{
					double s, t1;
					Point3D tp;
					Utility.Intersect3DLines(axisOrigin, axisFirstParallel, line.StartPoint, line.Tangent, out s, out t1, out tp);

					// The cone origin is placed at the end with the larger radius, matching the
					// Math.Max radius passed below.
					if (r2 > r1)
					{
						projPointsOnUV.Origin = curveProfile.EndPoint.ProjectTo(axisSegment);
					}

					result = new ConicalSurface(2, localKnotArray, Degree, uKnots, rotatedNurbsArray, curve, Math.Max(r1, r2), projPointsOnUV, angle, tp);
				}
			}
			// curveProfile is a Circle
			else if (curveProfile is Circle)
			{
				Circle circle = (Circle)curveProfile;

				projPointsOnUV.Origin = circle.Center.ProjectTo(axisSegment);

				Point2D cc = projPointsOnUV.Project(circle.Center);

				// A centre on the axis, within a tolerance relative to the diameter, gives a
				// sphere; otherwise the circle is a torus section.
				if (Math.Abs(cc.X) < circle.Diameter * 1e-9)
				{
					result = new SphericalSurface(2, localKnotArray, Degree, uKnots, rotatedNurbsArray, curve, circle.Radius, projPointsOnUV);
				}
				else
				{
					if (!(circle is Arc))
					{
						// A full circle is turned into an Arc from 0 to 2π for the torus.
						curve = new Arc(circle.Plane, Point2D.Origin, circle.Radius, 0, 2 * Math.PI);
					}

					result = new ToroidalSurface(2, localKnotArray, Degree, uKnots, rotatedNurbsArray, curve, cc.X, circle.Radius, projPointsOnUV);
				}
			}
			// curveProfile is NOT "simple" (Circle or Line)
			else
			{
				result = new RevolvedSurface(2, localKnotArray, Degree, uKnots, rotatedNurbsArray, curve, projPointsOnUV);
			}

			result.ColorMethod = ColorMethod;
			result.Color = Color;
			result.LayerName = LayerName;

			return result;
		}

		/// <summary>
		/// Samples five points at quarter steps of the domain, both ends included, and returns the
		/// unit direction from the axis to the farthest one. The out value holds that distance, not
		/// an angle.
		/// </summary>
		internal Vector3D GetMaxRadialDirection(Segment3D axis, out double angle)
		{
			angle = double.MinValue;
			Vector3D result = new Vector3D();
			Vector3D z;

			double distance;

			for (int i = 0; i < 5; i++)
			{
				Point3D aPoint = PointAt(Domain.Low + i * Domain.Length / 4);

				Point3D localOnZ = aPoint.ProjectTo(axis);
				z = Vector3D.Subtract(aPoint, localOnZ);
				distance = z.Length;

				if (distance > angle)
				{
					angle = distance;
					z.Normalize();
					result = (Vector3D)z.Clone();
				}
			}

			return result;
		}

		/// <summary>
		/// A piece whose revolution throws is skipped, so the result can be shorter than the piece
		/// count or empty. Each piece must be a Curve or the cast throws.
		/// </summary>
		private static Surface[] RevolveIndividualCurves(Curve curve, double angularOffset, Vector3D axis, Point3D axisOrigin)
		{
			ICurve[] curves = curve.GetIndividualCurves();

			List<Surface> surfaces = new List<Surface>(curves.Length);

			for (int i = 0; i < curves.Length; i++)
			{
				Curve c = (Curve)curves[i];

				try
				{
					surfaces.Add(c.ToSurface(angularOffset, axis, axisOrigin, c));
				}
				catch (Exception)
				{
					continue;
				}
			}

			return surfaces.ToArray();
		}

		private static Surface[] RevolveSplitCurves(Curve curve, double startAngle, double angularOffset, Vector3D axisFirstParallel, Point3D axisOrigin)
		{
			ICurve[] curves = curve.SplitAtDiscontinuities(true);

			List<Surface> surfaces = new List<Surface>(curves.Length);

			for (int i = 0; i < curves.Length; i++)
			{
				Curve c = curves[i].GetNurbsForm();

				// Null results, such as a piece lying on the axis, are dropped.
				Surface surface = c.ToSurfaceWithRange(startAngle, angularOffset, axisFirstParallel, axisOrigin, c);

				if (surface != null)
				{
					surfaces.Add(surface);
				}
			}

			return surfaces.ToArray();
		}

		private Surface[] SweepRotationMinimizing(ICurve profile, double angularOffset)
		{
			return SweepAsSurface(profile, angularOffset, sweepMethodType.RotationMinimizingFrames);
		}

		/// <summary>
		/// Inserts a new knot a certain number of times.
		/// </summary>
		/// <param name="u">New knot.</param>
		/// <param name="r">Number of insertions.</param>
		/// <remarks>
		/// If the number of insertions causes the multiplicity of the inserted knot to become greater than Degree, the number of insertions is set to Degree - Multiplicity. The multiplicity of a knot can be obtained by means of the KnotVectorExtender.FindSpanMult method.
		/// </remarks>
		/// <returns>Number of effective insertions made.</returns>
		public int InsertKnot(double u, int r)
		{
			int k, mult;

			// obtains span where new knot and its multiplicity
			KnotVectorExtender.FindSpanMult(NurbsSurfaceKnot, u, Degree, out k, out mult);

			// Multiplicity can reach at most Degree. With degree 3, multiplicity 1 and r = 5, only
			// 2 insertions are made. A negative result returns 0.
			if (r + mult > Degree)
				r = Degree - mult; // Knot can be inserted at most p-s times. s = current multiplicity.

			if (r <= 0)
				return 0;

			int i, j, index;
			double alfa;
			Curve curve = new Curve();
			curve.Resize(ControlPointCount() + r, Degree);
			Point4D[] ai = curve.ControlPoints2;

			// Load the new knot vector
			double[] ki = curve.NurbsSurfaceKnot;
			int n = ControlPointCount();
			int m = n + Degree + 1; // the number of original knots is equal to n+p+1

			for (i = 0; i <= k; i++)
			{
				ki[i] = NurbsSurfaceKnot[i];
			}

			for (int l = 1; l <= r; l++)
			{
				ki[k + l] = u;
			}

			for (j = k + 1; j < m; j++)
			{
				ki[j + r] = NurbsSurfaceKnot[j];
			}

			// Allocate space for Rw
			Point4D[] rw = new Point4D[Degree + 1];
			
			// Save unaltered Control Points
			for (i = 0; i <= k - Degree; i++)
			{
				ai[i] = (Point4D)ControlPoints2[i].Clone();
			}

			for (i = k - mult; i < n; i++)
			{
				ai[i + r] = (Point4D)ControlPoints2[i].Clone();
			}

			for (i = 0; i <= Degree - mult; i++)
			{
				rw[i] = (Point4D)ControlPoints2[k - Degree + i].Clone();
			}

			index = 0;

			for (j = 1; j <= r; j++)
			{
				index = k - Degree + j;

				for (i = 0; i <= Degree - j - mult; i++)
				{
					// alfa is where u falls between the two knots spanning this point, in 0..1 for
					// u inside the span.
					alfa = (u - NurbsSurfaceKnot[index + i]) / (NurbsSurfaceKnot[i + k + 1] - NurbsSurfaceKnot[index + i]);
					rw[i] = alfa * rw[i + 1] + (1 - alfa) * rw[i];
				}

				ai[index] = rw[0];

				if (Degree - j - mult > 0)
				{
					ai[k + r - j - mult] = rw[Degree - j - mult];
				}
			}

			for (i = index + 1; i < k - mult; i++)
			{
				ai[i] = rw[i - index];
			}

			Degree = curve.Degree;
			NurbsSurfaceKnot = curve.NurbsSurfaceKnot;
			ControlPoints2 = curve.ControlPoints2;
			RegenMode = regenType.RegenAndCompile;
			return r;
		}

		/// <summary>
		/// Inserts a knot at the parameter of the specified point a certain number of times.
		/// </summary>
		/// <param name="ctrlPoint">Point on the curve where the knot is inserted.</param>
		/// <param name="r">Number of insertions.</param>
		/// <returns>True if the insertion succeeds, otherwise false.</returns>
		public bool InsertKnot(Point3D ctrlPoint, int r)
		{
			if (IsContained(ctrlPoint, false,  out double u))
			{
				NurbsBase.MakeOpenUnclamped(ref u, NurbsSurfaceKnot, Domain.Length);

				if (InsertKnot(u, r) > 0)
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Inserts a specified control point (if not already present) into the NURBS curve.
		/// </summary>
		/// <param name="ctrlPoint">Control point to insert.</param>
		/// <returns>True if the insertion succeeds, otherwise false.</returns>
		public bool AddControlPoint(Point3D ctrlPoint)
		{
			// start with a tolerance used to discard points too close.
			double tol = ControlBoundingBox().Diagonal * 1e-9;

			int spanIndex = -1;
			Point3D p = null;
			double min = double.MaxValue;

			// Picks the closest control-polygon leg onto which the point projects within its ends,
			// with 1e-9 slack. Legs shorter than tol are ignored.
			for (int i = 1; i < ControlPoints.Length; i++)
			{
				Segment3D segment = new Segment3D(ControlPoints[i - 1].Euclid, ControlPoints[i].Euclid);

				if (segment.Length > tol)
				{
					double param = segment.Project(ctrlPoint);
					double distance = ctrlPoint.DistanceTo(segment);

					if (param > -1e-9 && param < 1 + 1e-9 && distance < min)
					{
						min = distance;
						p = segment.PointAt(param);
						spanIndex = i;
					}
				}
			}

			if (spanIndex == -1)
			{
				return false;
			}

			Point4D w0 = ControlPoints[spanIndex - 1];
			Point3D p0 = w0.Euclid;
			Point4D w1 = ControlPoints[spanIndex];

			// Weighted split of the leg at p. Equal weights and p at the middle give alpha = 0.5.
			double alpha = (w0.W * p0.DistanceTo(p)) / (w0.W * p0.DistanceTo(p) + w1.W * w1.Euclid.DistanceTo(p));

			double u0 = NurbsSurfaceKnot[spanIndex];
			// The leg's parameter is mapped onto the knot range from knot[spanIndex] to
			// knot[spanIndex + Degree].
			double u = u0 + alpha * (NurbsSurfaceKnot[spanIndex + Degree] - u0);

			NurbsBase.MakeOpenUnclamped(ref u, NurbsSurfaceKnot, Domain.Length);

			if (InsertKnot(u, 1) > 0)
			{
				return true;
			}

			return false;
		}

		/// <summary>
		/// Refines the knot vector to get a new one.
		/// </summary>
		/// <param name="X">The knot vector that contains knot values that do not already exist to add to the refined knot vector.</param>
		public void RefineKnotVector(double[] X)
		{
			int i, j, k, l, si;
			double alpha;

			int t = LastControlPointIndex();
			int m = t + Degree + 1;
			// X must hold at least one value and be sorted ascending, since X[0] and X[r] bound
			// the spans and the loop walks it backwards.
			int r = X.Length - 1;
			// Resize replaces the arrays, so the clone keeps the old points and knots for reading.
			Curve c = (Curve)Clone();
			Resize(r + 1 + t + 1, Degree);

			Point4D[] pw = ControlPoints2;
			double[] nKnot = NurbsSurfaceKnot;

			int a = KnotVectorExtender.FindSpan(c.NurbsSurfaceKnot, t, Degree, X[0]);
			int b = KnotVectorExtender.FindSpan(c.NurbsSurfaceKnot, t, Degree, X[r]);
			b = b + 1;

			for (j = 0; j <= a - Degree; j++)
			{
				pw[j] = (Point4D)c.ControlPoints2[j].Clone();
			}

			for (j = b - 1; j <= t; j++)
			{
				pw[j + r + 1] = (Point4D)c.ControlPoints2[j].Clone();
			}

			for (j = 0; j <= a; j++)
			{
				nKnot[j] = c.NurbsSurfaceKnot[j];
			}

			for (j = b + Degree; j <= m; j++)
			{
				nKnot[j + r + 1] = c.NurbsSurfaceKnot[j];
			}

			i = b + Degree - 1;

			l = b + Degree + r;

			k = r;

			while (k >= 0)
			{
				// Old points and knots right of the current new knot are moved into place before
				// the Degree new points for X[k] are blended.
				while (X[k] <= c.NurbsSurfaceKnot[i] && i > a)
				{
					pw[l - Degree - 1] = c.ControlPoints2[i - Degree - 1];
					nKnot[l] = c.NurbsSurfaceKnot[i];
					l--;
					i--;
				}

				pw[l - Degree - 1] = pw[l - Degree];

				for (j = 1; j <= Degree; j++)
				{
					si = l - Degree + j;
					alpha = nKnot[l + j] - X[k];
					// A zero numerator means the knot coincides, so the neighbour point is copied
					// instead of dividing.
					if (Math.Abs(alpha) == 0.0)
					{
						pw[si - 1] = (Point4D)pw[si].Clone();
					}
					else
					{
						alpha = alpha / (nKnot[l + j] - c.NurbsSurfaceKnot[i - Degree + j]);
						pw[si - 1] = alpha * pw[si - 1] + (1 - alpha) * pw[si];
					}
				}

				nKnot[l] = X[k];                
				l--;
				k--;
			}
		}

		/// <summary>
		/// Raise the degree of the NURBS curve.
		/// </summary>
		/// <param name="t">Additional degree expected.</param>
		public void DegreeElevate(int t)
		{
			if (t <= 0)
			{ 
				return;
			}

			int i, j, mpi;
			int m = LastControlPointIndex() + Degree + 1;
			int newDegree = Degree + t;
			int ph2 = newDegree / 2;

			double[,] bezAlfa = new double[Degree + t + 1, Degree + 1];
			Point4D[] bezierPw = new Point4D[Degree + 1];
			Point4D[] elevatedPw = new Point4D[Degree + t + 1];
			Point4D[] nextBezierPw = new Point4D[Degree - 1];
			double[] alfas = new double[Degree - 1];
			
			// Compute bezier degree elevation coefficients
			bezAlfa[0, 0] = bezAlfa[newDegree, Degree] = 1.0;

			for (i = 1; i <= ph2; i++)
			{
				double inv = 1.0 / Binomial(newDegree, i);
				mpi = Math.Min(Degree, i);
				for (j = Math.Max(0, i - t); j <= mpi; j++)
				{
					bezAlfa[i, j] = inv * Binomial(Degree, j) * Binomial(t, i - j);
				}
			} 

			for (i = ph2 + 1; i < newDegree; i++)
			{
				mpi = Math.Min(Degree, i);
				for (j = Math.Max(0, i - t); j <= mpi; j++)
				{
					bezAlfa[i, j] = bezAlfa[newDegree - i, Degree - j];
				}
			}

			Curve c = new Curve();
			// Upper bound on the point count; the unused tail is cut by ResizeKeep at the end.
			c.Resize(ControlPointCount() + ControlPointCount() * t, newDegree);

			int mh = newDegree;
			int kind = newDegree + 1;
			int r = -1;
			int a = Degree;
			int b = Degree + 1;
			int cind = 1;
			double ua = Domain.Low;
			Point4D[] pw = c.ControlPoints2;
			double[] nUaKnots = c.NurbsSurfaceKnot;
			pw[0] = ControlPoints2[0];

			for (i = 0; i <= newDegree; i++)
			{
				nUaKnots[i] = ua;
			}

			// Initialize first Bezier segment
			for (i = 0; i <= Degree; i++)
			{
				bezierPw[i] = ControlPoints2[i];
			}

			while (b < m)
			{
				i = b;

				while (b < m && NurbsSurfaceKnot[b] == NurbsSurfaceKnot[b + 1])
				{
					b++;
				}

				// mul is the multiplicity of ub, and r = Degree - mul insertions turn the span
				// into a Bezier segment. Leftover points go to nextBezierPw for the next segment.
				int mul = b - i + 1;
				mh = mh + mul + t;
				double ub = NurbsSurfaceKnot[b];
				int oldr = r;
				r = Degree - mul;

				int lbz, rbz;

				if (oldr > 0)
				{
					lbz = (oldr + 2) / 2;
				}
				else
				{
					lbz = 1;
				}

				if (r > 0)
				{
					rbz = newDegree - (r + 1) / 2;
				}
				else
				{
					rbz = newDegree;
				}

				// insert knot to get the Bezier segment
				if (r > 0)
				{
					double numer = ub - ua;

					for (int k = Degree; k > mul; k--)
					{
						alfas[k - mul - 1] = numer / (NurbsSurfaceKnot[a + k] - ua);
					}

					for (j = 1; j <= r; j++)
					{
						int save = r - j;
						int s = mul + j;

						for (int k = Degree; k >= s; k--)
						{
							bezierPw[k] = alfas[k - s] * bezierPw[k] + (1 - alfas[k - s]) * bezierPw[k - 1];
						}

						nextBezierPw[save] = bezierPw[Degree];
					}
				}

				// degree elevate the Bezier segment
				for (i = lbz; i <= newDegree; i++)
				{
					elevatedPw[i] = new Point4D();
					mpi = Math.Min(Degree, i);

					for (j = Math.Max(0, i - t); j <= mpi; j++)
					{
						elevatedPw[i] += bezAlfa[i, j] * bezierPw[j];
					}
				} 

				// remove the knot ua oldr times
				if (oldr > 1)
				{ 
					int first = kind - 2;
					int last = kind;
					double den = ub - ua;
					double bet = (ub - nUaKnots[kind - 1]) / den;

					for (int tr = 1; tr < oldr; tr++)
					{
						i = first;
						j = last;
						int kj = j - kind + 1;
						
						while (j - i > tr)
						{
							if (i < cind)
							{
								double alf = (ub - nUaKnots[i]) / (ua - nUaKnots[i]);
								pw[i] = alf * pw[i] + (1 - alf) * pw[i - 1];
							}

							if (j >= lbz)
							{
								if (j - tr <= kind - newDegree + oldr)
								{
									double gam = (ub - nUaKnots[j - tr]) / den;
									elevatedPw[kj] = gam * elevatedPw[kj] + (1 - gam) * elevatedPw[kj + 1];
								}
								else
								{
									elevatedPw[kj] = bet * elevatedPw[kj] + (1 - bet) * elevatedPw[kj + 1];
								}
							}

							i++;
							j--;
							kj--;
						}

						first--;
						last++;
					}
				}

				// Every span but the first adds ua newDegree - oldr times. The last span closes
				// with newDegree + 1 copies of ub.
				if (a != Degree)
				{ 
					for (i = 0; i < newDegree - oldr; i++)
					{
						nUaKnots[kind] = ua;
						kind++;
					}
				}

				for (j = lbz; j <= rbz; j++)
				{
					pw[cind] = elevatedPw[j];
					cind++;
				}

				if (b < m)                                                // Initialize the next Bezier segment.
				{
					for (j = 0; j < r; j++)
					{
						bezierPw[j] = nextBezierPw[j];
					}

					for (j = r; j <= Degree; j++)
					{
						bezierPw[j] = ControlPoints2[b - Degree + j];
					}

					a = b;
					b++;
					ua = ub;
				}
				else
				{
					for (i = 0; i <= newDegree; i++)
					{
						nUaKnots[kind + i] = ub;
					}
				}
			}  

			c.ResizeKeep(mh - newDegree, newDegree);
			ControlPoints2 = c.ControlPoints2;
			NurbsSurfaceKnot = c.NurbsSurfaceKnot;
			Degree = c.Degree;
		}

		/// <summary>
		/// Decomposes a curve into a set of Bezier curves that represent the same NURBS geometry 
		/// </summary>
		/// <returns>Individual curves.</returns>
		/// <remarks>A curve in its Bezier form has no internal knots, so its knot vector consists of two sets of Degree + 1 values.</remarks>
		public Curve[] Decompose()
		{
			// if the curve is degenerate to a line
			if (IsLine)
			{
				// returns a copy of itself
				return new Curve[] { (Curve)Clone() };
			}

			int i, j, k, span;
			List<Curve> ncrv;
			int a, b, nb, numberOfLoops;
			double[] alphas = new double[Degree + 1];
			int m = ControlPointCount() + Degree;
			a = Degree;
			b = Degree + 1;
			nb = 0;
			ncrv = new List<Curve>(m);

			for (i = 0; i < m; i++)
			{
				Curve curve = new Curve();
				curve.Resize(Degree + 1, Degree);
				curve.IsClipped = IsClipped;
				ncrv.Add(curve);
			}

			// First bezier curve - store the first Degree + 1 control points
			for (i = 0; i <= Degree; i++)
			{
				ncrv[nb].ControlPoints2[i] = (Point4D)ControlPoints2[i].Clone();
			}

			// Split curve into piecewise bezier curves
			while (b < m)
			{
				i = b;

				while (b < m && NurbsSurfaceKnot[b + 1] == NurbsSurfaceKnot[b])
				{
					b++;
				}

				numberOfLoops = b - i + 1;

				// Knots already of multiplicity Degree or more need no insertion; the segment is
				// complete.
				if (numberOfLoops < Degree)
				{ 
					double numer = NurbsSurfaceKnot[b] - NurbsSurfaceKnot[a];

					// compute alphas
					for (k = Degree; k > numberOfLoops; k--)
					{
						alphas[k - numberOfLoops - 1] = numer / (NurbsSurfaceKnot[a + k] - NurbsSurfaceKnot[a]);
					}

					span = Degree - numberOfLoops;
					for (j = 1; j <= span; j++)
					{
						int save = span - j;

						// using new knot, compute new control points
						for (k = Degree; k >= numberOfLoops + j; k--)
						{
							double alpha = alphas[k - numberOfLoops - j];
							ncrv[nb].ControlPoints2[k] = alpha * ncrv[nb].ControlPoints2[k] + (1 - alpha) * ncrv[nb].ControlPoints2[k - 1];
						}

						// load up next bezier curve if applicable
						if (b < m)
							ncrv[nb + 1].ControlPoints2[save] = ncrv[nb].ControlPoints2[Degree];
					}
				}

				nb++;

				if (b < m)
				{
					// load the control points of the next bezier curve
					i = Degree - numberOfLoops;

					while (i <= Degree)
					{
						ncrv[nb].ControlPoints2[i] = (Point4D)ControlPoints2[b - Degree + i].Clone();
						i++;
					}

					a = b;
					b++;
				}
			}

			// update knot values in new curves
			double u = Domain.Low;
			double limit = 0;
			double[] newKnots = new double[2 * (Degree + 1)];
			int ii = 0;

			// Each segment gets Degree + 1 copies of its start and end knot, taken from successive
			// distinct knot values.
			for (i = 1; i < NurbsSurfaceKnot.Length; i++)
			{
				if (NurbsSurfaceKnot[i] > NurbsSurfaceKnot[i - 1])
				{
					limit = NurbsSurfaceKnot[i];
					ii = i;
					break;
				}
			}

			// knot vector for each individual nurbs
			for (i = 0; i < nb; i++)
			{
				// first one in the knot vector
				for (j = 0; j < newKnots.Length / 2; j++)
				{
					newKnots[j] = u;
				}

				// second one in the knot vector
				for (j = newKnots.Length / 2; j < newKnots.Length; j++)
				{
					newKnots[j] = limit;
				}

				ncrv[i].NurbsSurfaceKnot = (double[])newKnots.Clone();

				u = limit;

				for (j = ii + 1; j < NurbsSurfaceKnot.Length; j++)
				{
					// upon finding the next "segment" of the knot vector
					if (NurbsSurfaceKnot[j] > NurbsSurfaceKnot[j - 1])
					{
						limit = NurbsSurfaceKnot[j];
						ii = j;
						break;
					}
				}
			}

			// only keep the relevant items of the list
			ncrv.RemoveRange(nb, ncrv.Count - nb);

			return ncrv.ToArray();
		}

		/// <summary>
		/// Remove a knot a certain number of times.
		/// </summary>
		/// <param name="r">Index of the knot to be removed.</param>
		/// <param name="s">Multiplicity of the knot to be removed.</param>
		/// <param name="num">Number of times the knot should be removed (up to multiplicity - 1).</param>
		/// <returns>Number of times the knot is actually removed.</returns>
		public int RemoveKnot(int r, int s, int num)
		{
			// r must index an interior knot between Degree + 1 and the last control point index.
			if (r < Degree + 1 || r > LastControlPointIndex())
				throw new EyeshotException(MessageCatalog.GetString(-510370699));

			int i, j, k, m, last, first, numberOfKnots;
			Point4D[] fout = new Point4D[2 * Degree + 1];
			double alfa, beta, u;

			u = NurbsSurfaceKnot[r];
			m = ControlPointCount() + Degree + 1;
			numberOfKnots = Degree + 1;
			// Index where the removal gap starts. Integer truncation applies, e.g. r = 5, s = 1,
			// degree 3 gives 3.
			double initialHalf = (2 * r - s - Degree) / 2f;
			last = r - s;
			first = r - Degree;

			// Without a tolerance every pass is applied, so exactly num removals are made. Each
			// pass solves new points from both ends inward.
			for (int loop = 0; loop < num; loop++)
			{
				i = first - 1;
				fout[0] = (Point4D)ControlPoints2[i].Clone();
				fout[last + 1 - i] = (Point4D)ControlPoints2[last + 1].Clone();
				j = first;
				int l = last;
				int ii = 1;
				int li = last - i;

				while (l - j > loop)
				{
					alfa = (u - NurbsSurfaceKnot[j]) / (NurbsSurfaceKnot[j + numberOfKnots + loop] - NurbsSurfaceKnot[j]);
					beta = (u - NurbsSurfaceKnot[l - loop]) / (NurbsSurfaceKnot[l + numberOfKnots] - NurbsSurfaceKnot[l - loop]);
					fout[ii] = (ControlPoints2[j] - (1 - alfa) * fout[ii - 1]) / alfa;
					fout[li] = (ControlPoints2[l] - beta * fout[li + 1]) / (1 - beta);
					j++;
					ii++;
					l--;
					li--;
				}

				j = first;
				l = last;

				while (l - j > loop)
				{
					ControlPoints2[j] = (Point4D)fout[j - i].Clone();
					ControlPoints2[l] = (Point4D)fout[l - i].Clone();
					j++;
					l--;
				}

				first--;
				last++;
			}

			if (num == 0)
				return num;

			for (i = r + 1; i < m; i++)
			{
				NurbsSurfaceKnot[i - num] = NurbsSurfaceKnot[i];
			}

			j = (int)initialHalf;
			i = j;

			// The gap widens alternately right and left, once per extra removal.
			for (k = 1; k < num; k++)
			{
				if (k % 2 == 1)
				{
					i++;
				}
				else
				{
					j--;
				}
			}

			for (k = i + 1; k < ControlPointCount(); k++)
			{
				ControlPoints2[j++] = ControlPoints2[k];
			}

			ResizeKeep(ControlPoints2.Length - num, Degree);

			return num;
		}

		/// <summary>
		/// Remove a knot a certain number of times if the maximum error is below a given tolerance.
		/// </summary>
		/// <param name="r">Index of the knot to be removed.</param>
		/// <param name="s">Multiplicity of the knot to be removed.</param>
		/// <param name="num">Number of times the knot should be removed (up to multiplicity - 1).</param>
		/// <param name="tol">Tolerance used to determine the maximum error allowed.</param>
		/// <returns>Number of times the knot is actually removed.</returns>
		public int RemoveKnot(int r, int s, int num, double tol)
		{
			int i, j, k, tr, last, first, m, ord;
			Point4D[] fout = new Point4D[2 * Degree + 1];
			double alfa, beta, u;
			bool remflag;

			// For rational curves the tolerance is scaled by the smallest weight over (1 + largest
			// point distance from the origin).
			if (IsRational)
			{
				double wmin = double.MaxValue;
				double rmax = double.MinValue;

				foreach (Point4D el in ControlPoints2)
				{
					if (el.W < wmin)
					{
						wmin = el.W;
					}

					Point3D eucl = el.Euclid;
					double r1 = Math.Sqrt(eucl.X * eucl.X + eucl.Y * eucl.Y + eucl.Z * eucl.Z);

					if (r1 > rmax)
					{
						rmax = r1;
					}
				}

				// compute relative error
				tol = tol * wmin / (1 + rmax);
			}

			if (r < Degree + 1 || r > LastControlPointIndex())
				throw new EyeshotException(MessageCatalog.GetString(-510370699));

			u = NurbsSurfaceKnot[r];
			m = ControlPointCount() + Degree + 1;
			ord = Degree + 1;
			double temp = (2 * r - s - Degree) / 2f;
			last = r - s;
			first = r - Degree;

			for (tr = 0; tr < num; tr++)
			{
				i = first - 1;
				fout[0] = (Point4D)ControlPoints2[i].Clone();
				fout[last + 1 - i] = (Point4D)ControlPoints2[last + 1].Clone();
				j = first;
				int l = last;
				int ii = 1;
				int li = last - i;

				remflag = false;

				while (l - j > tr)
				{
					alfa = (u - NurbsSurfaceKnot[j]) / (NurbsSurfaceKnot[j + ord + tr] - NurbsSurfaceKnot[j]);
					beta = (u - NurbsSurfaceKnot[l - tr]) / (NurbsSurfaceKnot[l + ord] - NurbsSurfaceKnot[l - tr]);
					fout[ii] = (ControlPoints2[j] - (1 - alfa) * fout[ii - 1]) / alfa;
					fout[li] = (ControlPoints2[l] - beta * fout[li + 1]) / (1 - beta);
					j++;
					ii++;
					l--;
					li--;
				}

				// When the two sides meet, their last solved points must agree. Otherwise the
				// middle original point must match the interpolation of its neighbours.
				if (l - j < tr)
				{
					if (Point4D.Distance(fout[ii - 1], fout[li + 1]) <= tol)
					{
						remflag = true;
					}
				}
				else
				{
					alfa = (u - NurbsSurfaceKnot[j]) / (NurbsSurfaceKnot[j + ord + tr] - NurbsSurfaceKnot[j]);

					if (Point4D.Distance(ControlPoints2[j], alfa * fout[ii + tr + 1] + (1 - alfa) * fout[ii - 1]) <= tol)
					{
						remflag = true;
					}
				}

				// The first failed check stops removal, so tr counts only the passes whose points
				// were written back.
				if (!remflag)
				{
					break; //out of the main for-loop
				}

				j = first;
				l = last;

				while (l - j > tr)
				{
					ControlPoints2[j] = (Point4D)fout[j - i].Clone();
					ControlPoints2[l] = (Point4D)fout[l - i].Clone();
					j++;
					l--;
				}

				first--;
				last++;
			}

			if (tr == 0)
				return tr;

			for (k = r + 1; k < m; k++)
			{
				NurbsSurfaceKnot[k - tr] = NurbsSurfaceKnot[k];
			}

			j = (int)temp;
			i = j;

			for (k = 1; k < tr; k++)
			{
				if (k % 2 == 1)
				{
					i++;
				}
				else
				{
					j--;
				}
			}

			for (k = i + 1; k < ControlPointCount(); k++)
			{
				ControlPoints2[j++] = ControlPoints2[k];
			}

			ResizeKeep(ControlPoints2.Length - tr, Degree);
			return tr;
		}
	}
}
