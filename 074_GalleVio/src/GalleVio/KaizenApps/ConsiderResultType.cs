/*
 * Outcomes of considering an item, each with a Name and an IsConsidered flag that is false only
 * for NotConsidered.
 */
using Ralvero.Common.Data;

namespace GalleVio.KaizenApps
{
    public enum ConsiderResultType
    {
        [KeyValue("Name", 1)]
        [KeyValue("IsConsidered", false)]
        NotConsidered = 0,

        [KeyValue("Name", 2)]
        [KeyValue("IsConsidered", true)]
        Applied = 1,

        [KeyValue("Name", 3)]
        [KeyValue("IsConsidered", true)]
        NotApplicable = 2,

        // other names of a member above (the Kaizen app names them so)
        [KeyValue("Name", 1)]
        [KeyValue("IsConsidered", false)]
        NotConsider = NotConsidered,
        /// <summary>
        /// Each alias repeats its target's Name and IsConsidered entries, so reading either key
        /// gives the same result whichever name was used.
        /// </summary>
        [KeyValue("Name", 1)]
        [KeyValue("IsConsidered", false)]
        CanNotConsider = NotConsidered,
        [KeyValue("Name", 3)]
        [KeyValue("IsConsidered", true)]
        Validated = NotApplicable,
    }
}
