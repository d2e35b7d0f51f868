/*
 * Splits, trims, joins and re-parameterizes a NURBS curve held as homogeneous control points
 * (ControlPoints2), a knot vector (iiu) and a degree (iit). SplitAt does most of the work. It
 * clones the curve, inserts the split parameter until its multiplicity equals the degree, and
 * copies control points and knots into a lower and an upper curve. TrimAt, TrimBy, SplitBy,
 * SubCurve and GetLengthFromParam all build on it. Length-to-parameter conversion runs a Newton
 * iteration from several starting guesses, then falls back to an arc-length re-parameterized copy.
 * Merge raises all pieces to one degree and joins them in order, and geometry setters set
 * RegenMode to RegenAndCompile to drop cached data.
 */
using System;
using System.Collections.Generic;
using devDept.Geometry;
using devDept.Graphics;
using System.Linq;

namespace devDept.Eyeshot.Entities
{
	/// <summary>
	/// Implements a multi-segment rational or non-rational Nurbs.
	/// </summary>
	public partial class Curve : NurbsBase, ICurve, IEntityData
	{
		/// <summary>
		/// Clamps newValue into [oldLow, oldHigh] and returns a bracket centred on it. Its
		/// half-width grows with the interval length and with the size of the interval's ends, and
		/// is capped at half the interval length. When oldLow is not below oldHigh it returns false
		/// with both outputs left at 0.
		/// </summary>
		static bool TryGetParamBracket(double oldLow, double oldHigh, double newValue, out double low, out double high)
		{
			low = 0d;
			high = 0d;
			if (oldLow < oldHigh)
			{
				if (newValue < oldLow)
					newValue = oldLow;
				else if (newValue > oldHigh)
					newValue = oldHigh;

				double quantity = (oldHigh - oldLow) * 8.0 * 1.490116119385e-08 + (Math.Abs(oldLow) + Math.Abs(oldHigh)) * 2.220446049250313e-16;
				// For a very short interval the computed half-width can reach the whole interval
				// length, so half the interval is used instead.
				if (quantity >= oldHigh - oldLow)
				{
					quantity = 0.5 * (oldHigh - oldLow);
				}
				double num = newValue - quantity;
				double num2 = newValue + quantity;
				low = num;
				high = num2;

				return true;
			}
			else
				return false;
		}

		/// <summary>
		/// Gets the domain of the curve.
		/// </summary>
		public Interval Domain { get { return new Interval(KnotVectorExtender.Left(iiu), KnotVectorExtender.Right(iiu)); } }

		/// <summary>
		/// Helpers for the knot and split code below; LastControlPointIndex is -1 for an empty
		/// control point array.
		/// </summary>
		internal int ControlPointCount() { return this.ControlPoints2.Length; }
		internal int LastControlPointIndex() { return this.ControlPoints2.Length - 1; }

		#region ICurveData members

		/// <summary>
		/// Gets the order of the curve. Order is equal to <I>Degree + 1</I>
		/// </summary>
		public int Order { get { return iit + 1; } }

		/// <summary>
		/// Gets or sets the degree of the curve.
		/// </summary>
		public int Degree
		{
			get { return iit; }
			// Only the degree value changes here; the control point and knot arrays are not
			// resized. Callers must keep the knot count equal to control points plus degree plus
			// one.
			set
			{
				iit = value;
				RegenMode = regenType.RegenAndCompile;
			}

		}

		/// <summary>
		/// Gets whether the curve is closed. This means the start point and the end point match.
		/// </summary>
		public bool IsClosed
		{
			get
			{
				// While geometricalAttributesDirty is set (the RegenMode setter sets it) the first
				// and last control points are compared directly, and First throws on an empty
				// array. Otherwise the stored IsTrimmed value is returned.
				if (geometricalAttributesDirty) { return this.ControlPoints2.First() == this.ControlPoints2.Last(); }
				else { return IsTrimmed; }
			}
		}

		public bool IsRational { get { return IsClipped; } }

		/// <summary>
		/// Gets or sets the control points (in homogeneous coordinates) of the curve. Format is (X, Y, Z, W).
		/// </summary>
		public Point4D[] ControlPoints
		{
			get { return this.ControlPoints2; }
			set
			{
				// The caller's array is stored by reference, so later edits to that array change
				// the curve without going through this setter's regeneration flag.
				this.ControlPoints2 = value;
				RegenMode = regenType.RegenAndCompile;
			}
		}

		/// <summary>
		/// Gets or sets the knot vector of the curve. Length is equal to: Order + ControlPoints.Length.
		/// </summary>
		public double[] KnotVector
		{
			get { return iiu; }
			set
			{
				// Stored by reference like ControlPoints; Domain and every split read this same
				// array.
				iiu = value;
				RegenMode = regenType.RegenAndCompile;
			}
		}

		/// <summary>
		/// True only for exactly two control points whose Euclid values differ; any other count
		/// gives false.
		/// </summary>
		public bool IsLine
		{
			get
			{
				if (this.ControlPoints2.Length == 2)
				{
					if (this.ControlPoints2[0].Euclid != this.ControlPoints2[1].Euclid) { return true; }
				}
				return false;
			}
		}

		/// <summary>
		/// Same test as IsLine but compares the full Point4D values instead of their Euclid values.
		/// Any control point count other than two gives false.
		/// </summary>
		internal bool HasDistinctEndControlPoints()
		{
			if (this.ControlPoints2.Length == 2)
			{
				if (this.ControlPoints2[0] != this.ControlPoints2[1]) { return true; }
			}
			return false;
		}

		/// <summary>
		/// True when every control point's Euclid equals the first one, so a one-point curve counts
		/// as a point. Indexing element 0 throws on an empty array.
		/// </summary>
		public bool IsPoint
		{
			get
			{
				Point3D p0 = this.ControlPoints2[0].Euclid;
				for (int i = 1; i < this.ControlPoints2.Length; i++)
				{
					if (this.ControlPoints2[i].Euclid != p0) { return false; }
				}
				return true;
			}
		}

		public override regenType RegenMode
		{
			get
			{
				return base.RegenMode;
			}

			set
			{
				// RegenAndCompile means the geometry changed. The decomposed cache, the dirty flag
				// and the hair scale factor are reset before the base setter runs. The Degree,
				// ControlPoints and KnotVector setters and TrimAt all invalidate through this
				// path.
				if (value == regenType.RegenAndCompile)
				{
					decomposedCache = null;
					this.geometricalAttributesDirty = true;
					_hairScaleFactor = 0;
				}
				base.RegenMode = value;
			}
		}

