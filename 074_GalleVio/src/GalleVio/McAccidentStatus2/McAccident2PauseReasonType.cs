/*
 * Reasons a repair is paused, stored as 1 to 5; Unset is another name for None (0) and shares its
 * Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus2
{
    public enum McAccident2PauseReasonType
    {
        [KeyValue("Name", "")]
        None = 0,
        [KeyValue("Name", "")]
        Unset = None,

        [KeyValue("Name", 1)]
        WaitingParts = 1,

        [KeyValue("Name", 2)]
        StaffRequested = 2,

        [KeyValue("Name", 3)]
        MakerRequested = 3,

        [KeyValue("Name", 4)]
        SeparateRepair = 4,

        [KeyValue("Name", 5)]
        WaitingInput = 5,
    }
}
