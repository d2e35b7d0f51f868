using System.Collections.Generic;

namespace GalleVio.TimeBasedMaintenance
{
    /// <summary>The maintenance kinds' names (as CycleUnitMixIn does for the cycle units)</summary>
    public static class McMaintenanceTypeMixIn
    {
        public static string Name(this McMaintenanceType type) => Info[type].GetName();

        static Ralvero.Common.Data.EnumInfo<McMaintenanceType> Info { get; } = new Ralvero.Common.Data.EnumInfo<McMaintenanceType>(PipeApp.ResStr, "McMaintenanceType");
    }

    public static class McInspectionStateMixIn
    {
        /// <summary>The inspection is done (its result recorded)</summary>
        public static bool IsCompleted(this McInspectionState state) => state == McInspectionState.Completed;
    }
}
