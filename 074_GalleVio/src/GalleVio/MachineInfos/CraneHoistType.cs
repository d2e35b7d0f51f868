/*
 * Hoist kinds: None (0), Wire (1) and Chain (2), each with a Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.MachineInfos
{
    public enum CraneHoistType
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 3)]
        Wire = 1,

        [KeyValue("Name", 4)]
        Chain = 2,
    }
}
