using System;
using System.Collections.Generic;
using System.Text;
using System.Runtime.Serialization;
using System.IO;
using devDept.Graphics;
using devDept.Serialization;
using devDept.Geometry;
using System.Xml;
using System.Xml.Linq;

namespace devDept.Eyeshot.Entities
{
    public partial class Curve : NurbsBase, ICurve, IBoundingBoxProvider
	{
		#region overrides

		/// <summary>Reverse the vector of nurbsInt control points.</summary>
		public virtual void Reverse()
		{
			// The points are copied first because reversing in place would overwrite entries
			// before they were read.
			Point4D[] NewPw = new Point4D[GetControlPointCount()];
			for (int i = 0; i < GetControlPointCount(); i++)
			{
				NewPw[i] = (Point4D)ControlPoints2[i].Clone();
			}

			int iNew = GetControlPointCount() - 1;
			for (int i = 0; i < GetControlPointCount(); i++)
			{
				ControlPoints2[iNew] = NewPw[i];
				iNew--;
			}

			// The knot vector and the stored initial points must be reversed together with the
			// control points. Otherwise the parameterization and end data would refer to the
			// opposite end.
			KnotVectorExtender.Reverse(knotVector);
			InitialPoint tmp = this.startIp;
			this.startIp = this.endIp;
			this.endIp = tmp;

			// The geometry has changed, so the display data must be regenerated.
			RegenMode = regenType.RegenAndCompile;
		}

		/// <summary>
		/// Transforms Entity.
		/// </summary>
		/// <param name="xform">Transformation to be applied.</param>
		public override void TransformBy(Transformation xform)
		{
			for (int i = 0; i < GetControlPointCount(); i++)
			{
				ControlPoints2[i].TransformBy(xform);
			}

			RegenMode = regenType.RegenAndCompile;

			// An oriented box can only be carried along by a uniform-scale transform. Non-uniform
			// scaling distorts it, so it is marked for recomputation instead.
			if (OrientedBounding != null)
			{
				if (xform.IsScaleFactorUniform())
				{
					OrientedBounding.TransformBy(xform);
				}
				else
				{
					OrientedBounding.IsDirty = true;
				}
			}
		}

		/// <summary>Checks if all the entity members are valid.</summary>
		/// <returns>True if valid</returns>
		public override bool IsValid()
		{
			if (ControlPoints2 == null || knotVector == null) { return false; }

          	if (!KnotVectorExtender.IsValid(this.knotVector, this.degree, this.GetControlPointCount()))
			{
				return false;
			}

			// The standard NURBS rule is knots = control points + degree + 1. For example, 4
			// control points of degree 3 need 8 knots.
			if (this.GetControlPointCount() + this.degree + 1 != this.knotVector.Length)
			{
				return false;
			}

			foreach (Point4D p in ControlPoints2)
			{
				// Each control point is checked individually, including its weight, through
				// Point4D.IsValid.
				if (!p.IsValid()) { return false; }
			}

			return true;
		}

        /// <summary>Checks if the nurbs is valid (basic controls)</summary>
        /// <returns>true if the nurbs is valid</returns>
        private bool HasValidKnotLayout()
        {
            if (ControlPoints2 == null || knotVector == null) { return false; }

            // This is the same check as IsValid, except the knot test does not receive the control
            // point count and the points themselves are not checked.
            if (!KnotVectorExtender.IsValid(this.knotVector, this.degree))
            {
                return false;
            }

            if (this.GetControlPointCount() + this.degree + 1 != this.knotVector.Length)
            {
                return false;
            }

            return true;
        }

		#endregion
		#region ICurve Members

		/// <summary>Returns the starting point of the nurbsInt curve.</summary>
		public Point3D StartPoint
		{
			get
			{
				return this.Evaluate(Domain.Low);
			}
		}

		/// <summary>Returns the ending point of the nurbsInt curve.</summary>
		public Point3D EndPoint
		{
			get
			{
				return this.Evaluate(Domain.High);
			}
		}

		/// <summary>Returns this instance of a Nurbs curve.</summary>
		public Curve GetNurbsForm()
		{
			return this;
		}

		/// <summary>Returns the length of the curve.</summary>
		public double Length()
		{
			double length = 0;

			// The length is the sum of the Bezier segments produced by Decompose, each measured on
			// its own.
			NurbsBase[] subCurves = Decompose();

			foreach (Curve nurbsCrv in subCurves)
			{
				length += nurbsCrv.BezierLength();
			}

			return length;
		}

		/// <summary>Dumps curve info to string.</summary>
		public override string Dump()
		{
            StringBuilder sb = new StringBuilder(base.Dump());

            sb.Append((this.IsValid() ? "Is Valid: True" : "Is Valid: False")); sb.Append((this.IsClosed ? " - Curve is Closed" : " - Curve is NOT Closed")); sb.Append((this.IsRational ? " - Curve is Rational" : " - Curve is NOT Rational")); sb.Append(" - "); sb.Append(System.Environment.NewLine);

            // The report uses a tight 1e-9 planarity tolerance, while export records use 1e-6.
            Plane p; bool coplanar = IsPlanar(0.000000001, out p);
            sb.AppendLine("Is Coplanar: " + 0.000000001.ToString("0.############################") + " is " + (coplanar ? "True" : "False"));
            sb.AppendLine("Start Point:" + this.StartPoint);
            sb.AppendLine("End Point: " + this.EndPoint);

			sb.AppendLine("Degree: " + this.degree);
            sb.AppendLine("Control Points Count: " + this.GetControlPointCount());
			sb.AppendLine("Domain: " + this.Domain.Low.ToString("N") + " - " + this.Domain.High.ToString("N"));

            return sb.ToString();
		}

		#endregion

		#region IWrite Members

		internal override void WriteRecords(IList<IgesEntity> list, BlockKeyedCollection allBlocks, ref int iUserData)
		{
			// Only the single record built by CreateRecords is written. Layer and pointer
			// numbering advance through iUserData.
			IgesEntity cu = CreateRecords()[0];
			cu.AssignLayer(ref iUserData, LayerName);
			cu.AssignPointer(ref iUserData);
			cu.FlattenInto(list);
		}

