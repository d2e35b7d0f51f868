/*
 * Approximates a curve with a polyline: a NURBS copy is split again and again until each piece
 * passes a chord-distance test and a tangent-angle test. Each accepted piece becomes a segment
 * between two indices into a shared point list. Split points are added to that list as they are
 * made, with their tangent and parameter, and the two halves of a split share the index of the new
 * point. Tessellate resets the point and segment lists, so one instance works on one curve at a
 * time. At the end it turns the chain of segments into the curve's tessellation vertices.
 */
using System;
using System.Collections.Generic;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

internal sealed class CurveTessellator
{
	/// <summary>
	/// Points made during one Tessellate call; curve pieces refer to them through StartIndex and
	/// EndIndex.
	/// </summary>
	private List<Point3D> points;
	/// <summary>
	/// Accepted pieces, in the order the depth-first recursion reaches them, with the first half
	/// before the second.
	/// </summary>
	private List<IndexLine> segments;

	/// <summary>
	/// The split must come before the record, because the recorded point is read from the first
	/// half's last control point.
	/// </summary>
	internal void SplitAndRecord( SplittableCurve curve, out SplittableCurve first, out SplittableCurve second, IList<Point3D> pointList )
	{
		SplitCurve( curve, out first, out second );
		RecordSplitPoint( first, second, pointList );
	}

	public static void SplitCurve( SplittableCurve curve, out SplittableCurve first, out SplittableCurve second )
	{
		int position;
		double knotValue;
		// Split gives the number of knots to insert, the knot value to insert, and the
		// control-point position where the halves meet; both halves hold the control point at that
		// position.
		int added = KnotVectorExtender.Split( curve.Knots, curve.LastIndex(), curve.Degree, out position, out knotValue );

		first = new SplittableCurve
		{
			StartIndex = curve.StartIndex,
			EndIndex = curve.EndIndex,
			IsSplit = curve.IsSplit,
			Flags = curve.Flags,
			IsTrimmed = false,
			IsClipped = curve.IsClipped
		};

		second = new SplittableCurve
		{
			StartIndex = curve.StartIndex,
			EndIndex = curve.EndIndex,
			IsSplit = curve.IsSplit,
			Flags = curve.Flags,
			IsTrimmed = false,
			IsClipped = curve.IsClipped
		};

		// Knots are inserted into a clone, so the input curve keeps its own knots and control
		// points.
		Curve copy = (Curve)curve.Clone();
		if( added > 0 )
		{
			copy.InsertKnot( knotValue, added );
		}

		// The first half takes control points 0 through position, so position 3 gives it four
		// points.
		first.Resize( position + 1, copy.Order );
		for( int i = 0; i < first.PointCount(); i++ )
		{
			first.ControlPoints2[i] = (Point4D)copy.ControlPoints2[i].Clone();
		}

		int firstKnotCount = first.PointCount() + first.Order;
		for( int i = 0; i < firstKnotCount; i++ )
		{
			first.Knots[i] = copy.Knots[i];
		}
		// One slot past PointCount + Order is filled with the last copied knot, so the final knot
		// value appears again.
		first.Knots[firstKnotCount] = copy.Knots[firstKnotCount - 1];

		// The second half starts at the shared control point, so it gets the remaining PointCount
		// - position points.
		second.Resize( copy.PointCount() - position, copy.Order );
		for( int i = 0; i < second.PointCount(); i++ )
		{
			second.ControlPoints2[i] = (Point4D)copy.ControlPoints2[i + position].Clone();
		}

		for( int i = 1; i < second.PointCount() + second.Order + 1; i++ )
		{
			second.Knots[i] = copy.Knots[i + position];
		}
		// Knot 0 gets the same value as knot 1, copy.Knots[position + 1].
		second.Knots[0] = copy.Knots[position + 1];
	}

	private void RecordSplitPoint( SplittableCurve first, SplittableCurve second, IList<Point3D> pointList )
	{
		// The new point is the first half's last control point, taken at its upper parameter;
		// giving the second half the same start index joins the two halves.
		first.EndIndex = AddPoint( first, first.LastIndex(), first.Domain.High, pointList );
		second.StartIndex = first.EndIndex;
	}

