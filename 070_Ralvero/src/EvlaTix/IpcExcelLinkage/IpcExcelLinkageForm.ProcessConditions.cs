/*
 * This partial form is a search screen that can run many kinds of searches, and each kind
 * implements IIpcExcelLinkageForm<T> for its own search-condition type. Each kind keeps its own
 * Config object but shares the same date-range, sort and machine-filter controls. ConfigToCtl
 * copies a Config into those controls, and CtlToConfig reads the controls back into the Config.
 * GetData sends only the Config to a Program.Service search, so anything edited in the controls is
 * searched only after CtlToConfig has run. Reset changes the Config alone, and
 * SetConditionVisibility shows the panels that one kind of search needs.
 */
using EPPlus = OfficeOpenXml;
using InfLib45.Component;
using InfLib45.Tracing;
using Ralvero.Common.Data;
using Ralvero.Export.Excel;
using Ralvero.Export.Excel.Enums;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Extensions;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV;
using EvlaTix.KMV.Component;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Entities;
using KomMics.Common;
using KomMics.Common.Configs;
using KomMics.Common.Extensions;
using KomMicsClient;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.Workflow;
using GalleVio.Workflow.DataSources;
using GalleVio.Workflow.DataSources.FlagSettings;
using GalleVio.Workflow.DataSources.WorkflowMaster;
using GalleVio.Workflow.DataSources.WorkflowTask;
using GalleVio.Workflow.DataSources.WorkflowWork;
using GalleVio.Workflow.Extensions;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using ViewerPluginBase;

namespace EvlaTix.IpcExcelLinkage
{
    public partial class IpcExcelLinkageForm : MdiChildFormBase,
                                       IIpcExcelLinkageForm<AiAlarmSearchCondition>,
                                       IIpcExcelLinkageForm<ProductionVolumeSearchCondition>,
                                       IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>,
                                       IIpcExcelLinkageForm<McPowerOnOffSearchCondition>,
                                       IIpcExcelLinkageForm<MeasStartEndSearchCondition>,
                                       IIpcExcelLinkageForm<AggregateSearchCondition>,
                                       IIpcExcelLinkageForm<ProcessStopSearchCondition>,
                                       IIpcExcelLinkageForm<ProcessPauseSearchCondition>,
                                       IIpcExcelLinkageForm<ProcessStartSearchCondition>,
                                       IIpcExcelLinkageForm<LatestWeldingConditionSearchCondition>,
                                       IIpcExcelLinkageForm<WeldingConditionSearchCondition>,
                                       IIpcExcelLinkageForm<CuttingConditionSearchCondition>,
                                       IIpcExcelLinkageForm<LatestCuttingConditionSearchCondition>,
                                       INameAndValuesGetMethod,
                                       IIpcExcelLinkageForm<ProcessEndSearchCondition>,
                                       IIpcExcelLinkageForm<AlarmSearchCondition>

