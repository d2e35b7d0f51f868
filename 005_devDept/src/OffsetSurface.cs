/*
 * Represents an IGES offset surface (entity type 140): a base-surface pointer, a reference normal
 * and an offset distance. ReadParameters fills these fields from a parameter record, and
 * WriteParameters emits them in the same field order. BuildSurface converts the referenced base
 * surface and offsets it, choosing the side by comparing the stored normal with the surface's own
 * normal. ToAnalyticSurf reuses BuildSurface and repackages the result as a NURBS description.
 */
using System.Collections.Generic;
using System.Drawing;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;
using Utility = devDept.Geometry.Utility;

internal sealed class OffsetSurface : IgesEntity
{
	private Vector3D normal;
	private double distance;
	private int surfacePointer;

	public OffsetSurface(Vector3D normal, double distance, colorMethodType colorMethod, string layerName, Color color, bool visible)
		: base(StringTable.Get(-510143110), colorMethod, layerName, color)
	{
		this.normal = normal;
		this.distance = distance;

		entityType = 140;
		trailerText = StringTable.Get(-510419771);
	}

	internal OffsetSurface(int index, int parameterStart, int parameterLines, int form, bool blanked, bool subordinate, int matrixPointer)
		: base(index, parameterStart, parameterLines, form, blanked, subordinate, matrixPointer)
	{
	}

	public override void WriteParameters(Dictionary<string, int> pointers)
	{
		base.WriteParameters(pointers);

		// Field order matches ReadParameters: normal X, Y and Z, then the distance, then the
		// pointer, which closes the record with a semicolon.
		AddDouble(normal.X, ',');
		AddDouble(normal.Y, ',');
		AddDouble(normal.Z, ',');
		AddDouble(distance, ',');
		AddInt(surfacePointer, ';');
	}

	internal override void ReadParameters(string parameters, List<IgesEntity> entities)
	{
		string[] fields = SplitFields(parameters);

		// fields[0] is skipped, because the values start at index 1.
		normal = new Vector3D(Utility.DoubleParse(fields[1]), Utility.DoubleParse(fields[2]), Utility.DoubleParse(fields[3]));
		distance = Utility.DoubleParse(fields[4]);
		surfacePointer = ReadIGES.ParseInt(fields[5]);

		MarkChildVisible(surfacePointer, entities);
	}

	internal override Entity ConvertToEntity(List<IgesEntity> entities, BlockKeyedCollection blocks, bool flag)
	{
		return BuildSurface(entities, blocks, flag);
	}

	private Surface BuildSurface(List<IgesEntity> entities, BlockKeyedCollection blocks, bool flag)
	{
		// Halving the directory pointer gives the list index, since each IGES entity spans two
		// directory lines with odd sequence numbers. For example, pointer 7 selects entities[3].
		Surface baseSurface = (Surface)entities[surfacePointer / 2].ConvertToEntity(entities, blocks, flag);

		// The tolerance is 0.1% of the control-box diagonal; for example, a diagonal of 50 gives
		// 0.05.
		double tolerance = baseSurface.ControlBoundingBox().Diagonal * 0.001;

		Vector3D midNormal = baseSurface.Normal(baseSurface.DomainU.Mid, baseSurface.DomainV.Mid);

		// The offset follows the surface normal only if the stored normal agrees, within 0.1, with
		// the normal at the parameter midpoint or, failing that, at (0, 0). Otherwise the distance
		// is negated.
		double sign = -1.0;

		if (Vector3D.AreCoincident(midNormal, normal, 0.1))
			sign = 1.0;
		else if (Vector3D.AreCoincident(baseSurface.Normal(0.0, 0.0), normal, 0.1))
			sign = 1.0;

		return baseSurface.CreateOffset(distance * sign, tolerance);
	}

	public AnalyticSurf ToAnalyticSurf(List<IgesEntity> entities, ICurve[] trimCurves)
	{
		Surface surface = BuildSurface(entities, null, false);

		return new NurbsSurf(surface.DegreeU, surface.KnotVectorU, surface.DegreeV, surface.KnotVectorV, surface.ControlPoints, GetNumber());
	}
}