		/// <summary>
		/// Evaluates at Domain.Low and keeps only the tangent vector; EndTangent does the same at
		/// Domain.High.
		/// </summary>
		public Vector3D StartTangent
		{
			get
			{
				Interval interval = Domain;
				Point3D tPoint;
				Vector3D tVector;
				EvaluateTangent(interval.Low, out tPoint, out tVector);
				return tVector;
			}
		}

		public Vector3D EndTangent
		{
			get
			{
				Interval interval = Domain;
				Point3D tPoint;
				Vector3D tVector;
				EvaluateTangent(interval.High, out tPoint, out tVector);
				return tVector;
			}
		}

		/// <summary>
		/// Projects limit onto the curve and trims at that parameter. A point that projects onto
		/// either end makes SplitAt refuse, so nothing is trimmed and false is returned.
		/// </summary>
		public bool TrimBy(Point3D limit, bool flipSide)
		{
			double uLow;
			ClosestPointTo(limit, out uLow);

			return TrimAt(uLow, flipSide);
		}

		/// <summary>
		/// Keeps one half of a SplitAt result by adopting its control points, knots and degree in
		/// place. flipSide true keeps the upper part (parameters above u) and false keeps the lower
		/// part. The pieces are fresh curves, so their arrays become this curve's own. If u is at
		/// or beyond an end, the curve is unchanged and false is returned.
		/// </summary>
		public bool TrimAt(double u, bool flipSide)
		{
			ICurve lower;
			ICurve upper;
			if (SplitAt(u, out lower, out upper))
			{
				if (flipSide)
				{
					ControlPoints2 = ((Curve)upper).ControlPoints2;
					iiu = ((Curve)upper).iiu;
					iit = ((Curve)upper).iit;
					RegenMode = regenType.RegenAndCompile;
					UpdateCachedFlags();
				}
				else
				{
					ControlPoints2 = ((Curve)lower).ControlPoints2;
					iiu = ((Curve)lower).iiu;
					iit = ((Curve)lower).iit;
					RegenMode = regenType.RegenAndCompile;
					UpdateCachedFlags();
				}
				return true;
			}
			return false;
		}

		public bool GetParamFromLength(double length, out double t)
		{
			double curveLength = Length();
			return GetParamFromLength(length, curveLength, out t);
		}

		/// <summary>
		/// Maps an arc length measured from the start to a parameter. Lengths equal to 0 or
		/// curveLength, within a tolerance scaled by curveLength, map straight to the domain ends.
		/// Lengths outside [0, curveLength] return false with t = Domain.Low. Otherwise Newton runs
		/// are tried from the middle, the quarter and the three-quarter parameter, then from
		/// Domain.Low plus the length.
		/// </summary>
		public bool GetParamFromLength(double length, double curveLength, out double t)
		{
			double low = Domain.Low;
			double high = Domain.High;
			double delta = Domain.Length;

			if ((Utility.AreEqual(length, 0d, curveLength)))
			{
				t = low;
				return true;
			}

			if ((Utility.AreEqual(length, curveLength, curveLength)))
			{
				t = high;
				return true;
			}

			if (length < 0 || length > curveLength)
			{
				t = low;
				return false;
			}

			t = low + delta / 2;
			if (SolveParamForLength(length, curveLength, ref t))
				return true;

			t = low + delta / 4;
			if (SolveParamForLength(length, curveLength, ref t))
				return true;

			t = low + (delta * 3) / 4;
			if (SolveParamForLength(length, curveLength, ref t))
				return true;

			// This guess treats the length as a parameter offset, which is close when the
			// parameterization is near arc length. It is skipped if it reaches the domain end.
			double estimate = low + length;
			if (estimate < high && SolveParamForLength(length, curveLength, ref estimate))
			{
				t = estimate;
				return true;
			}

			// Last resort: on the merged copy each segment's parameter span equals its length, so
			// the parameter found there is turned into a point and projected back onto this curve
			// to get t.
			Curve simplified = MergeDecomposedSegments();
			double tSimplified;
			if (simplified.TryGetParamFromLength(length, out tSimplified))
			{
				Point3D tempP = simplified.PointAt(tSimplified);
				ClosestPointTo(tempP, out t);
				return true;
			}

			return false;
		}

		/// <summary>
		/// Batch form of GetParamFromLength that computes Length and the domain only once. An
		/// out-of-range length writes Domain.Low without clearing result, so false means at least
		/// one entry failed every solver attempt.
		/// </summary>
		public bool GetParamsFromLength(double[] lengths, out double[] ts)
		{
			ts = new double[lengths.Length];

			int i;
			double length;
			double curveLength;
			double low;
			double high;
			double delta;
			bool result = true;

			curveLength = Length();
			low = Domain.Low;
			high = Domain.High;
			delta = Domain.Length;

			for (i = 0; i < lengths.Length; i++)
			{
				length = lengths[i];

				if ((Utility.AreEqual(length, 0d, curveLength)))
				{
					ts[i] = low;
					continue;
				}

				if ((Utility.AreEqual(length, curveLength, curveLength)))
				{
					ts[i] = high;
					continue;
				}

				if (length < 0 || length > curveLength)
				{
					ts[i] = low;
					continue;
				}

				if (i != 0)
				{
					// In most cases lengths will have increasing value so start from the last T found
					ts[i] = ts[i - 1];

					if (SolveParamForLength(length, curveLength, ref ts[i]))
						continue;
				}

				ts[i] = low + delta / 2;
				if (SolveParamForLength(length, curveLength, ref ts[i]))
					continue;

				ts[i] = low + delta / 4;
				if (SolveParamForLength(length, curveLength, ref ts[i]))
					continue;

				ts[i] = low + (delta * 3) / 4;
				if (SolveParamForLength(length, curveLength, ref ts[i]))
					continue;

				double estimate = low + length;
				if (estimate < high && SolveParamForLength(length, curveLength, ref estimate))
				{
					ts[i] = estimate;
					continue;
				}

				Curve simplified = MergeDecomposedSegments();
				double tSimplified;
				if (simplified.TryGetParamFromLength(length, out tSimplified))
				{
					Point3D tempP = simplified.PointAt(tSimplified);
					ClosestPointTo(tempP, out ts[i]);
					continue;
				}

				// ts[i] keeps whatever value the Newton run from the three-quarter guess reached,
				// because the later attempts write ts[i] only on success.
				result = false;
			}

			return result;
		}