    {
        /// <summary>
        /// The radio buttons are tested in the order Daily, Weekly, Monthly, 15-minute, and the
        /// first one checked wins. For example, if only rbWeekly is checked, the result is
        /// AggregateType.Weekly. If none is checked, the result falls through to
        /// AggregateType.Null.
        /// </summary>
        void IIpcExcelLinkageForm<AggregateSearchCondition>.CtlToConfig()
        {
            var c = Aggregate.Config;

            (c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
            // The sort and machine-filter controls are shared by every search kind, so what is
            // written here is whatever the user last set on them.
            c.SortColumn = sortColumnCtrl.PropertyName;
            c.Acending = sortColumnCtrl.Ascending;
            c.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            c.SelectedMcIdList = GetSelectedMcIds();
            c.SelectedAggregateType = rbDaily.Checked ? AggregateType.Daily :
                                      rbWeekly.Checked ? AggregateType.Weekly :
                                      rbMonthly.Checked ? AggregateType.Monthly :
                                      rb15Min.Checked ? AggregateType.FificeMinutes :
                                      AggregateType.Null;

        }

        (IList list, int count, string message) IIpcExcelLinkageForm<AggregateSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // GetData takes offset then limit, but the service call takes limit then offset. Keep
            // this order if either signature changes.
            var result = Program.Service.SearchDwhAggregate(Aggregate.Config, limit, offset);

            // Each result row is mapped with ToColumns and the rows are collected into a list.
            // Count and message are passed through unchanged from the service result.
            return (result.ResultList.Select(s => s.ToColumns()).ToList(),
                           result.Count,
                           result.Message);
        }

        /// <summary>
        /// This only makes the aggregate-unit panel visible. Nothing in this method hides the
        /// panels used by other search kinds.
        /// </summary>
        void IIpcExcelLinkageForm<AggregateSearchCondition>.SetConditionVisibility()
        {
            pnlAggregateUnit.Visible = true;
        }

        /// <summary>
        /// Reset writes only to Config. The controls show these defaults only when ConfigToCtl is
        /// next called.
        /// </summary>
        void IIpcExcelLinkageForm<AggregateSearchCondition>.Reset()
        {
            var config = Aggregate.Config;

            //制御パラメータを初期値に戻す
            config.FromDate = DateTime.Today;
            config.ToDate = DateTime.Today;
            // The default sort is the AggregateFrom column in ascending order, over a range that
            // starts and ends today.
            config.SortColumn = nameof(AggregateColumns.AggregateFrom);
            config.Acending = true;

            //検索条件を通常値に戻す
            config.McIdFilterEnabled = false;
            // A null machine list, together with the filter turned off, means that no machine is
            // preselected.
            config.SelectedMcIdList = null;
            config.SelectedAggregateType = AggregateType.Daily;

        }

        void IIpcExcelLinkageForm<AggregateSearchCondition>.Validate()
        {

        }

        //============================================================================================================

        private IIpcExcelLinkageForm<ProcessStopSearchCondition> ProcessStop => this;

        /// <summary>
        /// An explicit interface property with an initializer creates one condition object per form
        /// instance. Because of this, the process-stop conditions are kept while another search
        /// kind is using the shared controls.
        /// </summary>
        ProcessStopSearchCondition IIpcExcelLinkageForm<ProcessStopSearchCondition>.Config { get; }
        = new ProcessStopSearchCondition();

        /// <summary>
        /// This ties the process-stop search to the WorkflowProcStop message type.
        /// </summary>
        MessageType IIpcExcelLinkageForm<ProcessStopSearchCondition>.Type => MessageType.WorkflowProcStop;

        void IIpcExcelLinkageForm<ProcessStopSearchCondition>.ConfigToCtl()
        {
            var config = ProcessStop.Config;

            dateRangeCtrl.SetValue(config.FromDate, config.ToDate);
            // The generic argument tells SetSortColumn which column set to offer for sorting, here
            // ProcessStopColumns.
            this.SetSortColumn<ProcessStopColumns>(config.SortColumn, config.Acending);
            pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            // Each process-selection control is given the start date (FromDate) as well as its own
            // saved setting.
            nextProcessCtrl.SetConfig(config.NextProcess, config.FromDate);
            prevProcessCtrl.SetConfig(config.PrevProcess, config.FromDate);
            twoPrevProcessCtrl.SetConfig(config.TwoPrevProcess, config.FromDate);
        }

        void IIpcExcelLinkageForm<ProcessStopSearchCondition>.CtlToConfig()
        {
            var c = ProcessStop.Config;

            (c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
            c.SortColumn = sortColumnCtrl.PropertyName;
            c.Acending = sortColumnCtrl.Ascending;
            c.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            c.SelectedMcIdList = GetSelectedMcIds();
            // The three process controls return their current settings through GetConfig, and
            // these are stored on the Config as they are.
            c.NextProcess = nextProcessCtrl.GetConfig();
            c.PrevProcess = prevProcessCtrl.GetConfig();
            c.TwoPrevProcess = twoPrevProcessCtrl.GetConfig();
        }

        (IList list, int count, string message) IIpcExcelLinkageForm<ProcessStopSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            var result = Program.Service.SearchDwhProcessStop(ProcessStop.Config, limit, offset);

            return (result.ResultList.Select(s => s.ToColumns()).ToList(),
                           result.Count,
                           result.Message);
        }

        void IIpcExcelLinkageForm<ProcessStopSearchCondition>.SetConditionVisibility()
        {
            nextProcessCtrl.Visible = true;
            prevProcessCtrl.Visible = true;
            twoPrevProcessCtrl.Visible = true;
        }

        void IIpcExcelLinkageForm<ProcessStopSearchCondition>.Reset()
        {
            // Unlike the other Reset methods, which set each field here, this one delegates to the
            // condition's Clear method, so the defaults are defined in that class.
            ProcessStop.Config.Clear();
        }

        void IIpcExcelLinkageForm<ProcessStopSearchCondition>.Validate()
        {

        }

        //============================================================================================================

        private IIpcExcelLinkageForm<ProcessPauseSearchCondition> ProcessPause => this;

        ProcessPauseSearchCondition IIpcExcelLinkageForm<ProcessPauseSearchCondition>.Config { get; }
        = new ProcessPauseSearchCondition();

        MessageType IIpcExcelLinkageForm<ProcessPauseSearchCondition>.Type => MessageType.WorkflowProcPause;

        void IIpcExcelLinkageForm<ProcessPauseSearchCondition>.ConfigToCtl()
        {
            var config = ProcessPause.Config;

            dateRangeCtrl.SetValue(config.FromDate, config.ToDate);
            this.SetSortColumn<ProcessPauseColumns>(config.SortColumn, config.Acending);
            pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            chkPauseFactor.Checked = config.PauseFactorFilterEnabled;
            // A null saved list is treated as empty, so no pause factor gets preselected.
            var pauseFactors = config.SelectedPauseFactorList
                                    ?? new List<string>();

            var selectedList = new List<PauseReasons>();
            // Each reason except None is selected if its first comment string is in the saved
            // list. CtlToConfig saves all comments of each selected reason through SelectMany, but
            // only the first one is used for matching here. For example, a reason with comments A
            // and B is saved as A, B and restored by matching A.
            foreach (var reason in PauseReasonsMixin.GetAllwithoutNone())
            {
                var comments = reason.Comments().FirstOrDefault();
                if (pauseFactors.Contains(comments))
                    selectedList.Add(reason);
            }
            // The selected reasons replace the contents of the existing SelectedPauseFactors
            // collection rather than assigning a new one.
            SelectedPauseFactors.Clear();
            SelectedPauseFactors.AddRange(selectedList);
        }

        void IIpcExcelLinkageForm<ProcessPauseSearchCondition>.CtlToConfig()
        {
            var c = ProcessPause.Config;

            (c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
            c.SortColumn = sortColumnCtrl.PropertyName;
            c.Acending = sortColumnCtrl.Ascending;
            c.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            c.SelectedMcIdList = GetSelectedMcIds();

            c.PauseFactorFilterEnabled = chkPauseFactor.Checked;
            // When the pause-factor check box is off, the list is stored as null rather than as an
            // empty list, which matches what Reset writes.
            c.SelectedPauseFactorList = c.PauseFactorFilterEnabled ? SelectedPauseFactors.SelectMany(x => x.Comments()).ToList() : null;
        }

        (IList list, int count, string message) IIpcExcelLinkageForm<ProcessPauseSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            var result = Program.Service.SearchDwhProcessPause(ProcessPause.Config, limit, offset);

            return (result.ResultList.Select(s => s.ToColumns()).ToList(),
                           result.Count,
                           result.Message);
        }

        void IIpcExcelLinkageForm<ProcessPauseSearchCondition>.SetConditionVisibility()
        {
            pnlPauseFactor.Visible = true;
        }

        void IIpcExcelLinkageForm<ProcessPauseSearchCondition>.Reset()
        {
            var config = ProcessPause.Config;

            //制御パラメータを初期値に戻す
            config.FromDate = DateTime.Today;
            config.ToDate = DateTime.Today;
            // The default sort column is taken from InitStartDate rather than from a column name,
            // and the sort is ascending.
            config.SortColumn = InitStartDate;
            config.Acending = true;

            //検索条件を通常値に戻す
            config.McIdFilterEnabled = false;
            config.SelectedMcIdList = null;
            config.PauseFactorFilterEnabled = false;
            config.SelectedPauseFactorList = null;
        }

        void IIpcExcelLinkageForm<ProcessPauseSearchCondition>.Validate()
        {

        }

        //============================================================================================================
        private IIpcExcelLinkageForm<ProcessStartSearchCondition> ProcessStart => this;

        /// <summary>
        /// Config is public, not explicit, so it implicitly implements
        /// IIpcExcelLinkageForm&lt;ProcessStartSearchCondition&gt;.Config. It is the same object
        /// that ProcessStart.Config returns.
        /// </summary>
        public ProcessStartSearchCondition Config { get; }
        = new ProcessStartSearchCondition();

        /// <summary>
        /// Because Type is public, it serves as the Type member of any implemented interface that
        /// is not implemented explicitly in the class.
        /// </summary>
        public MessageType Type => MessageType.WorkflowProcStart;

        void IIpcExcelLinkageForm<ProcessStartSearchCondition>.ConfigToCtl()
        {
            var config = ProcessStart.Config;

            //日付検索条件
            dateRangeCtrl.SetValue(config.FromDate, config.ToDate);
            this.SetSortColumn<ProcessStartColumns>(config.SortColumn, config.Acending);

            //機番フィルタ条件
            pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            //ワークIDフィルタ条件
            chkWorkId.Checked = config.WorkIdFilterEnabled;
            // ToList gives the form its own copy of the list, so editing the selection does not
            // change the saved Config until CtlToConfig runs. If the saved list is null or empty,
            // a new empty list is used.
            if (!config.SelectedWorkIdList.IsNullOrEmpty())
                SelectedWorkIds = config.SelectedWorkIdList.ToList();
            else
                SelectedWorkIds = new List<string>();

            //部品名フィルタ条件
            chkWorkPartsName.Checked = config.WorkPartsNameFilterEnabled;
            if (!config.SelectedWorkPartsNameList.IsNullOrEmpty())
                SelectedWorkPartsNames = config.SelectedWorkPartsNameList.ToList();
            else
                SelectedWorkPartsNames = new List<string>();

            //基幹プログラム No.
            chkMainProgram.Checked = config.MainProgramFilterEnabled;
            // The main-program filter follows the same pattern as the work ID and parts-name
            // filters: the check box state plus a copied list.
            if (!config.SelectedMainProgramList.IsNullOrEmpty())
                SelectedMainPrograms = config.SelectedMainProgramList.ToList();
            else
                SelectedMainPrograms = new List<string>();
        }


        void IIpcExcelLinkageForm<ProcessStartSearchCondition>.CtlToConfig()
        {
            var c = ProcessStart.Config;

            (c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
            c.SortColumn = sortColumnCtrl.PropertyName;
            c.Acending = sortColumnCtrl.Ascending;

            c.McIdFilterEnabled = pnlMcSearch.TitleChecked;
            c.SelectedMcIdList = GetSelectedMcIds();
            c.WorkIdFilterEnabled = chkWorkId.Checked;
            // The selections are copied with ToList, so the Config never holds the form's own
            // working lists. When a filter is off, its list is stored as null.
            c.SelectedWorkIdList = c.WorkIdFilterEnabled ? SelectedWorkIds.ToList() : null;
            c.WorkPartsNameFilterEnabled = chkWorkPartsName.Checked;
            c.SelectedWorkPartsNameList = c.WorkPartsNameFilterEnabled ? SelectedWorkPartsNames.ToList() : null;
            //基幹プログラム No.
            c.MainProgramFilterEnabled = chkMainProgram.Checked;
            c.SelectedMainProgramList = c.MainProgramFilterEnabled ? SelectedMainPrograms.ToList() : null;
        }

        /// <summary>
        /// Reset is public, so it also serves as Reset for any implemented interface that is not
        /// implemented explicitly. It clears the parts-number and process-name filters as well,
        /// which the ConfigToCtl and CtlToConfig methods here neither show nor read.
        /// </summary>
        public void Reset()
        {
            var config = ProcessStart.Config;

            //制御パラメータを初期値に戻す
            config.FromDate = DateTime.Today;
            config.ToDate = DateTime.Today;
            config.SortColumn = InitStartDate;
            config.Acending = true;

            //検索条件を通常値に戻す
            config.McIdFilterEnabled = false;
            config.SelectedMcIdList = null;
            config.WorkIdFilterEnabled = false;
            config.SelectedWorkIdList = null;
            config.WorkPartsNoFilterEnabled = false;
            config.SelectedWorkPartsNoList = null;
            config.WorkPartsNameFilterEnabled = false;
            config.SelectedWorkPartsNameList = null;
            config.ProcessNameFilterEnabled = false;
            config.SelectedProcessNameList = null;
            config.MainProgramFilterEnabled = false;
            config.SelectedMainProgramList = null;
        }

        /// <summary>
        /// This is also public and implicit. It shows the main-program, parts-name and work ID
        /// panels.
        /// </summary>
        public void SetConditionVisibility()
        {
            //画面入力項目
            pnlMainProgram.Visible = true;
            pnlWorkPartsName.Visible = true;
            pnlWorkId.Visible = true;
        }

        (IList list, int count, string message) IIpcExcelLinkageForm<ProcessStartSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The search runs on a fresh copy made with CopyFrom, so the service receives a
            // separate object rather than the form's Config.
            var paramConfig = new ProcessStartSearchCondition();
            paramConfig.CopyFrom(ProcessStart.Config);

            var result = Program.Service.SearchDwhProcessStart(paramConfig, limit, offset);

            var columns = result.ResultList.Select(s => s.ToColumns()).ToList();

            // Only grid loads convert the rows with ToEndColmuns and run the quality-data and
            // 3D-data checks. When forGrid is false, those calls are skipped.
            if (forGrid)
            {
                var workFlowMsgs = columns.Select(x => x.ToEndColmuns()).ToList();
                CheckQualityDataEnabled(workFlowMsgs);
                Check3DDataEnabled(workFlowMsgs);
            }

            // The converted workflow messages are used only for the checks, and the returned list
            // is the original ToColumns rows.
            return (columns,
                           result.Count,
                           result.Message);
        }

        void IIpcExcelLinkageForm<ProcessStartSearchCondition>.Validate()
        {

        }

        //============================================================================================================
        public WeldingCoefficient WeldingCoefficient { get; private set; }

        //============================================================================================================
        //溶接電源の最新の溶接条件
        private IIpcExcelLinkageForm<LatestWeldingConditionSearchCondition> LatestWelding => this;
        /// <summary>
        /// This holds the search conditions for the newest welding conditions of each welding power
        /// source, one instance per form.
        /// </summary>
        LatestWeldingConditionSearchCondition IIpcExcelLinkageForm<LatestWeldingConditionSearchCondition>.Config { get; }
        = new LatestWeldingConditionSearchCondition();

        /// <summary>
        /// This ties the latest-welding-condition search to the WeldingState message type.
        /// </summary>
        MessageType IIpcExcelLinkageForm<LatestWeldingConditionSearchCondition>.Type => MessageType.WeldingState;
    }
}