	private void AddSegment( SplittableCurve curve )
	{
		segments.Add( new IndexLine( curve.StartIndex, curve.EndIndex ) );
	}

	private void Subdivide( SplittableCurve curve, double chordTolerance, double angleTolerance, int depth, double previousAngle )
	{
		// At depth 0 the flatness result is ignored, so the whole curve is split at least once.
		if( IsFlatEnough( curve, chordTolerance, angleTolerance, points, ref previousAngle ) && depth > 0 )
		{
			AddSegment( curve );
			return;
		}

		// newIndex is the index the coming split point will get, and lastPoint is the point added
		// just before it.
		int newIndex = points.Count;
		Point3D lastPoint = points[newIndex - 1];
		// At the root the children get MaxValue as their angle limit; deeper down, the angle that
		// IsFlatEnough stored through ref is passed on.
		double nextAngle = depth == 0 ? double.MaxValue : previousAngle;

		SplittableCurve first, second;
		SplitAndRecord( curve, out first, out second, points );

		Point3D splitPoint = points[newIndex];
		// A split point equal to the previous point means the split made no progress in space.
		if( Utility.Compare( splitPoint.X, lastPoint.X ) == 0 &&
			Utility.Compare( splitPoint.Y, lastPoint.Y ) == 0 &&
			Utility.Compare( splitPoint.Z, lastPoint.Z ) == 0 )
		{
			double splitParameter = ( (PointTangentU)splitPoint ).U;

			// A split at the upper end leaves a first half that spans the whole curve, so that
			// half goes to SubdivideAll, which drops halves of zero length.
			if( Utility.Compare( 1e-07, splitParameter, curve.Domain.High ) == 0 )
			{
				SubdivideAll( first, chordTolerance, angleTolerance, depth + 1, nextAngle );
				return;
			}

			if( Utility.Compare( 1e-07, splitParameter, curve.Domain.Low ) == 0 )
			{
				SubdivideAll( second, chordTolerance, angleTolerance, depth + 1, nextAngle );
				return;
			}

			// A split point that repeats the previous point but lies inside the domain makes the
			// piece be accepted as it is.
			AddSegment( curve );
			return;
		}

		Subdivide( first, chordTolerance, angleTolerance, depth + 1, nextAngle );
		Subdivide( second, chordTolerance, angleTolerance, depth + 1, nextAngle );
	}

	/// <summary>
	/// Works like Subdivide but without the repeated-point check; a half whose domain has shrunk to
	/// one parameter (within 1e-07) is dropped.
	/// </summary>
	private void SubdivideAll( SplittableCurve curve, double chordTolerance, double angleTolerance, int depth, double previousAngle )
	{
		if( IsFlatEnough( curve, chordTolerance, angleTolerance, points, ref previousAngle ) && depth > 0 )
		{
			AddSegment( curve );
			return;
		}

		double nextAngle = depth == 0 ? double.MaxValue : previousAngle;

		SplittableCurve first, second;
		SplitAndRecord( curve, out first, out second, points );

		if( Utility.Compare( 1e-07, first.Domain.Low, first.Domain.High ) != 0 )
		{
			SubdivideAll( first, chordTolerance, angleTolerance, depth + 1, nextAngle );
		}

		if( Utility.Compare( 1e-07, second.Domain.Low, second.Domain.High ) != 0 )
		{
			SubdivideAll( second, chordTolerance, angleTolerance, depth + 1, nextAngle );
		}
	}

	public void Tessellate( Curve curve, double chordTolerance, double angleTolerance )
	{
		SplittableCurve nurbs = curve.ToNurbsCopy();

		points = new List<Point3D>();
		segments = new List<IndexLine>();

		// The start and end points come first, at indices 0 and 1, before any split point.
		nurbs.StartIndex = AddPoint( nurbs, 0, nurbs.Domain.Low, points );
		nurbs.EndIndex = AddPoint( nurbs, nurbs.LastIndex(), nurbs.Domain.High, points );

		Subdivide( nurbs, chordTolerance, angleTolerance, 0, double.MaxValue );

		curve.TessellationVertices = BuildVertices();
	}