		internal override IgesEntity[] CreateRecords()
		{
            Plane coplanarityPlane;
            // The planar flag written to the record is tested with a 1e-6 tolerance.
            bool coplanar = IsPlanar(0.000001, out coplanarityPlane);
            IgesEntity cu = new RationalBSplineCurve(degree, knotVector, ControlPoints2, 0, coplanar, IsClosed, Convert.ToInt32(IsRational), false, ColorMethod, LayerName, Color, false);
			return new IgesEntity[] { cu };
		}

		internal override void WriteRecords(ref int vertexoffset, TextWriter objFile, ref int vertexNo, ref int textureNo, ref int normalNo, TextWriter mtlFile, LayerKeyedCollection layers, string extrusionNonHiddenMtl, MaterialKeyedCollection materials, double minSize, double right, BlockKeyedCollection blocks)
		{
			WriteObjAsLines(ref vertexoffset, objFile, ref vertexNo, ref textureNo, ref normalNo, mtlFile, layers, extrusionNonHiddenMtl, materials, minSize, right, blocks);
		}

		#endregion

		#region ICurve Methods

		/// <summary>Offsets a nurbsInt curve.</summary>
		/// <param name="amount">Offset amount</param>
		/// <param name="planeNormal">Offset plane axis</param>
		/// <returns>Array of offset Curves</returns>
		public ICurve Offset(double amount, Vector3D planeNormal)
		{
			// The bounding box is computed lazily from a four-point estimate when it has not been
			// set yet.
			if (boundingBoxMin == null) Utility.ComputeBoundingBox(EstimateBoundingBox(null), out boundingBoxMin, out boundingBoxMax);
            // The default tolerance scales with the curve size. For example, a 500-unit diagonal
            // gives 0.05.
            double tolerance = BoxSize.Diagonal * 0.0001;

			return Offset(amount, planeNormal, tolerance, false);
		}

		/// <summary>Offsets a nurbs curve.</summary>
		/// <param name="amount">Offset amount</param>
		/// <param name="planeNormal">Offset plane axis</param>
		/// <param name="tolerance">Surface tessellation tolerance. Can be 0 if draftAngle is 0.</param>
		/// <param name="sharp">Specifies if the offset should be sharp.</param>
		/// <returns>Offset Curve</returns>
		public ICurve Offset(double amount, Vector3D planeNormal, double tolerance, bool sharp)
		{
			Curve offset;
			OffsetInto(amount, planeNormal, tolerance, out offset);
			return offset;
		}

        /// <summary>Offsets a curve and creates a resulting region.
        /// This curve must be planar or the method will return null.</summary>
        /// <param name="amount">The offset amount.</param>
        /// <param name="tolerance">Offset profile tessellation tolerance.</param>
        /// <param name="sharp">Specifies if the offset should be sharp.</param>
        /// <returns>The closed region resulting from this operation.</returns>
        public Region OffsetToRegion(double amount, double tolerance, bool sharp)
        {
            Plane p;
            // Only planar curves can form a region. Otherwise the method returns null.
            if (IsPlanar(1e-09, out p))
            {
                ICurve offset = Offset(amount, p.AxisZ, tolerance, sharp);

                ICurve ic = (ICurve)Clone();

                // One of the two curves is reversed so that the original and the offset run in
                // opposite directions and can join into a single loop. Which one depends on the
                // sign of the offset.
                if (amount > 0)
                    ic.Reverse();
                else
                    offset.Reverse();

                // A closed curve and its offset form an outer boundary and an inner loop. An open
                // curve is closed by two lines joining the matching ends.
                if (IsClosed)
                {
                    return new Region(new ICurve[] { ic, offset }, p);
                }
                else
                {
                    Line line1 = new Line(offset.EndPoint, ic.StartPoint); 
                    Line line2 = new Line(ic.EndPoint, offset.StartPoint);

                    // The order is line1, ic, line2, offset, so each piece starts where the
                    // previous one ends.
                    return new Region(new CompositeCurve(new ICurve[] { line1, ic, line2, offset }, false), p, false);
                }
            }

            return null;

        }

        /// <summary>Gets the points on the curve calculated as follows:
        /// The number of point on the curve will be the closest integer to CurveLength/length.</summary>
        /// <param name="length">Distance length between two consecutive points.</param>
        /// <returns>Array containing the calculated points.</returns>
        public Point3D[] GetPointsByLength(double length)
        {
            // Spacings below 1e-12, including zero and negative values, return an empty array.
            // This also keeps CurveLength/length from dividing by zero.
            if (length < 1e-12)
                return new Point3D[] { };

            return SamplePointsByLength(this, length);
        }

        /// <summary>
        /// The point count is CurveLength/length rounded up, except that a fractional part below
        /// length*1e-6 is dropped. For example, length 10 with spacing 3 gives n = 3.33, so count =
        /// 4 and the spacing becomes 2.5. Length 12 with spacing 3 gives n = 4.0000001, which stays
        /// at count = 4 instead of jumping to 5.
        /// </summary>
        internal static Point3D[] SamplePointsByLength(ICurve curve, double length)
        {
            int count, i;
            double curveLength = curve.Length();

            double n = curveLength / length;

            int vertexesCount = (int)Math.Ceiling(n);

            int nInt = (int)Math.Truncate(n);
            count = ((n - nInt) < length * 1e-6 ? nInt : vertexesCount);

            double tOfT;
            // A closed curve with fewer than three intervals would come back as a degenerate
            // start/end pair. Instead it is returned as four points at thirds of its length, the
            // last one coinciding with the first.
            if (curve.IsClosed && count < 3)
            {
                double tryLength = curveLength / 3.0;
                curve.GetParamFromLength(tryLength, out tOfT);
                Point3D midPt = curve.PointAt(tOfT);
                curve.GetParamFromLength(tryLength * 2.0, out tOfT);
                Point3D midPt1 = curve.PointAt(tOfT);
                return new Point3D[] { curve.StartPoint, midPt, midPt1, curve.EndPoint };

            }
            else if (count < 2)
            {
                return new Point3D[] { curve.StartPoint, curve.EndPoint };
            }
            else
            {
                // The array holds count + 1 points, so both ends are included. The first is
                // evaluated at Domain.Low and the rest are found by arc length at i * diff.
                Point3D[] tempPts = new Point3D[count + 1];

                double diff = curveLength / count;

                tempPts[0] = curve.PointAt(curve.Domain.Low);

                for (i = 1; i < count + 1; i++)
                {
                    curve.GetParamFromLength(i * diff, out tOfT);
                    tempPts[i] = curve.PointAt(tOfT);
                }

                return tempPts;

            }

        }

