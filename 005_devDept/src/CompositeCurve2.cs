/*
 * IGES entity numbered 402. When typeFlag is 15, it reads a count and that many directory pointers
 * after it, and marks each entity they point to in the list as visible.
 */
using System;
using System.Collections.Generic;
using devDept.Eyeshot.Translators;

internal sealed class CompositeCurve2 : IgesEntity
{
	internal CompositeCurve2(Int32 globalLineNumber, Int32 localLineNumber, Int32 entity, Int32 parameter, Boolean blank, Boolean subroutine, Int32 level)
		: base(globalLineNumber, localLineNumber, entity, parameter, blank, subroutine, level)
	{
		entityType = 402;
		trailerText = "Point";
	}

	internal override void ParseParameters(string strPar, List<IgesEntity> entities)
	{
		string[] token = strPar.TrimEnd(new[] { ';' }).Split(new[] { ',' });

		if (typeFlag == 15)
		{
			int count = ReadIGES.ParseInt(token[1]);
			// The count must fit in the tokens after the first two, so the loop below cannot read
			// past the array.
			if (count < 0 || count > token.Length - 2)
				throw new IndexOutOfRangeException();
			int[] pointers = new int[count];
			for (int i = 0; i < count; i++)
			{
				pointers[i] = ReadIGES.ParseInt(token[2 + i]);
				// Halving maps a pointer to a list index, so 7 becomes 3; indices outside the list
				// are skipped.
				int index = pointers[i] / 2;
				if (index >= 0 && index < entities.Count)
					entities[index].SetVisible(true);
			}
		}
	}
}
