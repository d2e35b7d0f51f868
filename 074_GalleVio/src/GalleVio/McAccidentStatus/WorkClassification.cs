/*
 * Who does the work on an accident: the using department, a staff request, a technical department,
 * maintenance, a group, an outside contractor or the manufacturer, stored as 1 to 7 with None as
 * 0.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus
{
    public enum WorkClassification
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 1)]
        UsingDepartment = 1,

        [KeyValue("Name", 2)]
        StaffRequest = 2,

        [KeyValue("Name", 3)]
        ProductTechDevDepartment = 3,

        [KeyValue("Name", 4)]
        MaintenanceDepartment = 4,

        [KeyValue("Name", 5)]
        GroupWork = 5,

        [KeyValue("Name", 6)]
        OutsourcedConstruction = 6,

        [KeyValue("Name", 7)]
        ManufacturerRepair = 7,
    }
}
