/*
 * Holds a list of ObjectInfo items that starts out empty.
 */
using System;
using System.Collections.Generic;

[CLSCompliant(false)]
internal sealed class ItemContainer
{
    public List<ObjectInfo> Items;

    public ItemContainer()
    {
        Items = new List<ObjectInfo>();
    }
}
