/*
 * Item that names an owner and a target and points to a parent item by id; ResetResolved parses
 * the text on its first pass and looks the parent up in the item table on later passes until it is
 * found.
 */
using System;
using DeployLX.Licensing.v5;

internal sealed class ParentLinkedNode : ItemBase
{
    private string ownerName;
    public string targetName;
    internal ItemBase Parent;

    private int parentId = -1;

    public ParentLinkedNode(int id, string objectType, string subClassMarker, System.Collections.Hashtable table) : base(id, objectType, subClassMarker, table)
    {
        ResetResolved();
    }

    /// <summary>
    /// Wraps an existing item as Parent directly, without parsing; the state and text stay as the
    /// parameterless base constructor leaves them.
    /// </summary>
    public ParentLinkedNode(ItemBase entity)
    {
        Parent = entity;
    }

    internal override void ResetResolved()
    {
        isResolved = false;

        switch (state)
        {
            case ParseState.Unparsed:
                string iparams = text;
                string arg0 = string.Empty;
                TokenReader.NextToken(ref iparams, ref arg0);
                arg0 = arg0.Trim();
                ownerName = arg0;
                TokenReader.NextToken(ref iparams, ref arg0);
                arg0 = arg0.Trim();
                targetName = arg0;
                TokenReader.NextToken(ref iparams, ref arg0);
                arg0 = arg0.Trim();
                // Only the id token loses its first character; a non-numeric id leaves parentId at
                // 0.
                arg0 = arg0.Remove(0, 1);
                int.TryParse(arg0, out parentId);
                isResolved = false;
                state = ParseState.Parsed;
                break;
            case ParseState.Parsed:
                Parent = FindById(parentId, itemTable);
                if (Parent != null)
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
}
