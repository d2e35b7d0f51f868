/*
 * Holds this form's control fields and shared constants, and implements the AI-alarm search
 * interface explicitly. ConfigToCtl copies a stored AiAlarmSearchCondition into the filter
 * controls, and CtlToConfig writes the control state back into that same Config object. GetData
 * sends Config with the paging values to Service.SearchDwhAiAlarm and turns each result into a
 * column row. SetConditionVisibility shows the AI-alarm filter panels, Reset clears Config, and
 * Validate does nothing. GetData reads only Config, so edits in the controls reach the query only
 * after CtlToConfig has run.
 */
#define ENABLE_SUBCOND
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Threading;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.SqlLocalDb;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Common;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Common;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms.Parts;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.Configs.PluginFormConfigs;
using static EvlaTix.KomMicsLib.Program;
using pr = EvlaTix.KomMicsLib.Properties.Resources;
using EvlaTix.KMV.Controls.DataSourceSelectors;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using EvlaTix.KMV.Program;
using GalleVio.Ai;

using Microsoft.Win32;
using OfficeOpenXml;

namespace EvlaTix.IpcExcelLinkage
{
	public partial class IpcExcelLinkageForm : 
		MdiChildFormBase, 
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
		bool _initFlag = false;
		bool _initSelector = false;
		int _maxPageCount = 0;
		const int MaxSearchNum = 200000;
		const string FormName = "IpcExcelLinkageForm";
		const string PluginFormClosed = "PluginFormClosed";
		const string TooAccess = "TooAccess";
		const string DataExcess = "DataExcess"; //取得件数指定外
		const string NoData = "NoData";
		const string InitSortOrder = "昇順";
        const string InitStartDate = "StartDate";
        const string SqlExceptionFullName = "System.Data.SqlClient.SqlException";
        /// <summary>
        /// Because it is static, one token source is shared by every instance of this form rather
        /// than each instance having its own.
        /// </summary>
        static CancellationTokenSource tokenSource;

