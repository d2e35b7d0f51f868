/*
 * Item that refers to a Face2 by id: the first ResetResolved pass cleans the text and reads the id
 * and a marker flag, and later passes look the face up until it is found.
 */
using System;
using System.Collections;
using DeployLX.Licensing.v5;

internal sealed class ReferenceEntry : ItemBase
{
    internal Face2 Reference;
    bool hasMarker;
    private int referenceId;

    internal ReferenceEntry(int id, string objectType, string subClassMarker, System.Collections.Hashtable table) : base(id, objectType, subClassMarker, table)
    {
        referenceId = -1;
        Reference = null;
        hasMarker = false;
        ResetResolved();
    }

    internal override void ResetResolved()
    {
        isResolved = false;

        switch (state)
        {
            case ParseState.Unparsed:
                string iparams = text;
                // Characters are removed from the front until this string no longer occurs, which
                // cuts everything before its last occurrence plus that occurrence's first
                // character.
                int inum3 = iparams.IndexOf(StringTable.Get(-510197731));
                while (inum3 > -1)
                {
                    iparams = iparams.Remove(0, 1);
                    inum3 = iparams.IndexOf(StringTable.Get(-510197731));
                }
                // Each pass removes only the first character of the next occurrence, at that
                // occurrence's own position, so the rest of the text is kept.
                inum3 = iparams.IndexOf(StringTable.Get(-510197420));
                while (inum3 > -1)
                {
                    iparams = iparams.Remove(inum3, 1);
                    inum3 = iparams.IndexOf(StringTable.Get(-510197420));
                }
                string arg0 = string.Empty;
                // The first token is skipped; the second, minus its first character, is the id, or
                // -1 if it does not parse.
                TokenReader.NextToken(ref iparams, ref arg0);
                TokenReader.NextToken(ref iparams, ref arg0);
                arg0 = arg0.Trim();
                arg0 = arg0.Remove(0, 1);
                int idummy = -1;
                if (int.TryParse(arg0, out idummy))
                {
                    referenceId = idummy;
                }
                else
                {
                    referenceId = -1;
                }
                // Compares what remains in iparams after the two token reads.
                if (iparams == StringTable.Get(-510168274))
                {
                    hasMarker = true;
                }
                else
                {
                    hasMarker = false;
                }
                isResolved = false;
                state = ParseState.Parsed;
                break;

            case ParseState.Parsed:
                // An item that is not a Face2 leaves Reference null, so the state stays Parsed.
                Reference = (FindById(referenceId, itemTable) as Face2);
                if (Reference != null)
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

    internal void Attach2(ItemBase arg0)
    {
    }
}