		/// <summary>
		/// Ends are matched with a tolerance scaled by the domain length and answered without
		/// splitting. Parameters outside the domain give false with length 0. Inside the domain the
		/// answer is the length of SplitAt's lower piece, so every call performs a full split.
		/// </summary>
		public bool GetLengthFromParam(double t, out double length)
		{
			if (Utility.AreEqual(t, Domain.Low, Domain.Length))
			{
				length = 0;
				return true;
			}

			if (Utility.AreEqual(t, Domain.High, Domain.Length))
			{
				length = Length();
				return true;
			}

			if (t < Domain.Low || t > Domain.High)
			{
				length = 0;
				return false;
			}

			ICurve lower;
			ICurve upper;

			if (SplitAt(t, out lower, out upper))
			{
				length = lower.Length();
				return true;
			}
			else
			{
				length = 0;
				return false;
			}
		}
		#endregion

		/***************************************************************************
		  Newton-Raphson to find the parameter at length.
		***************************************************************************/
		bool SolveParamForLength(double a, double b, ref double c)
		{
			// Newton iteration on f(c) = length(Domain.Low..c) - a, using the length of the
			// derivative from Evaluate(c, 1)[1] as the slope. Here a is the target length, b the
			// full curve length, and c both the start guess and the result. The loop ends on a
			// small enough error, on a step that leaves c unchanged, or after 11 passes. A final
			// SubCurve measurement then confirms the result with a tolerance scaled by b.
			double low;
			double high;

			low = Domain.Low;
			high = Domain.High;

			int count = 0;

			do
			{
				Vector3D dt = Evaluate(c, 1)[1];

				double length2split = 0;

				// At c equal to Domain.Low the measured length stays 0 and no empty SubCurve is
				// requested.
				if ((!Utility.AreEqual(low, c, Domain.Length)))
				{
					ICurve testForLength;
					if (!SubCurve(low, c, out testForLength))
						return false;

					if (testForLength != null)
						length2split = testForLength.Length();
				}

				double delta2 = length2split - a;

				if (Utility.AreEqual(0d, delta2, 1d))
					return true;

				double tan = dt.Length;

				// Dividing the length error by the speed turns it into a parameter correction. For
				// example, 2 units too long at speed 4 moves c back by 0.5. A zero speed yields an
				// infinite or NaN step.
				double t2 = c - delta2 / tan;

				// When IsTrimmed is set, a step past one end re-enters from the other end by the
				// overshoot; with domain [0,1], t2 = -0.2 becomes 0.8. Otherwise t2 is clamped to
				// the domain.
				if (IsTrimmed)
				{
					if (t2 < low)
					{
						//shift t2 into range
						t2 = high - (low - t2);
					}
					else if (t2 > high)
					{
						t2 = low + (t2 - high);
					}
				}
				else if (t2 < low)
				{
					t2 = low;
				}
				else if (t2 > high)
				{
					t2 = high;
				}

				// An unchanged parameter, for example one held at a clamped end, means further
				// passes cannot move.
				if ((c == t2))
				{
					break;
				}
				else
				{
					c = t2;
				}

				count++;
			} while (count <= 10);

			// A NaN produced by a zero speed is replaced by 0 before the final length check.
			if (double.IsNaN(c))
			{
				c = 0;
			}

			ICurve testLength;
			if (SubCurve(low, c, out testLength))
			{
				if (Utility.AreEqual(testLength.Length() - a, 0, b * 1000d))	// *1000d to lighten the tolerance
					return true;
			}

			return false;
		}

		/// <summary>
		/// Builds a copy parameterized close to arc length. Each piece from Decompose has its knots
		/// shifted to start at 0 and then scaled so its domain ends at its own length; a piece with
		/// domain [2,3] and length 5 becomes [0,5]. Domain.High is read after the in-place Offset,
		/// so it is the piece's span. Merge then chains the pieces end to end.
		/// </summary>
		Curve MergeDecomposedSegments()
		{
			Curve[] decomposed = Decompose();

			for (int i = 0; i < decomposed.Length; i++)
			{
				Curve decomposedCurve = decomposed[i];
				double curveLength = decomposedCurve.Length();
				//Realign KnotVector to 0.0-curvelength
				KnotVectorExtender.Offset(decomposedCurve.KnotVector, -decomposedCurve.Domain.Low);
				KnotVectorExtender.Scale(decomposedCurve.KnotVector, curveLength / decomposedCurve.Domain.High);
			}

			return Merge(decomposed);
		}

		/***************************************************************************
		  Converts a length parameter to a knot parameter
		  using the Newton-Raphson method.
		  ************************************************************************ */
		internal bool TryGetParamFromLength(double length, out double t)
		{
			// Runs the same Newton retries as GetParamFromLength, without the end and range
			// checks, and tries the length-as-parameter guess first. It is called on the copy from
			// MergeDecomposedSegments, where that guess lands near the answer.
			double curveLength = Length();

			double low = Domain.Low;
			double high = Domain.High;
			double deltaT = Domain.Length;

			t = low + length;
			if (t < high && SolveParamForLength(length, curveLength, ref t))
				return true;

			t = low + deltaT / 2;
			if (SolveParamForLength(length, curveLength, ref t))
				return true;

			t = low + deltaT / 4;
			if (SolveParamForLength(length, curveLength, ref t))
				return true;

			t = low + (deltaT * 3) / 4;
			if (SolveParamForLength(length, curveLength, ref t))
				return true;

			return false;
		}

		/// <summary>
		/// TrimBy a plane perpendicular (i.e. with Normal Parallel) to plane defined
		/// </summary>
		/// <param name="pln">A constructive plane defining the trimming.</param>
		/// <param name="tol">Euclidean distance of control points from trimming plane.</param>
		/// <param name="flipSide">Which side of trimming operation to keep.</param>
		/// <returns>Flag indicating if an intersection exists.</returns>		
		///<remarks>
		/// Only one flipSide flag is given because the Plane is infinite.
		/// See <see cref="IntersectWith(Plane,double)">IntersectWith</see>.
		///</remarks>
		public bool TrimBy(Plane pln, double tol, bool flipSide)
		{
			// Builds a surface from the plane and the control bounding box, intersects with ten
			// times tol, and trims only at the first intersection found. Any other intersections
			// are not used.
			Point3D[] closestPoints;

			Point3D min;
			Point3D max;
			ControlBoundingBox(out min, out max);
			Surface extrem = Surface.iqk(pln, min, max);

			double tolIntersect = tol * 10d;

			CurveSurfaceIntersector cpi = new CurveSurfaceIntersector();
			closestPoints = cpi.FindIntersectionsOnPlane(this, extrem, pln, tolIntersect, new Size3D(min, max).Diagonal);

			if (closestPoints.Length != 0)
			{
				// Each returned point is cast to InterPoint to read its curve parameter u.
				InterPoint back = (InterPoint)closestPoints[0];
				TrimAt(back.u, flipSide);

				return true;
			}

			return false;
		}

