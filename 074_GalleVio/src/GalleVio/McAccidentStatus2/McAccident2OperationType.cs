/*
 * How production stands at an accident: down, available, declining, planned maintenance, an
 * inspection request or a patrol issue, stored as 1 to 6, with None as 0.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus2
{
    public enum McAccident2OperationType
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 1)]
        ProductionDown = 1,

        [KeyValue("Name", 2)]
        ProductionAvailable = 2,

        [KeyValue("Name", 3)]
        ProductionDecline = 3,

        [KeyValue("Name", 4)]
        PlannedMaintenance = 4,

        [KeyValue("Name", 5)]
        InspectionRequest = 5,

        [KeyValue("Name", 6)]
        PatrolIssue = 6,
    }
}
