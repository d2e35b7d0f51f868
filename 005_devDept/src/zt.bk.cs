/// <summary>
/// Two-stage reference item. The first ResetResolved parses a label and two ids from the text and
/// moves state from Initial to Parsed. A later call looks both ids up in the shared item table and
/// becomes Resolved only when both are NodePair items. Until then isResolved stays false, so the
/// call can be repeated.
/// </summary>
internal sealed class ReferencePair : global::ItemBase
{
    private int startId;
    private int endId;
    internal global::NodePair startItem;
    internal global::NodePair endItem;
    private string label;

    internal ReferencePair(int id, string prefix, string text, global::System.Collections.Hashtable itemTable)
      : base(id, prefix, text, itemTable)
    {
        this.startId = -1;
        this.endId = -1;
        this.startItem = null;
        this.endItem = null;
        this.SetLabel(string.Empty);
        this.ResetResolved();
    }

    public string GetLabel()
    {
        return this.label;
    }

    public void SetLabel(string value)
    {
        this.label = value;
    }

    internal override void ResetResolved()
    {
        this.isResolved = false;
        string field;
        int value;
        switch (this.state)
        {
            // Token order is: a string token that is discarded, the label, then two tokens trimmed
            // and stripped of their first character for the start and end ids. An unparsable id
            // becomes 0, because TryParse writes 0 on failure.
            case global::ParseState.Initial:
                string remaining = this.text;
                field = string.Empty;
                value = -1;
                global::TokenReader.ReadStringToken(ref remaining, ref field);
                string name = string.Empty;
                global::TokenReader.ReadStringToken(ref remaining, ref name);
                this.SetLabel(name);
                global::TokenReader.ReadToken(ref remaining, ref field);
                field = field.Trim();
                field = field.Remove(0, 1);
                int.TryParse(field, out value);
                this.startId = value;
                global::TokenReader.ReadToken(ref remaining, ref field);
                field = field.Trim();
                field = field.Remove(0, 1);
                int.TryParse(field, out value);
                this.endId = value;
                this.isResolved = false;
                this.state = global::ParseState.Parsed;
                return;
            case global::ParseState.Parsed:
                // If either lookup fails, state stays Parsed, so the next call looks both ids up
                // again.
                this.startItem = this.FindById(this.startId, this.itemTable) as global::NodePair;
                this.endItem = this.FindById(this.endId, this.itemTable) as global::NodePair;
                if (this.startItem != null && this.endItem != null)
                {
                    this.isResolved = true;
                    this.state = global::ParseState.Resolved;
                    break;
                }
                break;
            case global::ParseState.Resolved:
                this.isResolved = true;
                break;
        }
    }
}
