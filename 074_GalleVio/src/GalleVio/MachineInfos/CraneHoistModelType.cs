/*
 * Crane hoist models: None (0), Hoist (1) and ClubTrolley (2), each with a Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.MachineInfos
{
    public enum CraneHoistModelType
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 1)]
        Hoist = 1,

        [KeyValue("Name", 2)]
        ClubTrolley = 2,
    }
}
