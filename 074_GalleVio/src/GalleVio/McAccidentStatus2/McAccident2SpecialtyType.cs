/*
 * Specialty kinds of an accident: machine, electric or both, as 1 to 3, with None as 0.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus2
{
    public enum McAccident2SpecialtyType
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 1)]
        Machine = 1,

        [KeyValue("Name", 2)]
        Electric = 2,

        [KeyValue("Name", 3)]
        MachineAndElectric = 3,
    }
}
