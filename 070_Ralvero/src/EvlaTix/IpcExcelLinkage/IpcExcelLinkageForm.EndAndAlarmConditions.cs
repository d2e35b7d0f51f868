/*
 * Binds two search kinds, process-end records and alarm records, to the form's shared filter
 * controls and fetches their result pages from the data service. Each kind keeps its own condition
 * object: ConfigToCtl copies it into the controls, CtlToConfig copies the controls back, Reset
 * restores defaults and GetData runs the paged search, turning each row into columns. Both kinds
 * share the date range, sort and machine panels, so whichever kind is active owns those controls.
 * An alarm search also rebuilds AggregateForAlarm on every call. The remaining helpers open
 * selection dialogs that fill the filter controls.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.IpcExcelLinkage.Resources;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using WinForms = System.Windows.Forms;

namespace EvlaTix.IpcExcelLinkage
{
    public partial class IpcExcelLinkageForm : MdiChildFormBase
        , IIpcExcelLinkageForm<AiAlarmSearchCondition>
        , IIpcExcelLinkageForm<ProductionVolumeSearchCondition>
        , IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>
        , IIpcExcelLinkageForm<McPowerOnOffSearchCondition>
        , IIpcExcelLinkageForm<MeasStartEndSearchCondition>
        , IIpcExcelLinkageForm<AggregateSearchCondition>
        , IIpcExcelLinkageForm<ProcessStopSearchCondition>
        , IIpcExcelLinkageForm<ProcessPauseSearchCondition>
        , IIpcExcelLinkageForm<ProcessStartSearchCondition>
        , IIpcExcelLinkageForm<LatestWeldingConditionSearchCondition>
        , IIpcExcelLinkageForm<WeldingConditionSearchCondition>
        , IIpcExcelLinkageForm<CuttingConditionSearchCondition>
        , IIpcExcelLinkageForm<LatestCuttingConditionSearchCondition>
        , INameAndValuesGetMethod
        , IIpcExcelLinkageForm<ProcessEndSearchCondition>
        , IIpcExcelLinkageForm<AlarmSearchCondition>
    {
        /// <summary>
        /// Casts this to the explicit interface so the explicitly implemented members, such as
        /// Config, can be reached from inside the class.
        /// </summary>
        IIpcExcelLinkageForm<ProcessEndSearchCondition> ProcessEnd => this;
        ProcessEndSearchCondition IIpcExcelLinkageForm<ProcessEndSearchCondition>.Config { get; }
        GalleVio.AzureDb.MessageType IIpcExcelLinkageForm<ProcessEndSearchCondition>.Type => GalleVio.AzureDb.MessageType.ProcessEnd;

        /// <summary>
        /// A null or empty list in the condition becomes a new empty list. CtlToConfig later calls
        /// ToList on these properties, so they must not be null there.
        /// </summary>
        void IIpcExcelLinkageForm<ProcessEndSearchCondition>.ConfigToCtl()
        {
            var s = ProcessEnd.Config;

            dateRangeCtrl.SetValue(s.FromDate, s.ToDate);

            this.SetSortColumn<ProcessEndColumns>(s.SortColumn, s.Acending);

            pnlMcSearch.TitleChecked = s.McIdFilterEnabled;
            RefreshSelectedMcInfos(s);

            toolNoSelectCtrl.TitleChecked = s.ToolNoFilterEnabled;
            // Tool numbers are stored as ints but the control holds strings. CtlToConfig converts
            // them back with ToInt, so "12" round-trips as 12.
            toolNoSelectCtrl.SetItems(s.SelectedToolNoList?.Select(x => x.ToString()));

            chkWorkId.Checked = s.WorkIdFilterEnabled;
            SelectedWorkIds = !s.SelectedWorkIdList.IsNullOrEmpty() ? s.SelectedWorkIdList.ToList() : new List<string>();

            chkWorkPartsName.Checked = s.WorkPartsNameFilterEnabled;
            SelectedWorkPartsNames = !s.SelectedWorkPartsNameList.IsNullOrEmpty() ? s.SelectedWorkPartsNameList.ToList() : new List<string>();

            chkMainProgram.Checked = s.MainProgramFilterEnabled;
            SelectedMainPrograms = !s.SelectedMainProgramList.IsNullOrEmpty() ? s.SelectedMainProgramList.ToList() : new List<string>();

            chkToolId.Checked = s.ToolIdFilterEnabled;
            SelectedToolIds = !s.SelectedToolIdList.IsNullOrEmpty() ? s.SelectedToolIdList.ToList() : new List<string>();
        }

        /// <summary>
        /// Not symmetric across filters. The machine and tool-number lists are always written. Each
        /// string list is written only while its checkbox is on, and is set to null otherwise. For
        /// example, with chkWorkId unchecked, SelectedWorkIdList becomes null even if
        /// SelectedWorkIds holds entries, and the next ConfigToCtl then starts from an empty list.
        /// </summary>
        void IIpcExcelLinkageForm<ProcessEndSearchCondition>.CtlToConfig()
        {
            var s = ProcessEnd.Config;

            // Item1 is the start of the range and Item2 is the end.
            var range = dateRangeCtrl.GetValue();
            s.FromDate = range.Item1;
            s.ToDate = range.Item2;

            s.SortColumn = sortColumnCtrl.PropertyName;
            s.Acending = sortColumnCtrl.Ascending;

            s.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            s.SelectedMcIdList = GetSelectedMcIds();

            s.WorkIdFilterEnabled = chkWorkId.Checked;
            s.SelectedWorkIdList = s.WorkIdFilterEnabled ? SelectedWorkIds.ToList() : null;

            s.ToolNoFilterEnabled = toolNoSelectCtrl.TitleChecked;
            s.SelectedToolNoList = toolNoSelectCtrl.GetItems().Select(x => x.ToInt()).ToList();

            s.WorkPartsNameFilterEnabled = chkWorkPartsName.Checked;
            s.SelectedWorkPartsNameList = s.WorkPartsNameFilterEnabled ? SelectedWorkPartsNames.ToList() : null;

            s.MainProgramFilterEnabled = chkMainProgram.Checked;
            s.SelectedMainProgramList = s.MainProgramFilterEnabled ? SelectedMainPrograms.ToList() : null;

            s.ToolIdFilterEnabled = chkToolId.Checked;
            s.SelectedToolIdList = s.ToolIdFilterEnabled ? SelectedToolIds.ToList() : null;
        }

        (IList, int, string) IIpcExcelLinkageForm<ProcessEndSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The service takes limit before offset, the reverse of this method's own parameter
            // order. The tuple hands back the page of rows, the total count and the service
            // message.
            var sr = Program.Service.SearchDwhProcessEnd(ProcessEnd.Config, limit, offset);

            var list = sr.ResultList.Select(s => s.ToColumns()).ToList();
            // The quality-data and 3D-data checks run only for grid display. When forGrid is
            // false, the rows are returned without them.
            if (forGrid)
            {
                CheckQualityDataEnabled(list);
                Check3DDataEnabled(list);
            }
            return (list, sr.Count, sr.Message);
        }

        /// <summary>
        /// Only switches these panels on. No Visible property is set to false here.
        /// </summary>
        void IIpcExcelLinkageForm<ProcessEndSearchCondition>.SetConditionVisibility()
        {
            toolNoSelectCtrl.Visible = true;
            pnlMainProgram.Visible = true;
            pnlWorkPartsName.Visible = true;
            pnlWorkId.Visible = true;
            pnlToolId.Visible = true;
        }

        /// <summary>
        /// Sets every field explicitly instead of calling Clear. The defaults are a single-day
        /// range of today, sorted ascending by InitStartDate. It also turns off the
        /// work-parts-number and process-name filters, which the two copy methods here never touch,
        /// so those filters stay off.
        /// </summary>
        void IIpcExcelLinkageForm<ProcessEndSearchCondition>.Reset()
        {
            var s = ProcessEnd.Config;
            s.FromDate = DateTime.Today;
            s.ToDate = DateTime.Today;
            s.SortColumn = InitStartDate;
            s.Acending = true;
            s.McIdFilterEnabled = false;
            s.SelectedMcIdList = null;
            s.WorkIdFilterEnabled = false;
            s.SelectedWorkIdList = null;
            s.ToolNoFilterEnabled = false;
            s.SelectedToolNoList = null;
            s.WorkPartsNoFilterEnabled = false;
            s.SelectedWorkPartsNoList = null;
            s.WorkPartsNameFilterEnabled = false;
            s.SelectedWorkPartsNameList = null;
            s.ProcessNameFilterEnabled = false;
            s.SelectedProcessNameList = null;
            s.MainProgramFilterEnabled = false;
            s.SelectedMainProgramList = null;
            s.ToolIdFilterEnabled = false;
            s.SelectedToolIdList = null;
        }

        void IIpcExcelLinkageForm<ProcessEndSearchCondition>.Validate()
        {
        }

        /// <summary>
        /// Rebuilt on each alarm GetData call. It holds an empty list rather than null whenever the
        /// single-machine condition is not met.
        /// </summary>
        List<Aggregate> AggregateForAlarm { get; set; }

        IIpcExcelLinkageForm<AlarmSearchCondition> Alarm => this;


        AlarmSearchCondition IIpcExcelLinkageForm<AlarmSearchCondition>.Config { get; }
        MessageType IIpcExcelLinkageForm<AlarmSearchCondition>.Type => MessageType.Alarm;

        /// <summary>
        /// Same pattern as the process-end version: empty or null lists become new empty lists so
        /// CtlToConfig can call ToList on them.
        /// </summary>
        void IIpcExcelLinkageForm<AlarmSearchCondition>.ConfigToCtl()
        {
            var s = Alarm.Config;
            dateRangeCtrl.SetValue(s.FromDate, s.ToDate);
            this.SetSortColumn<AlarmColumns>(s.SortColumn, s.Acending);

            pnlMcSearch.TitleChecked = s.McIdFilterEnabled;
            RefreshSelectedMcInfos(s);

            chkAlarmNo.Checked = s.AlarmNoFilterEnabled;
            SelectedAlarmNos = !s.SelectedAlarmNoList.IsNullOrEmpty() ? s.SelectedAlarmNoList.ToList() : new List<string>();
            chkAlarmContent.Checked = s.AlarmContentFilterEnabled;
            SelectedAlarmContents = !s.SelectedAlarmContentList.IsNullOrEmpty() ? s.SelectedAlarmContentList.ToList() : new List<string>();
        }

        void IIpcExcelLinkageForm<AlarmSearchCondition>.CtlToConfig()
        {
            var s = Alarm.Config;
            var range = dateRangeCtrl.GetValue();
            s.FromDate = range.Item1;
            s.ToDate = range.Item2;
            s.SortColumn = sortColumnCtrl.PropertyName;
            s.Acending = sortColumnCtrl.Ascending;

            s.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            s.SelectedMcIdList = GetSelectedMcIds();

            s.AlarmNoFilterEnabled = chkAlarmNo.Checked;
            s.SelectedAlarmNoList = s.AlarmNoFilterEnabled ? SelectedAlarmNos.ToList() : null;
            s.AlarmContentFilterEnabled = chkAlarmContent.Checked;
            s.SelectedAlarmContentList = s.AlarmContentFilterEnabled ? SelectedAlarmContents.ToList() : null;
        }

        (IList, int, string) IIpcExcelLinkageForm<AlarmSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The aggregate refresh runs after the alarm page is fetched and repeats on every
            // call, including each paging request.
            var sr = Program.Service.SearchDwhAlarm(Alarm.Config, limit, offset);
            RefreshAggregateForAlarm();
            return (sr.ResultList.Select(s => s.ToColumns()).ToList(), sr.Count, sr.Message);
        }

        /// <summary>
        /// Loads aggregates only when the alarm condition targets exactly one machine and that
        /// machine passes IsFullAccessMcId. The aggregate query copies the alarm's date range and
        /// machine list, and passes int.MaxValue as the limit with offset 0, so the whole range
        /// comes back in one request. De-duplicating on AggregateFrom leaves one row per time. For
        /// example, rows at 08:00, 08:00 and 09:00 reduce to two rows.
        /// </summary>
        void RefreshAggregateForAlarm()
        {
            if (Alarm.Config.IsSingleMc() && IsFullAccessMcId(Alarm.Config.SelectedMcIdList.FirstOrDefault()))
            {
                var cond = new AggregateSearchCondition();
                cond.Clear();
                cond.FromDate = Alarm.Config.FromDate;
                cond.ToDate = Alarm.Config.ToDate;
                cond.McIdFilterEnabled = true;
                cond.SelectedMcIdList.CopyFrom(Alarm.Config.SelectedMcIdList);
                cond.Validate();
                AggregateForAlarm = Program.Service.SearchDwhAggregate(cond, int.MaxValue, 0).ResultList;
                //切替判定日時毎に最初の切替機台毎稼働状態情報だけを取得
                AggregateForAlarm = AggregateForAlarm.Distinct((x, y) => x.AggregateFrom == y.AggregateFrom).ToList();
            }
            else
            {
                AggregateForAlarm = new List<Aggregate>();
            }
        }

        void IIpcExcelLinkageForm<AlarmSearchCondition>.SetConditionVisibility()
        {
            pnlAlarmNo.Visible = true;
            pnlAlarmContent.Visible = true;
        }

        /// <summary>
        /// Unlike the process-end Reset, this relies entirely on the condition's own Clear for its
        /// defaults.
        /// </summary>
        void IIpcExcelLinkageForm<AlarmSearchCondition>.Reset()
        {
            Alarm.Config.Clear();
        }

        void IIpcExcelLinkageForm<AlarmSearchCondition>.Validate()
        {
        }

        /// <summary>
        /// Static, so it is built once from the resource manager and shared by every instance. The
        /// private setter keeps outside code from replacing it.
        /// </summary>
        public static ResString ResString { get; private set; } = new ResString(IpcExcelLinkageResString.ResourceManager);

        //以下、固有処理

        List<string> SelectToolName() => ToolNameSelectForm.Show(this, toolSelectCtrl.GetItems());

        /// <summary>
        /// The dialog works on int tool numbers, so the control's strings are converted with ToInt,
        /// and the chosen values are converted back to strings for the control.
        /// </summary>
        List<string> SelectToolNo()
        {
            var items = toolNoSelectCtrl.GetItems().Select(x => x.ToInt()).ToList();
            return AnyClass.SelectItems(this, toolNoSelectCtrl.Text, items, null).Select(x => x.ToString()).ToList();
        }

        List<string> SelectGCode()
        {
            var items = chkModalGCodeSelect.GetItems();
            return AnyClass.SelectItems(this, chkModalGCodeSelect.Text, items, null).ToList();
        }

        /// <summary>
        /// Offers the values in _dbToolType.Value in ascending order and preselects the control's
        /// current items. The dialog is shown modally with multi-select on. Returns null, not an
        /// empty list, when no value is selected.
        /// </summary>
        List<string> SelectToolType()
        {
            var f = new KmListSelectForm<string>();
            f.MultiSelect = true;
            f.Values = _dbToolType.Value;
            f.SetSelectedValues(toolTypeSelectCtrl.GetItems());
            f.Size = new Size(500, 600);
            f.SortOrder = WinForms.SortOrder.Ascending;
            f.ShowDialogAndDispose(this);
            if (f.GetSelectedValues().Count > 0)
                return f.GetSelectedValues();
            return null;
        }

        DateTime GetMin() => dateRangeCtrl.Min;

        List<string> SelectProcessName() => AnyClass.SelectItems(this, processNameSelectCtrl.Text, processNameSelectCtrl.GetItems(), null);

        List<string> SelectPPId() => AnyClass.SelectItems(this, productionPlanIdSelectCtrl.Text, productionPlanIdSelectCtrl.GetItems(), null);

        List<string> SelectToolModelList() => AnyClass.SelectItems(this, ctrlToolModelNoSelect.Text, ctrlToolModelNoSelect.GetItems(), null);

        List<string> SelectToolHolderList() => AnyClass.SelectItems(this, ctrlToolHolderNoSelect.Text, ctrlToolHolderNoSelect.GetItems(), null);

        List<string> SelectToolArborList() => AnyClass.SelectItems(this, ctrlToolArborNoSelect.Text, ctrlToolArborNoSelect.GetItems(), null);

        /// <summary>
        /// A machine is selectable only when its McId has full access. This is the same check that
        /// decides whether alarm aggregates are loaded.
        /// </summary>
        bool CanSelect(MachineInfo x) => IsFullAccessMcId(x.McId);
    }
}
