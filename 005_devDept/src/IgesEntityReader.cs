/*
 * Reads one IGES entity's parameter data: the fields are split, and each nonzero integer in fields
 * 3 through 8 goes to MarkChildVisible together with the entity list.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using devDept.Eyeshot.Translators;
using Geometry = devDept.Geometry;

internal sealed class IgesEntityReader : IgesEntity
{
	internal IgesEntityReader(int pd, int parsDef, int pdn, int pdl, bool top, bool subordinate, int ui)
		: base(pd, parsDef, pdn, pdl, top, subordinate, ui)
	{
		trailerText = StringTable.GetString(-510418975);
	}

	internal override void ParseDefinition(string pd, System.Collections.Generic.List<IgesEntity> lista)
	{
		string[] pars = SplitFields(pd);
		ReadIGES.IntParse(pars[1]);
		Geometry.Utility.DoubleParse(pars[2]);
		// Six fields are read at indices 3 to 8, so fewer than nine split fields would throw an
		// IndexOutOfRangeException.
		for (int ii = 0; ii < 6; ii++)
		{
			string par = pars[ii + 3];

			if (!string.IsNullOrEmpty(par))
			{
				int from = ReadIGES.IntParse(par);
				// A zero value is skipped, just like an empty field, so it marks no child.
				if (from != 0) MarkChildVisible(from, lista);
			}
		}
	}
}
