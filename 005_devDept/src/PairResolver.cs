/*
 * Resolves two item ids from its source text into typed references, advancing one state per
 * ResetResolved call: Initial parses the ids, Parsed looks them up, and Resolved just reports
 * success. The constructor runs the first step only, so lookup needs a later call once the item
 * table holds the referenced items.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Xml.Schema;
using System.Xml.XPath;

internal sealed class PairResolver : ItemBase
{
    int firstId = -1, secondId = -1;
    internal ArcEntity Source;
    internal RangeSpecifier Primary;
    internal ChildGroup Secondary;
    internal DimensionItem Dimension;
    internal GroupItem Group;
    internal LabelItem Label;

    internal PairResolver(int a1, string a2, string a3, Hashtable a4)
        : base(a1, a2, a3, a4) { ResetResolved(); }

    internal override void ResetResolved()
    {
        isResolved = false;
        switch (state)
        {
            case ParseState.Initial:
                {
                    var filfisso = text;
                    string stringa = string.Empty;
                    int i = -1;
                    // The first token is read and then overwritten; the second and third tokens,
                    // each stripped of their first character after trimming, give the two ids. An
                    // empty token makes Remove throw, and a non-numeric one yields 0 through
                    // TryParse.
                    TokenReader.bwe(ref filfisso, ref stringa);
                    stringa = stringa.Trim();
                    stringa = stringa.Remove(0, 1);
                    TokenReader.bwe(ref filfisso, ref stringa);
                    stringa = stringa.Trim();
                    stringa = stringa.Remove(0, 1);
                    int.TryParse(stringa, out i);
                    firstId = i;
                    TokenReader.bwe(ref filfisso, ref stringa);
                    stringa = stringa.Trim();
                    stringa = stringa.Remove(0, 1);
                    int.TryParse(stringa, out i);
                    secondId = i;
                    isResolved = false;
                    state = ParseState.Parsed;
                    break;
                }
            case ParseState.Parsed:
                Primary = FindById(firstId, itemTable) as RangeSpecifier;
                // If the first id is not a RangeSpecifier the ids are swapped, so either order in
                // the text works; while unresolved, each call repeats this check and may swap them
                // back.
                if (Primary == null)
                {
                    int temp = secondId;
                    secondId = firstId;
                    firstId = temp;
                }
                Source = FindById(secondId, itemTable) as ArcEntity;
                Secondary = FindById(secondId, itemTable) as ChildGroup;
                Dimension = FindById(secondId, itemTable) as DimensionItem;
                Group = FindById(secondId, itemTable) as GroupItem;
                Label = FindById(secondId, itemTable) as LabelItem;

                Primary = FindById(firstId, itemTable) as RangeSpecifier;
                // Resolution needs the range plus either an ArcEntity or a ChildGroup at the other
                // id; Dimension, Group and Label are filled but never count.
                if ((Primary != null) && (Source != null))
                {
                    isResolved = true;
                    state = ParseState.Resolved;
                    break;
                }
                else if ((Primary != null) && (Secondary != null))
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
