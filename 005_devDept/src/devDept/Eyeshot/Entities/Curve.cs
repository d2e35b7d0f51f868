using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
	/// <summary>
	/// A Curve represents a NURBS curve.
	/// </summary>
	[Serializable]
	public partial class Curve : NurbsBase, ICurve, IEntityData
	{
		/// <summary>
		/// IsClipped starts true and IsTrimmed starts false; neither is serialized, and the copy
		/// constructor carries both over.
		/// </summary>
		[NonSerialized]
		internal bool IsClipped = true;
		[NonSerialized]
		internal bool IsTrimmed;
		bool _showCurvature;
		EntityGraphicsData drawCurvature = new EntityGraphicsData();
		float _hairScaleFactor;
		[NonSerialized]
		protected Point seam;
		[NonSerialized]
		private Curve[] decomposedCache;

		int _edgeIndex = -1;

		bool _fromBooleanIntersection;

		internal Point4D[] ControlPoints2;
		internal InitialPoint startIp;
		internal InitialPoint endIp;
		internal bool onCoplanar;
		internal bool onCoplanarOpposite;
		internal int[] onCoplanarFaces;

		#region Constructors

		internal Curve() : base(entityNatureType.Curve) { }

		/// <summary>
		/// constructor to define a Nurbs from the actual attributes
		/// </summary>
		/// <param name="degree">Nurbs curve order-1</param>
		/// <param name="knotVector">array containing the knot values</param>
		/// <param name="ctrlPoints">array of 3D Control Points</param>
		/// <param name="checkKnotsAndCtrlPts">Check knot vector and degree consistency</param>
		public Curve(int degree, double[] knotVector, Point4D[] ctrlPoints, bool checkKnotsAndCtrlPts = true)
			: base(entityNatureType.Curve)
		{
			this.iit = degree;
			this.iiu = knotVector;
			this.ControlPoints2 = ctrlPoints;

			// With checkKnotsAndCtrlPts false, the knot vector and control points are kept exactly
			// as given and only the cached flags are refreshed.
			if (checkKnotsAndCtrlPts)
			{
                TrimExcessEndKnots();
				// A layout that fails the check gets one repair pass through RemoveExcessKnots; if
				// it still fails, construction throws.
				if (!HasValidKnotLayout())
				{
					RemoveExcessKnots();

					if (!HasValidKnotLayout()) 
						throw new EyeshotException(Translation.GetInstance().GetString("NotValidNURBS"));
				}

				bool offset0, extended0;
				KnotVectorExtender.IsClamped(this.iiu, this.iit, this.ControlPointCount(), out offset0, out extended0);

				// The two flags from IsClamped are negated before being passed on, so
				// ExtractEndSpans gets the opposite of what IsClamped reports.
				ExtractEndSpans(!offset0, !extended0);

				// CollapseDegenerateSegments runs only when there are more than degree + 1 control
				// points, so a single span, such as degree 3 with 4 points, is left alone.
				if (this.ControlPointCount() > this.iit + 1)
				{
					CollapseDegenerateSegments();
				}
			}

			UpdateCachedFlags();
		}

		/// <summary>
		/// Only v[0] to v[3] are read, and the knot vector is fixed at eight entries, so this
		/// builds one cubic span on [0,1]; v needs at least four entries and deg has to be 3 to
		/// match.
		/// </summary>
		internal Curve(int deg, double len, Vector3D[] v) : base(entityNatureType.Curve)
		{
			iit = deg;

			//Matrix with Bezier parameter
			double[,] u2 = new double[iit + 1, iit + 1];

			// The diagonal holds the powers of len, e.g. len = 2 and degree 3 give 1, 2, 4, 8.
			for (int r = 0; r < iit + 1; r++)
				u2[r, r] = Math.Pow(len, r);

			double[,] Pp = BezierToPowerMatrix(iit);

			double[,] contrArray = Matrix.Multiply(PowerToBezierMatrix(deg, Pp), u2);

			double[,] ctrlPoints = new double[4, 3];
			ctrlPoints[0, 0] = ((Point2D)v[0]).X;
			ctrlPoints[0, 1] = ((Point2D)v[0]).Y;
			ctrlPoints[0, 2] = ((Point3D)v[0]).Z;
			ctrlPoints[1, 0] = ((Point2D)v[1]).X;
			ctrlPoints[1, 1] = ((Point2D)v[1]).Y;
			ctrlPoints[1, 2] = ((Point3D)v[1]).Z;
			ctrlPoints[2, 0] = ((Point2D)v[2]).X;
			ctrlPoints[2, 1] = ((Point2D)v[2]).Y;
			ctrlPoints[2, 2] = ((Point3D)v[2]).Z;
			ctrlPoints[3, 0] = ((Point2D)v[3]).X;
			ctrlPoints[3, 1] = ((Point2D)v[3]).Y;
			ctrlPoints[3, 2] = ((Point3D)v[3]).Z;

			double[,] m = MatrixHelper.MultiplyMatrices(contrArray, ctrlPoints);

			Point4D pw0 = new Point4D(m[0, 0], m[0, 1], m[0, 2]);
			Point4D pw1 = new Point4D(m[1, 0], m[1, 1], m[1, 2]);
			Point4D pw2 = new Point4D(m[2, 0], m[2, 1], m[2, 2]);
			Point4D pw3 = new Point4D(m[3, 0], m[3, 1], m[3, 2]);

			ControlPoints2 = new Point4D[] { pw0, pw1, pw2, pw3 };

			iiu = new[] { 0.0, 0.0, 0.0, 0.0, 1.0, 1.0, 1.0, 1.0 };

			UpdateCachedFlags();

		}

		/// <summary>
		/// Constructor Curve by degree and control points
		/// </summary>
		/// <param name="degree">degree of curve</param>
		/// <param name="ctrlPoints">control points</param>
		public Curve(int degree, params Point3D[] ctrlPoints)
			: this(degree, (IList<Point3D>)ctrlPoints)
		{
		}

		/// <summary>
		/// Constructor Curve by degree and control points
		/// </summary>
		/// <param name="degree">degree of curve</param>
		/// <param name="ctrlPoints">control points</param>
		public Curve(int degree, IList<Point3D> ctrlPoints)
			: base(entityNatureType.Curve)
		{
			// The degree is capped at the point count minus one, e.g. degree 3 with 3 points
			// becomes degree 2.
			iit = ctrlPoints.Count > degree ? degree : ctrlPoints.Count - 1;

			iiu = UniformKnotVector(iit, ctrlPoints.Count);
			ControlPoints2 = new Point4D[ctrlPoints.Count];
			for (int i = 0; i < ctrlPoints.Count; i++)
				ControlPoints2[i] = new Point4D(ctrlPoints[i]);

			if (!IsValid())
				throw new EyeshotException(Translation.GetInstance().GetString("NotValidNURBS"));

			UpdateCachedFlags();
		}

		/// <summary>
		/// Constructor simple Bezier
		/// </summary>
		/// <param name="P0">Start point</param>
		/// <param name="T0">Start tangent</param>
		/// <param name="P1">End point</param>
		/// <param name="T1">End tangent</param>
		/// <param name="P">Control point</param>
		public Curve(Point3D P0, Vector3D T0, Point3D P1, Vector3D T1, Point3D P)
			: base(entityNatureType.Curve)
		{
			BuildRationalArc(P0, T0, P1, T1, P);
			// BuildRationalArc may leave ControlPoints2 null, and then the cached flags are not
			// updated.
			if (ControlPoints2 != null) // could be not built
				UpdateCachedFlags();
		}

		/// <summary>
		/// Copy Constructor
		/// </summary>
		/// <param name="another">source</param>
		protected Curve(Curve another) 
			: base(another)
		{
			// Resize must run first, because CopyTo below writes into iiu and needs it at least as
			// long as the source's knot vector.
			Resize(another.ControlPointCount(), another.iit);

			CopyClonedPoints(another.ControlPoints2, ref ControlPoints2);

			another.iiu.CopyTo(iiu, 0);
			iit = another.iit;

			IsTrimmed = another.IsTrimmed;

			// The seam is cloned, but onCoplanarFaces below is copied by reference, so the copy
			// and the source share that array.
			if (another.seam != null)
				seam = (Point)another.seam.Clone();

			ija = another.ija;
			IsClipped = another.IsClipped;
			geometricalAttributesDirty = false;

			EdgeIndex = another.EdgeIndex;

			startIp = another.startIp;
			endIp = another.endIp;
			onCoplanar = another.onCoplanar;
			onCoplanarOpposite = another.onCoplanarOpposite;
			onCoplanarFaces = another.onCoplanarFaces;
		}

		/// <summary>
		/// Constructor for serialization
		/// </summary>
		/// <param name="info">source</param>
		/// <param name="ctxt">context</param>
		public Curve(SerializationInfo info, StreamingContext ctxt) : base(info, ctxt)
		{
			// These key names must match the ones written on save; renaming any of them stops
			// existing data from loading.
			iiu = (double[])info.GetValue("iKvCurve", typeof(double[]));
			iit = info.GetInt32("iOrderCurve");
			ControlPoints2 = (Point4D[])info.GetValue("iCtrlPntsCurve", typeof(Point4D[]));
		}
		#endregion

		#region Methods

		#region static
		/// <summary>
		/// Intersects two curves and uses the result para trimming the two curves 
		/// </summary>
		/// <param name="C1">first curve</param>
		/// <param name="C2">second curve</param>
		/// <param name="flip1">trim parameters direction: true to keep the higher part, false the lower one</param>
		/// <param name="flip2">trim parameters direction: true to keep the higher part, false the lower one</param>
		public static bool Trim(ICurve C1, ICurve C2, bool flip1, bool flip2)
		{
			// Only the first intersection is used, and it must be an InterPoint: u is its
			// parameter on C1 and s its parameter on C2. When nothing intersects, neither curve is
			// changed.
			Point3D[] R = C1.IntersectWith(C2);

			if (R.Length != 0)
			{
				var int1 = (InterPoint)R[0];
				C1.TrimAt(int1.u, flip1);
				C2.TrimAt(int1.s, flip2);

				return true;
			}

			return false;
		}

		/// <summary>
		/// Fillet between two curves, finds first point intersection and trims the curves 
		/// </summary>
		/// <param name="C1">first curve</param>
		/// <param name="C2">second curve</param>
		/// <param name="radius">fillet radius</param>
		/// <param name="flip1">trim parameters flip for first curve: true to keep the higher part, false the lower one</param>
		/// <param name="flip2">trim parameters flip for second curve: true to keep the higher part, false the lower one</param>
		/// <param name="trim1">first curve is allowed to be trimmed: true means to trim</param>
		/// <param name="trim2">second curve is allowed to be trimmed: true means to trim</param>
		/// <param name="fillet">arc after operation</param>
		public static bool Fillet(ICurve C1, ICurve C2, double radius, bool flip1, bool flip2, bool trim1, bool trim2, out Arc fillet)
		{
			fillet = null;
    

			// The search runs on copies, so the Reverse calls below never touch the inputs; only
			// the TrimBy calls at the end modify C1 and C2.
			Curve c1 = C1 is Curve ? (Curve)((Curve)C1).Clone() : C1.GetNurbsForm();
			Curve c2 = C2 is Curve ? (Curve)((Curve)C2).Clone() : C2.GetNurbsForm();


			Point3D p0, p1;
			InterPoint R;
			Vector3D T;
			Vector3D t0, t1;			
			double smaller, smaller2, tol;

			c1.ControlBoundingBox(out p0, out p1);
			smaller = new Size3D(p0, p1).Diagonal;

			c2.ControlBoundingBox(out p0, out p1);
			smaller2 = new Size3D(p0, p1).Diagonal;

			smaller = Math.Min(smaller, smaller2);
			// The tolerance is 0.1% of the smaller control-box diagonal, e.g. diagonals 50 and 200
			// give 0.05.
			tol = smaller * 0.001; //0.1%

			// find a common plane
			if (!GetCoplanarNormal(C1, C2, tol, out T)) 
				return false;
			// The plane passes through the start of the first curve with normal T, and both
			// original curves must lie in it within tol.
			Plane plane = new Plane(c1.StartPoint, T);
			if (!C1.IsInPlane(plane, tol) || !C2.IsInPlane(plane, tol))
				return false;
            
			// Reversing changes the side the search keeps; the tangents are negated back below so
			// that they follow the caller's original direction.
			if (flip1)
				c1.Reverse();
			if (flip2)
				c2.Reverse();

			if (FindFilletPoint(c1, c2, radius, smaller, T, trim1, trim2, out R))
			{
				Point3D S1 = c1.PointAt(R.u); //Arc start point
				Point3D S2 = c2.PointAt(R.s); //Arc end point
				fillet = new Arc(R, S1, S2);

				t0 = c1.TangentAt(R.u);
				if (flip1)
					t0 *= -1;

				t1 = c2.TangentAt(R.s); // arc tangent at second point
				if (flip2)
					t1 *= -1;

				// The sign of the dot product between the original tangent at S1 and the arc's
				// start tangent decides the arc's direction; when it is negative the arc is
				// reversed and each trim side is swapped.
				if (t0 * fillet.StartTangent >= 0) // normal order
				{
					if (trim1)
						C1.TrimBy(S1, false);

					// Each inner else belongs to the inner if, so when trim2 is false the second
					// curve is never trimmed.
					if (trim2)
						if (t1 * fillet.EndTangent >= 0) // normal order
							C2.TrimBy(S2, true);
						else
							C2.TrimBy(S2, false);
				}
				else // reversed order
				{
					fillet.Reverse();
					if (trim1)
						C1.TrimBy(S1, true);

					if (trim2)
						if (t1 * fillet.StartTangent >= 0) // normal order
							C2.TrimBy(S2, false);
						else
							C2.TrimBy(S2, true);
				}

				return true;
			}

			return false;
		}

		/// <summary>
		/// Normal sources in order of preference: a planar first curve, a planar second curve, the
		/// first planar member of either composite, the cross product of the start tangents, then
		/// the first two control-polygon legs of either curve. It returns false only when tangents
		/// and legs give nothing and neither curve has more than two control points.
		/// </summary>
		private static bool GetCoplanarNormal(ICurve first, ICurve second, double tolerance, out Vector3D t0)
		{
			if (first is PlanarEntity)
			{
				t0 = ((PlanarEntity)first).Plane.AxisZ;
				return true;
			}

			if (second is PlanarEntity)
			{
				t0 = ((PlanarEntity)second).Plane.AxisZ;
				return true;
			}

			if (first is CompositeCurve)
				foreach (ICurve crv in ((CompositeCurve)first).CurveList)
				{
					if (crv is PlanarEntity)
					{
						t0 = ((PlanarEntity)crv).Plane.AxisZ;
						return true;
					}
				}

			if (second is CompositeCurve)
				foreach (ICurve crv in ((CompositeCurve)second).CurveList)
				{
					if (crv is PlanarEntity)
					{
						t0 = ((PlanarEntity)crv).Plane.AxisZ;
						return true;
					}
				}

			t0 = Vector3D.Cross(first.StartTangent, second.StartTangent);			
			if (Utility.AreEqual(t0.LengthSquared, 0, 1))
			{
				Curve c1 = (first is Curve) ? (Curve)first : first.GetNurbsForm();
				Curve c2 = (second is Curve) ? (Curve)second : second.GetNurbsForm();

				if (c1.ControlPoints.Length > 2)
				{
					Vector3D t1 = new Vector3D(c1.ControlPoints[0].Euclid, c1.ControlPoints[1].Euclid);
					Vector3D t2 = new Vector3D(c1.ControlPoints[1].Euclid, c1.ControlPoints[2].Euclid);
					t0 = Vector3D.Cross(t1, t2);
				}
				else if (c2.ControlPoints.Length > 2)
				{
					Vector3D t3 = new Vector3D(c2.ControlPoints[0].Euclid, c2.ControlPoints[1].Euclid);
					Vector3D t4 = new Vector3D(c2.ControlPoints[1].Euclid, c2.ControlPoints[2].Euclid);
					t0 = Vector3D.Cross(t3, t4);
				}
				else return false;

				// check if some part is planar, or the whole is sort of planar
				if (Utility.AreEqual(t0.LengthSquared, 0, 1))
				{
					Plane plane;
					// This fallback is tried only when the control-polygon cross product is also
					// near zero; the whole of one curve must be planar and the other must lie in
					// that plane.
					if (first.IsPlanar(tolerance, out plane) && second.IsInPlane(plane, tolerance))
					{
						t0 = plane.AxisZ;
						return true;
					}
					else if (second.IsPlanar(tolerance, out plane) && first.IsInPlane(plane, tolerance))
					{
						t0 = plane.AxisZ;
						return true;
					}
				}
			}

			t0.Normalize();

			return true;
		}        
		private static bool FindFilletPoint(
            Curve first, 
            Curve second, 
            double radius,
			double smaller, 
            Vector3D T, 
            bool trim1, 
            bool trim2, 
            out InterPoint result)
		{
			result = null;

			// The fillet radius also serves as the search precision and as the starting distance
			// of every iterative search.
			double precision =  radius;
			InterPoint ip;
			List<Point3D> pts = new List<Point3D>();

			LinkedList<NurbsCurveData> box1;
			LinkedList<NurbsCurveData> box2;

			if (!RefineIntersectionCandidates(first, second, precision, out box1, out box2, smaller))
				return false;

			// Every pair of candidate spans seeds one search at the middle of each span's domain;
			// results found outside either curve's domain, beyond a tolerance relative to the
			// domain length, are dropped.
			foreach (NurbsCurveData bb1 in box2)
				foreach (NurbsCurveData bb0 in box1)
				{
					Curve c0 = first;
					Curve c1 = second;
					double d0 = precision;
					double u0 = bb0.Domain.Low + bb0.Domain.Length / 2;
					double s0 = bb1.Domain.Low;
					double s1 = s0 + bb1.Domain.Length / 2;

					if (FindIntersectionIterative(c0, c1, d0, u0, s1, T, out ip, smaller, precision))
					{
						if (!(ip.u > first.Domain.Low || Utility.AreEqual(ip.u, first.Domain.Low, first.Domain.Length)))
							continue;

						if (!(ip.u <= first.Domain.High || Utility.AreEqual(ip.u, first.Domain.High, first.Domain.Length)))
							continue;

						if (!(ip.s >= second.Domain.Low || Utility.AreEqual(ip.s, second.Domain.Low, second.Domain.Length)))
							continue;

						if (!(ip.s <= second.Domain.High || Utility.AreEqual(ip.s, second.Domain.High, second.Domain.Length)))
							continue;

						// Points closer than the smaller diagonal to one already kept are merged,
						// and the first kept point wins, so the result depends on the candidate
						// order.
						UtilityEx.AddIfDistinct(ip, pts, smaller);
					}
				}

            if (pts.Count > 0)
            {
                result = (InterPoint)pts[0];
                return true;
            }

            return false;
		}

		/// <summary>
        /// Profile chamfer between two curves, finds first point intersection and trims the curves 
		/// </summary>
		/// <param name="C1">first curve</param>
		/// <param name="C2">second curve</param>
		/// <param name="distance">chamfer distance</param>
		/// <param name="flip1">trim parameters flip for first curve: true to keep the higher part, false the lower one</param>
		/// <param name="flip2">trim parameters flip for second curve: true to keep the higher part, false the lower one</param>
		/// <param name="trim1">first curve is allowed to be trimmed: true means to trim</param>
		/// <param name="trim2">second curve is allowed to be trimmed: true means to trim</param>
		/// <param name="chamfer">chamfer created</param>
		public static bool Chamfer(ICurve C1, ICurve C2, double distance, bool flip1, bool flip2,
			bool trim1, bool trim2, out Line chamfer)
		{
			chamfer = null;

			Arc a;
			// The chamfer is the chord between the ends of a fillet arc of that radius, and the
			// curves are trimmed at those ends, so distance is not measured along either curve.
			bool success = Fillet(C1, C2, distance, flip1, flip2, trim1, trim2, out a);

			if (success)
				chamfer = new Line(a.StartPoint, a.EndPoint);

			return success;
		}

        /// <summary>
        /// Approximation from unordered points to a cubic NURBS Curve.
        /// It tries to find a curve with the fewest segments joined with knots.      
        /// </summary>
        /// <param name="Q">2D/3D coords for each point;</param>
        /// <param name="err">Accepted geometric error;</param>
        /// <param name="tangents">Computed tangents for each point. They don't have be uniform spaced.</param>
        /// <param name="cornerEnd">Defines if there could be a corner at the end of the curve.
        /// Starting point thus will be determined by tangential continuity ( odd indexes reversed ).</param>
        /// <returns>A NURBS cubic curve, or null if the algorithm is unable to produce one with the
        /// required approximation error.</returns>
        public static Curve LocalApproximation(IList<Point3D> Q, double err, out Vector3D[] tangents, bool cornerEnd = false)
        {
            int i;
            int n = Q.Count;

            // Two points always give a straight degree-1 curve, with both tangents equal to the
            // line direction.
            if (n == 2)
            {
                // can't be greater than second order to fully span in [0,1]
                Line l = new Line(Q[0], Q[1]);
                Vector3D ST = l.StartTangent;
                tangents = new[] { ST, ST };
                return l.GetNurbsForm();
            }

            IList<PointTangent> v = new List<PointTangent>();

            Vector3D[] reversedTangents;
            tangents = ComputeTangents(Q, false, out reversedTangents, cornerEnd);

            for (i = 0; i < n; i++)
                v.Add(new PointTangent(Q[i].X, Q[i].Y, Q[i].Z, tangents[i].X, tangents[i].Y, tangents[i].Z));


            int[] bps; //don't care about breakpoints
            return BuildApproximation(v, err, out bps);
        }

        /// <summary>
        /// Approximation from unordered points with tangents to a cubic NURBS Curve.
        /// It tries to find a curve with the fewest segments joined with knots.      
        /// </summary>
        /// <param name="Q">3D coords for each point and associated tangents;</param>
        /// <param name="err">Accepted geometric error;</param>
        /// <returns>A NURBS cubic curve, or null if the algorithm is unable to produce one with the
        /// required approximation error.</returns>
        public static Curve LocalApproximation(IList<PointTangent> Q, double err)
        {
            int[] bps; //don't care about breakpoints
            return BuildApproximation(Q, err, out bps);
        }

        internal static Curve BuildApproximation(IList<PointTangent> data, double addsRemovesErr, out int[] breakPoints)
        {
            breakPoints = new int[] {};

            // Duplicates are removed first, so the breakpoint indices refer to the deduplicated
            // points, not to Q. With fewer than two distinct points, null is returned with an
            // empty breakPoints array.
            data = Utility.RemoveDuplicates(data);
            if (data.Count < 2)
                return null;

            List<int> breakPointList;

            List<ICurve> l = new List<ICurve>();

            int b, e;
            b = 0; e = data.Count - 1;
            breakPointList = new List<int>();

            // Build a set of cubics performing a recursive find small subset not yet approximated by one cubic with the specified accuracy
            SplitSegments(b, e, data, addsRemovesErr, l, breakPointList);
            // The list holds the start index of each piece and ends with the last index, e.g.
            // pieces starting at 0 and 5 over 9 points give [0, 5, 8].
            breakPointList.Add(e);
            breakPoints = breakPointList.ToArray();

            // Scale knots according to each curve length
            foreach (Curve curve in l)
                KnotVectorExtender.Scale(curve.iiu, curve.Length());

            // Merge
            Curve result = Merge(l, false);

            double[] knots = result.iiu;
            KnotVectorExtender.Offset(knots, -result.Domain.Low);
            KnotVectorExtender.Scale(result.iiu, 1 / result.Domain.High);

            return result;
        }       

        /// <summary>
        /// Each call covers begin up to the last index. When the whole range fails, end is halved
        /// toward begin until a fit succeeds, and a recursive call then covers the rest, e.g. 0..16
        /// fails, 0..8 fits, and the recursion starts at 8.
        /// </summary>
        private static void SplitSegments(int begin, int end, IList<PointTangent> data, double err, List<ICurve> list, List<int> breakPointList)
        {
            //this method is responsible for paring down the set to smallest iterative set which is well
            //approximated by a cubic curve.
            Curve cubic;
            bool ok = TryFitSegment(begin, end, data, err, out cubic);

            if (ok)
            {
                list.Add(cubic);
                breakPointList.Add(begin);
            }

            while (!ok)
            {
                end = begin + (end - begin) / 2;
                // A two-point range always fits, so halving succeeds before end reaches begin;
                // this return only stops a range holding one point.
                if (end == begin)
                    return;

                ok = TryFitSegment(begin, end, data, err, out cubic);

                if (ok)
                {
                    list.Add(cubic);
                    breakPointList.Add(begin);

                    begin = end;
                    end = data.Count - 1;

                    SplitSegments(begin, end, data, err, list, breakPointList);
                }
            }

        }

        private static bool TryFitSegment(int begin, int end, IList<PointTangent> data, double err,
            out Curve cubic)
        {
            cubic = null;

            Point3D P0 = data[begin];
            Point3D P1 = data[end];
            Vector3D T0 = data[begin].Tangent;
            Vector3D T1 = data[end].Tangent;
            int i;

            // Two adjacent points are interpolated from their tangents, and a 4-point result that
            // is straight within 1e-12 is replaced by a degree-1 line.
            if (end - begin == 1)
            {
                // can't be smaller than second order to fully span in [0,1]
                cubic = LocalInterpolation(new List<PointTangent>() { data[begin], data[end] });

                if (cubic.ControlPointCount() == 4)
                {
                    Segment3D segment3D;
                    if (cubic.IsLinear(1e-12, out segment3D))
                        cubic = new Line(cubic.ControlPoints2[0], cubic.ControlPoints2[3]).GetNurbsForm();
                }

                return true;
            }

			int n = end - begin;

			if (IsNearlyLinear(begin, end, data, err))
			{
				cubic = new Curve(1, new[] { P0, P1 });
				return true;
			}

            double[] t1 = new double[n];
            double[] t2 = new double[n];
            double[] chordParams;
            double[] UU;

            double Chord = ChordLengthParametrization(begin, end + 1, data, out chordParams, out UU);
            // The in-plane test uses 0.1% of the chord length, e.g. 0.2 for a chord of 200.
            double checkErr = Chord * 0.001;

            if (Point3D.AreEqual(P0, P1, Chord*1E-9))
                return false; // Points too close

            Vector3D C3 = new Vector3D(P0, P1); // For checking if Curve is not a line along T0
            if (C3.IsZero) { return false; }
            C3.Normalize();

            // T0 must not be parallel to the chord, because the plane below needs two independent
            // directions.
            if (T0.IsZero || Vector3D.AreParallel(C3, T0, 1E-6))
                return false; // Start/End point directions are wrong

            Plane plane = new Plane(P0, C3, T0);

            // For each interior point this estimates t1, the offset of the second control point
            // along T0, and t2, the offset of the third control point along T1; index 0 is never
            // filled or read.
            for (i = 1; i < n; i++)
            {
                Point3D Q1 = data[i + begin];
                Vector3D T3 = data[i + begin].Tangent;

                //project on a plane with origin = P0, axis = C3 and y = T0
                if (plane.DistanceTo(Q1) < checkErr && Math.Abs(T1*plane.AxisZ) < 0.001)
                {
                    NurbsBase.ijb(n + 1, chordParams, Chord, out UU);
                    double uu = UU[i];
                    double uu0 = 1.0 - uu;
                    double uu1 = uu;

                    double uu0_2 = uu0*uu0;
                    double uu0_3 = uu0_2 * uu0;
                    double uu1_2 = uu1*uu1;
                    double uu1_3 = uu1_2 * uu1;                        

                    double[,] A = new double[6, 2];
                    double[] C = new double[6];
                    A[0, 0] = 3 * uu0_2 * uu1 * T0.X;
                    A[0, 1] = 3 * uu0 * uu1_2 * T1.X;
                    A[1, 0] = 3 * uu0_2 * uu1 * T0.Y;
                    A[1, 1] = 3 * uu0 * uu1_2 * T1.Y;
                    A[2, 0] = 3 * uu0_2 * uu1 * T0.Z;
                    A[2, 1] = 3 * uu0 * uu1_2 * T1.Z;

                    // C relies upon the fact that first and last control points are the ones of two given active points
                    // this is how residual position vectors in Bezier curve are computed

                    C[0] = Q1.X - (uu0_3 + 3 * uu0_2 * uu1) * P0.X - (uu1_3 + 3 * uu0*uu1_2) * P1.X;
                    C[1] = Q1.Y - (uu0_3 + 3 * uu0_2 * uu1) * P0.Y - (uu1_3 + 3 * uu0*uu1_2) * P1.Y;
                    C[2] = Q1.Z - (uu0_3 + 3 * uu0_2 * uu1) * P0.Z - (uu1_3 + 3 * uu0*uu1_2) * P1.Z;

                    Vector3D rx = Vector3D.Cross(T3, T0);
                    Vector3D ry = Vector3D.Cross(T3, T1);

                    A[3, 0] = uu0 * (uu0 - 2 * uu1) * rx.X;
                    A[3, 1] = uu1 * (2 * uu0 - uu1) * ry.X;
                    A[4, 0] = uu0 * (uu0 - 2 * uu1) * rx.Y;
                    A[4, 1] = uu1 * (2 * uu0 - uu1) * ry.Y;
                    A[5, 0] = uu0 * (uu0 - 2 * uu1) * rx.Z;
                    A[5, 1] = uu1 * (2 * uu0 - uu1) * ry.Z;

                    Vector3D ry2 = Vector3D.Cross(T3, new Vector3D(P1, P0));

                    C[3] = 2 * uu0 * uu1 * ry2.X;
                    C[4] = 2 * uu0 * uu1 * ry2.Y;
                    C[5] = 2 * uu0 * uu1 * ry2.Z;
                    
                    double[] alpha1_alpha2 = NurbsBase.ijb(A, C);
                    double alpha1 = alpha1_alpha2[0];
                    double alpha2 = alpha1_alpha2[1];

                    // The inner points are P0 + D*T0 and P1 + E*T1, so only a forward step from
                    // the start and a backward step from the end are accepted.
                    if (alpha1 > 0.0 && alpha2 < 0.0)
                    {
                        t1[i] = alpha1;
                        t2[i] = alpha2;
                    }
                    else
                        return false;
                }
                else
                {
                    // project on the other plane
                    Segment3D s = new Segment3D(Q1, Q1 + T1);
                    Point3D C;
                    if (!s.IntersectWith(plane, true, out C))
                        return false; // parallel

                    double param0, param1;
                    Point3D ii;
                    Utility.Intersect3DLines(data[begin], 
                        new Vector3D(data[begin], data[end]),
                        C, 
                        T0, out param0, out param1, out ii);

                    double d = data[begin].DistanceTo(data[end]);
                    double h3 = ii.DistanceTo(data[end]);
                    // j3 is the distance from ii to the end point, as a fraction of the chord
                    // length; a value above 1 means ii lies beyond the start.
                    double j3 = h3 / d;

                    if (j3 < -0 || j3 > 1)
                        return false; // not intersecting on the right side

                    // get u of the segment that is parallel to T1 and
                    // intersects at intersection with plane with T0 direction

                    double b2 = SolveBezierParameter(j3);
                    UU[i] = b2;

                    if (UU[i] < 0 || UU[i] > 1)
                        return false; // source and target are not going in the same direction

                    double diy = ii.DistanceTo(C);
                    // The negative sign keeps this offset pointing back from P1, matching the sign
                    // of alpha2 in the in-plane branch.
                    double q2 = -C.DistanceTo(Q1);

                    // scale to remove Bezner Bernstain effect on u,v
                    t1[i] = diy / NurbsBase.Bernstain(1, 3, UU[i]);
                    t2[i] = q2 / NurbsBase.Bernstain(2, 3, UU[i]);
                }
            }

            double D = 0;
            double E = 0;

            // sum of averages
            for (i = 1; i < n; i++)
            {
                D = D + t1[i];
                E = E + t2[i];
            }

            // get average solution along T0 and T1
            D /= (n - 1);
            E /= (n - 1);

            Point3D P2 = P0 + D * T0;
            Point3D P3 = P1 + E * T1;

            Vector3D T4 = new Vector3D(P2, P3); // Test if T0 and T1 are in different directions
            T4.Normalize();

            // Tangents that agree within 0.999 while the inner control legs point backward would
            // fold the cubic back on itself, so the fit is rejected.
            if (T0 * T1 > 0.999 && T0 * T4 < -0.999) // T0 and T1 are on the same direction but T2, T3 not
                return false;

            // Build Curve
            cubic = new Curve(3, P0, P2, P3, P1);

            // adjust parameter in middle 
            for (i = 1; i < n; i++)
            {
                double uu = UU[i];
                double ty = t2[i] - E;
                double yy = t1[i] - D;


                // compute error vector from target points
                Vector3D Y1 = new Vector3D((ty * NurbsBase.Bernstain(2, 3, uu) * uu) * T1, (yy * NurbsBase.Bernstain(1, 3, uu) * uu) * T0);
                if (Y1.Length < err)
                    continue;

                Vector3D W;
                Vector3D Vt;
                if (!cubic.RefineProjectionParameter(data[i + begin], ref uu, false, out W, out Vt))
                    return false;

                if (W.Length > err)
                    break; // over max error, need to trunk the parablle
            }

            // Only a loop that ran through every interior point leaves i equal to n.
            if (i == n)
                return true;//approximation completed

            return false; // approximation... aborted/incomplete
        }

        /// <summary>
        /// Newton iteration for v, starting at 1 - u and clamped to [0,1]. It stops when the
        /// residual is below 1e-15, when v stops changing, or after nine updates; a NaN result
        /// becomes 0.
        /// </summary>
        private static double SolveBezierParameter(double u)
        {
            // Newton-Raphson iteration to find u for required value of Y
            double diy;
            bool done = false;
            
            double v = 1.0 - u;
            double v0 = 0;
            double vN = 1;
            double v1;
            int io = 0;
            do
            {
                // evaluate function F(Y) - Y  for u
                diy = NurbsBase.Bernstain(0, 3, v) + NurbsBase.Bernstain(1, 3, v) - u;  

                if (Math.Abs(diy) < 1e-15)
                {
                    done = true; // good accuracy
                }
                else
                {
                    double dy2 = NurbsBase.BernstainDer(0, 3, v) + NurbsBase.BernstainDer(1, 3, v);
                    v1 = v - diy / dy2;

                    if (v1 < v0)
                        v1 = v0;
                    else if (v1 > vN)
                        v1 = vN;

                    if (v1 == v) 
                        done = true; // break out of loop
                    else
                    {
                        v = v1;
                        io++;
                        if (io > 8)
                            done = true;
                    }
                }
            }
            while (!done);

            if (Double.IsNaN(v))
                return 0.0;
            
            return v;
        }

        private static bool IsNearlyLinear(int begin, int end, IList<PointTangent> data, double err)
        {
            // Coincident end points give no segment to measure against, so the range is never
            // treated as linear.
            if (Utility.Compare(data[begin].X, data[end].X) == 0 && Utility.Compare(data[begin].Y, data[end].Y) == 0 && Utility.Compare(data[begin].Z, data[end].Z) == 0 && end - begin > 0)
                return false;

            // Make a line with start and end point
            Segment3D segment3D = new Segment3D(data[begin], data[end]);

            // check distances
            for (int i = begin + 1; i < end; i++)
                if (data[i].DistanceTo(segment3D) > err)
                    return false;
            
            return true;
        }

        /// <summary>
        /// Computes a NurbsCurve using a global approximation.
        /// </summary>
        /// <param name="Q">An unordered set of points.</param>
        /// <param name="deg">The degree of theNURBS curve</param>
        /// <param name="err">Approximation maximum error.</param>
        public static Curve GlobalApproximation(IList<Point3D> Q, int deg, double err)
        {
            double[] u;
            // Chord-length parameters come first, and deg is passed as the target degree; null
            // means no fit within err.
            NurbsBase.ChordLengthParametrization(Q, out u);

            Curve c = new Curve();
            if (!c.FitPoints(Q, u, deg, err))
                return null;

            c.UpdateCachedFlags();
            return c;
        }
        
        bool FitPoints(IList<Point3D> Qw, double[] u, int n, double err)
        {
            //	Qw is known 3D point array
            //	u is the associated parameterization

            // Initialize curve as a line
            iit = 1;
            // Fitting starts from degree 1, and each pass below raises the degree by one until it
            // reaches n.
            PrepareFromPoints(Qw, u, iit, out iiu, out ControlPoints2);
            int s, k;

            double[] uPrev = new double[Qw.Count];

            int nump;
            Point4D[] pwTmp;

            int nump1 = ControlPointCount();

            // Refinement
            nump = 0;
            int iter;
            for (iter = 1; iter <= n + 1; iter++)
            {
                RemoveKnotsWithinTolerance(u, uPrev, err);

                nump = ControlPointCount();

                if (iter == n)
                    break;

                if (iter < n)
                {
                    // Each distinct knot value gets one more repetition, as degree elevation
                    // needs, e.g. [0,0,1,1] becomes [0,0,0,1,1,1]; the control-point count is then
                    // the knot count minus the new degree minus one.
                    double[] uiU = new double[iiu.Length * 2];

                    uiU[0] = iiu[0];
                    s = 1;
                    for (k = 1; k < iiu.Length; k++)
                    {
                        if (iiu[k] > iiu[k - 1])
                            uiU[s++] = iiu[k - 1];

                        uiU[s++] = iiu[k];
                    }
                    uiU[s++] = iiu[iiu.Length - 1];

                    Array.Resize(ref uiU, s);

                    if (SolveControlPoints(Qw, iter + 1, uiU.Length - iter - 1 - 1, u, uiU, out pwTmp))
                    {
                        ControlPoints2 = pwTmp;
                        iiu = uiU;
                        iit = iter + 1;
                    }
                    else
                        DegreeElevate(1);
                }
                else if (SolveControlPoints(Qw, iter, ControlPointCount(), u, iiu, out pwTmp))
                {
                    ControlPoints2 = pwTmp;
                    iit = iter;
                }

                // The tolerance is checked after every pass, so a fit that drifts over err fails
                // at once.
                if (!IsWithinTolerance(Qw, u, uPrev, err))
                    return false;
            } // for iter

            // Approximation error under error check
            if (nump1 == nump)
                return true;

            if (SolveControlPoints(Qw, iter, nump, u, iiu, out pwTmp))
                ControlPoints2 = pwTmp;

            // Evaluate the approximation and compute error vector
            if (!IsWithinTolerance(Qw, u, uPrev, err))
                return false;

            RemoveKnotsWithinTolerance(u, uPrev, err);
            return true;
        }

        /// <summary>
        /// Approximation from unordered points to a NURBS Curve.
        /// </summary>
        /// <param name="Qw">An unordered set of points.</param>
        /// <param name="err">Accepted approximation maximum error.</param>
        internal bool FitPoints(IList<Point4D> Qw, double[] u, int n, double err)
        {
            double[] pu;

            // The steps below work on a copy of u, so the caller's array is never changed.
            pu = (double[])u.Clone();

            // Initialize curve as a line
            iit = 1;
            PrepareFromPoints(Qw, pu, iit, out iiu, out ControlPoints2); 
            
            int s, k;
            double[] Uprev = new double[Qw.Count];

            int nump;
            Point4D[] pwTmp;

            int nump1 = ControlPointCount();

            // Refinement
            nump = 0;
            int j;
            for (j = 1; j <= n + 1; j++)
            {
                RemoveKnotsWithinTolerance(pu, Uprev, err);

                nump = ControlPointCount();

                if (j == n)
                    break;

                if (j < n)
                {
                    double[] Uiu = new double[iiu.Length * 2]; // enough

                    Uiu[0] = iiu[0];
                    s = 1;
                    for (k = 1; k < iiu.Length; k++)
                    {
                        if (iiu[k] > iiu[k - 1])
                            Uiu[s++] = iiu[k - 1];

                        Uiu[s++] = iiu[k];
                    }
                    Uiu[s++] = iiu[iiu.Length - 1];

                    Array.Resize(ref Uiu, s);

                    if (SolveControlPoints(Qw, j + 1, Uiu.Length - j - 1 - 1, pu, Uiu, out pwTmp))
                    {
                        ControlPoints2 = pwTmp;
                        iiu = Uiu;
                        iit = j + 1;
                    }
                    else
                        DegreeElevate(1);
                }
                else if (SolveControlPoints(Qw, j, ControlPointCount(), pu, iiu, out pwTmp))
                {
                    ControlPoints2 = pwTmp;
                    iit = j;
                }

                if (!IsWithinTolerance(Qw, pu, Uprev, err))
                    return false;
            } // for iter

            // Approximation error under error check
            if (nump1 == nump)
                return true;

            if (SolveControlPoints(Qw, j, nump, pu, iiu, out pwTmp))
                ControlPoints2 = pwTmp;
            
            // Evaluate the approximation and compute error vector
            if (!IsWithinTolerance(Qw, pu, Uprev, err))
                return false;

            RemoveKnotsWithinTolerance(pu, Uprev, err);
            return true;
        }

        #endregion


        #endregion
    }
}
