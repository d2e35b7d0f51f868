using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Plugin;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>
    /// The time-based maintenance screen's sequence as KMLib's table sees it: the machines shown, the searched items
    /// with their recorded and scheduled inspections, and the inspection forms a cell opens.
    /// </summary>
    public abstract class TimeBasedMaintenanceSeqBase
    {
        protected abstract IWin32Window OwnerForm { get; }

        /// <summary>The one machine shown (null when all or none)</summary>
        public abstract MachineInfo DisplayMc { get; }

        public abstract List<MachineInfo> DisplayMcs { get; protected set; }

        protected abstract McMaintenanceItemSearchCondition SearchCondition { get; }

        /// <summary>The table's columns shown, by property</summary>
        public abstract Dictionary<string, bool> ClmVisibles { get; }

        /// <summary>The viewer's screen (else the logger's, where the inspections are recorded)</summary>
        public abstract bool IsViewer { get; }

        /// <summary>The months the table shows</summary>
        public InspectionDisplayCondition DisplayCondition { get; } = new InspectionDisplayCondition();

        public McMaintenanceItemSearchResult SearchResult { get; protected set; } = new McMaintenanceItemSearchResult();

        /// <summary>KEY: McMaintenanceItem.Id</summary>
        public Dictionary<string, McMaintenanceItem> AllMaintenanceItems { get; protected set; } = new Dictionary<string, McMaintenanceItem>();

        protected abstract Bitmap GetDisplayImg(string selectedMcId);

        public abstract void AddMaintenanceItem();

        protected abstract void UpdateForm();

        /// <summary>The table's months: those of the searched schedule period</summary>
        public static InspectionDisplayCondition GetInitialDisplayCondition(McMaintenanceItemSearchCondition searchCondition)
        {
            return new InspectionDisplayCondition { FromMonth = searchCondition.InspectionScheguledFromDate, ToMonth = searchCondition.InspectionScheguledToDate };
        }

        /// <summary>Searches the items again and works out their schedules</summary>
        public virtual void UpdateMcMaintenanceItems(bool resetDisplayCondition)
        {
            SearchCondition.McIdFilterEnabled = true;
            var result = PluginHost.Service.SearchMcMaintenanceItem(SearchCondition);
            CalcMcInspectionSchedules(result, SearchCondition.InspectionScheguledFromToDateRange);
            if (resetDisplayCondition)
            {
                DisplayCondition.Set(GetInitialDisplayCondition(SearchCondition));
            }
            SearchResult = result;
            AllMaintenanceItems = result.McMaintenanceItems.Values.SelectMany(x => x).GroupBy(x => x.Id).ToDictionary(x => x.Key, x => x.Last());
        }

        /// <summary>The shown machines' items, each with its inspections (by date)</summary>
        public List<(McMaintenanceItem Item, List<McInspection> Inspections)> GetDisplayRows()
        {
            return DisplayMcs.SelectMany(mc => SearchResult.McMaintenanceItems.ValueOrDefault(mc.McId, new List<McMaintenanceItem>()))
                .Select(x => (x, SearchResult.McInspections.ValueOrDefault(x.Id, new List<McInspection>())))
                .ToList();
        }

        /// <summary>
        /// Opens the inspection: a completed one's result, else its progress (start or complete it). After a change the
        /// items are searched again and the screen drawn anew.
        /// </summary>
        public void ShowInspection(McMaintenanceItem item, McInspection inspection)
        {
            var mc = DisplayMcs.FirstOrDefault(x => x.McId == item.McId) ?? new MachineInfo { McId = item.McId };
            var img = GetDisplayImg(item.McId)?.Clone() as Bitmap;
            if (inspection.State == McInspectionState.Completed)
            {
                var result = new InspectionResultForm { IsForLogger = IsViewer.Not() };
                result.Init(mc, img, item, inspection, false);
                result.ShowDialogAndDispose(OwnerForm);
                return;
            }
            var progress = new InspectionProgressForm { IsForLogger = IsViewer.Not() };
            progress.Init(mc, img, item, inspection);
            if (progress.ShowDialogAndDispose(OwnerForm).IsOk().Not()) { return; }
            UpdateMcMaintenanceItems(false);
            UpdateForm();
        }

        /// <summary>
        /// Adds to the recorded inspections the ones each time-based item schedules within the range (from its start
        /// date, every Cycle months or days, up to its end date); a recorded inspection on the same day takes the
        /// schedule's place. Only the range's inspections stay, in date order.
        /// </summary>
        public static void CalcMcInspectionSchedules(McMaintenanceItemSearchResult result, Range<DateTime> range)
        {
            var from = range.Min.Date;
            var to = range.Max.Date;
            foreach (var item in result.McMaintenanceItems.Values.SelectMany(x => x))
            {
                var recorded = result.McInspections.ValueOrDefault(item.Id, new List<McInspection>());
                var inspections = recorded.Where(x => x.ScheduledDate.Date >= from && x.ScheduledDate.Date <= to).ToList();
                if (item.Type == McMaintenanceType.TimeBased && item.StartDate.IsDefault().Not())
                {
                    var last = item.EndDate.IsDefault() || item.EndDate.Date > to ? to : item.EndDate.Date;
                    var cycle = Math.Max(1, item.Cycle);
                    for (int n = 0; ; n++)
                    {
                        var date = item.CycleUnit == CycleUnit.Month ? item.StartDate.Date.AddMonths(n * cycle) : item.StartDate.Date.AddDays(n * cycle);
                        if (date > last) { break; }
                        if (date < from || inspections.Any(x => x.ScheduledDate.Date == date)) { continue; }
                        inspections.Add(new McInspection { McId = item.McId, MaintenanceId = item.Id, Type = item.Type, ScheduledDate = date, State = McInspectionState.Scheduled });
                    }
                }
                result.McInspections[item.Id] = inspections.OrderBy(x => x.ScheduledDate).ToList();
            }
        }
    }
}
