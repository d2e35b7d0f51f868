/*
 * Writes and reads a trimmed-surface entity together with its boundary and trim curves. On write,
 * setDataLines adds two children for each boundary curve, a parameter-space edge and then a
 * model-space curve, and ParameterSection lists their pointers as pairs at children[2i] and
 * children[2i+1]. On read, readEntity flattens the boundary entries into parallel arrays: curve
 * pointers, senses, trim pointers and the boundary that owns each trim pointer. ToEntity then
 * halves each pointer to index the entity list (pointer 7 becomes index 3) and builds an Eyeshot
 * surface with a trimming region, or drops loops when there are no trim curves.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using IG = devDept.Eyeshot.Entities;
using Point = devDept.Eyeshot.Entities.Point;

internal sealed class TrimmedSurface : IgesEntity
{
	public Int32 EntityIndex;
	private IG.Surface profile;
	protected ICurve BoundaryCurve;
	private int fractionLeft;
	private int fractionRight;
	/// <summary>
	/// Parallel to trimBoundaries: entry k is a trim-curve pointer, and trimBoundaries[k] gives the
	/// index of its boundary in curveIndices and curveSenses.
	/// </summary>
	private int[] trimCurveIndices;
	private int[] trimBoundaries;
	private int[] curveSenses;
	private int[] curveIndices;

	#region constructors

	public TrimmedSurface(Int32 p, Surface prof, ICurve boundary, string layer)
		: base("120", colorMethodType.byEntity, layer, Color.Black)
	{
		EntityIndex = p;
		profile = prof;
		BoundaryCurve = boundary;
		entityType = 141;
		trailerText = "000000000D";
	}

	internal TrimmedSurface(int entityNumber, int lineWeightNumber, int color, int parameterLineCount, bool visible, bool blanked, int formNumber)
		: base(entityNumber, lineWeightNumber, color, parameterLineCount, visible, blanked, formNumber)
	{
	}

	#endregion //constructors

	public int[] GetTrimCurveIndices()
	{
		return trimCurveIndices;
	}

	public int[] GetCurveIndices()
	{
		return curveIndices;
	}

	public int[] GetCurveSenses()
	{
		return curveSenses;
	}

	#region write

	public override void setDataLines(ref int index, string layer)
	{
		base.setDataLines(ref index, layer);

		// The order matters: ParameterSection expects each edge entity to come directly before its
		// curve entity in children.
		foreach (TrimCurve c in BoundaryCurve.GetIndividualCurves())
		{
			IgesEntity curveEnt = updateGeometryIGS(c);
			curveEnt.AssignPointer(ref index);
			children.Add(curveEnt);
			curveEnt = updateGeometryIGS((Curve)c);
			curveEnt.AssignPointer(ref index);
			children.Add(curveEnt);
		}
	}

	private IgesEntity updateGeometryIGS(TrimCurve c)
	{
		Curve nc = c.Edge.GetNurbsForm();
		// An edge with no NURBS form is written as a point at the edge's position.
		if (nc == null)
		{
			PointEntity ret = new PointEntity(((Point)c.Edge).Position, colorMethod, layerName, color);
			ret.SetName("");
			return ret;
		}
		else
		{
			Plane pln;
			RationalBSplineCurve ret = new RationalBSplineCurve(nc.Degree, nc.KnotVector, nc.ControlPoints2, 0, nc.IsPlanar(1e-6, out pln), nc.IsClosed, Convert.ToInt32(nc.IsRational), false, colorMethod, layerName, color, false);
			ret.SetName("");
			return ret;
		}
	}

	private RationalBSplineCurve updateGeometryIGS(Curve c)
	{
		// Unlike the edge overload, this always writes the planar flag as true.
		RationalBSplineCurve ret = new RationalBSplineCurve(c.Degree, c.KnotVector, c.ControlPoints2, 0, true, c.IsClosed, Convert.ToInt32(c.IsRational), false, colorMethod, layerName, color, false);
		ret.SetName("");
		return ret;

	}

	public override void ParameterSection(Dictionary<string, Int32> pointers)
	{
		base.ParameterSection(pointers);

		// The values are written as 1, 2, the surface pointer, the count n, then for each curve
		// its edge pointer, 1, 1 and its curve pointer; for n = 1 that gives "1,2,S,1,a,1,1,b;".
		AddInt(1, ',');
		AddInt(2, ',');
		AddInt(this.EntityIndex, ',');
		Int32 n = BoundaryCurve.GetIndividualCurves().Length;

		AddInt(n, ',');
		for (Int32 i = 0; i < n; i++)
		{
			IgesEntity g = children[i * 2];
			AddInt(g.GetPointerIndex(), ',');
			AddInt(1, ',');
			AddInt(1, ',');
			IgesEntity k = children[i * 2 + 1];
			if (i == n - 1)
			{
				AddInt(k.GetPointerIndex(), ';');
			}
			else
			{
				AddInt(k.GetPointerIndex(), ',');
			}
		}
	}

	#endregion //write

	#region read

	internal override void readEntity(string pstrLine, List<IgesEntity> anIGSEntities)
	{
		// Fields 1 and 2 hold the fractions, field 3 the surface pointer and field 4 the boundary
		// count; each boundary then takes a curve pointer, a sense, a trim count and that many
		// trim pointers.
		string[] strFields = IgesEntity.SplitFields(pstrLine);
		fractionLeft = ReadIGES.ParseInt(strFields[1]);
		fractionRight = ReadIGES.ParseInt(strFields[2]);
		EntityIndex = ReadIGES.ParseInt(strFields[3]);
		MarkChildVisible(this.EntityIndex, anIGSEntities);
		int i = 0;
		int amount = ReadIGES.ParseInt(strFields[4]);
		// Each boundary needs at least three fields, so 11 fields allow at most (11-5)/3 = 2
		// boundaries.
		if (amount < 0 || amount > (strFields.Length - 5) / 3)
			throw new FormatException("Invalid boundary count in trimmed surface entity.");
		curveIndices = new int[amount];
		curveSenses = new int[amount];
		List<int> trimIndices = new List<int>();
		List<int> trimBoundaryList = new List<int>();
		int j = 5;
		for (i = 0; i < amount; i++)
		{
			curveIndices[i] = ReadIGES.ParseInt(strFields[j]);
			MarkChildVisible(curveIndices[i], anIGSEntities);

			curveSenses[i] = ReadIGES.ParseInt(strFields[j + 1]);
			int CurvesNum = ReadIGES.ParseInt(strFields[j + 2]);
			int n;
			j += 3;
			// The trim count must fit in the fields that remain after this boundary's three header
			// fields.
			if (CurvesNum < 0 || CurvesNum > strFields.Length - j)
				throw new FormatException("Invalid trim curve count in trimmed surface entity.");
			for (int k = 0; k < CurvesNum; k++)
			{
				n = ReadIGES.ParseInt(strFields[j]);
				// Trim indices from every boundary go into one flat list, and trimBoundaries
				// records which boundary each trim curve belongs to.
				trimIndices.Add(n);
				trimBoundaryList.Add(i);
				MarkChildVisible(n, anIGSEntities);
				j++;
			}

			MarkChildVisible(curveIndices[i], anIGSEntities);
		}
		trimCurveIndices = trimIndices.ToArray();
		trimBoundaries = trimBoundaryList.ToArray();
	}

	#endregion //read

	#region convert

	internal override Entity ToEntity(List<IgesEntity> data, BlockKeyedCollection blocks, bool ignoreBlockReferences)
	{
		Surface surfOfRev = IgesSurfaceReader.ReadSurface(this.EntityIndex / 2, data, this.number, blocks, ignoreBlockReferences);
		Int32 n, i;
		ICurve axis;
		Int32 n2;
		if (surfOfRev == null)
		{
			// When no surface can be read, a spline-surface entity is turned into a composite
			// built from the boundary curves; any other entity gives null.
			if (data[this.EntityIndex / 2].GetType() == typeof(SplineSurfaceEntity))
			{
				MarkChildVisible(this.EntityIndex, data);
				IG.ICurve[] curvesSoR = new ICurve[curveIndices.Length];
				for (i = 0; i < curveIndices.Length; i++)
				{
					curvesSoR[i] = IgesCurveReader.ReadCurve(curveIndices[i] / 2, data, blocks, ignoreBlockReferences);
				}
				return ((SplineSurfaceEntity)data[EntityIndex / 2]).toCompositeCurve(data, curvesSoR);
			}
			else
			{
				return null;
			}
		}
		else
		{
			this.MarkChildVisible(this.EntityIndex, data);
			n2 = this.trimCurveIndices.Length;
			// ToEntity finds curveIndices and curveSenses for each trim curve through the boundary
			// recorded in trimBoundaries.
			if (n2 > 0)
			{
				ICurve[] bndry = new ICurve[n2];
				Size3D bbox = surfOfRev.ControlBoundingBox();
				for (n = 0; n < n2; n++)
				{
					int b4 = trimCurveIndices[n] / 2;
					int bi = trimBoundaries[n];
					int b1 = curveIndices[bi] / 2;
					Curve trimEdge = IgesCurveReader.ReadCurve(b4, data, blocks, ignoreBlockReferences).GetNurbsForm();
					// If the model-space curve cannot be read, the trim edge is lifted onto the
					// surface with a tolerance of 0.1% of the control box diagonal; for example, a
					// diagonal of 200 gives 0.2.
					axis = IgesCurveReader.ReadCurve(b1, data, blocks, ignoreBlockReferences);
					if (axis == null)
					{
						axis = surfOfRev.LiftCurve(trimEdge, bbox.Diagonal * 1e-3);
					}

					// A sense of 2 means the model-space curve runs opposite to the trim curve, so
					// it is reversed before the pair is joined.
					if (curveSenses[bi] == 2)
						axis.Reverse();
					TrimCurve curTrim = trimEdge.CreateTrimCurve(axis);
					bndry[n] = curTrim;
				}
				// Several trim curves are joined into one composite loop; a single curve builds
				// the region straight from the array.
				if (n2 > 1)
					surfOfRev.Trimming = new devDept.Eyeshot.Entities.Region(new CompositeCurve(bndry), Plane.XY, true);
				else
					surfOfRev.Trimming = new devDept.Eyeshot.Entities.Region(bndry, Plane.XY, false);
			}
			else
			{
				ICurve[] compBndry = new ICurve[curveIndices.Length];
				for (i = 0; i < curveIndices.Length; i++)
				{
					compBndry[i] = IgesCurveReader.ReadCurve(curveIndices[i] / 2, data, blocks, ignoreBlockReferences);
				}
				// The surface is promoted only when block references are ignored, and is kept
				// unchanged if promotion returns null.
				if (ignoreBlockReferences)
				{
					Surface promSurf = surfOfRev.Promote();
					if (promSurf != null)
						surfOfRev = promSurf;
				}
				Surface[] dropLoopsSR = Surface.DropLoops(surfOfRev, compBndry);
				// Returns the first surface produced by DropLoops; otherwise the surface is
				// returned without trimming.
				if (dropLoopsSR != null && dropLoopsSR.Length > 0)
					return dropLoopsSR[0];
			}

			return surfOfRev;
		}
	}

	#endregion //convert
}
