/*
 * Builds a composite entity from a list of child ids written in parentheses in its text. Each call
 * to ResetResolved moves the entity one step further: Unparsed to Parsed, which extracts the ids,
 * then Parsed to Resolved, which looks each id up in the item table. Starting from text therefore
 * takes two calls before the children exist. The list constructor skips parsing and copies the
 * items it is given.
 */
using System;
using System.Collections.Generic;

internal sealed class CompositeSurfaceEntity : ItemBase
{

    private List<int> childIds;
    internal List<ItemBase> Children;
    internal string Label;


    public CompositeSurfaceEntity(int id, string name, string data, System.Collections.Hashtable table)
        : base(id, name, data, table)
    {
        childIds = null;
        // This first call only parses the ids; Children stays unset until a second call.
        ResetResolved();
    }

    /// <summary>
    /// Copies the given items into a new list, so later changes to the caller's list do not show up
    /// here.
    /// </summary>
    public CompositeSurfaceEntity(List<ItemBase> items)
    {
        Children = new List<ItemBase>();
        foreach (ItemBase item in items)
        {
            Children.Add(item);
        }
    }

    internal void GetChildren(ref List<ItemBase> items)
    {
        // Hands back the same list object, so changes the caller makes to it affect this entity's
        // children.
        items = Children;
    }

    override internal void ResetResolved()
    {
        isResolved = false;

        int n;
        int n2;
        int n3;
        int n4;
        switch (state)
        {
            case ParseState.Unparsed:
                {
                    String source = this.text;
                    n2 = source.IndexOf('(');
                    int n5 = source.IndexOf(')');
                    childIds = new List<Int32>();
                    // Takes the text between the first '(' and the first ')'; for example,
                    // "X(#12,#7)" gives "#12,#7".
                    String input = source.Substring(n2 + 1, n5 - n2 - 1);
                    String token = String.Empty;
                    int num5 = -1;
                    while (input.Length > 0)
                    {
                        TokenReader.ReadToken(ref input, ref token);
                        token = token.Trim();
                        // Drops the first character of each trimmed token before parsing, so "
                        // #12" becomes 12; a token that is not a number is stored as -1 so that
                        // list positions still line up.
                        token = token.Remove(0, 1);
                        if (int.TryParse(token, out num5))
                        {
                            n4 = num5;
                        }
                        else
                        {
                            n4 = -1;
                        }
                        childIds.Add(n4);
                    }
                    isResolved = false;

                    state = ParseState.Parsed;
                    break;
                }
            case ParseState.Parsed:
                {
                    Children = new List<ItemBase>();
                    for (n = 0; n < childIds.Count; n++)
                    {
                        n3 = childIds[n];
                        ItemBase item = this.FindById(n3, this.itemTable);
                        Children.Add(item);
                    }
                    // With no ids the state stays Parsed and isResolved stays false, so the next
                    // call tries the lookup again.
                    if (Children.Count > 0)
                    {
                        this.isResolved = true;
                        this.state = ParseState.Resolved;
                    }
                    break;
                }
            case ParseState.Resolved:
                {
                    this.isResolved = true;
                    break;
                }
        }
    }
}
