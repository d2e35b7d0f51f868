/*
 * Maintenance data kinds; both members carry the same NcPluginGUID entry, so that key does not
 * tell them apart.
 */
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    public enum DetailDataForMaintenanceType
    {
        [KeyValue("NcPluginGUID", "36557080-A439-4237-8CE1-A50BE0B360FE")]
        V19100_V19534 = 0,

        [KeyValue("NcPluginGUID", "36557080-A439-4237-8CE1-A50BE0B360FE")]
        TOSNUC_V700Not0 = 1,
    }
}
