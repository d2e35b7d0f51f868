// Stand-in for the server's time-based maintenance (SearchDwhMcMaintenanceItem, AddMcMaintenanceItem, StartMcInspection,
// CompleteMcInspection) and accident history (SearchDwhMcAccidents, SearchDwhMcAccidentDocumentInfos): the maintenance items in maintenance_items.tsv (Id, McId, Type, MaintenanceName, Content,
// McPartsName, McPartsMaker, McPartsNo, ImpactLevel, MaintenanceStaffMailAddress, StartDate, EndDate, Cycle, CycleUnit)
// and the inspections recorded in mc_inspections.tsv (Id, McId, MaintenanceId, Type, ScheduledDate, State, Result,
// StartDate, EndDate, ActualManHours, Remarks), the accidents in mc_accidents.tsv (Id, McId, MaintenanceName, Content,
// McPartsName, OccuredDate, State, ImpactLevel, MaintenanceStaffMailAddress, StartDate, EndDate, and optional ActualManHours, Money, CurrencySymbol) and their documents in
// mc_accident_documents.tsv (Id, McId, MaintenanceId, Type, Title), tab-separated; only the machines the session's user sees. The
// scheduled inspections are worked out by the client from the items.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhMcMaintenanceItem", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhMcMaintenanceItemResponse")]
        McMaintenanceItemSearchResult SearchDwhMcMaintenanceItem(string loginKey, McMaintenanceItemSearchCondition condition);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddMcMaintenanceItem", ReplyAction = MainServiceNs.Ns + "/IMainService/AddMcMaintenanceItemResponse")]
        void AddMcMaintenanceItem(string loginKey, McMaintenanceItem maintenanceItem);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StartMcInspection", ReplyAction = MainServiceNs.Ns + "/IMainService/StartMcInspectionResponse")]
        McInspectionStartResult StartMcInspection(string loginKey, McInspection inspection);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhMcAccidents", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhMcAccidentsResponse")]
        Dictionary<string, List<McAccident>> SearchDwhMcAccidents(string loginKey, McAccidentSearchCondition condition);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhMcAccidentDocumentInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhMcAccidentDocumentInfosResponse")]
        Dictionary<string, List<McAccidentDocumentInfo>> SearchDwhMcAccidentDocumentInfos(string loginKey, GalleVio.ServiceArgses.SearchMcAccidentDocumentInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/CompleteMcInspection", ReplyAction = MainServiceNs.Ns + "/IMainService/CompleteMcInspectionResponse")]
        McInspectionCompleteResult CompleteMcInspection(string loginKey, McInspection inspection);
    }

    public partial class MainService
    {
        string MaintenanceItemsPath => Path.Combine(Store.Dir, "maintenance_items.tsv");

        string InspectionsPath => Path.Combine(Store.Dir, "mc_inspections.tsv");

        static List<string[]> MaintRows(string path) => File.Exists(path)
            ? File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.StartsWith("#")).Select(x => x.Split('\t')).ToList()
            : new List<string[]>();

        static string MaintText(string s) => (s ?? "").Replace('\t', ' ').Replace('\r', ' ').Replace('\n', ' ');

        static DateTime MaintDay(string s) => s == "" ? default : DateTime.Parse(s, CultureInfo.InvariantCulture);

        static string MaintDay(DateTime d) => d == default ? "" : d.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture);

        static T MaintEnum<T>(string s) => (T)System.Enum.Parse(typeof(T), s);

        List<McMaintenanceItem> MaintenanceItems() => MaintRows(MaintenanceItemsPath).Select(r => new McMaintenanceItem
        {
            Id = r[0], McId = r[1], Type = MaintEnum<McMaintenanceType>(r[2]), MaintenanceName = r[3], Content = r[4], McPartsName = r[5],
            McPartsMaker = r[6], McPartsNo = r[7], ImpactLevel = MaintEnum<ImpactLevel>(r[8]), MaintenanceStaffMailAddress = r[9],
            StartDate = MaintDay(r[10]), EndDate = MaintDay(r[11]), Cycle = int.Parse(r[12]), CycleUnit = MaintEnum<CycleUnit>(r[13]),
        }).ToList();

        List<McInspection> Inspections() => MaintRows(InspectionsPath).Select(r => new McInspection
        {
            Id = r[0], McId = r[1], MaintenanceId = r[2], Type = MaintEnum<McMaintenanceType>(r[3]), ScheduledDate = MaintDay(r[4]),
            State = MaintEnum<McInspectionState>(r[5]), Result = MaintEnum<McInspectionResultType>(r[6]), StartDate = MaintDay(r[7]), EndDate = MaintDay(r[8]),
            ActualManHours = double.Parse(r[9], CultureInfo.InvariantCulture), Remarks = r[10],
        }).ToList();

        void WriteInspections(List<McInspection> inspections) => File.WriteAllLines(InspectionsPath, inspections.Select(x => string.Join("\t",
            x.Id, x.McId, x.MaintenanceId, x.Type, MaintDay(x.ScheduledDate), x.State, x.Result, MaintDay(x.StartDate), MaintDay(x.EndDate),
            x.ActualManHours.ToString(CultureInfo.InvariantCulture), MaintText(x.Remarks))));

        /// <summary>
        /// The items of the machines the user sees (the selected ones when McIdFilterEnabled; of the staff listed when
        /// MaintenanceStaffMailAddressFilterEnabled) by machine, and their recorded inspections by item.
        /// </summary>
        public McMaintenanceItemSearchResult SearchDwhMcMaintenanceItem(string loginKey, McMaintenanceItemSearchCondition condition)
        {
            var mcIds = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            lock (Store)
            {
                var items = MaintenanceItems().Where(x => mcIds.Contains(x.McId))
                    .Where(x => !condition.McIdFilterEnabled || condition.SelectedMcIdList.Contains(x.McId))
                    .Where(x => !condition.MaintenanceStaffMailAddressFilterEnabled || condition.MaintenanceStaffMailAddressList.Contains(x.MaintenanceStaffMailAddress))
                    .ToList();
                var itemIds = new HashSet<string>(items.Select(x => x.Id));
                return new McMaintenanceItemSearchResult
                {
                    McMaintenanceItems = items.GroupBy(x => x.McId).ToDictionary(x => x.Key, x => x.ToList()),
                    McInspections = Inspections().Where(x => itemIds.Contains(x.MaintenanceId)).GroupBy(x => x.MaintenanceId).ToDictionary(x => x.Key, x => x.OrderBy(y => y.ScheduledDate).ToList()),
                };
            }
        }

        public void AddMcMaintenanceItem(string loginKey, McMaintenanceItem x)
        {
            if (Visible(Get(loginKey).User, false).All(m => m.McId != x.McId)) throw new FaultException("No such machine: " + x.McId);
            lock (Store)
            {
                File.AppendAllText(MaintenanceItemsPath, string.Join("\t", MaintText(x.Id), x.McId, x.Type, MaintText(x.MaintenanceName), MaintText(x.Content), MaintText(x.McPartsName),
                    MaintText(x.McPartsMaker), MaintText(x.McPartsNo), x.ImpactLevel, MaintText(x.MaintenanceStaffMailAddress), MaintDay(x.StartDate), MaintDay(x.EndDate), x.Cycle, x.CycleUnit) + Environment.NewLine);
            }
        }

        /// <summary>The recorded inspection of the same item and day (or id)</summary>
        static McInspection Recorded(List<McInspection> all, McInspection x) =>
            all.FirstOrDefault(r => r.Id == x.Id || (r.MaintenanceId == x.MaintenanceId && r.ScheduledDate.Date == x.ScheduledDate.Date));

        /// <summary>Records the inspection as started; one started or completed already is refused</summary>
        public McInspectionStartResult StartMcInspection(string loginKey, McInspection inspection)
        {
            Get(loginKey);
            lock (Store)
            {
                var all = Inspections();
                var recorded = Recorded(all, inspection);
                if (recorded != null && recorded.State != McInspectionState.Scheduled) return new McInspectionStartResult { IsErrorByAlreadyStarted = true };
                if (recorded != null) all.Remove(recorded);
                var started = inspection.Copy();
                started.State = McInspectionState.Started;
                started.StartDate = inspection.StartDate == default ? DateTime.Now : inspection.StartDate;
                all.Add(started);
                WriteInspections(all);
                return new McInspectionStartResult { StartedInspection = started };
            }
        }

        /// <summary>Records the inspection's result; one not started or completed already is refused</summary>
        public McInspectionCompleteResult CompleteMcInspection(string loginKey, McInspection inspection)
        {
            Get(loginKey);
            lock (Store)
            {
                var all = Inspections();
                var recorded = Recorded(all, inspection);
                if (recorded == null || recorded.State == McInspectionState.Scheduled) return new McInspectionCompleteResult { IsErrorByNotStarted = true };
                if (recorded.State == McInspectionState.Completed) return new McInspectionCompleteResult { IsErrorByAlreadyCompleted = true };
                recorded.State = McInspectionState.Completed;
                recorded.Result = inspection.Result;
                recorded.ActualManHours = inspection.ActualManHours;
                recorded.Remarks = inspection.Remarks;
                recorded.EndDate = inspection.EndDate == default ? DateTime.Now : inspection.EndDate;
                WriteInspections(all);
                return new McInspectionCompleteResult { CompletedInspection = recorded };
            }
        }

        /// <summary>
        /// The accidents of the selected machines the user sees that occurred in the period (of the staff listed when
        /// MaintenanceStaffMailAddressFilterEnabled), by machine
        /// </summary>
        public Dictionary<string, List<McAccident>> SearchDwhMcAccidents(string loginKey, McAccidentSearchCondition condition)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(condition.SelectedMcIdList.Contains).ToList();
            lock (Store)
            {
                var accidents = MaintRows(Path.Combine(Store.Dir, "mc_accidents.tsv")).Select(r => new McAccident
                {
                    Id = r[0], McId = r[1], MaintenanceName = r[2], Content = r[3], McPartsName = r[4], OccuredDate = MaintDay(r[5]),
                    State = MaintEnum<GalleVio.McAccidentStatus.McAccidentState>(r[6]), ImpactLevel = MaintEnum<ImpactLevel>(r[7]),
                    MaintenanceStaffMailAddress = r[8], StartDate = MaintDay(r[9]), EndDate = MaintDay(r[10]),
                    ActualManHours = r.Length > 11 && r[11] != "" ? double.Parse(r[11], CultureInfo.InvariantCulture) : 0,
                    Money = r.Length > 12 && r[12] != "" ? double.Parse(r[12], CultureInfo.InvariantCulture) : 0,
                    CurrencySymbol = r.Length > 13 ? r[13] : "",
                })
                // occurred in the accident period, or (the dashboard's) repair ended in the end period, when given
                .Where(x => condition.AccidentToDate == default || (x.OccuredDate.Date >= condition.AccidentFromDate.Date && x.OccuredDate.Date <= condition.AccidentToDate.Date))
                .Where(x => condition.EndToDate == default || (x.EndDate != default && x.EndDate >= condition.EndFromDate.Date && x.EndDate < condition.EndToDate.Date.AddDays(1)))
                .Where(x => !condition.OnlyCompleted || x.State == GalleVio.McAccidentStatus.McAccidentState.Completed)
                .Where(x => !condition.MaintenanceStaffMailAddressFilterEnabled || condition.MaintenanceStaffMailAddressList.Contains(x.MaintenanceStaffMailAddress))
                .ToList();
                return mcIds.ToDictionary(x => x, x => accidents.Where(a => a.McId == x).OrderBy(a => a.OccuredDate).ToList());
            }
        }

        /// <summary>The documents of the accidents asked for, by accident</summary>
        public Dictionary<string, List<McAccidentDocumentInfo>> SearchDwhMcAccidentDocumentInfos(string loginKey, GalleVio.ServiceArgses.SearchMcAccidentDocumentInfoArgs args)
        {
            Get(loginKey);
            lock (Store)
            {
                return MaintRows(Path.Combine(Store.Dir, "mc_accident_documents.tsv"))
                    .Select(r => new McAccidentDocumentInfo { Id = r[0], McId = r[1], MaintenanceId = r[2], Type = MaintEnum<McMaintenanceDocumentType>(r[3]), Title = r[4] })
                    .Where(x => args.MaintenanceIds.Contains(x.MaintenanceId))
                    .GroupBy(x => x.MaintenanceId).ToDictionary(x => x.Key, x => x.ToList());
            }
        }
    }
}
