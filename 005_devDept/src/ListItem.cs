/*
 * An item whose text holds a list of id tokens; ResetResolved advances it one step per call from
 * Unparsed to Parsed to Resolved, first parsing the ids and then looking them up in the shared
 * item table, after which GetResolved reads the items as edge uses.
 */
using System.Collections;
using System.Collections.Generic;

internal sealed class ListItem : ItemBase
{
    public List<int> indices;
    private List<ItemBase> items;

    public ListItem(int pollId, string type, string arguments, Hashtable Res)
        : base(pollId, type, arguments, Res)
    {
        indices = null;
        // Called once here, after the base constructor set Unparsed, so a new item leaves the
        // constructor with its ids parsed but not yet looked up.
        ResetResolved();
    }

    public ListItem(params int[] vertices)
    {
        indices = new List<int>();
        foreach (var i in vertices)
            indices.Add(i);
    }

    internal override void ResetResolved()
    {
        isResolved = false;
        switch (this.state)
        {
            case ParseState.Unparsed:
                {
                    var opCodet = text;
                    var indexOpenBr = opCodet.IndexOf("L");
                    var indexClosedBr = opCodet.IndexOf("M");
                    indices = new List<int>();
                    var t1 = "";
                    // The ids lie between the first "L" and the first "M" of the text; each token
                    // is trimmed and loses its first character before parsing, so "x12" gives 12
                    // and a non-numeric remainder gives -1.
                    var s1 = opCodet.Substring(indexOpenBr + 1, indexClosedBr - indexOpenBr - 1);
                    int id2;
                    while (s1.Length > 0)
                    {
                        TokenReader.NextToken(ref s1, ref t1);
                        t1 = t1.Trim();
                        t1 = t1.Remove(0, 1);
                        int id1;
                        if (int.TryParse(t1, out id1))
                            id2 = id1;
                        else id2 = -1;
                        indices.Add(id2);
                    }
                    isResolved = false;
                    state = ParseState.Parsed;
                }
                break;
            case ParseState.Parsed:
                {
                    items = new List<ItemBase>();
                    for (var index = 0; index < indices.Count; index++)
                    {
                        var id = indices[index];
                        // Ids that are negative or absent from the table add null entries, keeping
                        // one slot per parsed id.
                        var item = FindById(id, itemTable);
                        items.Add(item);
                    }
                    // With no ids the item stays Parsed and unresolved.
                    if (items.Count > 0)
                    {
                        isResolved = true;
                        state = ParseState.Resolved;
                    }
                    else return;
                }
                break;
            case ParseState.Resolved:
                isResolved = true;
                break;
        }
    }

    internal void GetResolved(out ReferenceRecord[] records, ref List<bool> flags)
    {
        // Needs the Resolved state so that items exists; each entry must be an EdgeUse, and one
        // flag per entry is appended, true when the edge's orientation equals its record's Enabled
        // value.
        int count = items.Count;
        records = new ReferenceRecord[count];
        for (int i = 0; i < count; i++)
        {
            EdgeUse edge = items[i] as EdgeUse;
            records[i] = edge.record;
            flags.Add(edge.orientation == edge.record.Enabled);
        }
    }
}
