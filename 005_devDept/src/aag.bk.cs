/// <summary>
/// Parses a reference id from the item's text on the first ResetResolved call, moving state from
/// Initial to Parsed. It reports itself resolved only when its state is already Resolved.
/// CountOccurrences is a standalone helper that counts substring matches.
/// </summary>
internal sealed class OccurrenceCountEntity : global::ItemBase
{
    private int referenceId;

    internal OccurrenceCountEntity(int id, string prefix, string text, global::System.Collections.Hashtable itemTable)
      : base(id, prefix, text, itemTable)
    {
        // -1 means no reference has been parsed yet; the text is parsed immediately afterwards.
        this.referenceId = -1;
        this.ResetResolved();
    }

    /// <summary>
    /// Counts non-overlapping matches from left to right by jumping past each one. For example,
    /// "aaaa" with "aa" gives 2, and an empty value gives 0.
    /// </summary>
    public static int CountOccurrences(string source, string value)
    {
        int count = 0;
        if (value.Length > 0 && source.Contains(value))
        {
            for (int index = 0; index < source.Length; ++index)
            {
                if (source.Substring(index).Length >= value.Length && source.Substring(index, value.Length).Equals(value))
                {
                    ++count;
                    index += value.Length - 1;
                }
            }
        }
        return count;
    }

    internal override void ResetResolved()
    {
        this.isResolved = false;
        switch (this.state)
        {
            // Reads three tokens in turn. Only the third, trimmed and stripped of its first
            // character, becomes the id. An unparsable field stores 0, because TryParse writes 0
            // on failure, and an empty token makes Remove throw.
            case global::ParseState.Initial:
                string remaining = this.text;
                string field = string.Empty;
                int value = -1;
                global::TokenReader.ReadToken(ref remaining, ref field);
                field = field.Trim();
                field = field.Remove(0, 1);
                global::TokenReader.ReadToken(ref remaining, ref field);
                field = field.Trim();
                field = field.Remove(0, 1);
                global::TokenReader.ReadToken(ref remaining, ref field);
                field = field.Trim();
                field = field.Remove(0, 1);
                int.TryParse(field, out value);
                this.referenceId = value;
                this.isResolved = false;
                this.state = global::ParseState.Parsed;
                return;
            case global::ParseState.Resolved:
                this.isResolved = true;
                return;
            default:
                return;
        }
    }
}
