using System.Collections.Generic;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>The maintenance table's item columns: the item's property, its header and whether it is a detail</summary>
    public class McMaintenanceTableColumns
    {
        public string DisplayProperty { get; private set; } = "";
        public string Header { get; private set; } = "";
        /// <summary>A detail column is hidden until chosen</summary>
        public bool IsDetail { get; private set; }

        static McMaintenanceTableColumns Info(string property, int no, bool isDetail) =>
            new McMaintenanceTableColumns { DisplayProperty = property, Header = App.ResStr.Get(nameof(McMaintenanceTableColumns), no), IsDetail = isDetail };

        public static List<McMaintenanceTableColumns> GetInfos() => new List<McMaintenanceTableColumns>
        {
            Info("MaintenanceName", 1, false),
            Info("Content", 2, false),
            Info("McPartsName", 3, false),
            Info("McPartsMaker", 4, true),
            Info("McPartsNo", 5, true),
            Info("ImpactLevel", 6, false),
            Info("Cycle", 7, false),
            Info("MaintenanceStaffMailAddress", 8, true),
        };
    }
}

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    public static class McInspectionResultTypeMixIn
    {
        /// <summary>"" (no result yet), OK or NG</summary>
        public static string GetName(this GalleVio.TimeBasedMaintenance.McInspectionResultType result) =>
            result == GalleVio.TimeBasedMaintenance.McInspectionResultType.None ? "" : App.ResStr.Get("McInspectionResultType", (int)result);
    }
}