        /// <summary>Gets the points whose distance is less or equal to the specified length between any two consecutive points.
        /// The start point and end point are always present.</summary>
        /// <param name="length">Distance length between two consecutive points.</param>
        /// <returns>Array containing the calculated points.</returns>
        public Point3D[] GetPointsByLengthPerSegment(double length)
        {
            return GetPointsByLength(length);
        }

		#endregion

		#region Pianificabili

        /// <summary>
        /// Checks if the curve is linear.
        /// </summary>
        /// <param name="tolerance">Linearity check tolerance.</param>
        /// <param name="line">Line, if the curve is linear.</param>
        /// <returns>True if the curve is linear.</returns>
        public bool IsLinear(double tolerance, out Segment3D line)
		{

            // Two control points always define a straight segment, so the closure and tolerance
            // checks are skipped.
            if (this.ControlPoints2.Length == 2)
            {
                line = new Segment3D(this.ControlPoints2[0], this.ControlPoints2[1]);
                return true;
            }

            Segment3D lineCandidate;

            int count = this.ControlPoints2.Length;

            line = null;

            // A closed curve cannot be a segment, and fewer than two control points give nothing
            // to test.
            if (this.IsClosed || count < 2) return false;

            // A non-positive tolerance is replaced by 1e-12 so the distance test still allows
            // rounding error.
            if (tolerance <= 0) tolerance = 1e-12;

            // Caso in cui tutti i punti di controllo sono in linea. 
            // Non so se ci sono casi di nurbsInt non di grado 1 che però hanno tutti i punti di controllo in linea.
            double sqrLen = Double.MinValue; lineCandidate = null;

            // The longest leg of the control polygon is used as the reference line. It gives the
            // most stable direction for projecting the other points.
            for (int i = 0; i < this.GetControlPointCount() - 1; i++)
            {
                Segment3D current = new Segment3D(this.ControlPoints2[i].Euclid, this.ControlPoints2[i + 1].Euclid);
                double curLen = current.LengthSquared;

                if (curLen > sqrLen)
                {
                    lineCandidate = current;
                    sqrLen = curLen;
                }

            }

            bool result = false;

            if (lineCandidate != null)
            {
                // If every leg has zero length, all control points coincide and there is no
                // direction to test against.
                if (lineCandidate.IsPoint) return false;

                result = true;
                foreach (Point4D p in this.ControlPoints2)
                {
                    Point3D point = p.Euclid;
                    double par = lineCandidate.Project(point);
                    // Any control point farther than tolerance from the reference line rejects
                    // linearity.
                    if (point.DistanceTo(lineCandidate.PointAt(par)) > tolerance) { result = false; break; }
                }
            }

            if (result)
            {
                // The returned segment spans the evaluated end points rather than the reference
                // leg, so it matches the curve's actual extent.
                line = new Segment3D(this.StartPoint, this.EndPoint);
            }

            return result;

		}

        /// <summary>
        /// Checks if the curve is planar.
        /// </summary>
        /// <param name="tol">Planarity tolerance.</param>
        /// <param name="plane">Curve plane if the checks is positive.</param>
        /// <returns></returns>
        public bool IsPlanar(double tol, out Plane plane)
		{
            plane = null;

			bool Right = false;

			Vector3D vTan, vCta = new Vector3D();
			Vector2D vCtg = new Vector2D();
			Plane NewPlane;
			Point3D Pnt, Origin;
			EvaluateTangent(Domain.Low, out Origin, out vTan);

            Segment3D line;

            // A straight curve lies in infinitely many planes, so the plane comes from the line
            // itself.
            if (this.IsLinear(tol, out line))
            {

				Line LinPln = new Line(Origin, EndPoint);

                // If the toleranced test finds no plane, it is retried with zero tolerance so a
                // plane is still produced.
                if (!LinPln.InPlane(out plane, tol)) 
                    LinPln.InPlane(out plane, 0d);

				Right = true;
            }
            else if (this.GetControlPointCount() >= 3)
            {
                Point3D Pnt1 = Origin, Pnt2 = Origin;

                double Length;
                double MaxLen = 0;

                // The pair search is quadratic, so control points are sampled with a stride that
                // keeps about 64 per axis. For example, 200 control points give step 3, while
                // fewer than 128 give step 1.
                int step = this.GetControlPointCount() / 64;
                if (step < 1) step = 1;

                for (int i = 1; i < this.GetControlPointCount(); i += step)
                {
                    Pnt = this.ControlPoints2[i].Euclid;

                    for (int j = i + step; j < this.GetControlPointCount(); j += step)
                    {
                        Point3D Pnt_ = this.ControlPoints2[j].Euclid;

                        // The cross product length is twice the area of the triangle formed with
                        // the start point. The pair with the widest triangle gives the best
                        // conditioned plane through the curve.
                        Length = Vector3D.Cross(Vector3D.Subtract(Pnt, Origin), Vector3D.Subtract(Pnt_, Origin)).Length;
                        if (Length > MaxLen)
                        {
                            MaxLen = Length;
                            Pnt1 = Pnt;
                            Pnt2 = Pnt_;
                        }
                    }
                }

                NewPlane = new Plane();
                // CreateFromPoints fails on collinear points. In that case the plane stays null
                // and the method returns false.
                if (NewPlane.CreateFromPoints(Origin, Pnt1, Pnt2))
                {
                    // The start tangent is projected into the candidate plane so that the final
                    // plane's X axis follows the curve's start direction.
                    vCtg = new Vector2D(vTan * NewPlane.AxisX,
                           vTan * NewPlane.AxisY);

                    if (vCtg.Normalize()) //nonzero tangent
                    {
                        // Components smaller than 1.49e-8 are snapped to zero. An almost
                        // axis-aligned tangent then keeps the candidate axes exactly instead of
                        // picking up rounding noise.
                        if (Math.Abs(vCtg.Y) <= 1.490116119385e-08)
                        {
                            vCtg.X = vCtg.X >= 0.0 ? 1.0 : -1.0;
                            vCtg.Y = 0.0;
                        }
                        else if (Math.Abs(vCtg.X) <= 1.490116119385e-08)
                        {
                            vCtg.Y = vCtg.Y >= 0.0 ? 1.0 : -1.0;
                            vCtg.X = 0.0;
                        }

                        Vector3D v1, v2;
                        v1 = NewPlane.AxisX;
                        v2 = NewPlane.AxisY;

                        vCta = vCtg.X * v1 + vCtg.Y * v2;
                        // This is the in-plane vector perpendicular to vCta, so (vCta, vABt) spans
                        // the same plane rotated about its normal.
                        Vector3D vABt = (vCtg.X*v2-vCtg.Y*v1);
                        
                        NewPlane = new Plane(NewPlane.Origin, vCta, vABt);
                    }

                    // The plane is accepted only if every control point lies within tol of it.
                    // Control points bound the curve, so the curve lies within tol as well.
                    Right = this.IsInPlane(NewPlane,tol);
                    if (Right)
                    {
                        if (!IsClosed)
                        {
                            plane = NewPlane;
                        }
                        else
                        {
                            #region Controllo che gli assi abbiano stesso orientamento dei punti
                            int count = ControlPoints2.Length;
                          
                            Point2D[] arrOrdOnCrvEqPl = new Point2D[count];
                            for (int i = 0; i < count; i++)
                            {
                                arrOrdOnCrvEqPl[i] = NewPlane.Project(ControlPoints2[i].Euclid);
                            }
                            // For closed curves the plane is flipped when the projected control
                            // points run clockwise. This makes the normal agree with the loop
                            // orientation, which region and offset code depend on.
                            bool bCCW = Utility.IsOrientedClockwise(arrOrdOnCrvEqPl);
                            
                            if (bCCW) NewPlane.Flip(); 

                            #endregion
                            plane = NewPlane;
                        }
                    }
                }
            }

			return Right;
		}