	/// <summary>
	/// Takes V1 of each segment in order and then V2 of the last one; this forms one connected
	/// chain because each first half ends at the index where its second half starts.
	/// </summary>
	private Point3D[] BuildVertices()
	{
		int count = segments.Count;
		Point3D[] vertices = new Point3D[count + 1];

		for( int i = 0; i < count; i++ )
		{
			vertices[i] = (PointTangent)points[segments[i].V1].Clone();
		}

		vertices[count] = (PointTangent)points[segments[count - 1].V2].Clone();

		return vertices;
	}

	public int AddPoint( Curve curve, int controlPointIndex, double parameter, ICollection<Point3D> pointList )
	{
		int index = pointList.Count;

		// The location comes from the given control point, while the tangent is worked out at the
		// given parameter.
		Point3D location = curve.ControlPoints2[controlPointIndex].Euclid;
		Vector3D tangent = curve.TangentAt( parameter );

		pointList.Add( new PointTangentU( location.X, location.Y, location.Z, tangent.X, tangent.Y, tangent.Z, parameter ) );

		return index;
	}

	internal static bool IsFlatEnough( SplittableCurve curve, double chordTolerance, double angleTolerance, IList<Point3D> pointList, ref double previousAngle )
	{
		// A piece with two control points is a straight line and needs no further test.
		if( curve.PointCount() == 2 )
		{
			return true;
		}

		int lastIndex = curve.ControlPoints2.Length - 1;
		double[] start = GetEuclidean( 0, curve );
		double[] direction = null;
		double length = 0;

		// The chord runs from the first control point to the last one that lies more than 1e-09
		// from it, searched backwards, which handles pieces whose ends are the same point.
		for( int i = lastIndex; i > 0 && length < 1e-09; i-- )
		{
			double[] end = GetEuclidean( i, curve );
			direction = new double[] { end[0] - start[0], end[1] - start[1], end[2] - start[2] };
			length = Math.Sqrt( direction[0] * direction[0] + direction[1] * direction[1] + direction[2] * direction[2] );
		}

		// If every control point lies on the first one, the chord test is skipped.
		if( direction != null && length > 1e-09 )
		{
			direction[0] /= length;
			direction[1] /= length;
			direction[2] /= length;

			double squaredTolerance = chordTolerance * chordTolerance;

			for( int i = 1; i < lastIndex; i++ )
			{
				double[] point = GetEuclidean( i, curve );
				double[] offset = { point[0] - start[0], point[1] - start[1], point[2] - start[2] };
				// With a unit direction, the length of the cross product is the perpendicular
				// distance from the control point to the chord; it is compared squared, so a
				// tolerance of 0.1 and a distance of 0.2 give 0.04 > 0.01 and the piece is split.
				double[] cross =
				{
					offset[1] * direction[2] - offset[2] * direction[1],
					offset[2] * direction[0] - offset[0] * direction[2],
					offset[0] * direction[1] - offset[1] * direction[0]
				};

				if( cross[0] * cross[0] + cross[1] * cross[1] + cross[2] * cross[2] > squaredTolerance )
				{
					return false;
				}
			}
		}

		if( angleTolerance > 0 )
		{
			Vector3D startTangent = ( (PointTangentU)pointList[curve.StartIndex] ).Tangent;
			Vector3D endTangent = ( (PointTangentU)pointList[curve.EndIndex] ).Tangent;

			double angle = Vector3D.AngleBetween( startTangent, endTangent );

			// Fails only when the angle between the end tangents is above the tolerance and below
			// previousAngle; previousAngle is updated only when this check does not fail.
			if( angle < previousAngle && Utility.Compare( angle, angleTolerance ) != 0 && angle > angleTolerance )
			{
				return false;
			}

			previousAngle = angle;
		}

		return true;
	}

	private static double[] GetEuclidean( int index, Curve curve )
	{
		Point4D point = curve.ControlPoints2[index];
		// Dividing by the weight W turns a homogeneous control point into its Cartesian position.
		return new double[] { point.X / point.W, point.Y / point.W, point.Z / point.W };
	}
}
