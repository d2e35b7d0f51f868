/*
 * Produces small marker shapes: an arrow triangle that can face either way, a thin rectangle
 * turned 45 degrees, a filled octagonal dot and an oblique stroke. Each *Coordinates method
 * returns flat x,y pairs in a local frame scaled by length. Each Build* method maps every pair
 * through tr and then onto pl to get 3D points, returned as bare vertices, as triangle lists, or
 * as segment pairs from ToLineSegments. ArrowheadPoints and ArrowheadOutline choose the builder
 * for a shape, and the Draw* methods either draw the raw 2D pairs or draw the entity's graphics
 * data.
 */
using System;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;

internal static class ArrowheadGeometry
{
	/// <summary>
	/// The arrow triangles use this as half their base width, so a length of 8 gives a base 4 wide.
	/// </summary>
	internal static double QuarterSize(double length)
	{
		return length * 0.25;
	}

	/// <summary>
	/// Returns the rectangle as two triangles sharing the 0–2 diagonal, (0,1,2) and (0,2,3), so the
	/// six points can be filled as a triangle list.
	/// </summary>
	internal static Point3D[] BuildSquareOutline(Plane pl, Transformation tr, double length)
	{
		Point3D[] cpts = new Point3D[4];
		float[] vel = RectangleCoordinates(length);
		// j advances twice per point, taking one x,y pair from vel for each of the four corners.
		for (int j = 0, i = 0; i < cpts.Length; i++)
			cpts[i] = pl.PointAt(tr * new Point2D(vel[j++], vel[j++]));

		return new[]
		{
			cpts[0],
			cpts[1],
			cpts[2],
			(Point3D)((Point2D) cpts[0]).Clone(),
			(Point3D)((Point2D) cpts[2]).Clone(),
			cpts[3]
		};
	}

	internal static Point3D[] BuildSquareLoop(Plane pl, Transformation tr, double length)
	{
		Point3D[] cpts = new Point3D[4];
		float[] vel = RectangleCoordinates(length);
		for (int j = 0, i = 0; i < cpts.Length; i++)
			cpts[i] = pl.PointAt(tr * new Point2D(vel[j++], vel[j++]));

		return ToLineSegments(cpts, true);
	}

	internal static Point3D[] BuildLinePoints(Plane pl, Transformation tr, double length)
	{
		float[] vel = LineCoordinates(length);
		Point3D[] cpts = new Point3D[2];
		int j = 0;
		for (int i = 0; i < vel.Length;)
			cpts[j++] = pl.PointAt(tr * new Point2D(vel[i++], vel[i++]));
		return cpts;
	}

	/// <summary>
	/// Expands a polyline into separate start/end pairs. n points give n-1 segments (2n-2 points),
	/// or n segments (2n points) when closed, so three closed points become (0,1),(1,2),(2,0).
	/// </summary>
	internal static Point3D[] ToLineSegments(Point3D[] cps, bool closed)
	{
		int numOfPoints = cps.Length * 2;
		if (!closed)
			numOfPoints -= 2;

		var pts = new Point3D[numOfPoints];
		int k = 0;
		for (int i = 0; i < cps.Length - 1; i++)
		{
			pts[k++] = (Point3D) ((Point2D) cps[i]).Clone();
			pts[k++] = (Point3D) ((Point2D) cps[i + 1]).Clone();
		}

		// The closing segment joins the last point back to the first and fills the two slots that
		// the closed count reserved.
		if (closed)
		{
			pts[k++] = (Point3D) ((Point2D) cps[cps.Length - 1]).Clone();
			pts[k++] = (Point3D) ((Point2D) cps[0]).Clone();
		}

		return pts;
	}

	/// <summary>
	/// Centred rectangle as x,y pairs listed counter-clockwise, as long as length and a fifth of it
	/// high; length 10 gives corners at x ±5, y ±1.
	/// </summary>
	internal static float[] RectangleCoordinates(double length)
	{
		var len = (float) length/2;
		var minorAxis = (float) length/10;
		var data = new[]
		{
			-len, -minorAxis,
			len, -minorAxis,
			len, minorAxis,
			-len, minorAxis
		};
		return data;
	}

	internal static float[] LineCoordinates(double length)
	{
		var lineShort = (float) (length/2);
		return new[]
		{
			-lineShort, 0f,
			lineShort, 0f,
		};
	}

	/// <summary>
	/// Tip at the origin with the base at x = length, so length 8 gives (0,0), (8,-2), (8,2),
	/// listed counter-clockwise.
	/// </summary>
	internal static float[] ArrowCoordinates(double length)
	{
		return new[]
		{
			0f, 0f,
			(float)length, ((float)(-ArrowheadGeometry.QuarterSize(length))),
			(float)length, ((float)ArrowheadGeometry.QuarterSize(length))
		};
	}