		/// <summary>
		/// Checks if the Curve is in the plane.
		/// </summary>
		/// <param name="plane">Plane to check.</param>
		/// <param name="tol">Tolerance on distance from plane.</param>
		/// <returns></returns>
		public bool IsInPlane(Plane plane, double tol)
		{
			// An invalid curve is never reported as lying in a plane.
			bool result = this.IsValid();

			for (int i = 0; result && i < this.GetControlPointCount(); i++)
			{
				Point3D pt = this.ControlPoints2[i].Euclid;

				double dist = plane.DistanceTo( pt );

				// The distance is compared by absolute value, so points on either side of the
				// plane are treated alike.
				if (Math.Abs(dist) > tol) { result = false; break; }
			}

			return result;
		}

		#endregion

		internal int GetSpanCount()
		{
            // The span count depends on the degree and the control point count as well as the knot
            // vector.
            return KnotVectorExtender.SpanCount(knotVector, degree, GetControlPointCount());
		}

		/// <summary>
		/// The check passes only when every consecutive pair is equal, which means all control
		/// points coincide. Zero or one control point also counts as a point.
		/// </summary>
		bool ICurve.IsPoint
		{
			get
			{
				for (int i = 0; i < GetControlPointCount() - 1; i++)
				{
					Point3D p0 = ControlPoints2[i].Euclid;
					Point3D p1 = ControlPoints2[i + 1].Euclid;
					if (p0 != p1)
					{
						return false;
					}
				}

				return true;
			}
		}

        internal int GetKnotMultiplicity(int k)
        {
            return KnotVectorExtender.Multiplicity(knotVector, k);
        }

		/// <summary>Computes the rectangular bounding box of the Curve control points.</summary>
		public override Size3D ControlBoundingBox()
		{
			Point3D a, b;
            UtilityEx.GetControlPointBounds(ControlPoints2, GetControlPointCount(), out a, out b);
			return new Size3D(a, b);
		}

		/// <summary>Computes the rectangular bounding box of the Curve control points.</summary>
		public override void ControlBoundingBox(out Point3D min, out Point3D max)
		{
            UtilityEx.GetControlPointBounds(ControlPoints2, GetControlPointCount(), out min, out max);
		}

		/// <summary>Computes the length of the controlPoint polyline.</summary>
		public double ControlLength()
		{
			double length = 0.0;

            // Each leg is the Euclidean distance between consecutive control points, so weights
            // are ignored.
            double[] l = new double[GetControlPointCount() - 1];
            for (int i = 0; i < GetControlPointCount() - 1; i++)
            {
                l[i] = Point3D.Distance(ControlPoints2[i].Euclid, ControlPoints2[i + 1].Euclid);
                length += l[i];
            }

            return length;
		}

        public override EntitySurrogate ConvertToSurrogate()
        {
            return new CurveSurrogate(this);
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext ctxt)
        {
            base.GetObjectData(info, ctxt);

            // These keys must match the ones read back by the deserialization constructor.
            info.AddValue("_iKntV", this.knotVector);
            info.AddValue("_iK", this.degree);
            info.AddValue("_aPn4", this.ControlPoints2);
        }

        public override Point3D[] EstimateBoundingBox(BlockKeyedCollection blocks)
        {
            // The bounding box is estimated from four samples: the ends and the points at one and
            // two thirds of the domain.
            return new Point3D[] { StartPoint, Evaluate(Domain.Low + Domain.Length / 3), Evaluate(Domain.Low + 2 * Domain.Length / 3), EndPoint };
        }

        /// <summary>
        /// The knot vector and control point array are shared with this curve, not copied. Trim
        /// points are cloned one by one.
        /// </summary>
        public TrimCurve GetTrimCurve()
        {
            TrimCurve trimCrv = new TrimCurve();

            trimCrv.degree = degree;
            trimCrv.knotVector = knotVector;
            trimCrv.ControlPoints2 = this.ControlPoints2;
            trimCrv.IsTrimmed = IsTrimmed;
            trimCrv.auxiliaryFlag = auxiliaryFlag;
            trimCrv.IsClipped = IsClipped;
            trimCrv.EdgeIndex = this.EdgeIndex;
            trimCrv.FromBooleanIntersection = this.FromBooleanIntersection;

            // This clears the flag on this curve, not on the returned trim curve.
            geometricalAttributesDirty = false;

            if (TrimPoints != null)
            {
                int trimPointsLen = TrimPoints.Length;
                trimCrv.TrimPoints = new Point3D[trimPointsLen];
                for (int j = 0; j < trimPointsLen; j++)
                    trimCrv.TrimPoints[j] = (Point3D)TrimPoints[j].Clone();
            }

            return trimCrv;
        }

