/*
 * Resolves a point from two item ids read from a config record. An OriginEntity found under either
 * id supplies its prefix as vectorLabel and its origin as vector, and the second id wins when both
 * match. Otherwise a NamedEntry under the first id supplies its display name.
 */
using System.Collections;

internal sealed class ReferencedPoint : ItemBase
{
	internal OriginEntity ReferencedPoint2;
	internal NamedEntry ReferencedCurve;

	int iParametricSplineCurveData = -1;
	int iCoordinateData = -1;

	internal ReferencedPoint(CacheConfig config, Hashtable dirIndexVSNum)
		: base(config.Number, config.Label, string.Empty, dirIndexVSNum)
	{
		iParametricSplineCurveData = config.GetInt(0, 0);
		iCoordinateData = config.GetInt(1, 0);
		// Allocated here so ResetResolved can fill in X, Y and Z.
		vector = new double[3];
	}

	internal override void ResetResolved()
	{
		// The first id is looked up both as an OriginEntity and as a NamedEntry.
		OriginEntity lowerPoint = FindById(iParametricSplineCurveData, itemTable) as OriginEntity;
		OriginEntity upperPoint = FindById(iCoordinateData, itemTable) as OriginEntity;
		NamedEntry parCurve = FindById(iParametricSplineCurveData, itemTable) as NamedEntry;

		if (lowerPoint != null)
		{
			ReferencedPoint2 = lowerPoint;
			if (ReferencedPoint2 != null)
			{
				vectorLabel = ReferencedPoint2.prefix;
				vector[0] = ReferencedPoint2.originX;
				vector[1] = ReferencedPoint2.originY;
				vector[2] = ReferencedPoint2.originZ;
			}
		}

		// Checked after the first id, so an origin found under the second id overwrites the values
		// the first one wrote.
		if (upperPoint != null)
		{
			ReferencedPoint2 = upperPoint;
			if (ReferencedPoint2 != null)
			{
				vectorLabel = ReferencedPoint2.prefix;
				vector[0] = ReferencedPoint2.originX;
				vector[1] = ReferencedPoint2.originY;
				vector[2] = ReferencedPoint2.originZ;
			}
		}
		else if (parCurve != null)
		{
			// Reached only when the second id gives no origin entity; the display name replaces
			// the label, but vector is left as it was.
			ReferencedCurve = parCurve;
			vectorLabel = ReferencedCurve.DisplayName;
		}
	}
}
