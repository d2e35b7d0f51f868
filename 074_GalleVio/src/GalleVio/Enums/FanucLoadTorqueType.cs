/*
 * Load torque sources: None (0), FromPMC (1) and FromCNC (2), each with a Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    public enum FanucLoadTorqueType
    {
        [KeyValue("Name", 1)]
        None = 0,

        [KeyValue("Name", 2)]
        FromPMC = 1,

        [KeyValue("Name", 3)]
        FromCNC = 2,
    }
}