        internal TrimCurve CreateTrimCurve(ICurve icrv)
        {
            TrimCurve trimCrv = GetTrimCurve();
            trimCrv.Edge = icrv;
            // The edge index is copied only when an edge is given. Otherwise the one from
            // GetTrimCurve is kept.
            if (icrv != null)
                trimCrv.EdgeIndex = icrv.EdgeIndex;
            
            return trimCrv;
        }

        internal TrimCurve CreateIndexedTrimCurve(ICurve icrv, int nIndex)
        {
            TrimCurve trimCrv = GetTrimCurve();
            trimCrv.Edge = icrv;
            trimCrv.Index = nIndex;
            return trimCrv;
        }

        /// <summary>
        /// The copy shares this curve's knot vector and control point array.
        /// </summary>
        internal SplittableCurve ToNurbsCopy()
        {
            SplittableCurve curve = new SplittableCurve();
            curve.degree = degree;
            curve.knotVector = knotVector;
            curve.ControlPoints2 = this.ControlPoints2;
            curve.IsTrimmed = this.IsTrimmed;
            curve.auxiliaryFlag = this.auxiliaryFlag;
            curve.IsClipped = this.IsClipped;
            return curve;
        }

        #region Non Grafiche (Nurbs)

        #region Extrusions & Revolves as MESH

        /// <summary>Traslates the curve as a Mesh. 'this' represents the translation directrix.</summary>
        /// <param name="amount">Translation vector.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Translated Mesh representing this curve.</returns>
        public Mesh ExtrudeAsMesh(Vector3D amount, double tolerance, Mesh.natureType meshNature)
        {
            return ExtrudeAsMesh<Mesh>(amount,tolerance,meshNature);
        }
        /// <summary>Traslates the curve as a Mesh. 'this' represents the translation directrix.</summary>
        /// <param name="dx">Component of translation vector along the X axis.</param>
        /// <param name="dy">Component of translation vector along the Y axis.</param>
        /// <param name="dz">Component of translation vector along the Z axis.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Translated Mesh representing this curve.</returns>
        public Mesh ExtrudeAsMesh(double dx, double dy, double dz, double tolerance, Mesh.natureType meshNature)
        {
            return ExtrudeAsMesh<Mesh>(new Vector3D(dx, dy, dz), tolerance, meshNature);
        }

        /// <summary>Traslates the curve as a Mesh. 'this' represents the translation directrix.</summary>
        /// <param name="amount">Translation vector.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Translated Mesh representing this curve.</returns>
        public T ExtrudeAsMesh<T>(Vector3D amount, double tolerance, Mesh.natureType meshNature) where T : Mesh, new()
        {
            return BuildExtrudedMesh<T>(amount, tolerance, meshNature);
        }

        /// <summary>Traslates the curve as a Mesh. 'this' represents the translation directrix.</summary>
        /// <param name="dx">Component of translation vector along the X axis.</param>
        /// <param name="dy">Component of translation vector along the Y axis.</param>
        /// <param name="dz">Component of translation vector along the Z axis.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Translated Mesh representing this curve.</returns>
        public T ExtrudeAsMesh<T>(double dx, double dy, double dz, double tolerance, Mesh.natureType meshNature)  where T : Mesh, new() 
        {
            return BuildExtrudedMesh<T>(new Vector3D(dx, dy, dz), tolerance, meshNature);
        }


        /// <summary>Rotates the Curve around the line as a Mesh.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axisStart">Start point of the revolution axis.</param>
        /// <param name="axisEnd">End point of the revolution axis.</param>
        /// <param name="slices">Rotation discretization.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Revolved Mesh representing this curve.</returns>
        public Mesh RevolveAsMesh(double startAngle, double deltaAngle, Point3D axisStart, Point3D axisEnd, int slices, double tolerance, Mesh.natureType meshNature)
        {
            return BuildRevolvedMesh<Mesh>(startAngle, deltaAngle, Vector3D.Subtract(axisEnd, axisStart), axisStart, slices, tolerance, meshNature);
        }

        /// <summary>Rotates the Curve around the axis as a Mesh.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axis">Revolution axis direction.</param>
        /// <param name="center">Center of rotation.</param>
        /// <param name="slices">Rotation discretization.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Revolved Mesh representing this curve.</returns>
        public Mesh RevolveAsMesh(double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, double tolerance, Mesh.natureType meshNature)
        {
            return BuildRevolvedMesh<Mesh>(startAngle, deltaAngle, axis, center, slices, tolerance, meshNature);
        }


        /// <summary>Rotates the Curve around the line as a Mesh.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axisStart">Start point of the revolution axis.</param>
        /// <param name="axisEnd">End point of the revolution axis.</param>
        /// <param name="slices">Rotation discretization.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Revolved Mesh representing this curve.</returns>
        public T RevolveAsMesh<T>(double startAngle, double deltaAngle, Point3D axisStart, Point3D axisEnd, int slices, double tolerance, Mesh.natureType meshNature) where T : Mesh, new()
        {
            return BuildRevolvedMesh<T>(startAngle, deltaAngle, Vector3D.Subtract(axisEnd, axisStart), axisStart, slices, tolerance, meshNature);
        }

        /// <summary>Rotates the Curve around the axis as a Mesh.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axis">Revolution axis direction.</param>
        /// <param name="center">Center of rotation.</param>
        /// <param name="slices">Rotation discretization.</param>
        /// <param name="tolerance">Suggested tolerance for the resulting mesh.</param>
        /// <param name="meshNature">Smooth | Plastic.</param>
        /// <returns>Revolved Mesh representing this curve.</returns>
        public T RevolveAsMesh<T>(double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, double tolerance, Mesh.natureType meshNature) where T : Mesh, new()
        {
            return BuildRevolvedMesh<T>(startAngle, deltaAngle, axis, center, slices, tolerance, meshNature);
        }

        #endregion

        #region Sweep as MESH

        /// <summary>Sweeps the Curve profile along the specified path as a Mesh.</summary>
        /// <param name="rail">Sweeping path.</param>
        /// <param name="tol">Mesh generation tolerance.</param>
        /// <param name="methodType">Sweep method: FrenetFrames|RotationMinimizingFrames.</param>
        /// <param name="meshNature">Smooth|Plastic.</param>
        /// <returns>Swept Mesh.</returns>
        public Mesh SweepAsMesh(ICurve rail, double tol, sweepMethodType methodType = sweepMethodType.RotationMinimizingFrames, Mesh.natureType meshNature = Mesh.natureType.Smooth)
        {
            return BuildSweptMesh<Mesh>(rail, tol, methodType, meshNature);
        }