		KmButton btnClmVisibleSw;
		KmButton btnReset;
		PrimaryButton btnUpdate;
		Panel pnlGrid;
		KmDataGridView dgv;
		Label lblSearchCount;
		PageSelector pageSelector;
		ComboBox cboMessageType;
		Editor editor;
		Panel pnlMcSelect;
		Label labelSelectedMc;
		KmButton btnMcSelect;
		Panel pnlLubrication;
		Panel pnlLubricationLabel;
		PanelEx pnlPaddingLubrication2;
		KmCheckBox checkLubricationSelect;
		Panel pnlLubricationSelect;
		Panel pnlMaterial;
		Panel pnlMaterialLabel;
		PanelEx pnlMaterialPadding2;
		KmCheckBox checkMaterialSelect;
		Panel pnlMaterialSelect;
		Label labelSelectedMaterial;
		KmButton btnSelectMaterial;
		Panel pnlHeatTreatment;
		Panel pnlHeatTreatmentLabel;
		PanelEx pnlHeatTreatmentPadding1;
		KmCheckBox checkHeatTreatmentSelect;
		Panel pnlHeatTreatmentSelect;
		Panel pnlAlarmNo;
		Panel pnlAlarmNoSearch;
		Label lblSelectedAlarmNo;
		KmButton btnAlarmNo;
		Panel panel16;
		PanelEx panelEx6;
		KmCheckBox chkAlarmNo;
		Panel pnlAlarmContent;
		Panel pnlAlarmContentSearch;
		Label lblSelectedAlarmContent;
		KmButton btnAlarmContent;
		Panel panel20;
		PanelEx panelEx9;
		KmCheckBox chkAlarmContent;
		Panel pnlPcName;
		Panel pnlPcNameSearch;
		Label lblSelectedPcName;
		KmButton btnPcName;
		Panel panel24;
		PanelEx panelEx13;
		KmCheckBox chkPcName;
		Panel pnlPauseFactor;
		Panel panel27;
		PanelEx panelEx14;
		KmCheckBox chkPauseFactor;
		KmRadioButton rbMonthly;
		KmRadioButton rbWeekly;
		KmRadioButton rbDaily;
		KmSplitter splitter;
		Panel pnlCutCondGraph;
		HistoryDataSearchGraphCtrl ctrlCutCondGraph;
		Panel pnlWorkId;
		Panel pnlWorkIdSearch;
		Label lblSelectedWorkId;
		KmButton btnWorkId;
		Panel panel22;
		PanelEx panelEx11;
		KmCheckBox chkWorkId;
		Panel pnlMainProgram;
		Panel pnlMainProgramSearch;
		Label lblSelectedMainProgram;
		KmButton btnMainProgram;
		Panel panel42;
		PanelEx panelEx22;
		KmCheckBox chkMainProgram;
		Panel pnlWorkPartsName;
		Panel pnlWorkPartsNameSearch;
		Label lblSelectedWorkPartsName;
		KmButton btnWorkPartsName;
		Panel panel38;
		PanelEx panelEx18;
		KmCheckBox chkWorkPartsName;
		Panel pnlToolId;
		Panel pnlToolIdSearch;
		Label lblSelectedToolId;
		KmButton btnToolId;
		Panel panel40;
		PanelEx panelEx24;
		KmCheckBox chkToolId;
		Panel pnlCuttingRoughness;
		Panel pnlCuttingRoughnessSelect;
		Panel panel45;
		PanelEx pnlCuttingRoughness2;
		KmCheckBox chkCuttingRoughness;
		LinerPanel linerPanel4;
		LinerPanel linerPanel1;
		LinerPanel linerPanel5;
		Panel panel11;
		Panel panel31;
		Panel panel4;
		LinerPanel linerPanel6;
		Panel pnlPauseFactorSearch;
		Label lblSelectedPauseFactor;
		KmButton btnPauseFactor;
		KmButton btnOutToExcel;
		Panel pnlWeldingPowerSupply;
		Panel pnlWeldingPowerSupplySearch;
		KmButton btnWeldingPowerSupply;
		Label lblSelectedWeldingPowerSupply;
		Panel panel5;
		PanelEx pnlWeldingPowerSupply2;
		KmCheckBox chkWeldingPowerSupply;
		Panel pnlWireName;
		Panel pnlWireNameSearch;
		KmButton btnWireName;
		Label lblSelectedWireName;
		Panel panel6;
		PanelEx pnlWireName2;
		KmCheckBox chkWireName;
		Panel pnlWireDiameter;
		Panel pnlWireDiameterSearch;
		Panel panel7;
		PanelEx pnlWireDiameter2;
		KmCheckBox chkWireDiameter;
		Panel pnlGas;
		Panel pnlGasSearch;
		Panel panel8;
		PanelEx pnlGas2;
		KmCheckBox chkGas;
		Panel pnlProtrudingLength;
		Panel pnlProtrudingLengthSearch;
		Panel panel9;
		PanelEx pnlProtrudingLength2;
		KmCheckBox chkProtrudingLength;
		Panel pnlTorchName;
		Panel pnlTorchNameSearch;
		KmButton btnTorchName;
		Label lblSelectedTorchName;
		Panel panel10;
		PanelEx pnlTorchName2;
		KmCheckBox chkTorchName;
		Panel pnlLabel;
		Panel pnlLabelSearch;
		KmButton btnLabel;
		Label lblSelectedLabel;
		Panel panel13;
		PanelEx pnlLabel2;
		KmCheckBox chkLabel;
		Panel pnlJointLabel;
		Panel pnlJointLabelSearch;
		KmButton btnJointLabel;
		Label lblSelectedJointLabel;
		Panel panel14;
		PanelEx pnlJointLabel2;
		KmCheckBox chkJointLabel;
		KmCheckedListBox cuttingRoughnessChecks;
		KmCheckedListBox heatTreatmentChecks;
		KmCheckedListBox lubricationChecks;
		KmCheckedListBox wireDiameteres;
		KmCheckedListBox gases;
		KmCheckedListBox protrudingLengths;
		Panel pnlWireType;
		Panel pnlWireTypeSearch;
		KmCheckedListBox wireTypes;
		Panel panel19;
		PanelEx pnlWireType2;
		KmCheckBox chkWireType;
		CheckableRangeCtrl sCtrlModalS;
		CheckableCheckedListBox ctrlG9495;
		CheckableCheckedListBox ctrlG9697;
		CheckableRangeCtrl sCtrlSMPerMin;
		CheckableRangeCtrl sCtrlSRpm;
		CheckableRangeCtrl sCtrlFMmRev;
		CheckableRangeCtrl sCtrlFMmMin;
		CheckableRangeCtrl sCtrlModalF;
		CheckableSortColumnCtrl sortColumnCtrl;
		CheckableDateRangeCtrl dateRangeCtrl;
		CheckablePanel pnlMessageType;
		CheckablePanel pnlAggregateUnit;
		CheckableRangeCtrl DiaRangeCtrl;
		CheckableRangeCtrl wireFeedRateRangeCtrl;
		CheckableRangeCtrl weldCurrentRangeCtrl;
		CheckableStringsSelectCtrl toolSelectCtrl;
		CheckablePanel pnlMcSearch;
		CheckableStringsSelectCtrl toolNoSelectCtrl;
		CheckableStringsSelectCtrl toolTypeSelectCtrl;
		CheckableStringsSelectCtrl workPartsNoSelectCtrl;
		CheckableStringsSelectCtrl processNameSelectCtrl;
		CheckableStringsSelectCtrl productionPlanIdSelectCtrl;
		ProcessForProcessStopSearchCtrl nextProcessCtrl;
		ProcessForProcessStopSearchCtrl twoPrevProcessCtrl;
		ProcessForProcessStopSearchCtrl prevProcessCtrl;
		CheckableItemSelectCtrl selectToolMakerCtrl;
		CheckableItemSelectCtrl selectHeadTypeCtrl;
		CheckableItemSelectCtrl selectToolMaterialCtrl;
		CheckableItemSelectCtrl selectToolMinorTypeCtrl;
		CheckableItemSelectCtrl selectToolMajorTypeCtrl;
		KmRadioButton rb15Min;
		CheckableCheckedListBox EqTypeCtrl;
		CheckableCheckedListBox usedToolSelectCtrl;
		CheckablePanel aiAlarmResultPanel;
		BoolBox aiAlarmResultBool;
		CheckableStringsSelectCtrl ctrlToolArborNoSelect;
		CheckableStringsSelectCtrl ctrlToolHolderNoSelect;
		CheckableStringsSelectCtrl ctrlToolModelNoSelect;
		CheckableRangeCtrl robotBaseBRangeCtrl;
		CheckableRangeCtrl weldingWeightRangeCtrl;
		CheckableRangeCtrl legLengthRangeCtrl;
		CheckableStringsSelectCtrl chkModalGCodeSelect;
		CheckablePanel pnlLearningResultNameSelect;
		Panel pnl1;
		KmButton btnLearningResultNameSelect;
		Label lblLearningResultNameSelect;
		KmButton btnToolWebSearch;


