using System;
using System.Collections;
using System.Collections.Generic;
/// <summary>
/// Item whose text holds a bracketed list of reference ids followed by a separator and one more
/// number. ResetResolved steps through a state machine. The first call parses the text. Later calls
/// look the ids up in the item table until something resolves. After that, each call only reports
/// resolved.
/// </summary>
internal sealed class RangeSpecifier : ItemBase
{
	private List<int> referenceIds;

	private int firstReference;

	private int secondReference;

	private int thirdReference;

	internal ItemBase resolvedNode;

	internal ChildGroup matchedItem;

	internal BlockItem targetNode;

	internal List<ChildGroup> matchedItems;

	internal int lengthLimit;

	internal RangeSpecifier(int id, string keyword, string text, Hashtable table)
		: base(id, keyword, text, table)
	{
		firstReference = -1;
		secondReference = -1;
		thirdReference = -1;
		resolvedNode = null;
		matchedItem = null;
		lengthLimit = -1;
		matchedItems = new List<ChildGroup>();
		ResetResolved();
	}

	internal override void ResetResolved()
	{
		isResolved = false;
		switch (state)
		{
		case ParseState.Initial:
		{
			string source = text;
			int openIndex = source.IndexOf(StringTable.erk(-510197731));
			int closeIndex = source.IndexOf(StringTable.erk(-510197420));
			referenceIds = new List<int>();
			string idList = source.Substring(openIndex + 1, closeIndex - openIndex - 1);
			string token = string.Empty;
			// Each pass reads the next token, trims it, drops its first character and parses the
			// rest. For example, "x12" becomes 12. A token that fails to parse adds 0.
			for (int i = -1; idList.Length > 0; TokenReader.bwe(ref idList, ref token), token = token.Trim(), token = token.Remove(0, 1), int.TryParse(token, out i), referenceIds.Add(i))
			{
			}
			// Only counts of 1 or 3 fill the named fields. Any other count leaves them at -1.
			switch (referenceIds.Count)
			{
			case 1:
				firstReference = referenceIds[0];
				break;
			case 3:
				firstReference = referenceIds[0];
				secondReference = referenceIds[1];
				thirdReference = referenceIds[2];
				break;
			}
			// Everything through the closing delimiter, then through the separator, is removed.
			// What remains is parsed into lengthLimit, which becomes 0 if the parse fails.
			source = source.Remove(0, closeIndex + 1);
			int separatorIndex = source.IndexOf(StringTable.erk(-510154053));
			source = source.Remove(0, separatorIndex + 1);
			source = source.Trim();
			int.TryParse(source, out lengthLimit);
			isResolved = false;
			state = ParseState.Parsed;
			break;
		}
		case ParseState.Parsed:
			if (referenceIds.Count > 0)
			{
				// The first id is tried as a BlockItem, falling back to the second. Every id that
				// is a ChildGroup is collected, and matchedItem ends as the last lookup.
				targetNode = FindById(referenceIds[0], itemTable) as BlockItem;
				if (targetNode == null && referenceIds.Count > 1)
				{
					targetNode = FindById(referenceIds[1], itemTable) as BlockItem;
				}
				matchedItem = FindById(referenceIds[0], itemTable) as ChildGroup;
			}
			for (int j = 0; j < referenceIds.Count; j++)
			{
				matchedItem = FindById(referenceIds[j], itemTable) as ChildGroup;
				if (matchedItem != null)
				{
					matchedItems.Add(matchedItem);
				}
			}
			if ((targetNode != null || matchedItem != null) ? true : false)
			{
				isResolved = true;
				state = ParseState.Resolved;
			}
			// lengthLimit is also looked up as an id. If neither check succeeds, the state stays
			// Parsed and the next call retries.
			resolvedNode = FindById(lengthLimit, itemTable);
			if (referenceIds.Count > 0 && resolvedNode != null)
			{
				isResolved = true;
				state = ParseState.Resolved;
			}
			break;
		case ParseState.Resolved:
			isResolved = true;
			break;
		}
	}
}
