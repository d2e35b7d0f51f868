/*
 * Reads remainingDays, ReferenceName and a target id from a CacheConfig, and on ResetResolved
 * links parentNode to the item with that id.
 */
using System.Collections;
using System.Xml.Schema;
using System.Xml.XPath;

internal sealed class ReferenceItem : ProductNode
{
    internal string ReferenceName;
    private int targetId = -1;

    internal ReferenceItem(CacheConfig X, Hashtable HT) :
        base(X, HT)
    {
        remainingDays = X.esx(0, 0);
        ReferenceName = X.esx(0);
        targetId = X.esy(0, 0);
    }

    internal override void ResetResolved()
    {
        // A missing id leaves parentNode as it was; an item of another type sets it to null.
        ItemBase valore = FindById(targetId, itemTable);
        if (valore != null)
            parentNode = valore as CacheLoaderBase;
    }
}
