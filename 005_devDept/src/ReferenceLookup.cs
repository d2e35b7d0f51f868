/*
 * Parses a child id from its text and, on a later ResetResolved call, resolves it to a
 * CoordinateVector in the item table.
 */
using System;
using System.Collections;
using System.Collections.Generic;

internal sealed class ReferenceLookup : ItemBase
{
    internal CoordinateVector Boundary;
    int childId = -1;

    internal ReferenceLookup(int ID, string nomePadre, string curretLine, Hashtable HT) :
        base(ID, nomePadre, curretLine, HT) { ResetResolved(); }

    internal override void ResetResolved()
    {
        isResolved = false;
        switch (state)
        {
            case ParseState.Initial:
                {
                    var filfisso = text;
                    // Characters are dropped from the front until the first StringTable text no
                    // longer occurs anywhere; for a one-character text this discards everything
                    // through its last occurrence.
                    int nn = filfisso.IndexOf(StringTable.erk(-510197731));
                    while (nn > -1)
                    {
                        filfisso = filfisso.Remove(0, 1);
                        nn = filfisso.IndexOf(StringTable.erk(-510197731));
                    }
                    // Then the first character of each occurrence of the second text is deleted,
                    // repeating until none remains.
                    nn = filfisso.IndexOf(StringTable.erk(-510197420));
                    while (nn > -1)
                    {
                        filfisso = filfisso.Remove(nn, 1);
                        nn = filfisso.IndexOf(StringTable.erk(-510197420));
                    }
                    string Is = string.Empty;
                    TokenReader.bwe(ref filfisso, ref Is);
                    Is = Is.Trim();
                    Is = Is.Remove(0, 1);
                    int UIDFiglio;
                    // A token that does not parse sets the id to -1 rather than 0.
                    if (int.TryParse(Is, out UIDFiglio))
                        childId = UIDFiglio;
                    else childId = -1;
                    isResolved = false;
                    state = ParseState.Parsed;
                    break;
                }
            case ParseState.Parsed:
                Boundary = FindById(childId, itemTable) as CoordinateVector;
                // Only a CoordinateVector counts; any other item type stays unresolved and the
                // lookup repeats on the next call.
                if (Boundary != null)
                {
                    isResolved = true;
                    state = ParseState.Resolved;
                    break;
                }
                break;
            case ParseState.Resolved:
                isResolved = true;
                break;
        }
    }
}
