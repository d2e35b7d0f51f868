/*
 * Pairs a referenced MeshStepData item with an X and Y offset. A record built from text is filled
 * in stages through ResetResolved. The first call reads a reference id and the two offsets, and a
 * later call looks the id up in itemTable. Once found, the record stays resolved. WriteCoordinates
 * writes the record as a POSITION_LABEL line that points at the handle produced when the
 * referenced item writes its summary.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using devDept.Geometry;

internal sealed class PositionRecord : ItemBase
{
    internal double OffsetX = 0;
    internal double OffsetY = 0;
    internal MeshStepData Reference = null;

    int referenceId;

    /// <summary>
    /// ResetResolved runs once here. From ParseState.None that call only parses the text, so
    /// Reference stays null until a later call does the lookup.
    /// </summary>
    internal PositionRecord(int id, string typeName, string propName, System.Collections.Hashtable handles)
        : base(id, typeName, propName, handles)
    {
        referenceId = -1;
        ResetResolved();
    }

    /// <summary>
    /// Builds a record straight from an item and offsets, with no text to parse.
    /// </summary>
    internal PositionRecord(MeshStepData obj, double x, double y) {
        Reference = obj;
        OffsetX = x;
        OffsetY = y;
    }

    internal override void ResetResolved() {
        isResolved = false;
        switch (state) {
            case ParseState.None:
                {
                    string line = text;
                    // Every double and single quote is stripped before tokenizing, so quoted
                    // fields parse as plain tokens.
                    int index = line.IndexOf("\"");
                    while (index > -1) {
                        line = line.Remove(index, 1);
                        index = line.IndexOf("\"");
                    }
                    index = line.IndexOf("'");
                    while (index > -1) {
                        line = line.Remove(index, 1);
                        index = line.IndexOf("'");
                    }

                    string tmp = string.Empty;
                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    // The token's first character is dropped before the integer parse. A remainder
                    // that does not parse leaves referenceId at -1.
                    tmp = tmp.Remove(0, 1);
                    int outId;
                    if (!int.TryParse(tmp, out outId))
                        referenceId = -1;
                    else
                        referenceId = outId;
                    
                    tmp = string.Empty;
                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    double outPlace;
                    // Offsets that fail to parse fall back to 0 and do not stop the record from
                    // loading.
                    if (!Utility.DoubleTryParse(tmp, out outPlace))
                        OffsetX = 0;
                    else
                        OffsetX = outPlace;

                    tmp = string.Empty;
                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    double outPlace2;
                    if (!Utility.DoubleTryParse(tmp, out outPlace2))
                        OffsetY = 0;
                    else
                        OffsetY = outPlace2;

                    isResolved = false;
                    state = ParseState.Parsed;                        
                    break;
                }
            case ParseState.Parsed:
                // If the id is not found, or the item is not a MeshStepData, the state stays
                // Parsed and later calls retry the lookup.
                Reference = (FindById(referenceId, itemTable) as MeshStepData);                    
                if (Reference != null) {
                    isResolved = true;
                    state = ParseState.Resolved;
                }
                break;
            case ParseState.Resolved:
                isResolved = true;
                break;
            default:
                // Do nothing
                break;
        }
    }

    /// <summary>
    /// Starts a POSITION_LABEL line and calls Reference.WriteSummary for the handle placed in it,
    /// then writes this line. Reference must be set. The handle is followed by L and both offsets
    /// in 16-wide columns, formatted with the invariant culture so the output does not depend on
    /// the machine locale; for example, handle 42 gives "      42L". Returns the id from
    /// BeginRecord.
    /// </summary>
    internal int WriteCoordinates()
    {
        int outHandle = 0;
        if (this != null) {
            string line = string.Empty; 
            outHandle = FileExporter.BeginRecord("POSITION_LABEL", ref line);
            int placeHandle = Reference.WriteSummary();
            string tmp = string.Format("{0, 8}L {1,16} {2,16}", placeHandle, OffsetX.ToString(StringTable.erk(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat), OffsetY.ToString(StringTable.erk(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat));
            line += tmp;
            FileExporter.GetWriter().WriteLine(line);
        }
        return outHandle;
    }
}
