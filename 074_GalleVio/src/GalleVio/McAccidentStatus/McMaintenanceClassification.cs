/*
 * Maintenance classes: sudden stops or declines of production, preventive work with production
 * possible or paused, safety measure requests and patrol findings, stored as 1 to 6, with None as
 * 0.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus
{
    public enum McMaintenanceClassification
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 1)]
        SuddenProductionUnable = 1,

        [KeyValue("Name", 2)]
        SuddenProductionDecline = 2,

        [KeyValue("Name", 3)]
        PreventiveProductionAvailable = 3,

        [KeyValue("Name", 4)]
        PreventivePause = 4,

        [KeyValue("Name", 5)]
        SafetyMeasureRequest = 5,

        [KeyValue("Name", 6)]
        PatrolPointOut = 6,
    }
}
