/*
 * Each search kind has its own search-condition object, and this form moves that object in and out
 * of one shared set of filter controls through the explicit interface members grouped per kind.
 * ConfigToCtl pushes the kind's Config into controls such as dateRangeCtrl, sortColumnCtrl and
 * pnlMcSearch. CtlToConfig reads those controls back into the same object. GetData then passes
 * that object to a Program.Service search with paging values and turns each result into a column
 * row. SetConditionVisibility shows the panels a kind needs, and Reset restores the kind's
 * defaults. The power-history kind routes all of its steps through the MeasStartEnd helpers, so
 * the two kinds share one control layout.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Ai;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.CommonSearchConditionCtrls;
using EvlaTix.KMV;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMVL.DataColumns;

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
        /// Asks the user to pick a learning result, starting from an empty key. A null result
        /// leaves the config untouched. Otherwise the AI alarm config is narrowed to that single
        /// result name and its machine id. The machine display and the editor are then refreshed so
        /// the new selection shows.
        /// </summary>
        private void btnLearningResultNameSelect_Click(object sender, EventArgs e)
        {
            var selectedInfo = LearningResultInfoMixIn.Select(this, LearningResultKey.Empty, true);
            if (selectedInfo == null) return;

            var config = AiAlarm.Config;
            config.SelectedLearningResultNameList = new[] { selectedInfo.DisplayName }.ToList();
            config.SelectedMcIdList = new[] { selectedInfo.Mc.McId }.ToList();
            RefreshSelectedMcInfos(config);
            editor.Update();
        }

        #region 生産情報
        /// <summary>
        /// Returns this form typed as the production-volume interface, so code can reach the
        /// explicitly implemented members as ProductionVolume.Config and so on.
        /// </summary>
        IIpcExcelLinkageForm<ProductionVolumeSearchCondition> ProductionVolume { get { return this; } }

        /// <summary>
        /// The condition object this block's members read and write; the shared controls hold it
        /// only while this kind is loaded.
        /// </summary>
        ProductionVolumeSearchCondition IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.Config { get; }
        MessageType IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.Type => 
            MessageType.PullProductionVolume;

        /// <summary>
        /// Loads every production-volume filter into the shared controls: date range, sort column,
        /// machine filter, work id, work parts name and production plan id.
        /// </summary>
        void IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.ConfigToCtl()
        {
            var config = ProductionVolume.Config;
            this.dateRangeCtrl.SetValue(config.FromDate, config.ToDate);
            
            this.SetSortColumn<ProductionVolumeColumns>(config.SortColumn, config.Acending);
            this.pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            this.chkWorkId.Checked = config.WorkIdFilterEnabled;
            // A null or empty stored list becomes a new empty list, so the selection properties
            // never receive null.
            if (!config.SelectedWorkIdList.IsNullOrEmpty())
                SelectedWorkIds = config.SelectedWorkIdList.ToList();
            else
                SelectedWorkIds = new List<string>();

            this.chkWorkPartsName.Checked = config.WorkPartsNameFilterEnabled;
            if (!config.SelectedWorkPartsNameList.IsNullOrEmpty())
                SelectedWorkPartsNames = config.SelectedWorkPartsNameList.ToList();
            else
                SelectedWorkPartsNames = new List<string>();

            this.productionPlanIdSelectCtrl.TitleChecked = config.ProductionPlanIdFilterEnabled;
            this.productionPlanIdSelectCtrl.SetItems(config.SelectedProductionPlanIdList);
        }
        /// <summary>
        /// Copies the controls back into the config. Each work id, parts name and plan id list is
        /// saved only while its filter is enabled and is set to null otherwise, so turning a filter
        /// off drops its stored selection.
        /// </summary>
        void IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.CtlToConfig()
        {
            var config = ProductionVolume.Config;
            (config.FromDate, config.ToDate) = dateRangeCtrl.GetValue();
            config.SortColumn = sortColumnCtrl.PropertyName;
            config.Acending = sortColumnCtrl.Ascending;
            config.McIdFilterEnabled = this.pnlMcSearch.TitleChecked;
            // The machine id list is stored even when the machine filter is off; only the enabled
            // flag records whether it applies.
            config.SelectedMcIdList = GetSelectedMcIds();
            config.WorkIdFilterEnabled = this.chkWorkId.Checked;
            config.SelectedWorkIdList = config.WorkIdFilterEnabled ? SelectedWorkIds.ToList() : null;
            config.WorkPartsNameFilterEnabled = this.chkWorkPartsName.Checked;
            config.SelectedWorkPartsNameList = config.WorkPartsNameFilterEnabled ? SelectedWorkPartsNames.ToList() : null;
            config.ProductionPlanIdFilterEnabled = this.productionPlanIdSelectCtrl.TitleChecked;
            config.SelectedProductionPlanIdList = config.ProductionPlanIdFilterEnabled ? this.productionPlanIdSelectCtrl.GetItems() : null;
        }
        (IList List, int Count, string Message) IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The service takes limit before offset, the reverse of this method's parameters.
            // forGrid is not used here.
            var data = Program.Service.SearchDwhProductionVolume(ProductionVolume.Config, limit, offset);
            // Projects each result into its column row and returns it together with the count and
            // message from the service.
            return (data.ResultList.Select(s => s.ToColumns()).ToList(), data.Count, data.Message);
        }
        /// <summary>
        /// Only sets panels visible; it hides nothing.
        /// </summary>
        void IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.SetConditionVisibility()
        {
            this.pnlWorkId.Visible = true;
            this.pnlWorkPartsName.Visible = true;
            this.productionPlanIdSelectCtrl.Visible = true;
        }
        void IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.Reset()
        {
            // Delegates all defaults to the condition's own Clear method, unlike the other kinds,
            // which assign each field here.
            ProductionVolume.Config.Clear();
        }
        void IIpcExcelLinkageForm<ProductionVolumeSearchCondition>.Validate()
        {
        }
        #endregion

        #region 切粉変化
        /// <summary>
        /// Returns this form typed as the cutting-chips-change interface for access to its explicit
        /// members.
        /// </summary>
        IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition> CuttingChipsChange { get { return this; } }

        CuttingChipsChangeSearchCondition IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.Config { get; }
        MessageType IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.Type => 
            MessageType.PullCuttingChipsChange;

        /// <summary>
        /// Loads the cutting-chips-change filters, covering machine, tool name, tool number, tool
        /// type, parts name, main program and tool categories.
        /// </summary>
        void IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.ConfigToCtl()
        {
            var config = CuttingChipsChange.Config;
            this.dateRangeCtrl.SetValue(config.FromDate, config.ToDate);

            this.SetSortColumn<CuttingChipsChangeColumns>(config.SortColumn, config.Acending);
            this.pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            toolSelectCtrl.TitleChecked = config.ToolNameFilterEnabled;
            this.toolSelectCtrl.SetItems(config.SelectedToolNameList);

            this.toolNoSelectCtrl.TitleChecked = config.ToolNoFilterEnabled;
            // Tool numbers are held as integers but the control takes strings; a null list passes
            // null through the ?. operator.
            this.toolNoSelectCtrl.SetItems(config.SelectedToolNoList?.Select(x => x.ToString()));

            toolTypeSelectCtrl.TitleChecked = config.ToolTypeFilterEnabled;
            SetToolTypes(config.SelectedToolTypeList);

            // The parts-name filter reuses the work-parts-name checkbox and the
            // SelectedWorkPartsNames list that production volume also uses.
            this.chkWorkPartsName.Checked = config.PartsNameFilterEnabled;
            if (!config.SelectedPartsNameList.IsNullOrEmpty())
                SelectedWorkPartsNames = config.SelectedPartsNameList.ToList();
            else
                SelectedWorkPartsNames = new List<string>();

            this.chkMainProgram.Checked = config.ProgramNameFilterEnabled;
            if (!config.SelectedProgramNameList.IsNullOrEmpty())
                SelectedMainPrograms = config.SelectedProgramNameList.ToList();
            else
                SelectedMainPrograms = new List<string>();

            // Major and minor tool categories are loaded into their selector controls from the
            // category objects.
            SetSearchConditionCtrl(config.SelectedMajorCategoryList, this.selectToolMajorTypeCtrl);
            SetSearchConditionCtrl(config.SelectedMinorCategoryList, this.selectToolMinorTypeCtrl);
        }
        /// <summary>
        /// Reads the controls back into the cutting-chips-change config. Most lists become null
        /// when their filter is disabled.
        /// </summary>
        void IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.CtlToConfig()
        {
            var config = CuttingChipsChange.Config;
            (config.FromDate, config.ToDate) = dateRangeCtrl.GetValue();
            config.SortColumn = sortColumnCtrl.PropertyName;
            config.Acending = sortColumnCtrl.Ascending;
            config.McIdFilterEnabled = this.pnlMcSearch.TitleChecked;
            config.SelectedMcIdList = GetSelectedMcIds();
            config.ToolNameFilterEnabled = this.toolSelectCtrl.TitleChecked;
            config.SelectedToolNameList = config.ToolNameFilterEnabled
                ? this.toolSelectCtrl.GetItems()
                : null;
            config.ToolNoFilterEnabled = this.toolNoSelectCtrl.TitleChecked;
            // Tool numbers are parsed with ToInt and stored whatever the enabled flag is.
            config.SelectedToolNoList = this.toolNoSelectCtrl.GetItems().Select(x => x.ToInt()).ToList();
            config.ToolTypeFilterEnabled = this.toolTypeSelectCtrl.TitleChecked;
            config.SelectedToolTypeList = config.ToolTypeFilterEnabled
                ? toolTypeSelectCtrl.GetItems().Select(x => x.ReplaceByRegex(@"\(.*", "")).ToList()
                : null;
            config.PartsNameFilterEnabled = this.chkWorkPartsName.Checked;
            config.SelectedPartsNameList = config.PartsNameFilterEnabled ? SelectedWorkPartsNames.ToList() : null;
            config.ProgramNameFilterEnabled = this.chkMainProgram.Checked;
            config.SelectedProgramNameList = config.ProgramNameFilterEnabled ? SelectedMainPrograms.ToList() : null;

            // The category objects are passed as they are rather than reassigned, so any update to
            // them happens inside those objects.
            SetSearchConditionInfo(config.SelectedMajorCategoryList, this.selectToolMajorTypeCtrl);
            SetSearchConditionInfo(config.SelectedMinorCategoryList, this.selectToolMinorTypeCtrl);
        }
        (IList List, int Count, string Message) IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // Same paging call shape as production volume: limit before offset.
            var data = Program.Service.SearchDwhCuttingChipsChange(CuttingChipsChange.Config, limit, offset);
            return (data.ResultList.Select(s => s.ToColumns()).ToList(), data.Count, data.Message);
        }
        void IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.SetConditionVisibility()
        {
            toolSelectCtrl.Visible = true;
            toolNoSelectCtrl.Visible = true;
            pnlWorkPartsName.Visible = true;
            pnlMainProgram.Visible = true;
            selectToolMajorTypeCtrl.Visible = true;
            selectToolMinorTypeCtrl.Visible = true;
        }
        void IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.Reset()
        {
            // Assigns defaults field by field: today for both dates, ascending sort on "Date",
            // every filter off with a null list, and fresh empty category objects.
            var config = CuttingChipsChange.Config;
            config.FromDate = DateTime.Today;
            config.ToDate = DateTime.Today;
            config.SortColumn = "Date";
            config.Acending = true;
            config.McIdFilterEnabled = false;
            config.SelectedMcIdList = null;
            config.ToolNameFilterEnabled = false;
            config.SelectedToolNameList = null;
            config.ToolTypeFilterEnabled = false;
            config.SelectedToolTypeList = null;
            config.ToolNoFilterEnabled = false;
            config.SelectedToolNoList = null;
            // Work parts number and process name have no controls in this kind's ConfigToCtl or
            // CtlToConfig, but they are still cleared here.
            config.WorkPartsNoFilterEnabled = false;
            config.SelectedWorkPartsNoList = null;
            config.ProcessNameFilterEnabled = false;
            config.SelectedProcessNameList = null;
            config.PartsNameFilterEnabled = false;
            config.SelectedPartsNameList = null;
            config.ProgramNameFilterEnabled = false;
            config.SelectedProgramNameList = null;
            config.SelectedMajorCategoryList = new GalleVio.WcfClass.SearchConditionInfo<List<int>>();
            config.SelectedMinorCategoryList = new GalleVio.WcfClass.SearchConditionInfo<List<int>>();
        }
        void IIpcExcelLinkageForm<CuttingChipsChangeSearchCondition>.Validate()
        {
        }
        #endregion

        #region 電源情報
        /// <summary>
        /// Returns this form typed as the power-history interface for access to its explicit
        /// members.
        /// </summary>
        IIpcExcelLinkageForm<McPowerOnOffSearchCondition> McPowerOnOff { get { return this; } }

        McPowerOnOffSearchCondition IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.Config { get; }
        MessageType IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.Type =>
            MessageType.PullMcPowerHistory;

        void IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.ConfigToCtl()
        {
            // Power history uses the same controls as measurement start/end, so it delegates to
            // the shared MeasStartEnd helper.
            ConfigToCtl(McPowerOnOff.Config);
        }
        void IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.CtlToConfig()
        {
            CtlToConfig(McPowerOnOff.Config);
        }
        (IList List, int Count, string Message) IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The query runs as a new MeasStartEndSearchCondition with the power-history message
            // type, filled by CopyFrom from the power config. The search is then done through the
            // measurement start/end service call.
            var config = new MeasStartEndSearchCondition(MessageType.PullMcPowerHistory);
            config.CopyFrom(McPowerOnOff.Config);
            var data = Program.Service.SearchDwhMeasStartEnd(config, limit, offset);
            // Rows are built with CommonColumns.ToColumns, not with the result's own ToColumns as
            // the other kinds do.
            return (data.ResultList.Select(s => CommonColumns.ToColumns(s)).ToList(), data.Count, data.Message);
        }
        void IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.SetConditionVisibility()
        {
            SetConditionVisibility(McPowerOnOff.Config);
        }
        void IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.Reset()
        {
            Reset(McPowerOnOff.Config);
        }
        void IIpcExcelLinkageForm<McPowerOnOffSearchCondition>.Validate()
        {
        }
        #endregion

        #region 計測開始終了
        /// <summary>
        /// Returns this form typed as the measurement start/end interface for access to its
        /// explicit members.
        /// </summary>
        IIpcExcelLinkageForm<MeasStartEndSearchCondition> MeasStartEnd { get { return this; } }

        MeasStartEndSearchCondition IIpcExcelLinkageForm<MeasStartEndSearchCondition>.Config { get; }
        MessageType IIpcExcelLinkageForm<MeasStartEndSearchCondition>.Type => 
            MessageType.PullMeasStartEnd;

        void IIpcExcelLinkageForm<MeasStartEndSearchCondition>.ConfigToCtl()
        {
            ConfigToCtl(MeasStartEnd.Config);
        }
        /// <summary>
        /// Shared loader for both measurement start/end and power history. It sets the date range,
        /// sort, machine filter and PC name selection.
        /// </summary>
        private void ConfigToCtl(MeasStartEndSearchCondition condition)
        {
            dateRangeCtrl.SetValue(condition.FromDate, condition.ToDate);
            this.SetSortColumn<MeasStartEndColumns>(condition.SortColumn, condition.Acending);
            this.pnlMcSearch.TitleChecked = condition.McIdFilterEnabled;
            RefreshSelectedMcInfos(condition);

            this.chkPcName.Checked = condition.PcNameFilterEnabled;
            // A null or empty PC name list becomes an empty list so SelectedPcNames is never null.
            this.SelectedPcNames = !condition.SelectedPcNameList.IsNullOrEmpty()
                ? condition.SelectedPcNameList.ToList()
                : new List<string>();
        }
        void IIpcExcelLinkageForm<MeasStartEndSearchCondition>.CtlToConfig()
        {
            CtlToConfig(MeasStartEnd.Config);
        }
        /// <summary>
        /// Shared writer for both kinds. The PC name list is kept only while its filter is on, but
        /// the machine ids are always stored.
        /// </summary>
        private void CtlToConfig(MeasStartEndSearchCondition condition)
        {
            (condition.FromDate, condition.ToDate) = dateRangeCtrl.GetValue();
            condition.SortColumn = sortColumnCtrl.PropertyName;
            condition.Acending = sortColumnCtrl.Ascending;
            condition.McIdFilterEnabled = this.pnlMcSearch.TitleChecked;
            condition.SelectedMcIdList = GetSelectedMcIds();
            condition.PcNameFilterEnabled = this.chkPcName.Checked;
            condition.SelectedPcNameList = condition.PcNameFilterEnabled ? this.SelectedPcNames.ToList() : null;
        }
        (IList List, int Count, string Message) IIpcExcelLinkageForm<MeasStartEndSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // Paging is passed as limit before offset, as in the other kinds.
            var data = Program.Service.SearchDwhMeasStartEnd(MeasStartEnd.Config, limit, offset);
            return (data.ResultList.Select(s => s.ToColumns()).ToList(), data.Count, data.Message);
        }
        void IIpcExcelLinkageForm<MeasStartEndSearchCondition>.SetConditionVisibility()
        {
            this.SetConditionVisibility(MeasStartEnd.Config);
        }
        /// <summary>
        /// The condition argument is not read; the PC name panel is shown for any condition.
        /// </summary>
        private void SetConditionVisibility(MeasStartEndSearchCondition e)
        {
            this.pnlPcName.Visible = true;
        }
        void IIpcExcelLinkageForm<MeasStartEndSearchCondition>.Reset()
        {
            Reset(MeasStartEnd.Config);
        }
        /// <summary>
        /// Shared defaults for both kinds: today for both dates, ascending sort, and all filters
        /// off with null lists.
        /// </summary>
        private void Reset(MeasStartEndSearchCondition condition)
        {
            condition.FromDate = DateTime.Today;
            condition.ToDate = DateTime.Today;
            // The sort column default comes from InitStartDate rather than the "Date" literal used
            // by cutting chips change.
            condition.SortColumn = InitStartDate;
            condition.Acending = true;
            condition.McIdFilterEnabled = false;
            condition.SelectedMcIdList = null;
            condition.PcNameFilterEnabled = false;
            condition.SelectedPcNameList = null;
        }
        void IIpcExcelLinkageForm<MeasStartEndSearchCondition>.Validate()
        {
        }
        #endregion

        #region データ品質
        /// <summary>
        /// Returns this form typed as the data-quality aggregate interface for access to its
        /// explicit members.
        /// </summary>
        IIpcExcelLinkageForm<AggregateSearchCondition> Aggregate { get { return this; } }

        AggregateSearchCondition IIpcExcelLinkageForm<AggregateSearchCondition>.Config { get; }
        MessageType IIpcExcelLinkageForm<AggregateSearchCondition>.Type => 
            MessageType.PullAggregate;

        /// <summary>
        /// Loads the date range, sort and machine filter, then picks the period radio button that
        /// matches the stored aggregate type.
        /// </summary>
        void IIpcExcelLinkageForm<AggregateSearchCondition>.ConfigToCtl()
        {
            var config = Aggregate.Config;
            this.dateRangeCtrl.SetValue(config.FromDate, config.ToDate);

            this.SetSortColumn<AggregateColumns>(config.SortColumn, config.Acending);
            this.pnlMcSearch.TitleChecked = config.McIdFilterEnabled;
            RefreshSelectedMcInfos(config);

            // Both OperationAggregator and ProcAggregator select the daily button. Any type not
            // listed leaves the radio buttons as they were.
            switch (config.SelectedAggregateType)
            {
                // データ集計テーブル
                case AggregateType.OperationAggregator:
                case AggregateType.ProcAggregator:
                    this.rbDaily.Checked = true;
                    break;
                case AggregateType.WeeklyAggregator:
                    this.rbWeekly.Checked = true;
                    break;
                case AggregateType.MonthlyAggregator:
                    this.rbMonthly.Checked = true;
                    break;
                case AggregateType.MaxLoad15minAggregator:
                    this.rb15Min.Checked = true;
                    break;
            }
        }
        #endregion
    }
}