	/// <summary>
	/// Mirror of ArrowCoordinates with the base at x = -length; the two base corners are swapped so
	/// the triangle stays counter-clockwise.
	/// </summary>
	internal static float[] InvertedArrowCoordinates(double length)
	{
		return new[]
		{
			0f, 0f,
			((float) -length), ((float) ArrowheadGeometry.QuarterSize(length)),
			((float) -length), ((float) (-ArrowheadGeometry.QuarterSize(length)))
		};
	}

	internal static Point3D[] BuildArrowPoints(Plane pl, Transformation tr, double length)
	{
		var data = ArrowCoordinates(length);
		var cps = new Point3D[3];
		int j = 0;
		for (int i = 0; i < cps.Length; i++)
			cps[i] = pl.PointAt(tr * new Point2D(data[j++], data[j++]));

		return cps;
	}

	internal static Point3D[] BuildArrowLoop(Plane pl, Transformation tr, double length)
	{
		var data = ArrowCoordinates(length);
		var cps = new Point3D[3];
		int j = 0;
		for (int i = 0; i < cps.Length; i++)
			cps[i] = pl.PointAt(tr * new Point2D(data[j++], data[j++]));

		return ToLineSegments(cps, true);
	}

	internal static Point3D[] BuildInvertedArrowLoop(Plane pl, Transformation tr, double length)
	{
		var data = InvertedArrowCoordinates(length);
		var cps = new Point3D[3];
		int j = 0;
		for (int i = 0; i < cps.Length; i++)
			cps[i] = pl.PointAt(tr * new Point2D(data[j++], data[j++]));

		return ToLineSegments(cps, true);
	}

	internal static Point3D[] BuildInvertedArrowPoints(Plane pl, Transformation tr, double length)
	{
		var data = InvertedArrowCoordinates(length);
		var cps = new Point3D[3];
		int j = 0;
		for (int i = 0; i < cps.Length; i++)
			cps[i] = pl.PointAt(tr * new Point2D(data[j++], data[j++]));

		return cps;
	}

	/// <summary>
	/// Triangulates the dot as a fan of eight triangles around point 0, the centre. Triangle i is
	/// the centre, rim point i+1 and rim point i+2, so the first is 0,1,2 and the last is 0,8,9,
	/// where point 9 repeats point 1 to close the ring.
	/// </summary>
	internal static Point3D[] BuildDotFan(Plane pl, Transformation tr, double length)
	{
		var numPoints = 10;
		var data = DiamondCoordinates(length);
		var cps = new Point3D[numPoints];
		int j = 0;
		for (int i = 0; i < cps.Length; i++)
			cps[i] = pl.PointAt(tr * new Point2D(data[j++], data[j++]));

		int numTriangles = numPoints - 2;
		var pts = new Point3D[3 * numTriangles];
		int k = 0;
		Int32 idx = 1;
		for (int i = 0; i < numTriangles; i++)
		{
			pts[k++] = (Point3D) ((Point2D) cps[0]).Clone();
			pts[k++] = (Point3D) ((Point2D) cps[idx++]).Clone();
			pts[k++] = (Point3D) ((Point2D) cps[idx]).Clone();
		}

		return pts;
	}

	/// <summary>
	/// All ten points, the centre included, are closed into segments, so the outline runs from the
	/// centre out to the rim, around it, and back to the centre.
	/// </summary>
	internal static Point3D[] BuildDotLoop(Plane pl, Transformation tr, double length)
	{
		var data = DiamondCoordinates(length);
		var cps = new Point3D[10];
		int j = 0;
		for (int i = 0; i < cps.Length; i++)
			cps[i] = pl.PointAt(tr * new Point2D(data[j++], data[j++]));

		return ToLineSegments(cps, true);
	}

	/// <summary>
	/// The centre comes first, then nine rim points at 45-degree steps on a circle of radius
	/// length/4. The rim starts and ends at (v, 0) so the ring closes, and each diagonal coordinate
	/// is v divided by the square root of 2.
	/// </summary>
	internal static float[] DiamondCoordinates(double length)
	{
		var v = (float) length/4;
		var vr2o2 = (float) (v/Math.Sqrt(2));
		return new[]
		{
			0f, 0f,
			v, 0f,
			vr2o2, vr2o2,
			0, v,
			-vr2o2, vr2o2,
			-v, 0f,
			-vr2o2, -vr2o2,
			0f, -v,
			vr2o2, -vr2o2,
			v, 0
		};
	}

