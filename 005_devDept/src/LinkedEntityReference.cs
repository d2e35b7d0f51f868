/*
 * Links a source item to a VectorRecord target. ResetResolved works as a small state machine. From
 * Unparsed it strips characters from the raw text and reads two integer ids, then moves to Parsed.
 * From Parsed it looks both ids up in itemTable and moves to Resolved only when both are found.
 * LogDescription writes the source and the target's vectors first, then a record that cites both
 * returned indices.
 */
using System;
using System.Collections;

internal sealed class LinkedEntityReference : ItemBase
{
	internal VectorRecord targetEntity;
	internal ItemBase sourceEntity;

	int sourcePointer;
	int targetPointer;

	/// <summary>
	/// Both ids start at -1 and both links start null; ResetResolved then runs at once, parsing the
	/// text when the state is Unparsed.
	/// </summary>
	internal LinkedEntityReference(Int32 globalLineNumber, string prefix, string line, Hashtable dirIndexVSNum)
		: base(globalLineNumber, prefix, line, dirIndexVSNum)
	{
		targetEntity = null;
		sourceEntity = null;
		targetPointer = -1;
		sourcePointer = -1;

		ResetResolved();
	}

	/// <summary>
	/// Sets both links directly from the carrier's entity and the given record, with no text
	/// parsing.
	/// </summary>
	public LinkedEntityReference(Carrier carrier, VectorRecord vectorRecord)
	{
		this.sourceEntity = carrier.igesEntity;
		targetEntity = vectorRecord;
	}

	internal override void ResetResolved()
	{
		isResolved = false;
		switch (state)
		{
			default:
				return;

			case ParseState.Unparsed:
				string info = text;

				int index = info.IndexOf(StringTable.Get(-510197731));
				// Drops one leading character at a time for as long as the looked-up string still
				// occurs anywhere in the text.
				while (index > -1)
				{
					info = info.Remove(0, 1);
					index = info.IndexOf(StringTable.Get(-510197731));
				}

				index = info.IndexOf(StringTable.Get(-510197420));
				// Removes the first character of each occurrence of the second looked-up string.
				while (index > -1)
				{
					info = info.Remove(index, 1);
					index = info.IndexOf(StringTable.Get(-510197420));
				}

				string table = string.Empty;
				TokenReader.NextToken(ref info, ref table);
				table = table.Trim();
				// The first character of each trimmed token is dropped before parsing, so " x12"
				// yields 12; a token that does not parse gives -1.
				if (table.Length > 0) table = table.Remove(0, 1);
				int format;
				if (!int.TryParse(table, out format))
					sourcePointer = -1;
				else
					sourcePointer = format;

				TokenReader.NextToken(ref info, ref table);
				table = table.Trim();
				if (table.Length > 0) table = table.Remove(0, 1);
				if (!int.TryParse(table, out format))
					targetPointer = -1;
				else
					targetPointer = format;

				isResolved = false;
				state = ParseState.Parsed;
				return;

			case ParseState.Parsed:
				sourceEntity = FindById(sourcePointer, itemTable);
				targetEntity = FindById(targetPointer, itemTable) as VectorRecord;
				// If either lookup fails, the state stays Parsed with isResolved false, so a later
				// call tries again.
				if (sourceEntity != null && targetEntity != null)
				{
					isResolved = true;
					state = ParseState.Resolved;
					return;
				}
				break;

			case ParseState.Resolved:
				isResolved = true;
				break;
		}
	}

	internal int LogDescription()
	{
		// Stays -1 if the source is none of the listed types; each branch writes the source and
		// keeps its output index.
		int pointIndex = -1;
		if (sourceEntity is PatternEntity)
			pointIndex = ((PatternEntity) sourceEntity).WriteRecord();
		else if (sourceEntity is BlockTarget)
			pointIndex = ((BlockTarget) sourceEntity).WriteRecord();
		else if (sourceEntity is MeshTarget)
			pointIndex = ((MeshTarget) sourceEntity).WriteRecord();
		else if (sourceEntity is BlockEntity)
			pointIndex = ((BlockEntity) sourceEntity).WriteRecord();
		else if (sourceEntity is BjjSource)
			pointIndex = ((BjjSource) sourceEntity).WriteRecord();
		else if (sourceEntity is FdgSource)
			pointIndex = ((FdgSource) sourceEntity).WriteRecord();
		else if (sourceEntity is ArcTarget)
			pointIndex = ((ArcTarget) sourceEntity).WriteRecord();
		else if (sourceEntity is PlaneDefinition2)
			pointIndex = ((PlaneDefinition2) sourceEntity).PrintSummary();
		else if (sourceEntity is BoundedCurve)
			pointIndex = ((BoundedCurve) sourceEntity).WriteRecord();

		// targetEntity must be set here. Its vectors are written before this record so that their
		// index can be cited.
		int vectorIndex = targetEntity.WriteVectors();
		string info = string.Empty;
		int outIndex = FileExporter.BeginRecord(StringTable.Get(-510227847), ref info);
		string values = string.Format(StringTable.Get(-510227878), pointIndex, vectorIndex);
		info += values;
		FileExporter.GetWriter().WriteLine(info);
		return outIndex;
	}
}