		#region implement interfaces

		/// <summary>
		/// Explicit interface members can't be called through the class type, so this property
		/// casts this to the AI-alarm interface to reach Config and the other members.
		/// </summary>
		IIpcExcelLinkageForm<AiAlarmSearchCondition> AiAlarm => this;

		/// <summary>
		/// ConfigToCtl, CtlToConfig, GetData and Reset all work on this one object, changing its
		/// contents in place rather than replacing it.
		/// </summary>
		AiAlarmSearchCondition IIpcExcelLinkageForm<AiAlarmSearchCondition>.Config { get; }
		MessageType IIpcExcelLinkageForm<AiAlarmSearchCondition>.Type => MessageType.AiAlarm;

		/// <summary>
		/// Loads the saved condition into the controls, one filter at a time, pairing each filter's
		/// enabled flag with its selected values.
		/// </summary>
		void IIpcExcelLinkageForm<AiAlarmSearchCondition>.ConfigToCtl()
		{
			var c = AiAlarm.Config;

			dateRangeCtrl.SetValue(c.FromDate, c.ToDate);
			SetSortColumn<AiAlarmColumns>(c.SortColumn, c.Acending);

            //調整結果名
            this.pnlLearningResultNameSelect.TitleChecked = c.LearningResultNameFilterEnabled;
            this.lblLearningResultNameSelect.Text = c.SelectedLearningResultNameList.JoinStr("\n");
            // The machine panel shows as checked whenever the learning-result-name filter is on,
            // and it is disabled then, so the user can't change the machine panel while that
            // filter is active.
            this.pnlMcSearch.TitleChecked = c.McIdFilterEnabled || c.LearningResultNameFilterEnabled;
            this.pnlMcSearch.Enabled = c.LearningResultNameFilterEnabled.Not();
            this.RefreshSelectedMcInfos(c);
			this.chkWorkId.Checked = c.WorkIdFilterEnabled;
			// A null or empty saved list becomes a new empty list, so SelectedWorkIds is never set
			// to null; the same pattern applies to part names and main programs below.
			this.SelectedWorkIds = c.SelectedWorkIdList.IsNullOrEmpty()
				? new List<string>()
				: c.SelectedWorkIdList.ToList();
			this.workPartsNoSelectCtrl.TitleChecked = c.WorkPartsNoFilterEnabled;
			this.workPartsNoSelectCtrl.SetItems( c.SelectedWorkPartsNoList );
			this.chkWorkPartsName.Checked = c.WorkPartsNameFilterEnabled;
			this.SelectedWorkPartsNames = c.SelectedWorkPartsNameList.IsNullOrEmpty()
				? new List<string>()
				: c.SelectedWorkPartsNameList.ToList();
			this.processNameSelectCtrl.TitleChecked = c.ProcessNameFilterEnabled;
			this.processNameSelectCtrl.SetItems( c.SelectedProcessNameList );
			this.toolNoSelectCtrl.TitleChecked = c.ToolNoFilterEnabled;
			// Tool numbers are stored as integers and shown as strings; with ?. a null saved list
			// passes null to SetItems instead of throwing.
			this.toolNoSelectCtrl.SetItems( c.SelectedToolNoList?.Select( x => x.ToString() ) );
			this.chkMainProgram.Checked = c.MainProgramFilterEnabled;
			this.SelectedMainPrograms = c.SelectedMainProgramList.IsNullOrEmpty()
				? new List<string>()
				: c.SelectedMainProgramList.ToList();
			this.aiAlarmResultPanel.TitleChecked = c.ResultEnabled;
			// The checkbox is true when Bad is among the saved results. For example, [OK] gives
			// false, while [OK, Bad] and [Bad] both give true, and CtlToConfig later saves true as
			// all result types.
			this.aiAlarmResultBool.Value = c.SelectedResultList.Contains(AiAlarmResultType.Bad);
		}
		/// <summary>
		/// Reads the controls back into Config, which must happen before GetData for the search to
		/// use the current UI state.
		/// </summary>
		void IIpcExcelLinkageForm<AiAlarmSearchCondition>.CtlToConfig()
		{
			var c = AiAlarm.Config;
			(c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
			c.SortColumn = sortColumnCtrl.PropertyName;
			c.Acending = sortColumnCtrl.Ascending;

            //調整結果名
            if ( c.LearningResultNameFilterEnabled && this.pnlLearningResultNameSelect.TitleChecked.Not() )
                this.pnlMcSearch.TitleChecked = false;
            c.LearningResultNameFilterEnabled = this.pnlLearningResultNameSelect.TitleChecked;
            if ( c.LearningResultNameFilterEnabled.Not() )
                c.SelectedLearningResultNameList = null;
            c.McIdFilterEnabled = this.pnlMcSearch.TitleChecked;
            // The machine id list is taken from the selection whether or not the machine filter is
            // enabled.
            c.SelectedMcIdList = this.GetSelectedMcIds();
            c.WorkIdFilterEnabled = this.chkWorkId.Checked;
            // Each list filter saves null when its check is off, so a disabled filter carries no
            // stale values.
            c.SelectedWorkIdList = this.chkWorkId.Checked
                ? this.SelectedWorkIds.ToList()
                : null;
            c.WorkPartsNoFilterEnabled = this.workPartsNoSelectCtrl.TitleChecked;
			c.SelectedWorkPartsNoList = c.WorkPartsNoFilterEnabled
				? this.workPartsNoSelectCtrl.GetItems()
				: null;
            c.WorkPartsNameFilterEnabled = this.chkWorkPartsName.Checked;
            c.SelectedWorkPartsNameList = this.chkWorkPartsName.Checked
                ? this.SelectedWorkPartsNames.ToList()
                : null;
            c.ProcessNameFilterEnabled = this.processNameSelectCtrl.TitleChecked;
			c.SelectedProcessNameList = c.ProcessNameFilterEnabled
				? this.processNameSelectCtrl.GetItems()
				: null;
			c.ToolNoFilterEnabled = this.toolNoSelectCtrl.TitleChecked;
			// Unlike the neighbouring lists, this one is filled whether or not the tool-number
			// filter is on; each item string is converted with ToInt.
			c.SelectedToolNoList = this.toolNoSelectCtrl.GetItems().Select( x => x.ToInt() ).ToList();
            c.MainProgramFilterEnabled = this.chkMainProgram.Checked;
 			c.SelectedMainProgramList = this.chkMainProgram.Checked
				? this.SelectedMainPrograms.ToList()
				: null;
			c.ResultEnabled = this.aiAlarmResultPanel.TitleChecked;
			// True saves every result type and false saves only OK, so the checkbox chooses
			// between including Bad results or leaving them out.
			c.SelectedResultList = this.aiAlarmResultBool.Value
				? AiAlarmResultTypeMixIn.GetAll()
				: List.New( AiAlarmResultType.OK );
		}
		(IList list, int totalCount, string errorMessage) IIpcExcelLinkageForm<AiAlarmSearchCondition>.GetData(int offset, int limit, bool forGrid)
		{
			// The query is built entirely from Config, so it reflects the controls only as of the
			// last CtlToConfig.
			var r = Service.SearchDwhAiAlarm( this.AiAlarm.Config, limit, offset );
			return (r.ResultList.Select( s => s.ToColumns() ).ToList(), r.Count, r.Message);
		}

		/// <summary>
		/// Only turns panels on; no panel is hidden here.
		/// </summary>
		void IIpcExcelLinkageForm<AiAlarmSearchCondition>.SetConditionVisibility()
		{
			pnlWorkId.Visible = true;
			workPartsNoSelectCtrl.Visible = true;
			pnlWorkPartsName.Visible = true;
			processNameSelectCtrl.Visible = true;
			toolNoSelectCtrl.Visible = true;
			pnlMainProgram.Visible = true; 
			pnlLearningResultNameSelect.Visible = true;
			aiAlarmResultPanel.Visible = true;
		}
		/// <summary>
		/// Clears the condition object only; the controls keep their values until ConfigToCtl
		/// copies the cleared Config into them.
		/// </summary>
		void IIpcExcelLinkageForm<AiAlarmSearchCondition>.Reset()
		{
			this.AiAlarm.Config.Clear();
		}
		/// <summary>
		/// The body is empty, so AI-alarm conditions pass without any checks.
		/// </summary>
		void IIpcExcelLinkageForm<AiAlarmSearchCondition>.Validate()
		{
		}
		#endregion implement interfaces
	}
}
