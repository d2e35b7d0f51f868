/*
 * Search settings for the plugin: a date range, the selected machine IDs and an optional filter on
 * maintenance staff mail addresses. They are stored through an INI flow and turned into the two
 * database search conditions, one for maintenance items and one for accidents. Validate aligns the
 * range to whole months and keeps it from running backwards.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections.Generic;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin
{
    public class SearchCondition : ConfigBase
    {
        public DateTime FromDate { get; set; }
        public DateTime ToDate { get; set; }
        public List<string> SelectedMcIdList { get; set; } = new List<string>();
        public bool MaintenanceStaffMailAddressFilterEnabled { get; set; }
        public List<string> MaintenanceStaffMailAddressList { get; set; } = new List<string>();


        Ralvero.Common.Data.IniFlow<SearchCondition> Flow
        {
            get
            {
                // A fresh flow with defaults is built on each access; e.g. today in May gives 1
                // November of the previous year to the end of October.
                var flow = new Ralvero.Common.Data.IniFlow<SearchCondition>(this);

                flow.Add(x => x.FromDate, Ralvero.Common.Data.DateTimeMixIn.ToFirstDayOfMonth(DateTime.Today.AddMonths(-6)));
                flow.Add(x => x.ToDate, Ralvero.Common.Data.DateTimeMixIn.ToLastDayOfMonth(DateTime.Today.AddMonths(+5)));
                flow.Add(x => x.SelectedMcIdList, new List<string>());
                flow.Add(x => x.MaintenanceStaffMailAddressFilterEnabled, false);
                flow.Add(x => x.MaintenanceStaffMailAddressList, new List<string>());

                return flow;
            }
        }


        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }


        public override void Validate()
        {
            // Example: From 20 Apr and To 10 Feb become 1 Apr and end of February, and because
            // From is later, To is reset to 30 Apr.
            FromDate = FromDate.ToFirstDayOfMonth();
            ToDate = ToDate.ToLastDayOfMonth();
            ToDate = FromDate > ToDate ? FromDate.ToLastDayOfMonth() : ToDate;
        }

        public McMaintenanceItemSearchCondition ForMcMaintenanceItem
        {
            get
            {
                var con = new McMaintenanceItemSearchCondition();
                // The ID list is copied into the condition's own list, while the mail address list
                // below is assigned as the same list object.
                con.SelectedMcIdList.CopyFrom(SelectedMcIdList);
                // Turned on so the ID list always limits the item search; the accident condition
                // sets no such flag.
                con.McIdFilterEnabled = true;
                con.InspectionWholeFromDate = FromDate;
                con.InspectionWholeToDate = ToDate;
                con.MaintenanceStaffMailAddressFilterEnabled = MaintenanceStaffMailAddressFilterEnabled;
                con.MaintenanceStaffMailAddressList = MaintenanceStaffMailAddressList;
                con.FormName = "||保全履歴・予定||";
                return con;
            }
        }

        public McAccidentSearchCondition ForMcAccident
        {
            get
            {
                var con = new McAccidentSearchCondition();
                con.SelectedMcIdList.CopyFrom(SelectedMcIdList);
                con.AccidentFromDate = FromDate;
                con.AccidentToDate = ToDate;
                con.MaintenanceStaffMailAddressFilterEnabled = MaintenanceStaffMailAddressFilterEnabled;
                con.MaintenanceStaffMailAddressList = MaintenanceStaffMailAddressList;
                con.FormName = "||保全履歴・予定||";
                return con;
            }
        }

        /// <summary>
        /// Built from the current dates, so it reflects Validate only after Validate has run.
        /// </summary>
        public Range<DateTime> Period
        {
            get
            {
                return new Range<DateTime>(FromDate, ToDate);
            }
        }


    }
}
