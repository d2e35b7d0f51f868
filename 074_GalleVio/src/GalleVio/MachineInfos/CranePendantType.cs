/*
 * Pendant kinds: None (0), Wired (1) and Wireless (2), each with a Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.MachineInfos
{
    public enum CranePendantType
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 5)]
        Wired = 1,

        [KeyValue("Name", 6)]
        Wireless = 2,
    }
}
