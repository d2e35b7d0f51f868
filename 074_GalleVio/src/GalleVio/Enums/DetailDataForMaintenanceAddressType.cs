/*
 * Address kinds for maintenance detail data, stored as 0 to 2, each with a Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    public enum DetailDataForMaintenanceAddressType
    {
        [KeyValue("Name", 1)]
        Client = 0,
        [KeyValue("Name", 2)]
        MachineryAdmin = 1,
        [KeyValue("Name", 3)]
        KomMicsAdmin = 2,
    }
}