        /// <summary>Sweeps the Curve profile along the specified path as a Mesh.</summary>
        /// <param name="rail">Sweeping path.</param>
        /// <param name="tol">Mesh generation tolerance.</param>
        /// <param name="methodType">Sweep method: FrenetFrames|RotationMinimizingFrames.</param>
        /// <param name="meshNature">Smooth|Plastic.</param>
        /// <returns>Swept Mesh.</returns>
        public T SweepAsMesh<T>(ICurve rail, double tol, sweepMethodType methodType = sweepMethodType.RotationMinimizingFrames, Mesh.natureType meshNature = Mesh.natureType.Smooth) where T : Mesh, new()
        {
            return BuildSweptMesh<T>(rail, tol, methodType, meshNature);
        }

        #endregion

        #region Extrusions & Revolves as SURFACE

        /// <summary>Traslates the entity as a Surface. 'this' represents the translation directrix.</summary>
        /// <param name="line">Translation vector.</param>
        /// <returns>Translated Surface representing this curve. A planar surface at maximum.</returns>
        public Surface[] ExtrudeAsSurface(Line line)
        {
            return ExtrudeAsSurface(line.Direction);
        }

        /// <summary>Traslates the entity as a Surface. 'this' represents the translation directrix.</summary>
        /// <param name="dx">Component of translation vector along the X axis.</param>
        /// <param name="dy">Component of translation vector along the Y axis.</param>
        /// <param name="dz">Component of translation vector along the Z axis.</param>
        /// <returns>Translated Surface representing this curve. A planar surface at maximum.</returns>
        public Surface[] ExtrudeAsSurface(double dx, double dy, double dz)
        {
            return ExtrudeAsSurface(new Vector3D(dx, dy, dz));
        }

        /// <summary>Traslates the entity as a Surface. 'this' represents the translation directrix.</summary>
        /// <param name="amount">Translation vector.</param>
        /// <returns>Translated Surface representing this curve. A planar surface at maximum.</returns>
        public Surface[] ExtrudeAsSurface(Vector3D amount)
        {
            Surface[] res = ToTabulatedSurfaces(amount);
            return res;
        }

        /// <summary>Traslates the entity as a Surface. 'this' represents the translation directrix.</summary>
        /// <param name="amount">Translation vector.</param>
        /// <param name="draftAngleInRadians">Draft angle.</param>
        /// <param name="tolerance">Surface tessellation tolerance. Can be 0 if draftAngle is 0.</param>
        /// <returns>Translated Surface representing this curve. A planar surface at maximum.</returns>
        public Surface[] ExtrudeAsSurface(Vector3D amount, double draftAngleInRadians, double tolerance)
        {
            // Draft angles beyond a right angle cannot form a tapered wall and are rejected.
            if (Math.Abs(draftAngleInRadians) > 1.5707963257948965) throw new EyeshotException(EyeshotException.DraftAngleExceeded);

            if (draftAngleInRadians == 0)
            {
                return ToTabulatedSurfaces(amount);
            }

            // The extrusion vector is normalized into a new object so that the caller's amount is
            // left unchanged.
            Vector3D normAmt = amount.Clone() as Vector3D;
            normAmt.Normalize();
            
            // The taper becomes an in-plane offset distance. The offset curve is then translated
            // by amount and ruled against the curve returned in dest.
            double resAmt = GetOffsetDistance(normAmt, amount, draftAngleInRadians);
            Curve dest;
            Curve start = ComputeOffset(resAmt, normAmt, tolerance, true, out dest);
            start.Translate(amount);
            return new Surface[] { Surface.Ruled(dest, start) };
        }

        #endregion

        #region Extrusions & Revolves as SOLID3D

        /// <summary>Extrudes the curve as a solid.</summary>
        /// <param name="line">Line describing the extrusion amount.</param>
        /// <param name="tolerance">Entity regeneration tolerance.</param>
        /// <returns>New Solid3D entity.</returns>
        public Solid3D ExtrudeAsSolid3D(Line line, double tolerance = 0.001)
        {
            return Solid3D.ExtrudeCurves(this, null, line.Direction, false, false, tolerance);
        }

        /// <summary>Extrudes the curve as a solid.</summary>
        /// <param name="dx">Extrusion amount along X.</param>
        /// <param name="dy">Extrusion amount along Y.</param>
        /// <param name="dz">Extrusion amount along Z.</param>
        /// <param name="tolerance">Entity regeneration tolerance.</param>
        /// <returns>New Solid3D entity.</returns>
        public Solid3D ExtrudeAsSolid3D(double dx, double dy, double dz, double tolerance = 0.001)
        {
            return Solid3D.ExtrudeCurves(this, null, new Vector3D(dx, dy, dz), false, false, tolerance);
        }