		/// <summary>
		/// Intersects perpendicularly (i.e. with Normal Parallel) with plane defined.
		/// </summary>
		/// <param name="pln">A constructive plane defining the trimming.</param>
		/// <param name="tol">Euclidean distance of control points from trimming plane.</param>
		/// <returns>Array of Point3D intersections.</returns>
		public Point3D[] IntersectWith(Plane pln, double tol)
		{
			// Uses the same plane surface, widened tolerance and bounding-box diagonal as
			// TrimBy(Plane, ...) but returns every intersection.
			Point3D min;
			Point3D max;
			ControlBoundingBox(out min, out max);
			Surface extrem = Surface.iqk(pln, min, max);

			double tolIntersect = tol * 10d;
			CurveSurfaceIntersector cpi = new CurveSurfaceIntersector();

			return cpi.FindIntersectionsOnPlane(this, extrem, pln, tolIntersect, new Size3D(min, max).Diagonal);
		}

		/// <summary>
		/// Splits curve by point. Finds closest point on curve and split at corresponding parameter.
		/// </summary>
		/// <param name="pt">Splitting point.</param>
		/// <param name="lower">Lower piece.</param>
		/// <param name="upper">Upper piece.</param>
		/// <returns>Flag indicating if the curve has been successfully split in two parts.</returns>
		public bool SplitBy(Point3D pt, out ICurve lower, out ICurve upper)
		{
			// On failure both outputs are set to null here, the same as SplitAt's own failure
			// result.
			double u;
			ClosestPointTo(pt, out u);
			if (SplitAt(u, out lower, out upper))
			{
				return true;
			}
			else
			{
				lower = null;
				upper = null;
				return false;
			}
		}

		public bool SplitBy(IList<Point3D> points, out ICurve[] segments)
		{
			return UtilityEx.SplitCurveAtPoints(this, points, out segments);
		}

		#region Public Fields

		public int EdgeIndex
		{
			get { return _edgeIndex; }
			set { _edgeIndex = value; }
		}

		/// <summary>
		/// Gets or sets whether the curve was generated with a boolean intersection operation.
		/// </summary>
		public bool FromBooleanIntersection
		{
			get { return _fromBooleanIntersection; }
			set { _fromBooleanIntersection = value; }
		}

		#endregion Public Fields

		#region Private Methods

		/// <summary>
		/// Scans interior knots (indices 1 to length-3) while counting the current run of equal
		/// values. Once a run exceeds the degree, a removal is requested at i+1 and i steps back so
		/// the same place is checked again. With degree 2 and interior knots 0.5, 0.5, 0.5, the
		/// count reaches 3 at the second pair and triggers a removal.
		/// </summary>
		private void RemoveExcessKnots()
		{
			int knotConsecutivelyHappenning = 0;

			for (int i = 0; (i < iiu.Length - 1); i++)
			{
				if (i > 0 && i < iiu.Length - 2)
				{
					if (iiu[i] != iiu[i + 1])
					{
						knotConsecutivelyHappenning = 1;
					}
					else
					{
						knotConsecutivelyHappenning++;
					}

					if (knotConsecutivelyHappenning > iit)
					{
						this.RemoveKnot(i + 1, knotConsecutivelyHappenning, 1);
						knotConsecutivelyHappenning--;
						i--;
					}
				}
			}
		}

		/// <summary>
		/// Drops leading and trailing knot copies beyond degree+1; with degree 2 and the first
		/// value reported 4 times, one leading knot goes. Control points are cut by the same count
		/// only when their number equals knots minus degree minus one. Otherwise only the knots
		/// change.
		/// </summary>
		private void TrimExcessEndKnots()
		{
			int n = iiu.Length;
			int clMult;

			#region cu
			int multOfFirstValue = KnotVectorExtender.Multiplicity(iiu, 0);

			if (multOfFirstValue > iit + 1)
			{
				int difference = multOfFirstValue - iit - 1;

				double[] cu = new double[n - difference];

				for (int j = 0; j < cu.Length; j++)
				{
					cu[j] = iiu[j + difference];
				}

				if (ControlPoints2.Length == n - iit - 1)
				{
					Point4D[] cp = new Point4D[ControlPoints2.Length - difference];
					for (int j = 0; j < cp.Length; j++)
					{
						cp[j] = ControlPoints2[j + difference];
					}

					ControlPoints2 = cp;
				}

				iiu = cu;
			}
			#endregion cu

			// Read again because the leading trim may have shortened iiu.
			n = iiu.Length;

			#region cl
			int multOfLastValue = KnotVectorExtender.Multiplicity(iiu, n - 1);

			if (multOfLastValue > iit + 1)
			{
				clMult = multOfLastValue - iit - 1;

				double[] cl = new double[n - clMult];

				for (int j = 0; j < n - clMult; j++)
				{
					cl[j] = iiu[j];
				}

				if (ControlPoints2.Length == n - iit - 1)
				{
					Point4D[] cp = new Point4D[ControlPoints2.Length - clMult];

					for (int j = 0; j < ControlPoints2.Length - clMult; j++)
					{
						cp[j] = ControlPoints2[j];
					}

					ControlPoints2 = cp;
				}

				iiu = cl;
			}
			#endregion cl
		}

		/// <summary>
		/// Looks for the first group of knots closer together than the minimum acceptable distance
		/// for this degree, removes it, and returns. At most one group is handled per call, and the
		/// loop condition is reached only when nothing was found.
		/// </summary>
		private void RemoveSimilarKnots()
		{
			double mika = KnotVectorExtender.MinAcceptableKnotDistance(iiu, iit);
			int currentLength;
			do
			{
				currentLength = iiu.Length;
				int counter;
				double[] aaa;
				int point;

				if (KnotVectorExtender.GetFirstSimilarKnotIndex(iiu, iit, mika, out point, out counter))
				{
					// iiu is replaced by a copy first, so any in-place change by RemoveKnot
					// affects only this curve's own array.
					aaa = (double[])iiu.Clone();
					iiu = aaa;

					Point4D[] Qw = new Point4D[ControlPointCount()];
					CopyClonedPoints(ControlPoints2, ref Qw);

					RemoveKnot(point, counter, counter);
					return;
				}
			} while (currentLength != iiu.Length);
		}

