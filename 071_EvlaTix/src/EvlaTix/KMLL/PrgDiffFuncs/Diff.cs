namespace EvlaTix.KMLL.PrgDiffFuncs
{
    /// <summary>
    /// java:Diff from google-diff-match-patch
    /// 
    /// Class representing one diff operation.
    /// </summary>
    public class Diff
    {

        /// <summary>
        /// One of: INSERT, DELETE or EQUAL.
        /// </summary>
        public Operation operation;
        /// <summary>
        /// The text associated with this diff operation.
        /// </summary>
        public string text;

        /// <summary>
        /// Constructor.  Initializes the diff with the provided values.
        /// @param operation One of INSERT, DELETE or EQUAL.
        /// @param text The text being applied.
        /// </summary>
        public Diff(Operation operation, string text)
        {
            // Construct a diff with the specified operation and text.
            this.operation = operation;
            // Text is stored as given with no null check, and GetHashCode and ToString depend on
            // it being non-null.
            this.text = text;
        }

        /// Is this Diff equivalent to another Diff?
        /// @param obj Another Diff to compare against.
        /// @return true or false.
        public override bool Equals(object obj)
        {
            // If parameter is null return false.
            if (obj == null)
            {
                return false;
            }

            // If parameter cannot be cast to Diff return false.
            Diff p = obj as Diff;
            // Casting to object keeps this a reference null check.
            if ((object)p == null)
            {
                return false;
            }

            // Return true if the fields match.
            return (p.operation == this.operation) && (p.text == this.text);
        }

        /// <summary>
        /// Is this Diff equivalent to another Diff?
        /// @param p Another Diff to compare against.
        /// @return true or false.
        /// </summary>
        public bool Equals(Diff obj)
        {
            // If parameter is null return false.
            if (obj == null)
            {
                // Same field comparison as the object overload, without the cast.
                return false;
            }

            // Return true if the fields match.
            return (obj.operation == this.operation) && (obj.text == this.text);
        }

        /// <summary>
        /// The base Object.GetHashCode
        /// </summary>
        /// <returns></returns>
        public override int GetHashCode()
        {
            // Equal diffs share text and operation, so their hashes match as Equals requires. A
            // null text throws here.
            return text.GetHashCode() ^ operation.GetHashCode();
        }

        /// <summary>
        /// Display a human-readable version of this Diff.
        /// @return text version.
        /// </summary>
        public override string ToString()
        {
            // Newlines become pilcrows so that each diff prints on one line.
            string prettyText = this.text.Replace('\n', '¶');
            return "Diff(" + this.operation.ToString() + ",\"" + prettyText + "\")";
        }

    }
}
