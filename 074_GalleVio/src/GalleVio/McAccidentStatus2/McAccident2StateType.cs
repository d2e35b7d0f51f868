/*
 * States of an accident record from Requested (0) to Rejected (5), each under several aliases that
 * repeat its Name entry, which is one above the value.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus2
{
    public enum McAccident2StateType
    {
        [KeyValue("Name", 1)]
        Requested = 0,
        [KeyValue("Name", 1)]
        Issue = Requested,
        [KeyValue("Name", 1)]
        REQUESTED = Requested,

        [KeyValue("Name", 2)]
        Repairing = 1,
        [KeyValue("Name", 2)]
        RepairStart = Repairing,
        [KeyValue("Name", 2)]
        EXECUTING = Repairing,

        [KeyValue("Name", 3)]
        Paused = 2,
        [KeyValue("Name", 3)]
        PAUSING = Paused,

        [KeyValue("Name", 4)]
        Repaired = 3,
        [KeyValue("Name", 4)]
        WaitingForReport = Repaired,
        [KeyValue("Name", 4)]
        REPAIRED = Repaired,

        [KeyValue("Name", 5)]
        Completed = 4,
        [KeyValue("Name", 5)]
        Closed = Completed,
        [KeyValue("Name", 5)]
        ACQUITTED = Completed,

        /// <summary>
        /// Because aliases share a value, turning 5 back into a name may give any of Rejected,
        /// Canceled, Cancell or REJECTED; compare values, not name strings.
        /// </summary>
        [KeyValue("Name", 6)]
        Rejected = 5,
        [KeyValue("Name", 6)]
        Canceled = Rejected,
        [KeyValue("Name", 6)]
        Cancell = Rejected,
        [KeyValue("Name", 6)]
        REJECTED = Rejected,
    }
}