        /// <summary>Extrudes the curve as a solid.</summary>
        /// <param name="amount">Extrusion amount.</param>
        /// <param name="draftAngleInRadians">Extrusion draft angle.</param>
        /// <param name="tolerance">Entity regeneration tolerance.</param>
        /// <returns>New Solid3D entity.</returns>
        public Solid3D ExtrudeAsSolid3D(Vector3D amount, double draftAngleInRadians = 0, double tolerance = 0.001)
        {
            // Draft angles beyond a right angle are rejected, the same as for the surface version.
            if (Math.Abs(draftAngleInRadians) > 1.5707963257948965) throw new EyeshotException(EyeshotException.DraftAngleExceeded);

            // A zero draft angle is a plain extrusion and uses the general solid builder.
            if (draftAngleInRadians == 0)
            {
                return Solid3D.ExtrudeCurves(this, null, amount, false, false, tolerance);
            }

            Vector3D normAmt = amount.Clone() as Vector3D;
            normAmt.Normalize();
            
            // The tapered face is built from a single ruled surface, so the curve must be
            // tangent-continuous throughout.
            var crvs=this.GetNurbsForm().SplitAtDiscontinuities(false);

            if (crvs.Length > 1) throw new EyeshotException(EyeshotException.SolidFromCurveDirNotCont);

            // A closed curve must also meet itself with matching tangents. Otherwise the ruled
            // face would have a crease at the seam.
            if (IsClosed)
            {
                Vector3D[] tgs = new Vector3D[2];
                tgs[0] = StartTangent.Clone() as Vector3D;
                tgs[1] = EndTangent.Clone() as Vector3D;

                if (!Vector3D.AreCoincident(tgs[0], tgs[1])) throw new EyeshotException(EyeshotException.SolidFromCurveDirNotCont);
            }

            double resAmt = GetOffsetDistance(normAmt, amount, draftAngleInRadians);
            Curve offset;
            Curve sup = ComputeOffset(resAmt, normAmt, tolerance, true, out offset);
            sup.Translate(amount);

            Point3D[] Ver;
            Solid3D.Edge[] Ed;

            // A closed profile needs only start vertices: a bottom loop, a top loop and one seam
            // line, giving 2 vertices and 3 edges. An open profile needs 4 vertices and 4 edges.
            if (IsClosed)
            {
                Ver = new Solid3D.Vertex[2];
                Ed = new Solid3D.Edge[3];
            }
            else
            {
                Ver = new Solid3D.Vertex[4];
                Ed = new Solid3D.Edge[4];
            }

            Ver[0] = new Solid3D.Vertex(offset.StartPoint.X, offset.StartPoint.Y, offset.StartPoint.Z); //start iniziali
            Ver[1] = new Solid3D.Vertex(sup.StartPoint.X, sup.StartPoint.Y, sup.StartPoint.Z);

            if (!IsClosed)
            {
                Ver[2] = new Solid3D.Vertex(offset.EndPoint.X, offset.EndPoint.Y, offset.EndPoint.Z); //end finali
                Ver[3] = new Solid3D.Vertex(sup.EndPoint.X, sup.EndPoint.Y, sup.EndPoint.Z);
            }

            // For an open profile, co = 2 makes the bottom and top edges end at vertices 2 and 3.
            // For a closed one they start and end at the same vertex.
            int co = 2;

            if (IsClosed)
                co = 0;

            Ed[0] = new Solid3D.Edge((ICurve)offset.Clone(), 0, 0 + co);
            Ed[1] = new Solid3D.Edge((ICurve)sup.Clone(), 1, 1 + co);
            Ed[2] = new Solid3D.Edge((ICurve)new Line(Ver[0].Clone() as Point3D, Ver[1].Clone() as Point3D), 0, 1);

            if (!IsClosed)
                Ed[3] = new Solid3D.Edge((ICurve)new Line(Ver[2].Clone() as Point3D, Ver[3].Clone() as Point3D), 2, 3);

            // The loop runs bottom forward, far side, top backward, then near side backward. For a
            // closed profile the far and near sides are the same seam edge.
            Solid3D.OrientedEdge[] Oe = new Solid3D.OrientedEdge[4];
            Oe[0] = new Solid3D.OrientedEdge(0, true);
            Oe[1] = new Solid3D.OrientedEdge(IsClosed ? 2 : 3, true);
            Oe[2] = new Solid3D.OrientedEdge(1, false);
            Oe[3] = new Solid3D.OrientedEdge(2, false);

            Surface ruled = Surface.Ruled(offset, sup);
            NurbsSurf stuff = new NurbsSurf(ruled.DegreeU, ruled.KnotVectorU, ruled.DegreeV, ruled.KnotVectorV, ruled.ControlPoints, 0);

            Solid3D.Face[] Sf = new Solid3D.Face[1];
            Sf[0] = new Solid3D.Face(stuff, new Solid3D.Loop(Oe), true, null);

            return new Solid3D(Ver, Ed, Sf, null, false, 0.001);
        }

        /// <summary>Rotates the entity as a Surface. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axis">Revolution axis direction.</param>
        /// <param name="center">Center of rotation.</param>
        /// <returns>Revolved Surface representing this curve.</returns>
        public Surface[] RevolveAsSurface(double startAngle, double deltaAngle, Vector3D axis, Point3D center)
        {
            return ToSurfacesWithRange(startAngle,deltaAngle, axis, center);
        }

        /// <summary>Rotates the entity as a Surface. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axisStart">Start point of the revolution axis.</param>
        /// <param name="axisEnd">End point of the revolution axis.</param>
        /// <returns>Revolved Surface representing this curve.</returns>
        public Surface[] RevolveAsSurface(double startAngle, double deltaAngle, Point3D axisStart, Point3D axisEnd)
        {
            return RevolveAsSurface(startAngle, deltaAngle, Vector3D.Subtract(axisEnd, axisStart), axisStart);
        }

        /// <summary>Rotates the entity as a Surface. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axis">Revolution axis.</param>
        /// <returns>Revolved Surface representing this entity.</returns>
        public Surface[] RevolveAsSurface(double startAngle, double deltaAngle, Line axis)
        {
            return RevolveAsSurface(startAngle, deltaAngle, axis.Direction, axis.StartPoint);
        }

        /// <summary>Sweeps the entity as a Surface along a path.</summary>
        /// <param name="rail">Sweeping path.</param>
        /// <param name="tol">Surface tessellation tolerance.</param>
        /// <param name="methodType">Sweep method.</param>
        /// <returns>Swept Surface.</returns>
        public Surface[] SweepAsSurface(ICurve rail, double tol, sweepMethodType methodType = sweepMethodType.RotationMinimizingFrames)
        {
            return BuildSweptSurfaces(rail, tol, methodType);
        }

        /// <summary>Rotates the entity as a Solid3D. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axis">Revolution axis direction.</param>
        /// <param name="center">Center of rotation.</param>
        /// <param name="tolerance">Entity regeneration tolerance.</param>
        /// <returns>New Solid3D entity.</returns>
        public Solid3D RevolveAsSolid3D(double startAngle, double deltaAngle, Vector3D axis, Point3D center, double tolerance = 0.001)
        {
            return Solid3D.RevolveCurves(this, null, startAngle, deltaAngle, axis, center, false, tolerance);
        }

        /// <summary>Rotates the entity as a Solid3D. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axisStart">Start point of the revolution axis.</param>
        /// <param name="axisEnd">End point of the revolution axis.</param>
        /// <param name="tolerance">Entity regeneration tolerance.</param>
        /// <returns>New Solid3D entity.</returns>
        public Solid3D RevolveAsSolid3D(double startAngle, double deltaAngle, Point3D axisStart, Point3D axisEnd, double tolerance = 0.001)
        {
            return RevolveAsSolid3D(startAngle, deltaAngle, Vector3D.Subtract(axisEnd, axisStart), axisStart, tolerance);
        }