	/// <summary>
	/// When hidden is true, the local 2D coordinates go straight to rc as quads; otherwise the
	/// entity's prepared graphics data is drawn. The other Draw* methods follow the same split.
	/// </summary>
	internal static void DrawRectangle(RenderContextBase rc, EntityGraphicsData egData, double length, bool hidden)
	{
		if (hidden)
		{
			var data = ArrowheadGeometry.RectangleCoordinates(length);
			rc.DrawQuads2D(data);
		}
		else
			egData.DrawD3D(rc, true);
	}

	internal static void DrawLineHead(RenderContextBase rc, EntityGraphicsData egData, double length, bool hidden)
	{
		if (hidden)
		{
			var data = ArrowheadGeometry.LineCoordinates(length);
			rc.DrawLines2D(data);
		}
		else
			egData.DrawD3D(rc, true);
	}

	internal static void DrawArrowTriangles(RenderContextBase rc, EntityGraphicsData egData, double length, bool hidden)
	{
		if (hidden)
		{
			var data = ArrowCoordinates(length);
			rc.DrawTriangles2D(data);
		}
		else
			egData.DrawD3D(rc, true);
	}

	internal static void DrawInvertedArrowTriangles(RenderContextBase rc, EntityGraphicsData egData, double length, bool hidden)
	{
		if (hidden)
		{
			var data = ArrowheadGeometry.InvertedArrowCoordinates(length);
			rc.DrawTriangles2D(data);
		}
		else
			egData.DrawD3D(rc, true);
	}

	internal static void DrawTriangleFan(RenderContextBase rc, EntityGraphicsData egData, double length, bool hidden)
	{
		if (hidden)
		{
			var data = DiamondCoordinates(length);
			rc.DrawTrianglesFan2D(data);
		}
		else
			egData.DrawD3D(rc, true);
	}

	/// <summary>
	/// For Arrow, the inverted triangle is used when exactly one of start and invert is true. Tick
	/// rotates tr by 45 degrees about the local Z axis before building the rectangle triangles.
	/// Oblique has no filled form and throws, and a value without a case returns null.
	/// </summary>
	internal static Point3D[] ArrowheadPoints(arrowheadType arrowheadType, Plane pl, Transformation tr, double length, bool invert, bool start)
	{
		Point3D[] cpts = null;
		switch (arrowheadType)
		{
			case arrowheadType.Arrow:
				if ((start && !invert) || (!start && invert))
					cpts = ArrowheadGeometry.BuildInvertedArrowPoints(pl, tr, length);
				else
					cpts = ArrowheadGeometry.BuildArrowPoints(pl, tr, length);
				break;

			case arrowheadType.Tick:
				Transformation trTick = tr*new Rotation(Math.PI / 4, new Vector3D(0, 0, 1));
				cpts = ArrowheadGeometry.BuildSquareOutline(pl, trTick, length);
				break;

			case arrowheadType.Dot:
				cpts = ArrowheadGeometry.BuildDotFan(pl, tr, length);
				break;

			case arrowheadType.Oblique:
				throw new EyeshotException(StringTable.Get(-510405900));
		}

		return cpts;
	}

	/// <summary>
	/// Outline counterpart of ArrowheadPoints with the same Arrow and Tick choices. Here Oblique
	/// yields the two end points of a stroke rotated 45 degrees, and a value without a case returns
	/// null.
	/// </summary>
	internal static Point3D[] ArrowheadOutline(arrowheadType arrowheadType, Plane pl, Transformation tr, double length, bool invert, bool start)
	{
		Point3D[] cpts = null;
		switch (arrowheadType)
		{
			case arrowheadType.Arrow:
				if ((start && !invert) || (!start && invert))
					cpts = ArrowheadGeometry.BuildInvertedArrowLoop(pl, tr, length);
				else
					cpts = ArrowheadGeometry.BuildArrowLoop(pl, tr, length);
				break;

			case arrowheadType.Tick:
				Transformation trTick = tr*new Rotation(Math.PI / 4, new Vector3D(0, 0, 1));
				cpts = ArrowheadGeometry.BuildSquareLoop(pl, trTick, length);
				break;

			case arrowheadType.Dot:
				cpts = ArrowheadGeometry.BuildDotLoop(pl, tr, length);
				break;

			case arrowheadType.Oblique:
				Transformation trOblique = tr*new Rotation(Math.PI / 4, new Vector3D(0, 0, 1));
				cpts = ArrowheadGeometry.BuildLinePoints(pl, trOblique, length);
				break;
		}

		return cpts;
	}
}