		/// <summary>
		/// Walks the control polygon building a list that skips repeated consecutive points. At the
		/// end of a run of coincident points, the run is kept if the legs on either side bend, and
		/// reduced to the next distinct point if they are collinear or there is no earlier leg.
		/// Only the list's size is used. When it differs from the control point count, the curve is
		/// rebuilt from Decompose pieces longer than 1e-12, merged without cleanup, and adopted
		/// only if that gives fewer control points.
		/// </summary>
		private void CollapseDegenerateSegments()
		{
			int pt;
			Point4D currPnt, lastOccurrence;
			int j;
			bool found;

			List<Point4D> points = new List<Point4D>();

			points.Add(ControlPoints2[0]);

			lastOccurrence = null;

			for (pt = 0; pt < LastControlPointIndex(); pt++)
			{
				currPnt = ControlPoints2[pt];
				Point4D p2 = ControlPoints2[pt + 1];

				if (Point4D.Distance(currPnt, p2) != 0)
				{
					points.Add(p2);
					lastOccurrence = currPnt;
				}
				else if (pt < LastControlPointIndex() - 1)
				{
					for (j = pt + 2, found = false; (j != LastControlPointIndex() + 1 && !found); j++)
					{
						Point4D nextPoint = ControlPoints2[j];

						if (Point4D.Distance(currPnt, nextPoint) != 0)
						{
							Line l1 = null;
							if (lastOccurrence != null)
							{
								l1 = new Line(lastOccurrence.Euclid, currPnt);
							}
							Line l2 = new Line(currPnt, nextPoint.Euclid);

							if (lastOccurrence != null && !Line.AreCollinear(l1, l2))
							{
								for (int i = pt + 1; i <= j; i++)
								{
									points.Add(ControlPoints2[i]);
								}
								lastOccurrence = currPnt;
							}
							else
							{
								points.Add(nextPoint);
								lastOccurrence = currPnt;
							}

							found = true;
						}
					}
					// j was advanced once past the distinct point, so pt = j - 2 plus the loop's
					// increment resumes at that distinct point. If none was found, the loop ends.
					pt = j - 2;
				}
			}

			if (points.Count != ControlPointCount())
			{
				List<ICurve> validatedCurves = new List<ICurve>();
				foreach (Curve nc in Decompose())
				{
					if (nc.Length() > 1e-12)
						validatedCurves.Add(nc);
				}

				if (validatedCurves.Count > 0)
				{
					Curve temp = Merge(validatedCurves, false);
					if (temp.ControlPoints2.Length < ControlPoints2.Length)
					{
						iit = temp.iit;
						iiu = temp.iiu;
						ControlPoints2 = temp.ControlPoints2;
					}
				}
			}
		}

		/// <summary>
		/// Deep-copies each element into dest, which must be at least as long as src.
		/// </summary>
		private static void CopyClonedPoints(Point4D[] src, ref Point4D[] dest)
		{
			int n = src.GetLength(0);
			for (int i = 0; i < n; i++)
				dest[i] = (Point4D)src[i].Clone();
		}

		#endregion Private Methods

		#region Polymorphic UnaryFunc

		public override object Clone()
		{
			return new Curve(this);
		}

		#endregion Polymorphic UnaryFunc

		#region Dispose fn
		/// <summary>
		/// Clean-up code.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			drawCurvature.Dispose();
		}
		#endregion Dispose fn

		/// <summary>
		/// Discards the old content: allocates n null control points and n + degree + 1 zero knots,
		/// the sizes the other methods assume. For example, n = 4 and degree 3 give 8 knots.
		/// </summary>
		public void Resize(int n, int deg)
		{
			iit = deg;

			ControlPoints2 = new Point4D[n];

			iiu = new double[n + iit + 1];
		}

		/// <summary>
		/// Same sizes as Resize, but existing leading entries are kept and the ends are truncated
		/// or padded; SplitAt cuts its lower piece this way.
		/// </summary>
		public void ResizeKeep(int n, int deg)
		{
			iit = deg;

			Array.Resize(ref this.ControlPoints2, n);

			Array.Resize(ref this.iiu, n + iit + 1);
		}

		/// <summary>
		/// Walks iv and iiu together, assuming both ascending, and collects the iv values with no
		/// matching knot within 1e-12. With iiu {0,0,1,1} and iv {0,0,0.5,1,1} it collects only
		/// 0.5. The walk stops when either array runs out, and nothing is refined if nothing was
		/// collected.
		/// </summary>
		internal void InsertMissingKnots(double[] iv)
		{
			int i, j;
			double[] ivSimplified = new double[iv.Length];

			int ivSimplifiedCounter;
			bool endOfArray = false;

			i = 0;
			j = 0;
			ivSimplifiedCounter = 0;
			while (!endOfArray)
			{
				if (Math.Abs(iv[i] - iiu[j]) < 1e-12)
				{
					++i;
					++j;
				}
				else
				{
					ivSimplified[ivSimplifiedCounter++] = iv[i];
					++i;
				}
				endOfArray = j >= iiu.Length || i >= iv.Length;
			}

			Array.Resize(ref ivSimplified, ivSimplifiedCounter);

			if (ivSimplified.Length != 0)
			{
				this.RefineKnotVector(ivSimplified);
			}
		}

		/// <summary>
		/// Merges two curves of any type. In case they are not nurbs their nurbsForm will be taken.
		/// </summary>
		public static Curve Merge(ICurve cl, ICurve cu)
		{
			return Merge(new ICurve[] { cl, cu });
		}

		/// <summary>
		/// Joins two curves of the same degree that meet end to start. The joint control point is
		/// kept once: cl's last is dropped and cu's first is kept. If cu's domain does not begin at
		/// cl's end, cu's knots are shifted in place by cl's end value. The knots are all of cl's
		/// but its last, then cu's from index degree+1. With degree 1, {0,0,1,1} and shifted
		/// {1,1,2,2} give {0,0,1,2,2}.
		/// </summary>
		static Curve JoinCurves(Curve cl, Curve cu, bool cleanUp)
		{
			if (!Utility.AreEqual(cl.Domain.High, cu.Domain.Low, cl.Domain.Length))
			{
				for (int i = 0; (i < cu.iiu.Length); i++)
				{
					cu.iiu[i] += cl.Domain.High;
				}
			}

			Curve c = new Curve();

			c.Resize(cl.ControlPointCount() - 1 + cu.ControlPointCount(), cl.iit);
			for (int i = 0; i < cl.ControlPointCount() - 1; i++)
			{
				c.ControlPoints2[i] = cl.ControlPoints2[i];
			}

			for (int i = cl.ControlPointCount() - 1; i < c.ControlPointCount(); i++)
			{
				c.ControlPoints2[i] = cu.ControlPoints2[i - cl.ControlPointCount() + 1];
			}

			for (int i = 0; i < cl.iiu.Length - 1; i++)
			{
				c.iiu[i] = cl.iiu[i];
			}

			for (int i = cl.iiu.Length - 1; i < c.iiu.Length; i++)
			{
				c.iiu[i] = cu.iiu[i - cl.iiu.Length + c.iit + 2];
			}

			// Cleanup removes knots with a tolerance of 0.1% of the control bounding box diagonal.
			if (cleanUp)
			{
				Size3D size = c.ControlBoundingBox();
				c.RemoveKnots(size.Diagonal * 0.001);
			}

			c.UpdateCachedFlags();

			return c;
		}

