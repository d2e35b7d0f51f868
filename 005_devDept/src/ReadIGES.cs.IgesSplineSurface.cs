/*
 * Reads the fields of an IGES entity of type 114 into breakpoints and per-patch 4×4 grids of
 * control points, then builds an Eyeshot surface from them. getDataFromIGES fills the shared
 * fields, and getEntityFromData reads them, so it must run second. getEntityFromData builds one
 * Surface per patch and places it at its starting breakpoints. It then joins each patch row in V,
 * joins the rows in U and applies any placement transform.
 */
using System.Collections.Generic;
using System.Drawing;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;

internal sealed class IgesSplineSurface : IgesEntity
{
	private int uOrder;
	private int vOrder;
	private double[] uKnots;
	private double[] vKnots;
	/// <summary>
	/// Indexed [u patch, v patch]; each element is a 4×4 grid indexed [r4, c4].
	/// </summary>
	private Vector3D[,][,] controls;

	public IgesSplineSurface(colorMethodType colorMethod, string layer, Color color, bool makeBlock128) : base(ReadIGES.igesFileName, colorMethod, layer, color) { entityType = 114; trailerText = ReadIGES.type_BSplineSurface; }
	internal IgesSplineSurface(int uOrder, int vOrder, int uNum, int vNum, bool closedInV, bool closedInU, int weights) : base(uOrder, vOrder, uNum, vNum, closedInV, closedInU, weights) { }
	#region Methods

	/// <summary>
	/// Reads entity from IGES file.
	/// </summary>
	/// <param name="r">Field</param>
	/// <param name="splitInLines">Lines of section D.</param>
	internal override void getDataFromIGES(string r, List<IgesEntity> splitInLines)
	{
		#region ENTITY TYPE 114

		string[] rs = SplitFields(r);
		// Returning early leaves controls null, so getEntityFromData returns null.
		if (rs.Length < 5)
			return;

		uOrder = ReadIGES.toInteger(rs[1]);

		// Only 3 is handled; any other value leaves controls null.
		if (uOrder != 3)
			return;

		vOrder = ReadIGES.toInteger(rs[2]);
		int uNum = ReadIGES.toInteger(rs[3]);
		int vNum = ReadIGES.toInteger(rs[4]);

		if (uNum < 0 || vNum < 0)
			return;

		// break points, then 48 coefficients per patch plus 48 between patch rows
		long fieldCount = 5L + (uNum + 1L) + (vNum + 1L) + 48L * uNum * vNum + (uNum > 0 ? 48L * (uNum - 1) : 0L);
		// Guards every later index. For example, uNum=2 and vNum=1 need 5+3+2+96+48=154 fields.
		if (fieldCount > rs.Length)
			return;

		uKnots = new double[uNum + 1];
		int rsRow = 5;
		for (int i = 0; i < uNum + 1; i++)
			uKnots[i] = Utility.DoubleParse(rs[rsRow++]);

		vKnots = new double[vNum + 1];
		for (int i = 0; i < vNum + 1; i++)
			vKnots[i] = Utility.DoubleParse(rs[rsRow++]);

		// Control Points
		controls = new Vector3D[uNum, vNum][,];
		for (int u = 0; u < uNum; u++)
		{
			// Skips the 48 fields between patch rows.
			if (u != 0)
				rsRow += 3 * 16; // jump to next row
			for (int v = 0; v < vNum; v++)
			{
				controls[u, v] = new Vector3D[4, 4];
				// Consecutive fields fill one column (c4) down its four rows (r4).
				for (int c4 = 0; c4 < 4; c4++)
				{
					for (int r4 = 0; r4 < 4; r4++)
					{
						// The X, Y and Z blocks of a patch each hold 16 values, 16 fields apart.
						controls[u, v][r4, c4] = new Vector3D(Utility.DoubleParse(rs[rsRow]), Utility.DoubleParse(rs[rsRow + 16]), Utility.DoubleParse(rs[rsRow + 32]));
						rsRow++;
					}
				}
				// With the 16 increments above, each patch consumes 48 fields.
				rsRow += 2 * 16;
			}
		}

		#endregion
	}

	/// <summary>
	/// Gets Eyeshot entity from data read by <see cref="getDataFromIGES(string,List{IgesEntity})">getDataFromIGES</see> method.
	/// </summary>
	/// <param name="entityData">All section D rows</param>
	/// <param name="blocks">Block keyed collection</param>
	/// <param name="makeBlock128">Make block from entity 128 section P</param>
	/// <returns>Eyeshot entity</returns>
	internal override Entity getEntityFromData(List<IgesEntity> entityData, devDept.Eyeshot.BlockKeyedCollection blocks, bool makeBlock128)
	{
		#region ENTITY TYPE 114

		if (uOrder != 3 || controls == null)
			return null;

		Surface[] surfU = new Surface[controls.GetLength(0)];

		for (int u = 0; u < surfU.Length; u++)
		{
			Surface[] surfV = new Surface[controls.GetLength(1)];
			for (int v = 0; v < surfV.Length; v++)
			{
				// Each patch is built over the width of its breakpoint interval and then shifted
				// to start at the lower breakpoint.
				surfV[v] = new Surface(uOrder, uKnots[u + 1] - uKnots[u], vKnots[v + 1] - vKnots[v], controls[u, v]);
				surfV[v].U.Offset(uKnots[u]);
				surfV[v].V.Offset(vKnots[v]);
			}

			// When vNum is 0 there are no patches, and surfU[u] stays null.
			if (surfV.Length > 0 && surfV[0] != null)
				surfU[u] = Surface.composeInV(surfV);
		}

		Surface result = Surface.composeInU(surfU);

		// When segmentType is not -1, the placement matrix is read from entityData and applied to
		// the whole composed surface.
		if (segmentType != -1)
		{
			EntityTransformData placement = entityData[segmentType / 2] as EntityTransformData;
			result.TransformBy(placement.getTMatrix());
		}

		return result;

		#endregion
	}

	#endregion
}
