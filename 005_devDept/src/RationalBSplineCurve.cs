/*
 * Represents an IGES rational B-spline curve (entity type 126) holding knots, a degree,
 * homogeneous control points and a parameter range. ReadParameters parses the record and stores
 * each point with its coordinates multiplied by its weight. WriteParameters emits the same field
 * layout using each point's Euclid coordinates. ConvertToEntity builds an Eyeshot Curve: degree 1
 * drops coincident points, and other degrees trim surplus end knots. The curve is then cut to the
 * start and end parameters, and any transformation entity is applied. A failure while building the
 * curve yields null rather than an exception.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;
using Point = devDept.Eyeshot.Entities.Point;
using Utility = devDept.Geometry.Utility;

internal sealed class RationalBSplineCurve : IgesEntity
{
	private double[] knots;
	private int degree;
	private Point4D[] controlPoints;
	private int curveForm;
	private bool isPlanar;
	private bool isClosed;
	private int polynomial;
	private bool isPeriodic;
	private double startParam;
	private double endParam;

	public RationalBSplineCurve(int degree, double[] knots, Point4D[] controlPoints, int form, bool planar, bool closed, int polynomial, bool periodic, colorMethodType colorMethod, string layerName, Color color, bool visible)
		: base(StringTable.Get(-510143110), colorMethod, layerName, color)
	{
		// The knot array is copied, but the control point array is kept by reference, so later
		// changes to the caller's array show up here.
		this.knots = new double[knots.Length];
		knots.CopyTo(this.knots, 0);
		this.degree = degree;
		this.controlPoints = controlPoints;
		curveForm = form;
		isPlanar = planar;
		isClosed = closed;
		this.polynomial = polynomial;
		isPeriodic = periodic;
		// The parameter range defaults to the whole knot span, from the first knot to the last.
		startParam = knots[0];
		endParam = knots[knots.Length - 1];

		entityType = 126;
		trailerText = StringTable.Get(-510196931);
	}

	internal RationalBSplineCurve(int index, int parameterStart, int parameterLines, int form, bool blanked, bool subordinate, int matrixPointer)
		: base(index, parameterStart, parameterLines, form, blanked, subordinate, matrixPointer)
	{
	}

	public override void WriteParameters(Dictionary<string, int> pointers)
	{
		base.WriteParameters(pointers);

		// Writes the upper index of the points (count - 1), and ReadParameters adds 1 back.
		AddInt(controlPoints.GetLength(0) - 1, ',');
		AddInt(degree, ',');
		AddFlag(isPlanar, ',');
		AddFlag(isClosed, ',');
		// Two zero integer fields follow the flags; the stored polynomial and periodic values are
		// not written.
		AddInt(0, ',');
		AddInt(0, ',');

		for (int i = 0; i < knots.Length; i++)
			AddDouble(knots[i], ',');

		for (int i = 0; i < controlPoints.Length; i++)
			AddDouble(controlPoints[i].W, ',');

		for (int i = 0; i < controlPoints.GetLength(0); i++)
		{
			Point3D pt = controlPoints[i].Euclid;
			AddDouble(pt.X, ',');
			AddDouble(pt.Y, ',');
			AddDouble(pt.Z, ',');
		}

		AddDouble(startParam, ',');
		AddDouble(endParam, ',');
		// After the range come the normal vector fields, written as 0, 0, 1, and the record
		// terminator.
		AddDouble(0.0, ',');
		AddDouble(0.0, ',');
		AddDouble(1.0, ';');
	}

	internal override void ReadParameters(string parameters, List<IgesEntity> entities)
	{
		string[] fields = SplitFields(parameters);

		// For example, an upper index of 3 gives 4 control points.
		int pointCount = ReadIGES.ParseInt(fields[1]) + 1;
		degree = ReadIGES.ParseInt(fields[2]);

		// Rejects negative counts and counts larger than the number of fields before allocating,
		// so a bad header cannot size the array beyond the record.
		if (pointCount < 0 || pointCount > fields.Length)
			throw new FormatException("Invalid rational B-spline control point count.");

		controlPoints = new Point4D[pointCount];

		// A degree of -1 stops after allocating empty points, leaving the knots, flags and range
		// untouched.
		if (degree == -1)
			return;

		isPlanar = Convert.ToBoolean(ReadIGES.ParseInt(fields[3]));
		isClosed = Convert.ToBoolean(ReadIGES.ParseInt(fields[4]));
		polynomial = ReadIGES.ParseInt(fields[5]);
		isPeriodic = Convert.ToBoolean(ReadIGES.ParseInt(fields[6]));

		// Computed as a long so that point count plus degree plus one cannot overflow; for
		// example, 4 points of degree 3 need 8 knots. The check then requires 7 leading fields,
		// the knots, 4 values per point and 2 range values: 7 + 8 + 16 + 2 = 33 for that example.
		long knotCount = (long)pointCount + degree + 1;

		if (knotCount < 0 || 7L + knotCount + 4L * pointCount + 2L > fields.Length)
			throw new FormatException("Invalid rational B-spline parameter count.");

		knots = new double[knotCount];

		int index = 7;

		for (int i = 0; i < knots.Length; i++)
			knots[i] = Utility.DoubleParse(fields[index++]);

		// All weights are read first because the record lists every weight before any coordinate.
		// Each coordinate is then multiplied by the weight of its own point.
		for (int i = 0; i < controlPoints.GetLength(0); i++)
		{
			controlPoints[i] = new Point4D();
			controlPoints[i].W = Utility.DoubleParse(fields[index++]);
		}

		for (int i = 0; i < controlPoints.GetLength(0); i++)
		{
			double w = controlPoints[i].W;
			controlPoints[i].X = Utility.DoubleParse(fields[index++]) * w;
			controlPoints[i].Y = Utility.DoubleParse(fields[index++]) * w;
			controlPoints[i].Z = Utility.DoubleParse(fields[index++]) * w;
		}

		// Only the start and end parameters are read; the trailing normal fields are ignored.
		startParam = Utility.DoubleParse(fields[index++]);
		endParam = Utility.DoubleParse(fields[index++]);
	}

	internal override Entity ConvertToEntity(List<IgesEntity> entities, BlockKeyedCollection blocks, bool flag)
	{
		Curve curve;

		try
		{
			// Degree 1 drops near-zero segments. If only one point remains, the result is a Point
			// entity, transformed by the entity that segmentType points to when segmentType is not
			// -1.
			if (degree == 1)
			{
				List<Point4D> points;
				List<double> newKnots;

				bool removed = RemoveDuplicateKnots(controlPoints, out points, out newKnots);

				if (points.Count == 1)
				{
					Point single = new Point(points[0]);

					if (segmentType != -1)
					{
						EntityTransformData pointTransform = (EntityTransformData)entities[segmentType / 2];
						single.TransformBy(pointTransform.GetTransformation());
					}

					return single;
				}

				if (removed)
					curve = new Curve(degree, newKnots.ToArray(), points.ToArray(), true);
				else
					curve = new Curve(degree, knots, controlPoints, true);
			}
			else
			{
				int knotCount = knots.Length;
				int pointCount = controlPoints.Length;

				// End knots are trimmed only when the count equals points + degree + 1. For
				// example, degree 2 with four equal leading knots has one surplus, so one knot and
				// one point are removed from the front.
				if (knots != null && controlPoints != null && pointCount + degree + 1 == knotCount)
				{
					TrimClampedKnots(degree, ref knots, ref controlPoints);
					knotCount = knots.Length;
					pointCount = controlPoints.Length;
				}

				// Passing explicit copies gives the Curve arrays of its own, separate from this
				// entity's fields.
				double[] knotsCopy = new double[knotCount];
				Array.Copy(knots, knotsCopy, knotCount);

				Point4D[] pointsCopy = new Point4D[pointCount];
				Array.Copy(controlPoints, pointsCopy, pointCount);

				curve = new Curve(degree, knotsCopy, pointsCopy, true);
			}
		}
		catch (Exception)
		{
			return null;
		}

		ICurve subCurve;
		// When SubCurve succeeds, the curve is cut to [startParam, endParam]; otherwise the
		// untrimmed curve is kept.
		if (curve.SubCurve(startParam, endParam, out subCurve))
			curve = (Curve)subCurve;

		if (segmentType != -1)
		{
			EntityTransformData transform = (EntityTransformData)entities[segmentType / 2];
			curve.TransformBy(transform.GetTransformation());
		}

		return curve;
	}

	/// <summary>
	/// Counts the run of equal knots at each end. Any excess over degree + 1 is removed together
	/// with the same number of control points: from the front for the leading run and from the back
	/// for the trailing run.
	/// </summary>
	private void TrimClampedKnots(int degree, ref double[] knotVector, ref Point4D[] points)
	{
		int multiplicity = 1;

		for (int i = 0; i < knotVector.Length - 2; i++)
		{
			if (knotVector[i] != knotVector[i + 1])
				break;

			multiplicity++;
		}

		if (multiplicity > degree + 1)
		{
			int excess = multiplicity - degree - 1;
			int newKnotCount = knotVector.Length - excess;
			double[] newKnots = new double[newKnotCount];
			int newPointCount = points.Length - excess;
			Point4D[] newPoints = new Point4D[newPointCount];

			for (int i = 0; i < newKnotCount; i++)
			{
				newKnots[i] = knotVector[i + excess];

				if (i < newPointCount)
					newPoints[i] = points[i + excess];
			}

			knotVector = newKnots;
			points = newPoints;
		}

		multiplicity = 1;

		for (int i = knotVector.Length - 1; i > 0; i--)
		{
			if (knotVector[i] != knotVector[i - 1])
				break;

			multiplicity++;
		}

		if (multiplicity > degree + 1)
		{
			int excess = multiplicity - degree - 1;
			int newKnotCount = knotVector.Length - excess;
			double[] newKnots = new double[newKnotCount];
			int newPointCount = points.Length - excess;
			Point4D[] newPoints = new Point4D[newPointCount];

			for (int i = 0; i < newKnotCount; i++)
			{
				newKnots[i] = knotVector[i];

				if (i < newPointCount)
					newPoints[i] = points[i];
			}

			knotVector = newKnots;
			points = newPoints;
		}
	}

	/// <summary>
	/// Keeps point i only if the segment to point i+1 is longer than 1e-9 of the total polyline
	/// length, with a floor of 1e-12; the last point is always kept. The knots are 0, then one
	/// consecutive integer per kept point, with the final value repeated. For example, points at 0,
	/// 1, 1 and 2 along a line keep three points with knots 0, 0, 1, 2, 2.
	/// </summary>
	public static bool RemoveDuplicateKnots(IList<Point4D> points, out List<Point4D> uniquePoints, out List<double> knotVector)
	{
		bool removed = false;
		int count = points.Count;
		double totalLength = 0.0;
		double[] lengths = new double[count - 1];

		for (int i = 0; i < count - 1; i++)
		{
			lengths[i] = ((Point3D)points[i]).DistanceTo((Point3D)points[i + 1]);
			totalLength += lengths[i];
		}

		double tolerance = totalLength * 1e-09;
		if (tolerance < 1e-12)
			tolerance = 1e-12;

		uniquePoints = new List<Point4D>(count);
		knotVector = new List<double>(count);

		int knotValue = 0;
		knotVector.Add(0.0);

		for (int i = 0; i < count - 1; i++)
		{
			if (lengths[i] > tolerance)
			{
				uniquePoints.Add(points[i]);
				knotVector.Add(knotValue++);
			}
			else
			{
				removed = true;
			}
		}

		uniquePoints.Add(points[count - 1]);
		knotVector.Add(uniquePoints.Count - 1);
		knotVector.Add(uniquePoints.Count - 1);

		return removed;
	}
}