        /// <summary>Rotates the entity as a Solid3D. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation amount (in radians).</param>
        /// <param name="axis">Revolution axis.</param>
        /// <param name="tolerance">Entity regeneration tolerance.</param>
        /// <returns>New Solid3D entity.</returns>
        public Solid3D RevolveAsSolid3D(double startAngle, double deltaAngle, Line axis, double tolerance = 0.001)
        {
            return RevolveAsSolid3D(startAngle, deltaAngle, axis.Direction, axis.StartPoint, tolerance);
        }

        /// <summary>Sweeps a curve.</summary>
        /// <param name="rail">Sweep path curve.</param>
        /// <param name="tolerance">Surface tessellation tolerance.</param>
        /// <param name="methodType">Sweep method type.</param>
        /// <returns>Swept Solid3D entity.</returns>
        public Solid3D SweepAsSolid3D(ICurve rail, double tolerance, sweepMethodType methodType = sweepMethodType.RotationMinimizingFrames)
        {
            return Solid3D.SweepCurves(rail, this, null, tolerance, false, methodType);
        }

        #endregion

        #region Extrusions & Revolves as SOLID

        /// <summary>Extrudes the curve as a solid.</summary>
        /// <param name="amount">Extrusion amount.</param>
        /// <param name="tolerance">Surface tessellation tolerance.</param>
        /// <returns>New Solid entity.</returns>
        public Solid ExtrudeAsSolid(Vector3D amount, double tolerance)
        {
            return BuildExtrudedSolid(amount, tolerance);
        }

        /// <summary>Extrudes the curve as a solid.</summary>
        /// <param name="dx">Extrusion amount along X.</param>
        /// <param name="dy">Extrusion amount along Y.</param>
        /// <param name="dz">Extrusion amount along Z.</param>
        /// <param name="tolerance">Surface tessellation tolerance.</param>
        /// <returns>New Solid entity.</returns>
        public Solid ExtrudeAsSolid(double dx, double dy, double dz, double tolerance)
        {
            return BuildExtrudedSolid(new Vector3D(dx, dy, dz), tolerance);
        }

        /// <summary>Rotates the entity as a Solid. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation ending angle.</param>
        /// <param name="axis">Revolution axis direction.</param>
        /// <param name="center">Center of rotation.</param>
        /// <param name="slices">Rotation discretization.</param>
        /// <param name="tolerance">Surface tessellation tolerance.</param>
        /// <returns>New Solid entity.</returns>
        public Solid RevolveAsSolid(double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, double tolerance)
        {
            return BuildRevolvedSolid(startAngle, deltaAngle, axis, center, slices, tolerance);
        }

        /// <summary>Rotates the entity as a Solid. 'this' represents the revolution directrix.</summary>
        /// <param name="startAngle">Revolution start angle.</param>
        /// <param name="deltaAngle">Rotation ending angle.</param>
        /// <param name="axisStart">Start point of the revolution axis.</param>
        /// <param name="axisEnd">End point of the revolution axis.</param>
        /// <param name="slices">Rotation discretization.</param>
        /// <param name="tolerance">Surface tessellation tolerance.</param>
        /// <returns>New Solid entity.</returns>
        public Solid RevolveAsSolid(double startAngle, double deltaAngle, Point3D axisStart, Point3D axisEnd, int slices, double tolerance)
        {
            return BuildRevolvedSolid(startAngle, deltaAngle, Vector3D.Subtract(axisEnd, axisStart), axisStart, slices, tolerance);
        }

        /// <summary>Sweeps a curve.</summary>
        /// <param name="rail">Sweep path curve.</param>
        /// <param name="tol">Surface tessellation tolerance.</param>
        /// <param name="sweepMethod">Sweep method type.</param>
        /// <returns>Swept Solid entity.</returns>
        public Solid SweepAsSolid(ICurve rail, double tol, sweepMethodType sweepMethod = sweepMethodType.RotationMinimizingFrames)
        {
            return BuildSweptSolid(rail, tol, sweepMethod);
        }
        #endregion

        #region Other Methods

        /// <summary>Saves the curve as xml.</summary>
        /// <param name="writer">XmlTextWriter.</param>
        public void WriteXml(XmlTextWriter writer)
		{
			writer.WriteStartElement("nurbsCurve");

            // The attribute named knotSpanCount carries the degree value. Readers must use the
            // same mapping.
            Utility.WriteXmlAttribute("knotSpanCount", degree, writer);

			writer.WriteElementString("knotVector", Utility.DoubleArrayToString(knotVector));
			writer.WriteStartElement("controlPoints4D");
			this.WriteControlPoints(writer);
			writer.WriteEndElement();

			writer.WriteEndElement();
		}


        /// <summary>Serializes this object to an XElement.</summary>
        /// <param name="includeAttributes">Include curve graphical attributes in the resulting XElement.</param>
        /// <returns>An XElement representing this object.</returns>
        public override XElement GetXElement(bool includeAttributes = true)
        {
            XElement xScrv = new XElement("nurbsCurve", GetXAttributes(includeAttributes));

            // The element named knotSpanCount holds the degree, the same as in WriteXml.
            xScrv.Add(new XElement("knotSpanCount", degree));
            xScrv.Add(new XElement("knotVector", Utility.DoubleArrayToString(knotVector)));

            XElement xVel = new XElement("controlPoints4D");
            foreach (Point4D p in ControlPoints2)
            {
                xVel.Add(p.GetXElement());
            }
            xScrv.Add(xVel);

            return xScrv;
        }

        private void WriteControlPoints(XmlTextWriter writer)
		{
				foreach (Point4D p4 in ControlPoints2)
				{
					p4.WriteXml(writer);
				}
		}

        #region FreeCache
        public void FreeCache()
		{
			// The decomposition cache is rebuilt on the next use.
			decomposedCache = null;
		}
		#endregion

        #endregion

        #region Offset

        internal bool OffsetInto(double distance, Vector3D n, double tolerance, out Curve q)
		{
			Curve q1;
			// The secondary offset result is discarded, and the method always reports success.
			q = this.ComputeOffset(distance, n, tolerance, false, out q1);
			return true;
		}

		#endregion
        #endregion
	}

}
