/*
 * Links two ReferenceLookup items and an optional parent item, with an Enabled flag, all parsed in
 * stages by ResetResolved. The first call reads three prefixed ids and a trailing token from the
 * record text. A later call looks the ids up in itemTable. The record counts as resolved once both
 * ReferenceLookup lookups succeed, whether or not the parent is found.
 */
using System;

internal sealed class ReferenceRecord : ItemBase
{
    int firstId = -1;
    int secondId = -1;
    int parentId = -1;
    internal ReferenceLookup First;
    internal ReferenceLookup Second;
    internal ItemBase Parent;
    public bool Enabled = false;

    internal ReferenceRecord(int id, string typeName, string propName, System.Collections.Hashtable handles)
        : base(id, typeName, propName, handles)
    {
        // Only the first stage runs here. The lookups need a further ResetResolved call once the
        // referenced items are in itemTable.
        ResetResolved();
    }
    
    internal override void ResetResolved() {
        isResolved = false;
        switch (state) {
            case ParseState.None:
                {
                    string line = text;
                    // Quotes of both kinds are removed first, so tokens come out without them.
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
                    // Each id token loses its first character before the integer parse, and a
                    // failed parse stores -1.
                    tmp = tmp.Remove(0, 1);
                    int outId;
                    if (!int.TryParse(tmp, out outId))
                        firstId = -1;
                    else
                        firstId = outId;

                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    tmp = tmp.Remove(0, 1);
                    if (!int.TryParse(tmp, out outId))
                        secondId = -1;
                    else
                        secondId = outId;

                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    tmp = tmp.Remove(0, 1);
                    if(!int.TryParse(tmp, out outId))
                        parentId = -1;
                    else
                        parentId = outId;

                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    // Enabled is true only for the exact token CCW after trimming; any other text,
                    // lowercase included, gives false.
                    if (tmp == "CCW")
                        Enabled = true;
                    else
                        Enabled = false;

                    isResolved = false;
                    state = ParseState.Parsed;
                    break;
                }
            case ParseState.Parsed:
                First = (FindById(firstId, itemTable) as ReferenceLookup);
                Second = (FindById(secondId, itemTable) as ReferenceLookup);
                // Parent is looked up but is not needed for resolution, so it may stay null on a
                // resolved record.
                Parent = FindById(parentId, itemTable);
                // Until both sides resolve to ReferenceLookup items the state stays Parsed, and
                // the next call repeats all three lookups.
                if (First != null && Second != null) {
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
}