		/// <summary>
		/// Merges all the curves in an array of any type. In case they are not nurbs their nurbsForm will be taken.
		/// The function cleans the curve knots after the merging.
		///	<seealso cref="Merge(ICurve,ICurve)">Merge</seealso>
		/// </summary>
		public static Curve Merge(IList<ICurve> curves)
		{
			// Knot cleanup is on for this overload.
			return Merge(curves, true);
		}

		/// <summary>
		/// Merges all the curves in an array of any type. In case they are not nurbs their nurbsForm will be taken.
		///	<seealso cref="Merge(ICurve,ICurve)">Merge</seealso>
		/// </summary>
		public static Curve Merge(IList<ICurve> curves, bool clean)
		{

			// Pieces shorter than 1e-12 are skipped. Curve inputs are cloned and other inputs
			// converted with GetNurbsForm, and each knot vector is shifted to start at 0. Order
			// matters: each piece must start where the previous one ends, because JoinCurves keeps
			// the joint control point once. If every input is skipped, cu[0] throws on the empty
			// list.
			List<Curve> cu = new List<Curve>(curves.Count);

			int maxDegree = 0;

			for (int i = 0; i < curves.Count; i++)
			{
				if (curves[i].Length() < 1e-12)
					continue;

				Curve nurbsCurve = curves[i] is Curve ? (Curve)((Entity)curves[i]).Clone() : curves[i].GetNurbsForm();
				double[] newKv = nurbsCurve.iiu;
				KnotVectorExtender.Offset(newKv, -nurbsCurve.Domain.Low);
				cu.Add(nurbsCurve);
				if (maxDegree < nurbsCurve.iit)
					maxDegree = nurbsCurve.iit;
			}

			//Make all of them the same degree
			foreach (Curve nc in cu)
			{
				// JoinCurves takes cl's degree and copies control points by index, so every piece
				// is first raised to the highest degree found.
				if (nc.iit < maxDegree)
				{
					nc.DegreeElevate(maxDegree - nc.iit);
				}
			}

			Curve result = cu[0];
			for (int i = 1; i < cu.Count; ++i)
			{
				Curve nc = cu[i];
				// If only one piece remains, it is returned without cleanup or UpdateCachedFlags.
				result = JoinCurves(result, nc, clean);
			}

			return result;
		}

		/// <summary>
		/// Splits the curve into two curves at the specified parameter.
		/// </summary>
		/// <param name="u">Parameter at which to split the curve.</param>
		/// <param name="lower">Lower piece.</param>
		/// <param name="upper">Upper piece.</param>
		/// <returns>Flag indicating if the curve has been successfully split in two parts.</returns>
		public bool SplitAt(double u, out ICurve lower, out ICurve upper)
		{
			#region precondition
			// Parameters at or beyond either end, or within a domain-scaled tolerance of it, give
			// no split: both outputs are null and false is returned.
			if (u <= Domain.Low)
			{
				lower = null;
				upper = null;
				return false;
			}

			if (Utility.AreEqual(u, Domain.Low, Domain.Length))
			{
				lower = null;
				upper = null;
				return false;
			}

			if (u >= Domain.High)
			{
				lower = null;
				upper = null;
				return false;
			}

			if (Utility.AreEqual(u, Domain.High, Domain.Length))
			{
				lower = null;
				upper = null;
				return false;
			}
			#endregion precondition

			int i, j;

			#region refine knotvector
			int rightSpan;// Knot Span Containing u = Right domain = Left knotVector
			// u is passed by ref, so FindSpanMult may snap it to a nearby knot using the minimum
			// acceptable knot distance. It also reports the span and how many times u already
			// occurs.
			double originalMika = KnotVectorExtender.MinAcceptableKnotDistance(iiu, iit);
			int multOfKVu;

			KnotVectorExtender.FindSpanMult(iiu, ref u, iit, originalMika, out rightSpan, out multOfKVu);

			if (iit - multOfKVu == -1)
			{
				lower = null;
				upper = null;
				return false;	// parameter lies on point
			}

			// Inserting u until its multiplicity equals the degree makes the curve pass through a
			// control point at u. With degree 3, a new u is inserted 3 times, and a u already
			// present twice is inserted once.
			double[] iv = new double[iit - multOfKVu];

			//	Fill the knot insertion vector up
			for (i = 0; i < iv.Length; i++)
			{
				iv[i] = u;
			}

			// Refinement happens on a clone so this curve is unchanged; the clone later becomes
			// the lower piece.
			Curve clonedCurve = (Curve)Clone();

			if (iv.Length != 0)
			{
				clonedCurve.RefineKnotVector(iv);
			}
			#endregion refine knotvector

			#region sub-curves from c
			// rightSpan - degree is the index of the control point at u, which both pieces share.
			// With degree 1, knots {0,0,1,1} and u = 0.5, one insertion gives {0,0,0.5,1,1} and
			// three points. With span 2, the lower piece keeps points 0–1 and knots {0,0,0.5,0.5},
			// and the upper keeps points 1–2 and {0.5,0.5,1,1}.
			KnotVectorExtender.FindSpanMult(clonedCurve.iiu, u, iit, out rightSpan, out multOfKVu);

			rightSpan = rightSpan - iit;

			Curve subCurve = new Curve();
			subCurve.Resize(clonedCurve.ControlPoints2.Length - rightSpan, iit);
			for (i = clonedCurve.ControlPointCount() - 1, j = subCurve.ControlPointCount() - 1; j >= 0; --j, --i)
			{
				subCurve.ControlPoints2[j] = (Point4D)clonedCurve.ControlPoints2[i].Clone();
			}
			for (i = clonedCurve.iiu.Length - 1, j = subCurve.iiu.Length - 1; j >= 0; --j, --i)
			{
				subCurve.iiu[j] = clonedCurve.iiu[i];
			}
			// The copied tail starts one knot early, so the first knot is set to repeat the second
			// and the upper piece starts clamped at u.
			subCurve.iiu[0] = subCurve.iiu[1];
			#endregion sub-curves from c

			#region sub-curves from this this
			clonedCurve.ResizeKeep(rightSpan + 1, iit);
			// After truncation the last knot still holds its old value; setting it equal to its
			// neighbour clamps the lower piece's end at u.
			clonedCurve.iiu[rightSpan + iit + 1] = clonedCurve.iiu[rightSpan + iit];
			#endregion sub-curves from this this

			// Both pieces were filled by direct array writes that bypass the setters, so their
			// flags are recomputed here.
			clonedCurve.UpdateCachedFlags();
			subCurve.UpdateCachedFlags();

			lower = clonedCurve;
			upper = subCurve;
			return true;
		}

