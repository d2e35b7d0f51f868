/*
 * Holds a rational B-spline surface as IGES entity 128, built from a NurbsSurf or from caller
 * arrays for export, or filled by ParseParameters on import. ConvertToList emits fields in the
 * order ParseParameters reads them: upper indices, degrees, flags, U then V knots, weights,
 * coordinates, then the U and V ranges. ParseParameters stores control points in a grid indexed
 * [u, v], with coordinates multiplied by their weight. ConvertToEntity clamps knot vectors that
 * fail validation, builds a Surface and applies a referenced transformation when one is set.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;

/// <summary>NURBS surface geometry.</summary>
internal sealed class NurbsSurfaceEntity : IgesEntity
{
	/// <summary>
	/// ParseParameters sizes each knot vector as control-point count + degree + 1.
	/// </summary>
	double[] tu;
	double[] tv;

	int degreeU;
	int degreeV;

	Point4D[,] controlPts;

	int isPlanar;
	bool isClosedU;
	bool isClosedV;
	int isPolynomial;

	bool isPeriodericU;
	bool isPeriodericV;

	double uMin;
	double uMax;
	double vMin;
	double vMax;

	/// <summary>
	/// Takes knots, degrees and control points from ns and sets each parameter range to the first
	/// and last knot. The closed, periodic and polynomial flags are cleared.
	/// </summary>
	public NurbsSurfaceEntity(NurbsSurf ns, string layerName)
		: base(StringTable.Get(-510143110), colorMethodType.byEntity, layerName, Color.Black)
	{
		tu = ns.KnotVectorU;
		tv = ns.KnotVectorV;
		degreeU = ns.DegreeU;
		degreeV = ns.DegreeV;
		controlPts = ns.ControlPoints;
		isClosedU = false;
		isClosedV = false;
		isPolynomial = 0;
		isPeriodericU = false;
		isPeriodericV = false;
		uMin = ns.KnotVectorU[0];
		uMax = ns.KnotVectorU[ns.KnotVectorU.Length - 1];
		vMin = ns.KnotVectorV[0];
		vMax = ns.KnotVectorV[ns.KnotVectorV.Length - 1];
		this.entityType = 128;
		this.trailerText = "Surface";
	}

	public NurbsSurfaceEntity(int degreeU, double[] tu, int degreeV, double[] tv, Point4D[,] cpts,
		bool isClosedU, bool isClosedV, int isPolynomial,
		double uMin, double uMax, double vMin, double vMax,
		colorMethodType colorMethod, string layerName, Color color)
		: base(StringTable.Get(-510143110), colorMethod, layerName, color)
	{
		this.tu = tu;
		this.tv = tv;
		this.degreeU = degreeU;
		this.degreeV = degreeV;
		this.controlPts = cpts;
		this.isClosedU = isClosedU;
		this.isClosedV = isClosedV;
		this.isPolynomial = isPolynomial;
		this.isPeriodericU = false;
		this.isPeriodericV = false;
		this.uMin = uMin;
		this.uMax = uMax;
		this.vMin = vMin;
		this.vMax = vMax;
		this.entityType = 128;
		this.trailerText = "Surface";
	}

	internal NurbsSurfaceEntity(Int32 globalLineNumber, Int32 localLineNumber, Int32 entity, Int32 parameter, Boolean blank, Boolean subroutine, Int32 level)
		: base(globalLineNumber, localLineNumber, entity, parameter, blank, subroutine, level)
	{
	}

	public override void ConvertToList(System.Collections.Generic.Dictionary<string, Int32> layerList)
	{
		base.ConvertToList(layerList);

		// Upper indices, not counts, are written, so a 4 by 3 grid writes 3 and 2.
		AddInt(controlPts.GetLength(0) - 1, ',');
		AddInt(controlPts.GetLength(1) - 1, ',');
		AddInt(degreeU, ',');
		AddInt(degreeV, ',');
		AddFlag(isClosedU, ',');
		AddFlag(isClosedV, ',');
		// Three zeros follow the two closed flags, whatever isPolynomial and the periodic fields
		// hold.
		AddInt(0, ',');
		AddInt(0, ',');
		AddInt(0, ',');

		for (int i = 0; i < tu.Length; i++)
		{
			AddDouble(tu[i], ',');
		}
		for (int i = 0; i < tv.Length; i++)
		{
			AddDouble(tv[i], ',');
		}
		// Weights, then coordinates, are written with the U index varying fastest, the order
		// ParseParameters reads.
		for (int i = 0; i < controlPts.GetLength(1); i++)
		{
			for (int j = 0; j < controlPts.GetLength(0); j++)
			{
				AddDouble(controlPts[j, i].W, ',');
			}
		}
		for (int i = 0; i < controlPts.GetLength(1); i++)
		{
			for (int j = 0; j < controlPts.GetLength(0); j++)
			{
				Point3D pt = controlPts[j, i].Euclid;
				AddDouble(pt.X, ',');
				AddDouble(pt.Y, ',');
				AddDouble(pt.Z, ',');
			}
		}

		AddDouble(uMin, ',');
		AddDouble(uMax, ',');
		AddDouble(vMin, ',');
		// The last field ends with ';' instead of ','.
		AddDouble(vMax, ';');
	}

	internal override void ParseParameters(string strPar, List<IgesEntity> entities)
	{
		string[] token = SplitFields(strPar);

		// Fields 1 to 4 hold upper indices and degrees, so 1 is added to each index to get a
		// count.
		long countU = (long) ReadIGES.ParseInt(token[1]) + 1;
		long countV = (long) ReadIGES.ParseInt(token[2]) + 1;
		long parsedDegreeU = ReadIGES.ParseInt(token[3]);
		long parsedDegreeV = ReadIGES.ParseInt(token[4]);
		// The counts are bounded by the token count before the size sum below, and long arithmetic
		// keeps 4 * countU * countV from overflowing.
		if (countU < 1 || countV < 1 || parsedDegreeU < 0 || parsedDegreeV < 0 ||
			countU > token.Length || countV > token.Length)
			throw new IndexOutOfRangeException();

		// The sum covers ten leading fields, two knot vectors, one weight and three coordinates
		// per point, and four range values. Counts 4 and 3 with degrees 3 and 2 need 10 + 8 + 6 +
		// 48 + 4 = 76 tokens.
		long required = 10 + (countU + parsedDegreeU + 1) + (countV + parsedDegreeV + 1) + 4 * countU * countV + 4;
		if (required > token.Length)
			throw new IndexOutOfRangeException();

		this.controlPts = new Point4D[countU, countV];
		this.degreeU = (int) parsedDegreeU;
		this.degreeV = (int) parsedDegreeV;
		this.isClosedU = System.Convert.ToBoolean(ReadIGES.ParseInt(token[5]));
		this.isClosedV = System.Convert.ToBoolean(ReadIGES.ParseInt(token[6]));
		this.isPolynomial = ReadIGES.ParseInt(token[7]);
		this.isPeriodericU = System.Convert.ToBoolean(ReadIGES.ParseInt(token[8]));
		this.isPeriodericV = System.Convert.ToBoolean(ReadIGES.ParseInt(token[9]));
		this.tu = new double[controlPts.GetLength(0) + degreeU + 1];
		this.tv = new double[controlPts.GetLength(1) + degreeV + 1];
		// Knots start at field 10, and k keeps advancing through knots, weights, coordinates and
		// ranges.
		Int32 k = 10;
		for (Int32 i = 0; i < this.tu.Length; i++)
			this.tu[i] = Utility.DoubleParse(token[k++]);

		for (Int32 i = 0; i < this.tv.Length; i++)
			this.tv[i] = Utility.DoubleParse(token[k++]);

		// The first pass creates every point holding only its weight; the second pass needs that
		// weight to scale X, Y and Z.
		for (Int32 i = 0; i < this.controlPts.GetLength(1); i++)
			for (Int32 j = 0; j < this.controlPts.GetLength(0); j++)
			{
				this.controlPts[j, i] = new Point4D();
				(this.controlPts[j, i]).W = Utility.DoubleParse(token[k++]);
			}

		for (Int32 i = 0; i < this.controlPts.GetLength(1); i++)
			for (Int32 j = 0; j < this.controlPts.GetLength(0); j++)
			{
				// Coordinates are stored multiplied by the weight, so a point (2, 0, 0) with
				// weight 0.5 is held as (1, 0, 0, 0.5).
				double w = this.controlPts[j, i].W;
				( (Point2D) (this.controlPts[j, i]) ).X = Utility.DoubleParse(token[k++])*w;
				( (Point2D) (this.controlPts[j, i]) ).Y = Utility.DoubleParse(token[k++])*w;

				( (Point3D) (this.controlPts[j, i]) ).Z = Utility.DoubleParse(token[k++])*w;
			}

		this.uMin = Utility.DoubleParse(token[k++]);
		this.uMax = Utility.DoubleParse(token[k++]);
		this.vMin = Utility.DoubleParse(token[k++]);
		this.vMax = Utility.DoubleParse(token[k++]);
	}

	internal override Entity ConvertToEntity(List<IgesEntity> entities, BlockKeyedCollection blocks, bool entitiesInBlocks)
	{
		// A knot vector that fails IsValid is clamped in place. The degree knots after the first
		// are set to the first value and the degree knots before the last are set to the last
		// value, so degree 2 with [0, 0.2, 0.4, 0.6, 0.8, 1] becomes [0, 0, 0, 1, 1, 1]. Interior
		// knots in those slots are lost.
		if (!KnotVectorExtender.IsValid(this.tu, this.degreeU))
		{
			var dup = this.degreeU; // duplicate knots at the beginning 
			for (var i = 1; i < dup + 1; i++)
				this.tu[i] = this.tu[0];

			// duplicate knots at the end 
			var i1 = this.tu.Length;
			for (var i = 1; i < dup + 1; i++)
				this.tu[i1 - 1 - i] = this.tu[i1 - 1];
		}

		if (!KnotVectorExtender.IsValid(this.tv, this.degreeV))
		{
			var dup = this.degreeV; // duplicate knots at the beginning 
			for (var i = 1; i < dup + 1; i++)
				this.tv[i] = this.tv[0];

			// duplicate knots at the end 
			var i1 = this.tv.Length;
			for (var i = 1; i < dup + 1; i++)
				this.tv[i1 - 1 - i] = this.tv[i1 - 1];
		}

		var surf = new Surface(this.degreeU, this.tu, this.degreeV, this.tv, this.controlPts);
		// segmentType / 2 is used as a list index, so 9 gives 4; the entity there supplies the
		// transformation for the surface.
		if (segmentType != -1)
		{
			var temp = entities[segmentType/2] as EntityTransformData;
			surf.TransformBy(temp.GetCoord3());
		}

		return surf;
	}
}
