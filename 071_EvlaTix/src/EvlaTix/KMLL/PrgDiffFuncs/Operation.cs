namespace EvlaTix.KMLL.PrgDiffFuncs
{
    /// <summary>
    /// The kinds of a <see cref="Diff"/>: text deleted from the first text, inserted from the second, or equal in both.
    /// </summary>
    public enum Operation
    {
        DELETE, INSERT, EQUAL
    }
}
