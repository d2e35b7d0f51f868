/*
 * Holds a group record whose text names child ids and an optional owner id, and sorts the linked
 * children into typed lists. ResetResolved is a three-stage state machine driven by repeated
 * calls. The first call parses the ids out of the raw text. The second looks each id up in the
 * shared item table and files the item by its runtime type. The third marks the group resolved.
 * The constructor runs only the first stage, so the table lookups happen on later calls.
 */
using System.Collections;
using System.Collections.Generic;

internal sealed class GroupEntity : ItemBase
{
	private int ownerId;
	internal List<int> childIds;
	internal List<RangeSpecifier> lines;
	internal List<ArcEntity> arcs;
	internal List<DimensionItem> points;
	internal List<BlockItem> splines;
	internal List<ChildGroup> faces;
	internal List<LabelItem> patches;
	internal OwnerRecord owner;
	internal List<OwnerRecord> owners;

	internal GroupEntity(int de, string pd, string sp, Hashtable pm)
		: base(de, pd, sp, pm)
	{
		childIds = new List<int>();
		// -1 stays in place when the text carries no owner part, and that value is what the Link
		// stage passes to FindById.
		ownerId = -1;
		owner = null;
		lines = new List<RangeSpecifier>();
		arcs = new List<ArcEntity>();
		points = new List<DimensionItem>();
		splines = new List<BlockItem>();
		faces = new List<ChildGroup>();
		patches = new List<LabelItem>();

		ResetResolved();
	}

	/// <summary>
	/// Counts non-overlapping matches by sliding one character at a time and jumping past each hit.
	/// For example, "aaaa" with "aa" gives 2, not 3. The Contains check returns 0 at once when
	/// there is no match at all.
	/// </summary>
	public static int CountOccurrences(string mainText, string match)
	{
		int count = 0;

		if (mainText.Contains(match))
		{
			for (int i = 0; i < mainText.Length; i++)
			{
				if ((mainText.Substring(i).Length >= match.Length))
				{
					if (mainText.Substring(i, match.Length).Equals(match))
					{
						count++;
						i += (match.Length - 1);
					}
				}
			}
		}

		return count;
	}

	/// <summary>
	/// Each call advances one stage: Parse fills the ids and moves to Link; Link fills the typed
	/// lists and moves to Done, where the next call sets isResolved.
	/// </summary>
	internal override void ResetResolved()
	{
		isResolved = false;

		switch (state)
		{
			case ParseState.Parse:
			{
				string raw = text;

				// The parameter block runs from the first opening marker to the first closing
				// delimiter. A second delimiter string is tried when the first is absent.
				int de_first = raw.IndexOf(StringTable.Get(-510197731));
				int de_delim = raw.IndexOf(StringTable.Get(-510227331));
				if (de_delim < 0)
				{
					de_delim = raw.IndexOf(StringTable.Get(-510197420));
				}
				string paramDE = raw.Substring(de_first + 1, de_delim - de_first - 1);

				int count = CountOccurrences(paramDE, StringTable.Get(-510142168));

				string tmp = string.Empty;
				int value = -1;

				// Both branches only consume the leading fields. The separator count decides which
				// reader is used and how many calls are made, so that the next two fields read are
				// the child ids.
				if (count > 4)
				{
					TokenReader.ReadSplitToken(ref paramDE, ref tmp);
					TokenReader.ReadSplitToken(ref paramDE, ref tmp);
					tmp = tmp.Trim();
					// Remove(0, 1) strips the first character of each trimmed token, leaving the
					// bare number for int.TryParse.
					tmp = tmp.Remove(0, 1);

					TokenReader.ReadSplitToken(ref paramDE, ref tmp);
					TokenReader.ReadSplitToken(ref paramDE, ref tmp);
					tmp = tmp.Trim();
					tmp = tmp.Remove(0, 1);
					TokenReader.ReadToken(ref paramDE, ref tmp);
				}
				else
				{
					TokenReader.ReadToken(ref paramDE, ref tmp);
					tmp = tmp.Trim();
					tmp = tmp.Remove(0, 1);
					TokenReader.ReadToken(ref paramDE, ref tmp);
					tmp = tmp.Trim();
					tmp = tmp.Remove(0, 1);
				}

				TokenReader.ReadToken(ref paramDE, ref tmp);
				tmp = tmp.Trim();
				tmp = tmp.Remove(0, 1);

				// A failed TryParse sets value to 0, not -1, and that 0 is still added to
				// childIds.
				int.TryParse(tmp, out value);
				childIds.Add(value);

				TokenReader.ReadToken(ref paramDE, ref tmp);
				tmp = tmp.Trim();
				tmp = tmp.Remove(0, 1);

				int.TryParse(tmp, out value);
				childIds.Add(value);

				de_first = raw.IndexOf(StringTable.Get(-510227331));
				if (de_first < 0)
				{
					de_first = raw.IndexOf(StringTable.Get(-510197420));
				}
				// Drops everything up to and including the first delimiter, so the following
				// search sees only the owner section.
				raw = raw.Remove(0, de_first + 1);
				raw = raw.Trim();

				de_delim = raw.IndexOf(StringTable.Get(-510197420));
				paramDE = raw.Substring(0, de_delim + 1);
				// The owner id is parsed only when this section contains the marker string;
				// otherwise ownerId keeps -1.
				if (paramDE.Contains(StringTable.Get(-510226508)))
				{
					de_first = paramDE.IndexOf(StringTable.Get(-510197731));
					de_delim = paramDE.IndexOf(StringTable.Get(-510197420));
					paramDE = paramDE.Substring(de_first + 1, de_delim - de_first - 1);
					paramDE = paramDE.Trim();
					paramDE = paramDE.Remove(0, 1);

					int.TryParse(paramDE, out value);
					ownerId = value;
				}

				isResolved = false;
				state = ParseState.Link;
				return;
			}

			case ParseState.Link:
				// Ids that resolve to nothing, or to an item of none of the six listed types, are
				// skipped because every is-test fails.
				if (childIds.Count > 0)
				{
					for (int i = 0; i < childIds.Count; i++)
					{
						ItemBase item = FindById(childIds[i], itemTable);

						if (item is RangeSpecifier)
							lines.Add(item as RangeSpecifier);
						else if (item is ArcEntity)
							arcs.Add(item as ArcEntity);
						else if (item is DimensionItem)
							points.Add(item as DimensionItem);
						else if (item is BlockItem)
							splines.Add(item as BlockItem);
						else if (item is ChildGroup)
							faces.Add(item as ChildGroup);
						else if (item is LabelItem)
							patches.Add(item as LabelItem);
					}
				}

				// The as-cast leaves owner null when the id resolves to something other than an
				// OwnerRecord. Link moves on to Done whatever the lookups found.
				owner = FindById(ownerId, itemTable) as OwnerRecord;
				state = ParseState.Done;
				return;

			case ParseState.Done:
				isResolved = true;
				return;
		}
	}
}
