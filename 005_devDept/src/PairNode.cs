/*
 * Reads a bracketed id list and a following id from its text, then on a later call resolves both
 * into items, using the same Pending, Parsed and Resolved cycle as GroupNode. WriteReport asks
 * First for a value through whichever type it matches first, then writes a header line and a
 * record line through FileExporter.
 */
using System.Collections;
using System.Collections.Generic;

using devDept.Eyeshot;
using devDept.Geometry;

internal sealed class PairNode : ItemBase
{

    private int firstId;
    private int secondId;

    internal ItemBase First;
    internal ItemBase Second;


    internal PairNode(int id, string kind, string data, Hashtable table) :
        base(id, kind, data, table)
        {
            secondId = -1;
            firstId = -1;

            First = null;
            Second = null;

           ResetResolved();
        }

    /// <summary>
    /// Each call advances at most one step. In the Parsed state the lookup is retried on every call
    /// until both items are found.
    /// </summary>
    internal override void ResetResolved()
    {
        isResolved = false;

        string remaining, token, secondToken;
        int start, end, parsed;

        switch (state)
        {
            case ParseState.Pending:

                remaining = text;
                start = remaining.IndexOf(StringTable.erk(-510197731));
                end = remaining.IndexOf(StringTable.erk(-510197420));
                // Substring throws unless the closing delimiter lies after the opening one.
                string list = remaining.Substring( start + 1, end - start - 1);
                token = string.Empty;
                parsed = -1;
                while(list.Length > 0)
                {
                    TokenReader.bwe(ref list, ref token);
                    token = token.Trim();
                    token = token.Remove(0,1);
                    // Each pass overwrites firstId, so only the last token counts: tokens parsing
                    // to 4 then 9 leave 9, and an unparsable last token leaves -1.
                    if(int.TryParse(token, out parsed))
                        firstId = parsed;
                    else
                        firstId = -1;
                }
                remaining = remaining.Remove(0, end + 1);

                int separator = remaining.IndexOf(StringTable.erk(-510142168));
                remaining = remaining.Remove(0, separator + 1);

                remaining = remaining.Trim();

                secondToken = string.Empty;
                TokenReader.bwe(ref remaining, ref secondToken);

                secondToken = secondToken.Trim();
                secondToken = secondToken.Remove(0,1);
                // Unlike GroupNode, a failed parse sets -1 rather than the 0 TryParse leaves.
                if(int.TryParse(secondToken, out parsed))
                    secondId = parsed;
                else
                    secondId = -1;

                isResolved = false;
                state = ParseState.Parsed;
                break;
            case ParseState.Parsed:

                First = FindById(firstId, itemTable);
                Second = FindById(secondId, itemTable);
                // Both items must be found; otherwise the state stays Parsed and both lookups
                // repeat on the next call.
                if((null!=Second) && (null != First))
                {
                    isResolved = true;
                    state = ParseState.Resolved;
                }
                break;
            case ParseState.Resolved:

                isResolved = true;
                break;
            default:
                break;
        }
    }


    /// <summary>
    /// value stays -1 when First is null or matches none of the types. The tests run in order, so
    /// only the first matching type's method is called.
    /// </summary>
    internal int WriteReport()
    {
        int value = -1;
        if (First is PatternEntity)
            value = (First as PatternEntity).WriteRecord();
        else if (First is Circle2)
            value = (First as Circle2).bll();
        else if (First is BlockTarget)
            value = (First as BlockTarget).cva();
        else if (First is Arc2)
            value = (First as Arc2).bht();
        else if (First is MeasurementEntity)
            value = (First as MeasurementEntity).LogMeasurement();
        else if (First is EkrSource)
            value = (First as EkrSource).ekr();
        else if (First is FjsSource)
            value = (First as FjsSource).fjs();
        else if (First is ReferenceEntity2)
            value = (First as ReferenceEntity2).CountItems();
        else if (First is LinkedEntityReference)
            value = (First as LinkedEntityReference).LogDescription();
        else if (First is BlockEntity)
            value = (First as BlockEntity).edh();
        else if (First is BoundedCurve)
            value = (First as BoundedCurve).WriteRecord();
        else if (First is FdgSource)
            value = (First as FdgSource).fdg();
        else if (First is ArcTarget)
            value = (First as ArcTarget).dlb();
        else if (First is PlaneDefinition2)
            value = (First as PlaneDefinition2).PrintSummary();
        else if (First is BjjSource)
            value = (First as BjjSource).bjj();
        else if (First is WeightedEntity)
            value = (First as WeightedEntity).Report();
        else if (First is PositionRecord)
            value = (First as PositionRecord).WriteCoordinates();

        string line;
        System.IO.StreamWriter writer;

        string header = string.Empty;
        // BeginRecord returns an id and updates header through ref; that text becomes a line of
        // its own.
        int headerId = FileExporter.BeginRecord(StringTable.erk(-510230475), ref header);
        writer = FileExporter.GetWriter();
        writer.WriteLine(header);

        line = string.Empty;
        int recordId = FileExporter.BeginRecord(StringTable.erk(-510229586), ref line);

        // The record line is the text BeginRecord left in line, followed by value and headerId
        // formatted by the table string. The method returns the record's own id.
        string suffix = string.Format(StringTable.erk(-510229624), value, headerId);
        line += suffix;
        writer.WriteLine(line);

        return recordId;
    }
}
