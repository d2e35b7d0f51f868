// Members of the time-based maintenance data contracts (SearchDwhMcMaintenanceItem, AddMcMaintenanceItem), written
// from their use in the time-based maintenance (060) and maintenance history and plan (079) plug-ins and KMLib's
// TimeBasedMaintenances: a machine's maintenance items (what, on which part, from when, every how many months or
// days), the condition that searches them and the result (the items by machine, their inspections by item).
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using GalleVio.AzureDb;
using GalleVio.TimeBasedMaintenance;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    public partial class McMaintenanceItem
    {
        public string Id { get; set; } = Guid.NewGuid().ToString("N");
        public string McId { get; set; } = "";
        public McMaintenanceType Type { get; set; }
        public string MaintenanceName { get; set; } = "";
        public string Content { get; set; } = "";
        public string McPartsName { get; set; } = "";
        public string McPartsMaker { get; set; } = "";
        public string McPartsNo { get; set; } = "";
        public ImpactLevel ImpactLevel { get; set; }
        public string MaintenanceStaffMailAddress { get; set; } = "";
        /// <summary>The first scheduled inspection</summary>
        public DateTime StartDate { get; set; }
        /// <summary>No inspection is scheduled after it (default: none)</summary>
        public DateTime EndDate { get; set; }
        /// <summary>Inspections every Cycle months or days (CycleUnit)</summary>
        public int Cycle { get; set; } = 1;
        public CycleUnit CycleUnit { get; set; }
    }
}

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class McMaintenanceItemSearchCondition : ConfigBase
    {
        public List<string> SelectedMcIdList { get; set; } = new List<string>();
        /// <summary>Only the selected machines' items (else every machine the user sees)</summary>
        public bool McIdFilterEnabled { get; set; }
        public DateTime InspectionScheguledFromDate { get; set; }
        public DateTime InspectionScheguledToDate { get; set; }
        public DateTime InspectionWholeFromDate { get; set; }
        public DateTime InspectionWholeToDate { get; set; }
        public bool MaintenanceStaffMailAddressFilterEnabled { get; set; }
        public List<string> MaintenanceStaffMailAddressList { get; set; } = new List<string>();
        /// <summary>The screen that searches (for the server's log)</summary>
        public string FormName { get; set; } = "";

        [IgnoreDataMember]
        public Range<DateTime> InspectionScheguledFromToDateRange => new Range<DateTime>(InspectionScheguledFromDate, InspectionScheguledToDate);

        [IgnoreDataMember]
        public Range<DateTime> InspectionWholeFromToDateRange => new Range<DateTime>(InspectionWholeFromDate, InspectionWholeToDate);

        IniFlow<McMaintenanceItemSearchCondition> Flow
        {
            get
            {
                var flow = new IniFlow<McMaintenanceItemSearchCondition>(this);
                flow.Add(x => x.SelectedMcIdList, new List<string>());
                flow.Add(x => x.McIdFilterEnabled, false);
                flow.Add(x => x.InspectionScheguledFromDate, DateTime.Today.ToFirstDayOfMonth().AddMonths(-3));
                flow.Add(x => x.InspectionScheguledToDate, DateTime.Today.ToFirstDayOfMonth().AddMonths(2).ToLastDayOfMonth());
                flow.Add(x => x.InspectionWholeFromDate, default(DateTime));
                flow.Add(x => x.InspectionWholeToDate, default(DateTime));
                flow.Add(x => x.MaintenanceStaffMailAddressFilterEnabled, false);
                flow.Add(x => x.MaintenanceStaffMailAddressList, new List<string>());
                flow.Add(x => x.FormName, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        /// <summary>Whole days; an end before the begin becomes the begin</summary>
        public override void Validate()
        {
            InspectionScheguledFromDate = InspectionScheguledFromDate.Date;
            InspectionScheguledToDate = InspectionScheguledToDate.Date.ToOver(InspectionScheguledFromDate);
        }
    }
}

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>The accidents of the selected machines that occurred in the period (of the staff listed when filtered)</summary>
    public partial class McAccidentSearchCondition
    {
        public DateTime AccidentFromDate { get; set; }
        public DateTime AccidentToDate { get; set; }
        public bool MaintenanceStaffMailAddressFilterEnabled { get; set; }
        public List<string> MaintenanceStaffMailAddressList { get; set; } = new List<string>();
    }
}

namespace GalleVio
{
    public partial class McMaintenanceItemSearchResult
    {
        /// <summary>KEY: McId</summary>
        public Dictionary<string, List<GalleVio.SqlServerModel.McMaintenanceItem>> McMaintenanceItems { get; set; } = new Dictionary<string, List<GalleVio.SqlServerModel.McMaintenanceItem>>();
        /// <summary>KEY: McMaintenanceItem.Id (the inspections recorded; CalcMcInspectionSchedules adds the scheduled ones)</summary>
        public Dictionary<string, List<McInspection>> McInspections { get; set; } = new Dictionary<string, List<McInspection>>();
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class SearchMcAccidentDocumentInfoArgs
    {
        public List<string> MaintenanceIds { get; set; } = new List<string>();
    }
}
