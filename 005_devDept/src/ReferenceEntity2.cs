/*
 * Links a source item to a Section target. When built from record text, ResetResolved parses two
 * ids on its first call and looks them up in the shared item table on later calls, staying in the
 * Link stage until both are found. CountItems writes the linked items first and then one record
 * holding their returned indices.
 */
using System.Collections;

internal sealed class ReferenceEntity2 : ItemBase
{
	private int sourceId;
	private int targetId;
	internal ItemBase Source;
	internal Section Target;

	internal ReferenceEntity2(int de, string pd, string sp, Hashtable pm)
		: base(de, pd, sp, pm)
	{
		sourceId = -1;
		targetId = -1;
		Source = null;
		Target = null;

		ResetResolved();
	}

	/// <summary>
	/// This constructor skips parsing and takes both ends straight from the carrier and the
	/// section.
	/// </summary>
	public ReferenceEntity2(Carrier carrier, Section target)
	{
		Source = carrier.Item;
		Target = target;
	}

	internal override void ResetResolved()
	{
		isResolved = false;

		switch (state)
		{
			case ParseState.Parse:
			{
				string raw = text;
				string token = string.Empty;

				TokenReader.ReadToken(ref raw, ref token);
				token = token.Trim();
				// Each token loses its first character after trimming, leaving the number for
				// TryParse; a failed parse leaves the id at 0.
				token = token.Remove(0, 1);
				int.TryParse(token, out sourceId);

				TokenReader.ReadToken(ref raw, ref token);
				token = token.Trim();
				token = token.Remove(0, 1);
				int.TryParse(token, out targetId);

				isResolved = false;
				state = ParseState.Link;
				return;
			}

			case ParseState.Link:
				Source = FindById(sourceId, itemTable);
				Target = FindById(targetId, itemTable) as Section;
				// Unlike GroupEntity, Link does not advance until both lookups succeed, so
				// repeated calls keep retrying. A target that is not a Section counts as missing.
				if (Source != null && Target != null)
				{
					isResolved = true;
					state = ParseState.Done;
				}
				break;

			case ParseState.Done:
				isResolved = true;
				break;
		}
	}

	internal int CountItems()
	{
		int sourceIndex = -1;
		int targetIndex = -1;

		// The source is written through whichever of these types it matches first, in this order.
		// A source of any other type leaves sourceIndex at -1 in the record.
		if (Source is PatternEntity)
			sourceIndex = (Source as PatternEntity).WriteRecord();
		else if (Source is BlockTarget)
			sourceIndex = (Source as BlockTarget).WriteRecord();
		else if (Source is MeshTarget)
			sourceIndex = (Source as MeshTarget).WriteRecord();
		else if (Source is BlockEntity)
			sourceIndex = (Source as BlockEntity).WriteRecord();
		else if (Source is BjjSource)
			sourceIndex = (Source as BjjSource).WriteRecord();
		else if (Source is FdgSource)
			sourceIndex = (Source as FdgSource).WriteRecord();
		else if (Source is ArcTarget)
			sourceIndex = (Source as ArcTarget).WriteRecord();
		else if (Source is PlaneDefinition2)
			sourceIndex = (Source as PlaneDefinition2).PrintSummary();
		else if (Source is BoundedCurve)
			sourceIndex = (Source as BoundedCurve).WriteRecord();

		// Both items are written before this record begins, because the record line needs their
		// returned indices.
		if (Target != null)
			targetIndex = Target.WriteRecord();

		string line = string.Empty;
		int index = FileExporter.BeginRecord(StringTable.Get(-510227967), ref line);

		string record = string.Format(StringTable.Get(-510227860), sourceIndex, targetIndex);
		line += record;

		FileExporter.GetWriter().WriteLine(line);

		return index;
	}
}
