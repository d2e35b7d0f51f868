/*
 * Item that links two other items by id, resolved over two passes of ResetResolved: while Unparsed
 * it reads both ids from the item's text, and while Parsed it looks them up in the shared item
 * table, staying Parsed until both are found.
 */
using System;

using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Graphics;
using System.Collections;
using System.Drawing.Imaging;
using System.Collections.Generic;

internal sealed class NodePair : ItemBase
{
    private int firstId;
    private int secondId;
    internal ParentNode FirstNode;
    internal ItemBase SecondNode;

    internal NodePair(int a, string b, string c, System.Collections.Hashtable d) : base(a, b, c, d)
    {
        firstId = -1;
        secondId = -1;
        FirstNode = null;
        ResetResolved();
    }

    internal override void ResetResolved()
    {
        isResolved = false;
        switch (state)
        {
            case ParseState.Unparsed:
                string a = this.text;

                string b = string.Empty;

                int idum = -1;
                // This first token is read and then overwritten, so it is discarded; each later
                // token loses its first character before parsing.
                TokenReader.NextToken(ref a, ref b);
                b = b.Trim();
                b = b.Remove(0, 1);
                // Tokens that parse to 0 are skipped, and so are non-numeric ones, since TryParse
                // yields 0 on failure; e.g. tokens x, ?0, ?12, ?7 give firstId 12 and secondId 7.
                do
                {
                    TokenReader.NextToken(ref a, ref b);
                    b = b.Trim();
                    b = b.Remove(0, 1);
                    int.TryParse(b, out idum);
                }
                while (idum == 0);
                this.firstId = idum;

                TokenReader.NextToken(ref a, ref b);
                b = b.Trim();
                b = b.Remove(0, 1);
                int.TryParse(b, out idum);
                secondId = idum;
                isResolved = false;
                state = ParseState.Parsed;
                break;

            case ParseState.Parsed:
                // FirstNode must be a ParentNode; any other item type gives null here and leaves
                // the pair Parsed, so a later call retries the lookup.
                FirstNode = (FindById(this.firstId, this.itemTable) as ParentNode);
                SecondNode = FindById(this.secondId, this.itemTable);
                if (FirstNode != null && SecondNode != null)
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