		/// <summary>
		/// Cleans the Upper Part of the Knot Vector ... 
		/// Removes all the Knots Between (Order...Multiplicity of Knot Span)
		/// Adjusts Control Points...
		/// </summary>
		private void TrimToStartDomain()
		{
			// Drops the control points and knots below the knot at index degree, keeping the tail
			// the same way SplitAt builds its upper piece. ExtractEndSpans inserts that knot
			// before calling here.
			Curve clonedCurve;

			double valueOfFirstKnot = iiu[iit];

			int multOfValueOfFirstKnot;
			int rightSpan;

			KnotVectorExtender.FindSpanMult(iiu, valueOfFirstKnot, iit, out rightSpan, out multOfValueOfFirstKnot);
			rightSpan = rightSpan - iit;

			clonedCurve = new Curve();
			clonedCurve.Resize(this.ControlPointCount() - rightSpan, iit);

			int i = this.ControlPointCount() - 1;
			int j = clonedCurve.ControlPointCount() - 1;

			while (j >= 0)
			{
				clonedCurve.ControlPoints2[j] = (Point4D)this.ControlPoints2[i].Clone();
				--j; --i;
			}

			i = this.iiu.Length - 1;
			j = clonedCurve.iiu.Length - 1;
			while (j >= 0)
			{
				clonedCurve.iiu[j] = iiu[i];
				--j; --i;
			}
			clonedCurve.iiu[0] = clonedCurve.iiu[1];

			this.iiu = clonedCurve.iiu;
			this.ControlPoints2 = clonedCurve.ControlPoints2;
		}

		private void TrimToEndDomain()
		{
			// The knot at index equal to the control point count marks the end of the domain;
			// everything after it is cut the same way as SplitAt's lower piece.
			double valueOflastKnot = this.iiu[this.ControlPointCount()];

			int rightSpan, multOfValueOfLastKnot;

			KnotVectorExtender.FindSpanMult(iiu, valueOflastKnot, iit, out rightSpan, out multOfValueOfLastKnot);

			Curve clonedCurve = (Curve)this.Clone();

			rightSpan = rightSpan - iit;

			clonedCurve.ResizeKeep(rightSpan + 1, iit);

			clonedCurve.iiu[rightSpan + iit + 1] = clonedCurve.iiu[rightSpan + iit];
			this.iiu = clonedCurve.iiu;
			this.ControlPoints2 = clonedCurve.ControlPoints2;
		}

		#region ICurveData members

		/// <summary>
		/// Returns the curve spanned within a certain interval
		/// </summary>
		public virtual bool SubCurve(double uStart, double uEnd, out ICurve sub)
		{
			// Circle.icw receives closedness, the domain and both parameters by ref and may change
			// the parameters; a false result means no sub-curve. Then up to two SplitAt calls
			// follow. The first drops everything below uStart unless it is within exact tolerance
			// of Domain.Low, and the second cuts the remainder at uEnd. When no cut is needed, sub
			// is this curve itself rather than a copy.
			sub = null;

			if (!Circle.icw(IsClosed, Domain.Low, Domain.High, Domain.Length, ref uStart, ref uEnd))
				return false;

			ICurve tempStart;
			ICurve tempEnd;
			if (uStart > Domain.Low)
			{
				if (!UtilityEx.IsWithinExactTolerance(uStart, Domain.Low, Domain.Length))
				{
					if (!SplitAt(uStart, out tempStart, out tempEnd))
					{
						return false;
					}
				}
				else
				{
					tempEnd = this;
				}
			}
			else
			{
				tempEnd = this;
			}

			if (uEnd < Domain.High)
			{
				if (!UtilityEx.IsWithinExactTolerance(uEnd, Domain.High, Domain.Length))
				{
					ICurve temp2Lower;
					ICurve temp2Upper;
					if (!((Curve)tempEnd).SplitAt(uEnd, out temp2Lower, out temp2Upper))
					{
						return false;
					}
					sub = temp2Lower;
				}
				else
				{
					sub = tempEnd;
				}
			}
			else
			{
				sub = tempEnd;
			}

			return true;
		}

		/// <summary>
		/// Both points are projected onto the curve, and the resulting parameters are passed to
		/// SubCurve in that order.
		/// </summary>
		public virtual bool SubCurve(Point3D startPt, Point3D endPt, out ICurve sub)
		{
			sub = null;

			double uS;
			ClosestPointTo(startPt, out uS);

			double uE;
			ClosestPointTo(endPt, out uE);

			ICurve tempSub;
			if (SubCurve(uS, uE, out tempSub))
			{
				sub = tempSub;
				return true;
			}
			return false;
		}

		/// <summary>
		/// A single NURBS is returned as its own only piece.
		/// </summary>
		public ICurve[] GetIndividualCurves()
		{
			return new ICurve[] { this };
		}

		/// <summary>
		/// Scans a working clone for distinct knot values whose multiplicity equals the degree,
		/// where the curve may have a corner. When HasTangentDiscontinuity reports a direction
		/// change, or a speed jump if speedChange is set, the curve is split there. The lower piece
		/// is output and scanning restarts on the upper piece. Pieces become TrimCurve objects when
		/// this is one, and with no split the result holds this curve itself.
		/// </summary>
		public ICurve[] SplitAtDiscontinuities(bool speedChange)
		{
			Curve rc = (Curve)Clone();
			Curve rcu = null;
			List<ICurve> outCurves = new List<ICurve>();
			int i = 1;
			for (; i < rc.iiu.Length; ++i)
			{
				if (rc.iiu[i - 1] != rc.iiu[i])
				{
					int val, mult;
					KnotVectorExtender.FindSpanMult(rc.iiu, rc.iiu[i], rc.iit, out val, out mult);
					if (mult == rc.iit)
					{
						if (HasTangentDiscontinuity(val, rc, speedChange, 1.1))
						{
							Curve rcl;
							rc.SplitAtKnotIndex(val, out rcl, out rcu);
							rcl.UpdateCachedFlags();

							rcu.UpdateCachedFlags();

							if (this is TrimCurve)
							{
								outCurves.Add(rcl.GetTrimCurve());
							}
							else
							{
								outCurves.Add(rcl);
							}

							rc = rcu;
							// Set to 0 so the loop increment restarts the scan at index 1 of the
							// new, shorter knot vector.
							i = 0;
						}
					}
				}
			}

			if (rcu != null)
			{
				rcu.UpdateCachedFlags();

				if (this is TrimCurve)
				{
					outCurves.Add(rcu.GetTrimCurve());
				}
				else
				{
					outCurves.Add(rcu);
				}
				return outCurves.ToArray();
			}
			else
				if (outCurves.Count > 0)
				return outCurves.ToArray();
			return new ICurve[] { this };
		}

