/*
 * Builds planar offsets of NURBS curves, recognizes lines, arcs and circles stored in NURBS form,
 * converts curves to native entities, and checks control polygons for turning back into an earlier
 * direction band. BuildOffset samples offset points at the curve's distinct knot values and
 * interpolates them. RefineSamples then adds midpoints wherever that interpolant strays beyond
 * tolerance, and the loop repeats until nothing is added or a sample cap is reached.
 * TryBuildOffsetSpline instead sizes a uniform sampling from a curvature bound and fits a cubic
 * spline through points and tangents. Promote tries TryGetLine and then TryGetArc, where TryFitArc
 * matches control point counts and weight patterns of rational quadratic circle forms.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
	/// <summary>
	/// Nurbs curve.
	/// </summary>
	public partial class Curve : NurbsBase, ICurve, IEntityData
	{
		#region Methods

		#region Offset

		/// <summary>
		/// Offsets the curve on plane 
		/// </summary>
		internal Curve BuildOffset(double distance, Vector3D normal, double tolerance, bool interpolateOriginal, out Curve original)
		{
			// Every later Cross(normal, tangent) uses this negated vector, so its sign decides
			// which side a positive distance moves the offset to.
			normal = -1 * (Vector3D)normal.Clone();

			original = null;

			// Seeds the sample parameters with Domain.Low, every distinct interior value of iiu
			// from index iit + 1 up to iiu.Length - iit - 2, and Domain.High. For example,
			// interior values 0.5, 0.5, 0.7 give one sample at 0.5 and one at 0.7.
			List<double> parameters = new List<double>();
			parameters.Add(Domain.Low);
			int i;
			for (i = iit + 1; i < iiu.Length - iit - 1; i++)
			{
				if (iiu[i + 1] - iiu[i] > 1e-12)
				{
					parameters.Add(iiu[i]);
					// Skips the run of repeated values, so a multiple value contributes one
					// parameter only.
					while (iiu[i + 1] - iiu[i] < 1e-12)
						i++;
				}
			}
			parameters.Add(Domain.High);
			int j;
			// Projection tolerance scales with the control box size, with a floor of 1e-12 so that
			// a tiny or degenerate box still gets a positive tolerance.
			double projectionTolerance = ControlBoundingBox().Diagonal * 1e-06;
			if (projectionTolerance < 1e-12)
				projectionTolerance = 1e-12;
			Curve offset;
			int added;
			// Each pass rebuilds both point arrays from the current parameter list, because
			// RefineSamples inserts midpoints into that same list.
			do
			{
				Point3D[] offsetPoints = new Point3D[parameters.Count];
				Point3D[] curvePoints = new Point3D[parameters.Count];
				for (j = 0; j < parameters.Count; j++)
				{
					Point3D point;
					Vector3D tangent;
					EvaluateTangent(parameters[j], out point, out tangent);
					// A zero tangent or a tangent parallel to the normal gives no offset
					// direction, so the whole offset fails with null.
					if (!tangent.Normalize())
						return null;
					Vector3D direction = Vector3D.Cross(normal, tangent);
					if (!direction.Normalize())
						return null;
					Point3D offsetPoint = point + direction * distance;
					curvePoints[j] = new Point3D(point.X, point.Y, point.Z);
					offsetPoints[j] = offsetPoint;
				}
				if (interpolateOriginal)
				{
					double[] pointParameters;
					double[] knots;
					// The original curve is interpolated through the sampled curve points, and its
					// point parameters and knots are reused for the offset. Both curves therefore
					// share one parametrization, so errors measured on either curve map back to
					// the same sample list.
					original = CreateGlobalCurve(curvePoints, 3, out pointParameters, out knots);
					offset = CreateFromPoints3D(offsetPoints, pointParameters, knots, 3);
					added = RefineSamples(offset, distance, normal, tolerance, projectionTolerance, parameters);
					// Only when the offset shows no error, or a refine fails with -1, is the
					// interpolated original checked against the true curve (distance 0).
					if (added <= 0)
						added = RefineSamples(original, 0, normal, tolerance, projectionTolerance, parameters);
				}
				else
				{
					offset = GlobalInterpolation(offsetPoints, 3);
					added = RefineSamples(offset, distance, normal, tolerance, projectionTolerance, parameters);
				}
			}
			while (added > 0 && parameters.Count < (iiu.Length - iit - 1) * 1000);
			return offset;
		}

		/// <summary>
		/// Increments knots on sets where error in offset
		/// </summary>
		private int RefineSamples(Curve offset, double distance, Vector3D normal, double tolerance, double projectionTolerance, List<double> parameters)
		{
			// i counts intervals whose midpoint misses by more than tolerance, and t carries the
			// last projection parameter forward as a seed for the next search.
			int i = 0;
			double t = 0;
			int m = parameters.Count;
			for (int j = 0; j < m - 1; j++)
			{
				double mid = (parameters[j] + parameters[j + 1]) / 2;
				// Intervals shorter than 0.1% of the offset domain length are never split, which
				// stops refinement from subdividing without end near tight spots.
				if (parameters[j + 1] - parameters[j] >= offset.Domain.Length * 0.001)
				{
					Vector3D tangent;
					Point3D point;
					EvaluateTangent(mid, out point, out tangent);
					if (!tangent.Normalize())
						return -1;
					Vector3D direction = Vector3D.Cross(normal, tangent);
					if (!direction.Normalize())
						return -1;
					Point3D offsetPoint = point + direction * distance;
					// A fast projection seeded with the previous t is tried first. If the
					// resulting gap exceeds |distance|, the seed probably landed on the wrong
					// branch, so a full projection with projectionTolerance is run instead.
					offset.Project(offsetPoint, 0, false, t, out t);
					Vector3D v = new Vector3D(offsetPoint, offset.PointAt(t));
					if (distance != 0 && v.Length > System.Math.Abs(distance))
					{
						if (!offset.Project(offsetPoint, projectionTolerance, false, out t))
							return -1;
						v = new Vector3D(offsetPoint, offset.PointAt(t));
					}
					if (v.Length > tolerance)
					{
						// The midpoint is added once, but i still counts the interval, so a
						// repeated failure keeps the caller's loop running until its cap.
						if (!parameters.Contains(mid))
							parameters.Add(mid);
						i++;
					}
				}
			}
			// Parameters are re-sorted because midpoints were appended at the end, and the caller
			// evaluates them in order.
			parameters.Sort();
			return i;
		}

		/// <summary>
		/// Offsets by uniform sampling per Bézier segment. A curvature-based bound picks the sample
		/// count, and the offset points plus their tangents are then fitted with a cubic spline. It
		/// returns false when any tangent or offset direction cannot be normalized.
		/// </summary>
		internal bool TryBuildOffsetSpline(double distance, Vector3D normal, double tolerance, out Curve offset)
		{
			normal = -1 * (Vector3D)normal.Clone();

			offset = null;
			Curve[] segments = Decompose();
			int order = iit + 1;
			// Each segment is probed at 2 * order steps to find the largest value of
			// CurvatureVectorLength, starting from its value at the curve's end.
			int m = 2 * order;
			Interval domain = Domain;
			double high = domain.High;
			Vector3D offsetTangent;
			double maxValue = CurvatureVectorLength(high, distance, normal, out offsetTangent);
			Interval interval;
			double param;
			for (int i = 0; i < segments.Length; ++i)
			{
				Curve segment = segments[i];
				interval = segment.Domain;
				double step = interval.Length / m;
				interval = segment.Domain;
				param = interval.Low;
				while (param <= interval.High)
				{
					double r = segment.CurvatureVectorLength(param, distance, normal, out offsetTangent);
					if (r > maxValue)
						maxValue = r;
					param += step;
				}
			}
			double chordTolerance = tolerance;
			// Sample count per segment from the chord-height bound. For example, maxValue 8 and
			// tolerance 0.01 give sqrt(100) + 1 = 11, and the count never drops below order.
			int h = (int)(System.Math.Sqrt(maxValue / (8 * chordTolerance))) + 1;
			if (h < order)
				h = order;
			List<PointTangent> samples = new List<PointTangent>(h * segments.Length + 1);
			for (int i = 0; i < segments.Length; ++i)
			{
				Curve segment = segments[i];
				interval = segment.Domain;
				double step = interval.Length / h;
				interval = segment.Domain;
				param = interval.Low;
				for (int s = 0; s < h; ++s)
				{
					Vector3D tangent, direction;
					tangent = segment.TangentAt(param);
					if (!tangent.Normalize())
						return false;
					direction = Vector3D.Cross(normal, tangent);
					if (!direction.Normalize())
						return false;
					Point3D point = segment.PointAt(param) + (distance * direction);
					// This call runs only for its out tangent, which becomes the sample's tangent.
					// Its return value is not needed here.
					segment.CurvatureVectorLength(param, distance, normal, out offsetTangent);
					samples.Add(new PointTangent(point.X, point.Y, point.Z, offsetTangent.X, offsetTangent.Y, offsetTangent.Z));
					param += step;
				}
			}
			// The per-segment loops stop one step short of each segment end, so the curve's final
			// point and tangent are added separately.
			Vector3D endTangent = TangentAt(high);
			if (!endTangent.Normalize())
				return false;
			Vector3D endDirection = Vector3D.Cross(normal, endTangent);
			if (!endDirection.Normalize())
				return false;
			Point3D p = PointAt(high) + (distance * endDirection);
			this.CurvatureVectorLength(high, distance, normal, out offsetTangent);
			samples.Add(new PointTangent(p.X, p.Y, p.Z, offsetTangent.X, offsetTangent.Y, offsetTangent.Z));
			offset = CubicSplineInterpolation<PointTangent>(samples, false);
			// Knot removal runs with tolerances growing from 1e-4 to 1 times tolerance, so the
			// cheapest removals are made before the looser passes.
			offset.RemoveKnots(tolerance * 0.0001);
			offset.RemoveKnots(tolerance * 0.01);
			offset.RemoveKnots(tolerance);
			return true;
		}

		/// <summary>
		/// Samples this curve at 1001 evenly spaced parameters and measures how far each sample's
		/// distance to the closest point of other differs from |distance|. It reports the largest
		/// such difference and returns true when that maximum is below tolerance.
		/// </summary>
		internal bool IsWithinDeviation(double distance, ICurve other, double tolerance, out double maxDeviation)
		{
			maxDeviation = double.MinValue;
			Point3D k;
			int m = 1000;
			for (int i = 0; i < m + 1; ++i)
			{
				k = PointAt(Domain.Low + (i * Domain.Length / m));
				double t;
				Point3D p;
				other.ClosestPointTo(k, out t);
				p = other.PointAt(t);
				double deviation = System.Math.Abs(k.DistanceTo(p) - System.Math.Abs(distance));
				if (deviation > maxDeviation)
					maxDeviation = deviation;
			}
			if (maxDeviation < tolerance)
				return true;
			return false;
		}

		/// <summary>
		/// Creates an Arc if the curve is an arc.
		/// </summary>
		public bool TryGetArc(out Circle arc)
		{
			arc = null;
			// The fitting tolerance is one millionth of the control box diagonal, and a degenerate
			// box below 1e-12 reports no arc.
			double tol = ControlBoundingBox().Diagonal * 1e-06;
			if (tol < 1e-12)
				return false;
			return TryFitArc(tol, out arc);
		}

		private bool TryFitArc(double d, out Circle arc)
		{
			arc = null;
			// Only planar quadratic curves with at least three control points qualify. The count
			// then selects the form: 3 points for a quarter arc, 5 for a half arc, 9 for a full
			// circle with quarter weights, and 7 for a full circle with third weights.
			if (iit == 2 && ControlPoints2.Length > 2)
			{
				Plane fitPlane;
				if (IsPlanar(d, out fitPlane))
				{
					Point3D p1 = ControlPoints2[0].Euclid, p2 = ControlPoints2[1].Euclid, p3 = ControlPoints2[2].Euclid;

					switch (ControlPoints2.Length)
					{
						case 3:
							if (HasSquareArcWeights())
							{
								Vector3D v1 = new Vector3D(p1, p2);
								Vector3D v2 = new Vector3D(p3, p2);
								// The two legs of the control triangle must be equal within d,
								// which holds for a circular quarter.
								if (System.Math.Abs(v1.Length - v2.Length) < d)
								{
									Point3D center = p1 + new Vector3D(p2, p3);
									double radius = v1.Length;
									Plane plane = new Plane(center, v2, v1);
									try
									{
										arc = new Arc(plane, Point2D.Origin, radius, 0,
													  System.Math.PI / 2);
									}
									catch (Exception)
									{
										return false;
									}
									return true;
								}
							}
							break;
						case 5:
							if (HasSquareArcWeights())
							{
								Point3D med = ControlPoints2[3].Euclid;
								Vector3D v1 = new Vector3D(p1, p2);
								Vector3D v2 = new Vector3D(p2, med);
								// The first leg must be half the length of the second within d
								// before a half arc is built.
								if (System.Math.Abs(2 * v1.Length - v2.Length) < d)
								{
									Point3D center = p1 + new Vector3D(p2, p3);
									double radius = new Vector3D(p1, p2).Length;
									Plane plane = new Plane(center, new Vector3D(med, p2),
															new Vector3D(p1, p2));
									try
									{
										arc = new Arc(plane, Point2D.Origin, radius, 0,
													  System.Math.PI);
									}
									catch (Exception)
									{
										return false;
									}

									return true;
								}
							}
							break;
						case 9:
							if (HasSquareArcWeights())
							{
								Point3D med = ControlPoints2[3].Euclid, high = ControlPoints2[5].Euclid;
								Vector3D v1 = new Vector3D(p2, med);
								Vector3D v2 = new Vector3D(med, high);
								// Consecutive legs must match within d. The center is then the
								// midpoint between control points 1 and 5, and the radius is its
								// distance to control point 0.
								if (System.Math.Abs(v1.Length - v2.Length) < d)
								{
									Segment3D seg = new Segment3D(p2, high);
									Point3D center = seg.MidPoint, tan90 = ControlPoints2[7].Euclid;
									Plane plane = new Plane(high, tan90, med);
									double radius = new Vector3D(center, p1).Length;
									try
									{
										arc = new Circle(plane, center, radius);
									}
									catch (Exception)
									{
										return false;
									}

									return true;
								}
							}
							break;
						case 7:
							if (HasThirdArcWeights())
							{
								Point3D P2 = ControlPoints2[3].Euclid;

								double eq = new Segment3D(p2, P2).Length;
								// The control polygon is treated as an equilateral triangle of
								// side eq. radius is its inradius and r its height. For eq = 6,
								// radius ≈ 1.732 and r ≈ 5.196, so the center lies 3.464 along the
								// plane's x axis from P2.
								double radius = eq * System.Math.Sqrt(3) / 6;
								double r = eq * System.Math.Sqrt(3) / 2;
								Plane plane = new Plane(P2, p1, p2);
								Point3D center = plane.PointAt(r - radius, 0);
								try
								{
									arc = new Circle(plane, center, radius);
								}
								catch (Exception)
								{
									return false;
								}
								return true;
							}
							break;
					}
				}
			}

			return false;
		}

		/// <summary>
		/// Weights must alternate 1 and √2/2 within 1e-6, starting with 1 at even indices. This is
		/// the weight pattern of rational quadratic quarter-circle spans.
		/// </summary>
		private bool HasSquareArcWeights()
		{
			for (int i = 0; i < ControlPointCount(); i++)
				if (i % 2 == 0)
				{
					if (System.Math.Abs(ControlPoints2[i].W - 1.0) > 1e-06)
						return false;
				}
				else
				{
					if (System.Math.Abs(ControlPoints2[i].W - System.Math.Sqrt(2) / 2) > 1e-06)
						return false;
				}

			return true;
		}

		/// <summary>
		/// Weights must alternate 1 and 0.5 within 1e-6. A middle weight of 0.5 is cos 60°, which
		/// matches 120° arc spans.
		/// </summary>
		private bool HasThirdArcWeights()
		{
			for (int i = 0; i < ControlPointCount(); i++)
				if (i % 2 == 0)
				{
					if (System.Math.Abs(ControlPoints2[i].W - 1.0) > 1e-06)
						return false;
				}
				else
				{
					if (System.Math.Abs(ControlPoints2[i].W - 0.5) > 1e-06)
						return false;
				}

			return true;
		}

		/// <summary>
		/// Verifies if the curve is a Line.
		/// </summary>
		public bool TryGetLine(out Line ln)
		{
			ln = null;
			// Only a degree-1 curve with exactly two control points counts as a line. Its
			// endpoints become the line's endpoints.
			if (iit == 1 && ControlPoints2.Length == 2)
			{
				ln = new Line(ControlPoints2[0].Euclid, ControlPoints2[1].Euclid);
				return true;
			}
			return false;
		}

		/// <summary>
		/// Converts NURBS form specific curves (Line/Circle) to instances of such classes.
		/// </summary>
		public ICurve Promote()
		{
			// The line test runs first because it is a cheap count check. Null means the curve is
			// neither a line nor a recognized arc or circle.
			Line line;
			if (TryGetLine(out line))
				return line;
			Circle arc;
			if (TryGetArc(out arc))
				return arc;
			return null;
		}
		#endregion
		#endregion
		#region Conversion

		/// <summary>Converts the curve to native entities.</summary>
		internal override ItemBase[] ToNativeEntities(Color color, Dictionary<string, List<ItemBase>> entities, linearUnitsType units)
		{
			ItemBase entity;
			// Both branches divide X, Y and Z by W and keep W as the fourth value. Rational curves
			// become BlockTarget and non-rational ones PatternEntity, each given iit and a new
			// list built from iiu.
			if (IsRational)
			{
				List<PlaneEquation2> dx = new List<PlaneEquation2>();

				foreach (Point4D pPw in ControlPoints2)
				{
					dx.Add(new PlaneEquation2(pPw.X / (pPw.W), pPw.Y / (pPw.W),
								   pPw.Z / (pPw.W), (pPw.W)));
				}

				entity = new BlockTarget(this.iit, new List<double>(this.iiu), dx);

			}
			else
			{
				List<CoordinateVector> dx = new List<CoordinateVector>();

				foreach (Point4D pPw in ControlPoints2)
				{
					dx.Add(new CoordinateVector(new double[]{pPw.X / (pPw.W), pPw.Y / (pPw.W),
								   pPw.Z / (pPw.W), (pPw.W)}));

				}
				entity = new PatternEntity(this.iit, new List<double>(this.iiu), dx);
			}
			ifu(entity, color, entities);
			return new[] {entity};
		}

		#endregion
		#region Bounding box

		/// <summary>
		/// Calculates bounding box using Curve Control Points.
		/// </summary>
		public void GetBb(out Point3D boxMin, out Point3D boxMax)
		{
			ControlBoundingBox(out boxMin, out boxMax);
		}

		/// <summary>
		/// Gets an array of Point3D to be used for calculating bounding box.
		/// </summary>
		public Point3D[] GetPointsForBb()
		{
			Point3D[] bbp = new Point3D[ControlPointCount()];
			for (int i = 0; i < ControlPointCount(); ++i)
				bbp[i] = ControlPoints2[i].Euclid;
			return bbp;
		}
		#endregion
		#region Direction analysis

		/// <summary>
		/// Detects spike's in curve.
		/// </summary>
		internal bool SpansMultipleQuadrants(Vector3D normal)
		{
			// Each control polygon leg is rotated from the plane with the given normal onto XY,
			// and its normalized 2D direction is then classified by angle from the first leg.
			Vector2D[] directions = new Vector2D[ControlPointCount() - 1];
			for (int i = 0; i < ControlPointCount() - 1; i++)
			{
				Vector3D leg = Vector3D.Subtract(ControlPoints2[i + 1].Euclid, ControlPoints2[i].Euclid);
				Align3D align = new Align3D(new Plane(Point3D.Origin, normal), Plane.XY);
				leg.TransformBy(align);
				Vector2D planar = new Vector2D(leg.X, leg.Y);
				planar.Normalize();
				directions[i] = planar;
			}
			List<Vector2D>[] quadrants = new List<Vector2D>[4];
			quadrants[0] = new List<Vector2D>();
			quadrants[1] = new List<Vector2D>();
			quadrants[2] = new List<Vector2D>();
			quadrants[3] = new List<Vector2D>();

			int lastQuadrant = -1;
			double firstAngle = 0.0;

			for (int i = 0; i < ControlPointCount() - 1; i++)
			{
				Vector2D direction = directions[i];
				double angle = 0.0;
				if (i == 0)
				{
					firstAngle = Utility.ArcTanProblem(direction.X, direction.Y);
				}
				else
				{
					angle = Utility.ArcTanProblem(direction.X, direction.Y) - firstAngle;
				}
				// Angles inside a fixed band around 0, π/2, π and 3π/2 are ignored. The first leg
				// always has angle 0 and is never bucketed. Angles at or below zero outside the
				// first band fall through every branch unclassified.
				if (System.Math.Abs(angle) - 0.17453292519943295 < 0 && System.Math.Abs(angle) + 0.17453292519943295 > 0)
				{
				}
				else if (System.Math.Abs(angle) - 0.17453292519943295 < System.Math.PI / 2 && System.Math.Abs(angle) + 0.17453292519943295 > System.Math.PI / 2)
				{
				}
				else if (System.Math.Abs(angle) - 0.17453292519943295 < System.Math.PI && System.Math.Abs(angle) + 0.17453292519943295 > System.Math.PI)
				{
				}
				else if (System.Math.Abs(angle) - 0.17453292519943295 < 3 * System.Math.PI / 2 && System.Math.Abs(angle) + 0.17453292519943295 > 3 * System.Math.PI / 2)
				{
				}
				else if (angle > 3 * System.Math.PI / 2)
				{
					// Returns true when a leg re-enters a quadrant that already holds directions
					// after the polygon has left it. For example, the quadrant sequence 0, 1, 0
					// returns true on the third leg.
					if ((lastQuadrant != 3) && (i > 0) && (quadrants[3].Count > 0))
						return true;
					quadrants[3].Add(directions[i]);
					lastQuadrant = 3;
				}
				else if (angle > System.Math.PI)
				{
					if ((lastQuadrant != 2) && (i > 0) && (quadrants[2].Count > 0))
						return true;
					quadrants[2].Add(directions[i]);
					lastQuadrant = 2;
				}
				else if (angle > System.Math.PI / 2)
				{
					if (lastQuadrant != 1 && (i > 0) && (quadrants[1].Count > 0))
						return true;
					quadrants[1].Add(directions[i]);
					lastQuadrant = 1;
				}
				else if (angle > 0)
				{
					if ((lastQuadrant != 0) && (i > 0) && (quadrants[0].Count > 0))
						return true;
					quadrants[0].Add(directions[i]);
					lastQuadrant = 0;
				}
			}

			return false;
		}

		/// <summary>
		/// Returns true when all four quadrants hold directions.
		/// </summary>
		private bool AllQuadrantsPopulated(List<Vector2D>[] quadrants)
		{
			return (quadrants[0].Count > 0 && quadrants[1].Count > 0 && quadrants[2].Count > 0 && quadrants[3].Count > 0);
		}
		#endregion
		#region Overrides and nested types

		/// <summary>
		/// Internal use only.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			return string.Format("Curve with degree = {0} and {1} control points",
				this.iit, ControlPointCount());
		}

		/// <summary>
		/// The delegate receives a parameter value together with an IntegrationContext that carries
		/// the source curve and an Index starting at 0.
		/// </summary>
		private delegate double Integrand(double value, IntegrationContext context);

		#region IntegrationContext
		private struct IntegrationContext
		{
			public int Index;
			public Curve SourceCurve;
			public IntegrationContext(Curve curve)
			{
				SourceCurve = curve;
				Index = 0;
			}
		}
		#endregion
		#endregion
	}
}
