/*
 * Base for parsed items that register themselves by id in a shared Hashtable, so subclasses can
 * later resolve references to other items through FindById; each item can also carry a
 * three-component vector with a label.
 */
using System.Collections;

internal class ItemBase
{
    internal string label;
    internal ParseState state;
    internal int id;
    protected string name;
    internal string prefix;
    protected string text;
    protected bool isResolved;
    protected Hashtable itemTable;
    private ReferenceListEntity owner;
    internal DrawingItem handle;
    internal static int nextAutoId;
    internal double[] vector;
    internal bool hasVector;
    internal string vectorLabel = string.Empty;

    internal ItemBase()
    {

    }

    internal ItemBase(int pollId, string type, string arguments, Hashtable Res)
    {
        this.state = ParseState.Unparsed;
        id = pollId;
        name = type;
        string trimmed = arguments.Trim();
        // If the trimmed arguments begin with either of two marker strings,
        // TokenReader.SplitPrefix moves the leading part into prefix and keeps the rest as text;
        // otherwise the untrimmed arguments become text.
        if (trimmed.IndexOf("に") == 0 || trimmed.IndexOf("ñ") == 0)
        {
            string head = string.Empty;
            TokenReader.SplitPrefix(ref trimmed, ref head);
            prefix = head;
            text = trimmed;
        }
        else
        {
            text = arguments;
            prefix = string.Empty;
        }
        isResolved = false;
        itemTable = null;
        // An id of -1 takes the next auto id from the shared static counter, which is decremented
        // first, giving -1, then -2, and so on.
        if (id == -1)
            id = --nextAutoId;
        // If the id is already in the table, the first registrant stays stored, but this item
        // still keeps a reference to the table.
        if (!Res.Contains(id))
        {
            Res.Add(id, this);
        }
        itemTable = Res;
    }

    public bool TryGetId(ref int Id)
    {
        if (id != -1)
        {
            Id = id;
            return true;
        }
        return false;
    }
    internal virtual void ResetResolved()
    {
        isResolved = false;
    }
    protected ItemBase FindById(int itemId, Hashtable table)
    {
        ItemBase found = null;
        // Negative ids, including auto ids, are never looked up and give null; a positive id
        // missing from the table also gives null.
        if (itemId < 0)
            return found;
        found = table[itemId] as ItemBase;
        return found;
    }
    internal void ApplyTo(CacheConfig config)
    {


    }
    internal virtual void Attach(ItemBase item)
    {

    }
    internal virtual void SetOwner(ReferenceListEntity entity)
    {
        this.owner = entity;
    }

    internal virtual void SetHandle(DrawingItem item)
    {
        handle = item;
    }

    internal virtual void SetVector(double[] colorRgba, string name)
    {
        hasVector = true;
        // Only entries 0 to 2 of colorRgba are copied; GetVector expects SetVector to have run and
        // a target array of at least three entries.
        vector = new double[3];
        vector[0] = colorRgba[0];
        vector[1] = colorRgba[1];
        vector[2] = colorRgba[2];
        vectorLabel = name;
    }

    public void GetVector(ref double[] colorRgba, ref string name)
    {
        colorRgba[0] = vector[0];
        colorRgba[1] = vector[1];
        colorRgba[2] = vector[2];
        name = vectorLabel;
    }
}