		/// <summary>
		/// Compares the derivative just left of knot val (offset inward by 1e-9 of the left
		/// interval) with the derivative at the knot on the right. A direction change counts when
		/// the dot product of the unit vectors differs from 1 by more than 0.001. With checkSpeed,
		/// a larger-to-smaller speed ratio above tollerance also counts; speeds 2 and 2.5 give
		/// 1.25, which exceeds 1.1.
		/// </summary>
		static bool HasTangentDiscontinuity(int val, Curve crv, bool checkSpeed, double tollerance)
		{
			Interval interval1 = new Interval(crv.iiu[val - crv.iit], crv.iiu[val]);
			Interval interval2 = new Interval(crv.iiu[val], crv.iiu[val + crv.iit]);
			Vector3D first = (Vector3D)((Point2D)crv.Evaluate(interval1.High - interval1.Length * 1E-9, 1)[1]).Clone();
			double sx = first.Length;
			first.Normalize();
			Vector3D second = (Vector3D)((Point2D)crv.Evaluate(interval2.Low, 1)[1]).Clone();
			double dx = second.Length;
			second.Normalize();
			if (Math.Abs((Vector3D.Dot(first, second) - 1.0)) > 0.001)
				return true;
			return checkSpeed && Math.Max(sx, dx) / Math.Min(sx, dx) > tollerance;
		}

		/// <summary>
		/// Splits at knot index knotVect without inserting knots. It is called where that knot's
		/// multiplicity equals the degree, so both pieces share the control point at knotVect -
		/// degree. The lower piece copies points and knots up to there and repeats its last knot to
		/// clamp. The upper piece takes the rest, with knot 0 set equal to knot 1.
		/// </summary>
		private void SplitAtKnotIndex(int knotVect, out Curve lower, out Curve upper)
		{
			lower = new Curve();
			upper = new Curve();
			lower.Resize(knotVect - iit + 1, iit);
			for (int i = 0; i < lower.ControlPointCount(); ++i)
			{
				lower.ControlPoints2[i] = (Point4D)ControlPoints2[i].Clone();
			}

			for (int i = 0; i < lower.ControlPointCount() + lower.iit; ++i)
			{
				lower.iiu[i] = iiu[i];
			}

			lower.iiu[lower.ControlPointCount() + lower.iit] = iiu[lower.ControlPointCount() + lower.iit - 1];

			upper.Resize(ControlPointCount() - (knotVect - iit), iit);
			for (int i = 0; i < upper.ControlPointCount(); ++i)
			{
				upper.ControlPoints2[i] = (Point4D)ControlPoints2[i + (knotVect - iit)].Clone();
			}

			for (int i = 1; i < upper.ControlPointCount() + upper.iit + 1; ++i)
			{
				upper.iiu[i] = iiu[i + (knotVect - iit)];
			}

			upper.iiu[0] = iiu[knotVect - iit + 1];
		}

		/// <summary>
		/// For each flagged end, inserts that end's domain-boundary knot with the degree as count,
		/// then drops everything outside it. The boundary is iiu[degree] for the start and
		/// iiu[control point count] for the end. The start is handled first, so the end index is
		/// read from the already-trimmed arrays.
		/// </summary>
		internal void ExtractEndSpans(bool removedLow, bool removedHi)
		{
			#region Clean The Upper Part of the Curve
			if (removedLow)
			{
				InsertKnot(this.iiu[iit], iit);

				this.TrimToStartDomain();
			}
			#endregion Clean The Upper Part of the Curve

			#region Clean The Lower Part of the Curve
			if (removedHi)
			{
				InsertKnot(this.iiu[ControlPointCount()], iit);

				this.TrimToEndDomain();
			}
			#endregion Clean The Lower Part of the Curve
		}

		#endregion

		/// <summary>
		/// Chooses what goes into ifk before base.Regen runs. For degree above 1, the tessellator
		/// runs with data.Deviation and data.Angle unless all control points share one position, in
		/// which case ifk holds just that point. For degree 1 or below with more than two points,
		/// each point gets the normalized direction to the next one. Otherwise ifk gets StartPoint
		/// and EndPoint with one shared direction.
		/// </summary>
		public override void Regen(RegenParams data)
		{
			if (Degree > 1)
			{
				bool use2PointsLine = true;

				for (int i = 0; i < ControlPoints2.Length - 1; ++i)
				{
					if (ControlPoints2[i].Euclid != ControlPoints2[i + 1].Euclid)
					{
						use2PointsLine = false;

						CurveTessellator cc = new CurveTessellator();
						cc.Tessellate(this, data.Deviation, data.Angle);

						break;
					}
				}

				if (use2PointsLine)
				{
					ifk = new Point3D[] { ControlPoints2[0].Euclid };
				}
			}
			else if (this.ControlPointCount() > 2)
			{
				#region find tangents
				Vector3D v;

				ifk = new Point3D[ControlPoints2.Length];
				for (int c = 0; c < ControlPoints2.Length - 1; ++c)
				{
					v = new Vector3D(ControlPoints2[c], ControlPoints2[c + 1]);
					v.Normalize();
					Point3D point = ControlPoints2[c].Euclid;

					ifk[c] = new PointTangent(point.X, point.Y, point.Z, v.X, v.Y, v.Z);
				}

				// The last control point has no next point, so it reuses the direction of the
				// segment before it.
				Vector3D tempVector = ((PointTangent)ifk[this.ControlPoints2.Length - 2]).Tangent;
				Point3D point2 = ControlPoints2[this.ControlPoints2.Length - 1].Euclid;

				ifk[this.ControlPoints2.Length - 1] = new PointTangent(point2.X, point2.Y, point2.Z, tempVector.X, tempVector.Y, tempVector.Z);
				#endregion
			}
			else
			{
				#region find tangents
				Point3D p1 = StartPoint;
				Point3D p2 = EndPoint;
				Vector3D v = new Vector3D(p1, p2);
				v.Normalize();

				ifk = new Point3D[] { new PointTangent(p1.X, p1.Y, p1.Z, v.X, v.Y, v.Z), new PointTangent(p2.X, p2.Y, p2.Z, v.X, v.Y, v.Z) };
				#endregion
			}

			base.Regen(data);
		}
	}
}
