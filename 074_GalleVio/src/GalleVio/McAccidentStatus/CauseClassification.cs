/*
 * Accident cause classes; MechanicalElectrical (3) is a member of its own, as the enum has no
 * Flags attribute.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus
{
    public enum CauseClassification
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 1)]
        Mechanical = 1,

        [KeyValue("Name", 2)]
        Electrical = 2,

        [KeyValue("Name", 3)]
        MechanicalElectrical = 3,
    }
}
