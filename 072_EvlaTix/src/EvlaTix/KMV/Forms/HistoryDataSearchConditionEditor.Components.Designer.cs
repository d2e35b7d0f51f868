#pragma warning disable CS0162,CS0219
using System;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Media;
using System.ComponentModel;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using EvlaTix.KMV.Controls;
namespace EvlaTix.KMV.Forms
{
	public partial class HistoryDataSearchConditionEditor : ConfigCtlBase, IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>, IHistoryDataSearchConditionEditor<AggregateSearchCondition>, IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>, IHistoryDataSearchConditionEditor<HobSearchCondition>, IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>, IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>, IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>, IHistoryDataSearchConditionEditor<PhotoSearchCondition>, IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>, IHistoryDataSearchConditionEditor<AlarmSearchCondition>, IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>, IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>, IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>, IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>, IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>, IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>, IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>, IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>, IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>, IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>, IHistoryDataSearchConditionEditor<ToolingListSearchCondition>, IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
	{
		#region コンポーネント デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EvlaTix.KMV.Forms.HistoryDataSearchConditionEditor));
			this.pnlCuttingRoughness = new System.Windows.Forms.Panel();
			this.pnlCuttingRoughnessSelect = new System.Windows.Forms.Panel();
			this.cuttingRoughnessChecks = new EvlaTix.KMLib.Controls.KmCheckedListBox();
			this.panel45 = new System.Windows.Forms.Panel();
			this.pnlCuttingRoughness2 = new Ralvero.Common.UI.PanelEx();
			this.chkCuttingRoughness = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlToolId = new System.Windows.Forms.Panel();
			this.pnlToolIdSearch = new System.Windows.Forms.Panel();
			this.btnToolId = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedToolId = new System.Windows.Forms.Label();
			this.panel40 = new System.Windows.Forms.Panel();
			this.panelEx24 = new Ralvero.Common.UI.PanelEx();
			this.chkToolId = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlMainProgram = new System.Windows.Forms.Panel();
			this.pnlMainProgramSearch = new System.Windows.Forms.Panel();
			this.btnMainProgram = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedMainProgram = new System.Windows.Forms.Label();
			this.panel42 = new System.Windows.Forms.Panel();
			this.panelEx22 = new Ralvero.Common.UI.PanelEx();
			this.chkMainProgram = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlWorkPartsName = new System.Windows.Forms.Panel();
			this.pnlWorkPartsNameSearch = new System.Windows.Forms.Panel();
			this.btnWorkPartsName = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedWorkPartsName = new System.Windows.Forms.Label();
			this.panel38 = new System.Windows.Forms.Panel();
			this.panelEx18 = new Ralvero.Common.UI.PanelEx();
			this.chkWorkPartsName = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlWorkId = new System.Windows.Forms.Panel();
			this.pnlWorkIdSearch = new System.Windows.Forms.Panel();
			this.btnWorkId = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedWorkId = new System.Windows.Forms.Label();
			this.panel22 = new System.Windows.Forms.Panel();
			this.panelEx11 = new Ralvero.Common.UI.PanelEx();
			this.chkWorkId = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlPauseFactor = new System.Windows.Forms.Panel();
			this.pnlPauseFactorSearch = new System.Windows.Forms.Panel();
			this.btnPauseFactor = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedPauseFactor = new System.Windows.Forms.Label();
			this.panel27 = new System.Windows.Forms.Panel();
			this.panelEx14 = new Ralvero.Common.UI.PanelEx();
			this.chkPauseFactor = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlPcName = new System.Windows.Forms.Panel();
			this.pnlPcNameSearch = new System.Windows.Forms.Panel();
			this.btnPcName = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedPcName = new System.Windows.Forms.Label();
			this.panel24 = new System.Windows.Forms.Panel();
			this.panelEx13 = new Ralvero.Common.UI.PanelEx();
			this.chkPcName = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlAlarmContent = new System.Windows.Forms.Panel();
			this.pnlAlarmContentSearch = new System.Windows.Forms.Panel();
			this.btnAlarmContent = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedAlarmContent = new System.Windows.Forms.Label();
			this.panel20 = new System.Windows.Forms.Panel();
			this.panelEx9 = new Ralvero.Common.UI.PanelEx();
			this.chkAlarmContent = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlAlarmNo = new System.Windows.Forms.Panel();
			this.pnlAlarmNoSearch = new System.Windows.Forms.Panel();
			this.btnAlarmNo = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedAlarmNo = new System.Windows.Forms.Label();
			this.panel16 = new System.Windows.Forms.Panel();
			this.panelEx6 = new Ralvero.Common.UI.PanelEx();
			this.chkAlarmNo = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlHeatTreatment = new System.Windows.Forms.Panel();
			this.pnlHeatTreatmentSelect = new System.Windows.Forms.Panel();
			this.heatTreatmentChecks = new EvlaTix.KMLib.Controls.KmCheckedListBox();
			this.pnlHeatTreatmentLabel = new System.Windows.Forms.Panel();
			this.pnlHeatTreatmentPadding1 = new Ralvero.Common.UI.PanelEx();
			this.checkHeatTreatmentSelect = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlMaterial = new System.Windows.Forms.Panel();
			this.pnlMaterialSelect = new System.Windows.Forms.Panel();
			this.btnSelectMaterial = new EvlaTix.KMLib.Controls.KmButton();
			this.labelSelectedMaterial = new System.Windows.Forms.Label();
			this.pnlMaterialLabel = new System.Windows.Forms.Panel();
			this.pnlMaterialPadding2 = new Ralvero.Common.UI.PanelEx();
			this.checkMaterialSelect = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlLubrication = new System.Windows.Forms.Panel();
			this.pnlLubricationSelect = new System.Windows.Forms.Panel();
			this.lubricationChecks = new EvlaTix.KMLib.Controls.KmCheckedListBox();
			this.pnlLubricationLabel = new System.Windows.Forms.Panel();
			this.pnlPaddingLubrication2 = new Ralvero.Common.UI.PanelEx();
			this.checkLubricationSelect = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlWeldingPowerSupply = new System.Windows.Forms.Panel();
			this.pnlWeldingPowerSupplySearch = new System.Windows.Forms.Panel();
			this.btnWeldingPowerSupply = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedWeldingPowerSupply = new System.Windows.Forms.Label();
			this.panel5 = new System.Windows.Forms.Panel();
			this.pnlWeldingPowerSupply2 = new Ralvero.Common.UI.PanelEx();
			this.chkWeldingPowerSupply = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlWireName = new System.Windows.Forms.Panel();
			this.pnlWireNameSearch = new System.Windows.Forms.Panel();
			this.btnWireName = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedWireName = new System.Windows.Forms.Label();
			this.panel6 = new System.Windows.Forms.Panel();
			this.pnlWireName2 = new Ralvero.Common.UI.PanelEx();
			this.chkWireName = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlWireDiameter = new System.Windows.Forms.Panel();
			this.pnlWireDiameterSearch = new System.Windows.Forms.Panel();
			this.wireDiameteres = new EvlaTix.KMLib.Controls.KmCheckedListBox();
			this.panel7 = new System.Windows.Forms.Panel();
			this.pnlWireDiameter2 = new Ralvero.Common.UI.PanelEx();
			this.chkWireDiameter = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlGas = new System.Windows.Forms.Panel();
			this.pnlGasSearch = new System.Windows.Forms.Panel();
			this.gases = new EvlaTix.KMLib.Controls.KmCheckedListBox();
			this.panel8 = new System.Windows.Forms.Panel();
			this.pnlGas2 = new Ralvero.Common.UI.PanelEx();
			this.chkGas = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlProtrudingLength = new System.Windows.Forms.Panel();
			this.pnlProtrudingLengthSearch = new System.Windows.Forms.Panel();
			this.protrudingLengths = new EvlaTix.KMLib.Controls.KmCheckedListBox();
			this.panel9 = new System.Windows.Forms.Panel();
			this.pnlProtrudingLength2 = new Ralvero.Common.UI.PanelEx();
			this.chkProtrudingLength = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlTorchName = new System.Windows.Forms.Panel();
			this.pnlTorchNameSearch = new System.Windows.Forms.Panel();
			this.btnTorchName = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedTorchName = new System.Windows.Forms.Label();
			this.panel10 = new System.Windows.Forms.Panel();
			this.pnlTorchName2 = new Ralvero.Common.UI.PanelEx();
			this.chkTorchName = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlLabel = new System.Windows.Forms.Panel();
			this.pnlLabelSearch = new System.Windows.Forms.Panel();
			this.btnLabel = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedLabel = new System.Windows.Forms.Label();
			this.panel13 = new System.Windows.Forms.Panel();
			this.pnlLabel2 = new Ralvero.Common.UI.PanelEx();
			this.chkLabel = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlJointLabel = new System.Windows.Forms.Panel();
			this.pnlJointLabelSearch = new System.Windows.Forms.Panel();
			this.btnJointLabel = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedJointLabel = new System.Windows.Forms.Label();
			this.panel14 = new System.Windows.Forms.Panel();
			this.pnlJointLabel2 = new Ralvero.Common.UI.PanelEx();
			this.chkJointLabel = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.pnlWireType = new System.Windows.Forms.Panel();
			this.pnlWireTypeSearch = new System.Windows.Forms.Panel();
			this.wireTypes = new EvlaTix.KMLib.Controls.KmCheckedListBox();
			this.panel19 = new System.Windows.Forms.Panel();
			this.pnlWireType2 = new Ralvero.Common.UI.PanelEx();
			this.chkWireType = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.ctrlPressureAngle = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlHobCutterNum = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlHobOuterDiameter = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlModule = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.chkModalGCodeSelect = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.ctrlToolArborNoSelect = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.ctrlToolHolderNoSelect = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.ctrlToolModelNoSelect = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.usedToolSelectCtrl = new EvlaTix.KMV.Controls.CheckableCheckedListBox();
			this.EqTypeCtrl = new EvlaTix.KMV.Controls.CheckableCheckedListBox();
			this.selectHeadTypeCtrl = new EvlaTix.KMV.Controls.CheckableItemSelectCtrl();
			this.selectToolMaterialCtrl = new EvlaTix.KMV.Controls.CheckableItemSelectCtrl();
			this.selectToolMinorTypeCtrl = new EvlaTix.KMV.Controls.CheckableItemSelectCtrl();
			this.selectToolMajorTypeCtrl = new EvlaTix.KMV.Controls.CheckableItemSelectCtrl();
			this.selectToolMakerCtrl = new EvlaTix.KMV.Controls.CheckableItemSelectCtrl();
			this.twoPrevProcessCtrl = new EvlaTix.KMV.Controls.ProcessForProcessStopSearchCtrl();
			this.nextProcessCtrl = new EvlaTix.KMV.Controls.ProcessForProcessStopSearchCtrl();
			this.prevProcessCtrl = new EvlaTix.KMV.Controls.ProcessForProcessStopSearchCtrl();
			this.aiAlarmResultPanel = new EvlaTix.KMV.Controls.CheckablePanel();
			this.aiAlarmResultBool = new Ralvero.Common.UI.BoolBox();
			this.productionPlanIdSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.sCtrlFMmRev = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.sCtrlFMmMin = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.sCtrlModalF = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlG9495 = new EvlaTix.KMV.Controls.CheckableCheckedListBox();
			this.sCtrlSMPerMin = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.sCtrlSRpm = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.sCtrlModalS = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlG9697 = new EvlaTix.KMV.Controls.CheckableCheckedListBox();
			this.legLengthRangeCtrl = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.weldingWeightRangeCtrl = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.robotBaseBRangeCtrl = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.wireFeedRateRangeCtrl = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.weldCurrentRangeCtrl = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.chkAlmAbnormality = new EvlaTix.KMV.Controls.CheckableCheckedListBox();
			this.processNameSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.workPartsNoSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.DiaRangeCtrl = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.toolTypeSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.toolNoSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.toolSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.isDriveRecorderSelectCtrl = new EvlaTix.KMV.Controls.CheckablePanel();
			this.rbIsDriveRecorderFalse = new EvlaTix.KMLib.Controls.KmRadioButton();
			this.rbIsDriveRecorderTrue = new EvlaTix.KMLib.Controls.KmRadioButton();
			this.photoTimingSelectCtrl = new EvlaTix.KMV.Controls.CheckablePanel();
			this.chkWhenDataChangedEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.chkWhenAiAlarmEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.chkWhenAlarmEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.chkWhenPauseEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.chkWhenProcessEndEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.chkWhenMacroChangedEnabled = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.cameraNameSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.pnlMcSearch = new EvlaTix.KMV.Controls.CheckablePanel();
			this.pnlMcSelect = new System.Windows.Forms.Panel();
			this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.labelSelectedMc = new System.Windows.Forms.Label();
			this.pnlLearningResultNameSelect = new EvlaTix.KMV.Controls.CheckablePanel();
			this.pnl1 = new System.Windows.Forms.Panel();
			this.btnLearningResultNameSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.lblLearningResultNameSelect = new System.Windows.Forms.Label();
			this.pnlAggregateUnit = new EvlaTix.KMV.Controls.CheckablePanel();
			this.rbMonthly = new EvlaTix.KMLib.Controls.KmRadioButton();
			this.rbWeekly = new EvlaTix.KMLib.Controls.KmRadioButton();
			this.rbDaily = new EvlaTix.KMLib.Controls.KmRadioButton();
			this.rb15Min = new EvlaTix.KMLib.Controls.KmRadioButton();
			this.sortColumnCtrl = new EvlaTix.KMV.Controls.CheckableSortColumnCtrl();
			this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
			this.pnlMessageType = new EvlaTix.KMV.Controls.CheckablePanel();
			this.cboMessageType = new System.Windows.Forms.ComboBox();
			this.ctrlHobThreads = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlLeadAngle = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlWorkOuterDiameter = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlWorkTeethNum = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlToothWidth = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.ctrlSecondToothWidth = new EvlaTix.KMV.Controls.CheckableRangeCtrl();
			this.DataNameSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.mcIndicatorNameSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.McTypeCtrl = new EvlaTix.KMV.Controls.CheckableItemSelectCtrl();
			this.consumableNameSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.imageJudgeTypeSelectCtrl = new EvlaTix.KMV.Controls.CheckableCheckedListBox();
			this.imageJudgeConfigNameSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.chkStopMCodeSelect = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
			this.pnlCuttingRoughness.SuspendLayout();
			this.pnlCuttingRoughnessSelect.SuspendLayout();
			this.panel45.SuspendLayout();
			this.pnlToolId.SuspendLayout();
			this.pnlToolIdSearch.SuspendLayout();
			this.panel40.SuspendLayout();
			this.pnlMainProgram.SuspendLayout();
			this.pnlMainProgramSearch.SuspendLayout();
			this.panel42.SuspendLayout();
			this.pnlWorkPartsName.SuspendLayout();
			this.pnlWorkPartsNameSearch.SuspendLayout();
			this.panel38.SuspendLayout();
			this.pnlWorkId.SuspendLayout();
			this.pnlWorkIdSearch.SuspendLayout();
			this.panel22.SuspendLayout();
			this.pnlPauseFactor.SuspendLayout();
			this.pnlPauseFactorSearch.SuspendLayout();
			this.panel27.SuspendLayout();
			this.pnlPcName.SuspendLayout();
			this.pnlPcNameSearch.SuspendLayout();
			this.panel24.SuspendLayout();
			this.pnlAlarmContent.SuspendLayout();
			this.pnlAlarmContentSearch.SuspendLayout();
			this.panel20.SuspendLayout();
			this.pnlAlarmNo.SuspendLayout();
			this.pnlAlarmNoSearch.SuspendLayout();
			this.panel16.SuspendLayout();
			this.pnlHeatTreatment.SuspendLayout();
			this.pnlHeatTreatmentSelect.SuspendLayout();
			this.pnlHeatTreatmentLabel.SuspendLayout();
			this.pnlMaterial.SuspendLayout();
			this.pnlMaterialSelect.SuspendLayout();
			this.pnlMaterialLabel.SuspendLayout();
			this.pnlLubrication.SuspendLayout();
			this.pnlLubricationSelect.SuspendLayout();
			this.pnlLubricationLabel.SuspendLayout();
			this.pnlWeldingPowerSupply.SuspendLayout();
			this.pnlWeldingPowerSupplySearch.SuspendLayout();
			this.panel5.SuspendLayout();
			this.pnlWireName.SuspendLayout();
			this.pnlWireNameSearch.SuspendLayout();
			this.panel6.SuspendLayout();
			this.pnlWireDiameter.SuspendLayout();
			this.pnlWireDiameterSearch.SuspendLayout();
			this.panel7.SuspendLayout();
			this.pnlGas.SuspendLayout();
			this.pnlGasSearch.SuspendLayout();
			this.panel8.SuspendLayout();
			this.pnlProtrudingLength.SuspendLayout();
			this.pnlProtrudingLengthSearch.SuspendLayout();
			this.panel9.SuspendLayout();
			this.pnlTorchName.SuspendLayout();
			this.pnlTorchNameSearch.SuspendLayout();
			this.panel10.SuspendLayout();
			this.pnlLabel.SuspendLayout();
			this.pnlLabelSearch.SuspendLayout();
			this.panel13.SuspendLayout();
			this.pnlJointLabel.SuspendLayout();
			this.pnlJointLabelSearch.SuspendLayout();
			this.panel14.SuspendLayout();
			this.pnlWireType.SuspendLayout();
			this.pnlWireTypeSearch.SuspendLayout();
			this.panel19.SuspendLayout();
			this.aiAlarmResultPanel.SuspendLayout();
			this.isDriveRecorderSelectCtrl.SuspendLayout();
			this.photoTimingSelectCtrl.SuspendLayout();
			this.pnlMcSearch.SuspendLayout();
			this.pnlMcSelect.SuspendLayout();
			this.pnlLearningResultNameSelect.SuspendLayout();
			this.pnl1.SuspendLayout();
			this.pnlAggregateUnit.SuspendLayout();
			this.pnlMessageType.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlCuttingRoughness
			// 
			this.pnlCuttingRoughness.AutoSize = true;
			this.pnlCuttingRoughness.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlCuttingRoughness.Controls.Add(this.pnlCuttingRoughnessSelect);
			this.pnlCuttingRoughness.Controls.Add(this.panel45);
			this.pnlCuttingRoughness.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlCuttingRoughness.Location = new System.Drawing.Point(0, 2777);
			this.pnlCuttingRoughness.Name = "pnlCuttingRoughness";
			this.pnlCuttingRoughness.Size = new System.Drawing.Size(391, 52);
			this.pnlCuttingRoughness.TabIndex = 51;
			// 
			// pnlCuttingRoughnessSelect
			// 
			this.pnlCuttingRoughnessSelect.AutoSize = true;
			this.pnlCuttingRoughnessSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlCuttingRoughnessSelect.Controls.Add(this.cuttingRoughnessChecks);
			this.pnlCuttingRoughnessSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlCuttingRoughnessSelect.Location = new System.Drawing.Point(0, 32);
			this.pnlCuttingRoughnessSelect.Margin = new System.Windows.Forms.Padding(4);
			this.pnlCuttingRoughnessSelect.Name = "pnlCuttingRoughnessSelect";
			this.pnlCuttingRoughnessSelect.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.pnlCuttingRoughnessSelect.Size = new System.Drawing.Size(391, 20);
			this.pnlCuttingRoughnessSelect.TabIndex = 9;
			this.pnlCuttingRoughnessSelect.Visible = false;
			// 
			// cuttingRoughnessChecks
			// 
			this.cuttingRoughnessChecks.AutoSize = true;
			this.cuttingRoughnessChecks.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.cuttingRoughnessChecks.Dock = System.Windows.Forms.DockStyle.Top;
			this.cuttingRoughnessChecks.IsSingleSelect = false;
			this.cuttingRoughnessChecks.ItemDock = System.Windows.Forms.DockStyle.Top;
			this.cuttingRoughnessChecks.Location = new System.Drawing.Point(10, 0);
			this.cuttingRoughnessChecks.Margin = new System.Windows.Forms.Padding(4);
			this.cuttingRoughnessChecks.MinimumSize = new System.Drawing.Size(0, 20);
			this.cuttingRoughnessChecks.Name = "cuttingRoughnessChecks";
			this.cuttingRoughnessChecks.Size = new System.Drawing.Size(381, 20);
			this.cuttingRoughnessChecks.TabIndex = 6;
			// 
			// panel45
			// 
			this.panel45.Controls.Add(this.pnlCuttingRoughness2);
			this.panel45.Controls.Add(this.chkCuttingRoughness);
			this.panel45.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel45.Location = new System.Drawing.Point(0, 0);
			this.panel45.Margin = new System.Windows.Forms.Padding(4);
			this.panel45.Name = "panel45";
			this.panel45.Size = new System.Drawing.Size(391, 32);
			this.panel45.TabIndex = 8;
			// 
			// pnlCuttingRoughness2
			// 
			this.pnlCuttingRoughness2.AutoScrollControlIntoView = true;
			this.pnlCuttingRoughness2.BackColor = System.Drawing.Color.Transparent;
			this.pnlCuttingRoughness2.BorderColor = System.Drawing.Color.Black;
			this.pnlCuttingRoughness2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.pnlCuttingRoughness2.BorderWidth = 0;
			this.pnlCuttingRoughness2.Curvature = 0;
			this.pnlCuttingRoughness2.Cutting = 0;
			this.pnlCuttingRoughness2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlCuttingRoughness2.FillColor = System.Drawing.Color.Transparent;
			this.pnlCuttingRoughness2.FillColor2 = System.Drawing.Color.Transparent;
			this.pnlCuttingRoughness2.FillColor2Position = 0.5F;
			this.pnlCuttingRoughness2.FillColor3 = System.Drawing.Color.Empty;
			this.pnlCuttingRoughness2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.pnlCuttingRoughness2.Location = new System.Drawing.Point(108, 0);
			this.pnlCuttingRoughness2.Margin = new System.Windows.Forms.Padding(4);
			this.pnlCuttingRoughness2.MouseDownBackColor = System.Drawing.Color.Empty;
			this.pnlCuttingRoughness2.MouseOverBackColor = System.Drawing.Color.Empty;
			this.pnlCuttingRoughness2.MouseWheelEnabled = true;
			this.pnlCuttingRoughness2.Name = "pnlCuttingRoughness2";
			this.pnlCuttingRoughness2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.pnlCuttingRoughness2.SeparatorWidth = 1;
			this.pnlCuttingRoughness2.ShowHSeparator = true;
			this.pnlCuttingRoughness2.ShowVSeparator = false;
			this.pnlCuttingRoughness2.Size = new System.Drawing.Size(283, 32);
			this.pnlCuttingRoughness2.TabIndex = 5;
			this.pnlCuttingRoughness2.UseCurvatureLeftBottom = true;
			this.pnlCuttingRoughness2.UseCurvatureLeftTop = true;
			this.pnlCuttingRoughness2.UseCurvatureRightBottom = true;
			this.pnlCuttingRoughness2.UseCurvatureRightTop = true;
			this.pnlCuttingRoughness2.UseCuttingLeftBottom = true;
			this.pnlCuttingRoughness2.UseCuttingLeftTop = true;
			this.pnlCuttingRoughness2.UseCuttingRightBottom = true;
			this.pnlCuttingRoughness2.UseCuttingRightTop = true;
			// 
			// chkCuttingRoughness
			// 
			this.chkCuttingRoughness.AutoSize = true;
			this.chkCuttingRoughness.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkCuttingRoughness.BackgroundImage")));
			this.chkCuttingRoughness.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkCuttingRoughness.Dock = System.Windows.Forms.DockStyle.Left;
			this.chkCuttingRoughness.FillColor = System.Drawing.Color.Transparent;
			this.chkCuttingRoughness.FillColor2 = System.Drawing.Color.Transparent;
			this.chkCuttingRoughness.Location = new System.Drawing.Point(0, 0);
			this.chkCuttingRoughness.Margin = new System.Windows.Forms.Padding(4);
			this.chkCuttingRoughness.Name = "chkCuttingRoughness";
			this.chkCuttingRoughness.PressColorRate = 80;
			this.chkCuttingRoughness.Size = new System.Drawing.Size(108, 32);
			this.chkCuttingRoughness.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.chkCuttingRoughness.TabIndex = 0;
			this.chkCuttingRoughness.Text = "||荒・中仕・仕上||";
			this.chkCuttingRoughness.UseVisualStyleBackColor = true;
			this.chkCuttingRoughness.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
			// 
			// pnlToolId
			// 
			this.pnlToolId.AutoSize = true;
			this.pnlToolId.Controls.Add(this.pnlToolIdSearch);
			this.pnlToolId.Controls.Add(this.panel40);
			this.pnlToolId.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlToolId.Location = new System.Drawing.Point(0, 2685);
			this.pnlToolId.Name = "pnlToolId";
			this.pnlToolId.Size = new System.Drawing.Size(391, 92);
			this.pnlToolId.TabIndex = 50;
			// 
			// pnlToolIdSearch
			// 
			this.pnlToolIdSearch.Controls.Add(this.btnToolId);
			this.pnlToolIdSearch.Controls.Add(this.lblSelectedToolId);
			this.pnlToolIdSearch.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlToolIdSearch.Location = new System.Drawing.Point(0, 32);
			this.pnlToolIdSearch.Margin = new System.Windows.Forms.Padding(4);
			this.pnlToolIdSearch.Name = "pnlToolIdSearch";
			this.pnlToolIdSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.pnlToolIdSearch.Size = new System.Drawing.Size(391, 60);
			this.pnlToolIdSearch.TabIndex = 6;
			this.pnlToolIdSearch.Visible = false;
			// 
			// btnToolId
			// 
			this.btnToolId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToolId.BackgroundImage")));
			this.btnToolId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnToolId.BackgroundSize = 0;
			this.btnToolId.DisabledImage = null;
			this.btnToolId.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnToolId.EnabledImage = null;
			this.btnToolId.FillColor = System.Drawing.Color.Transparent;
			this.btnToolId.FillColor2 = System.Drawing.Color.Transparent;
			this.btnToolId.FlatAppearance.BorderSize = 0;
			this.btnToolId.Location = new System.Drawing.Point(231, 30);
			this.btnToolId.Margin = new System.Windows.Forms.Padding(4);
			this.btnToolId.Name = "btnToolId";
			this.btnToolId.Size = new System.Drawing.Size(160, 30);
			this.btnToolId.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.btnToolId.TabIndex = 2;
			this.btnToolId.Text = "||工具ID選択||";
			this.btnToolId.UseVisualStyleBackColor = true;
			this.btnToolId.Click += new System.EventHandler(this.btnToolID_Click);
			// 
			// lblSelectedToolId
			// 
			this.lblSelectedToolId.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblSelectedToolId.Location = new System.Drawing.Point(10, 0);
			this.lblSelectedToolId.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
			this.lblSelectedToolId.Name = "lblSelectedToolId";
			this.lblSelectedToolId.Size = new System.Drawing.Size(381, 30);
			this.lblSelectedToolId.TabIndex = 6;
			this.lblSelectedToolId.Text = "||検索工具ID||";
			this.lblSelectedToolId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lblSelectedToolId.DoubleClick += new System.EventHandler(this.lblSelectedToolId_DoubleClick);
			// 
			// panel40
			// 
			this.panel40.Controls.Add(this.panelEx24);
			this.panel40.Controls.Add(this.chkToolId);
			this.panel40.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel40.Location = new System.Drawing.Point(0, 0);
			this.panel40.Margin = new System.Windows.Forms.Padding(4);
			this.panel40.Name = "panel40";
			this.panel40.Size = new System.Drawing.Size(391, 32);
			this.panel40.TabIndex = 5;
			// 
			// panelEx24
			// 
			this.panelEx24.AutoScrollControlIntoView = true;
			this.panelEx24.BackColor = System.Drawing.Color.Transparent;
			this.panelEx24.BorderColor = System.Drawing.Color.Black;
			this.panelEx24.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx24.BorderWidth = 0;
			this.panelEx24.Curvature = 0;
			this.panelEx24.Cutting = 0;
			this.panelEx24.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panelEx24.FillColor = System.Drawing.Color.Transparent;
			this.panelEx24.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx24.FillColor2Position = 0.5F;
			this.panelEx24.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx24.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx24.Location = new System.Drawing.Point(71, 0);
			this.panelEx24.Margin = new System.Windows.Forms.Padding(4);
			this.panelEx24.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx24.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx24.MouseWheelEnabled = true;
			this.panelEx24.Name = "panelEx24";
			this.panelEx24.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx24.SeparatorWidth = 1;
			this.panelEx24.ShowHSeparator = true;
			this.panelEx24.ShowVSeparator = false;
			this.panelEx24.Size = new System.Drawing.Size(320, 32);
			this.panelEx24.TabIndex = 5;
			this.panelEx24.UseCurvatureLeftBottom = true;
			this.panelEx24.UseCurvatureLeftTop = true;
			this.panelEx24.UseCurvatureRightBottom = true;
			this.panelEx24.UseCurvatureRightTop = true;
			this.panelEx24.UseCuttingLeftBottom = true;
			this.panelEx24.UseCuttingLeftTop = true;
			this.panelEx24.UseCuttingRightBottom = true;
			this.panelEx24.UseCuttingRightTop = true;
			// 
			// chkToolId
			// 
			this.chkToolId.AutoSize = true;
			this.chkToolId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkToolId.BackgroundImage")));
			this.chkToolId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkToolId.Dock = System.Windows.Forms.DockStyle.Left;
			this.chkToolId.FillColor = System.Drawing.Color.Transparent;
			this.chkToolId.FillColor2 = System.Drawing.Color.Transparent;
			this.chkToolId.Location = new System.Drawing.Point(0, 0);
			this.chkToolId.Margin = new System.Windows.Forms.Padding(4);
			this.chkToolId.Name = "chkToolId";
			this.chkToolId.PressColorRate = 80;
			this.chkToolId.Size = new System.Drawing.Size(71, 32);
			this.chkToolId.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.chkToolId.TabIndex = 0;
			this.chkToolId.Text = "||工具ID||";
			this.chkToolId.UseVisualStyleBackColor = true;
			this.chkToolId.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
			// 
			// pnlMainProgram
			// 
			this.pnlMainProgram.AutoSize = true;
			this.pnlMainProgram.Controls.Add(this.pnlMainProgramSearch);
			this.pnlMainProgram.Controls.Add(this.panel42);
			this.pnlMainProgram.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMainProgram.Location = new System.Drawing.Point(0, 2593);
			this.pnlMainProgram.Name = "pnlMainProgram";
			this.pnlMainProgram.Size = new System.Drawing.Size(391, 92);
			this.pnlMainProgram.TabIndex = 48;
			// 
			// pnlMainProgramSearch
			// 
			this.pnlMainProgramSearch.Controls.Add(this.btnMainProgram);
			this.pnlMainProgramSearch.Controls.Add(this.lblSelectedMainProgram);
			this.pnlMainProgramSearch.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMainProgramSearch.Location = new System.Drawing.Point(0, 32);
			this.pnlMainProgramSearch.Margin = new System.Windows.Forms.Padding(4);
			this.pnlMainProgramSearch.Name = "pnlMainProgramSearch";
			this.pnlMainProgramSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.pnlMainProgramSearch.Size = new System.Drawing.Size(391, 60);
			this.pnlMainProgramSearch.TabIndex = 6;
			this.pnlMainProgramSearch.Visible = false;
			// 
			// btnMainProgram
			// 
			this.btnMainProgram.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMainProgram.BackgroundImage")));
			this.btnMainProgram.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMainProgram.BackgroundSize = 0;
			this.btnMainProgram.DisabledImage = null;
			this.btnMainProgram.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnMainProgram.EnabledImage = null;
			this.btnMainProgram.FillColor = System.Drawing.Color.Transparent;
			this.btnMainProgram.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMainProgram.FlatAppearance.BorderSize = 0;
			this.btnMainProgram.Location = new System.Drawing.Point(231, 30);
			this.btnMainProgram.Margin = new System.Windows.Forms.Padding(4);
			this.btnMainProgram.Name = "btnMainProgram";
			this.btnMainProgram.Size = new System.Drawing.Size(160, 30);
			this.btnMainProgram.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.btnMainProgram.TabIndex = 2;
			this.btnMainProgram.Text = "||プログラム選択||";
			this.btnMainProgram.UseVisualStyleBackColor = true;
			this.btnMainProgram.Click += new System.EventHandler(this.btnMainProgram_Click);
			// 
			// lblSelectedMainProgram
			// 
			this.lblSelectedMainProgram.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblSelectedMainProgram.Location = new System.Drawing.Point(10, 0);
			this.lblSelectedMainProgram.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
			this.lblSelectedMainProgram.Name = "lblSelectedMainProgram";
			this.lblSelectedMainProgram.Size = new System.Drawing.Size(381, 30);
			this.lblSelectedMainProgram.TabIndex = 6;
			this.lblSelectedMainProgram.Text = "||検索メインプログラム||";
			this.lblSelectedMainProgram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lblSelectedMainProgram.DoubleClick += new System.EventHandler(this.lblSelectedMainProgram_DoubleClick);
			// 
			// panel42
			// 
			this.panel42.Controls.Add(this.panelEx22);
			this.panel42.Controls.Add(this.chkMainProgram);
			this.panel42.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel42.Location = new System.Drawing.Point(0, 0);
			this.panel42.Margin = new System.Windows.Forms.Padding(4);
			this.panel42.Name = "panel42";
			this.panel42.Size = new System.Drawing.Size(391, 32);
			this.panel42.TabIndex = 5;
			// 
			// panelEx22
			// 
			this.panelEx22.AutoScrollControlIntoView = true;
			this.panelEx22.BackColor = System.Drawing.Color.Transparent;
			this.panelEx22.BorderColor = System.Drawing.Color.Black;
			this.panelEx22.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx22.BorderWidth = 0;
			this.panelEx22.Curvature = 0;
			this.panelEx22.Cutting = 0;
			this.panelEx22.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panelEx22.FillColor = System.Drawing.Color.Transparent;
			this.panelEx22.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx22.FillColor2Position = 0.5F;
			this.panelEx22.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx22.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx22.Location = new System.Drawing.Point(107, 0);
			this.panelEx22.Margin = new System.Windows.Forms.Padding(4);
			this.panelEx22.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx22.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx22.MouseWheelEnabled = true;
			this.panelEx22.Name = "panelEx22";
			this.panelEx22.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx22.SeparatorWidth = 1;
			this.panelEx22.ShowHSeparator = true;
			this.panelEx22.ShowVSeparator = false;
			this.panelEx22.Size = new System.Drawing.Size(284, 32);
			this.panelEx22.TabIndex = 5;
			this.panelEx22.UseCurvatureLeftBottom = true;
			this.panelEx22.UseCurvatureLeftTop = true;
			this.panelEx22.UseCurvatureRightBottom = true;
			this.panelEx22.UseCurvatureRightTop = true;
			this.panelEx22.UseCuttingLeftBottom = true;
			this.panelEx22.UseCuttingLeftTop = true;
			this.panelEx22.UseCuttingRightBottom = true;
			this.panelEx22.UseCuttingRightTop = true;
			// 
			// chkMainProgram
			// 
			this.chkMainProgram.AutoSize = true;
			this.chkMainProgram.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkMainProgram.BackgroundImage")));
			this.chkMainProgram.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkMainProgram.Dock = System.Windows.Forms.DockStyle.Left;
			this.chkMainProgram.FillColor = System.Drawing.Color.Transparent;
			this.chkMainProgram.FillColor2 = System.Drawing.Color.Transparent;
			this.chkMainProgram.Location = new System.Drawing.Point(0, 0);
			this.chkMainProgram.Margin = new System.Windows.Forms.Padding(4);
			this.chkMainProgram.Name = "chkMainProgram";
			this.chkMainProgram.PressColorRate = 80;
			this.chkMainProgram.Size = new System.Drawing.Size(107, 32);
			this.chkMainProgram.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.chkMainProgram.TabIndex = 0;
			this.chkMainProgram.Text = "||メインプログラム||";
			this.chkMainProgram.UseVisualStyleBackColor = true;
			this.chkMainProgram.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
			// 
			// pnlWorkPartsName
			// 
			this.pnlWorkPartsName.AutoSize = true;
			this.pnlWorkPartsName.Controls.Add(this.pnlWorkPartsNameSearch);
			this.pnlWorkPartsName.Controls.Add(this.panel38);
			this.pnlWorkPartsName.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlWorkPartsName.Location = new System.Drawing.Point(0, 2377);
			this.pnlWorkPartsName.Name = "pnlWorkPartsName";
			this.pnlWorkPartsName.Size = new System.Drawing.Size(391, 92);
			this.pnlWorkPartsName.TabIndex = 46;
			// 
			// pnlWorkPartsNameSearch
			// 
			this.pnlWorkPartsNameSearch.Controls.Add(this.btnWorkPartsName);
			this.pnlWorkPartsNameSearch.Controls.Add(this.lblSelectedWorkPartsName);
			this.pnlWorkPartsNameSearch.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlWorkPartsNameSearch.Location = new System.Drawing.Point(0, 32);
			this.pnlWorkPartsNameSearch.Margin = new System.Windows.Forms.Padding(4);
			this.pnlWorkPartsNameSearch.Name = "pnlWorkPartsNameSearch";
			this.pnlWorkPartsNameSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.pnlWorkPartsNameSearch.Size = new System.Drawing.Size(391, 60);
			this.pnlWorkPartsNameSearch.TabIndex = 6;
			this.pnlWorkPartsNameSearch.Visible = false;
			// 
			// btnWorkPartsName
			// 
			this.btnWorkPartsName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkPartsName.BackgroundImage")));
			this.btnWorkPartsName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnWorkPartsName.BackgroundSize = 0;
			this.btnWorkPartsName.DisabledImage = null;
			this.btnWorkPartsName.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnWorkPartsName.EnabledImage = null;
			this.btnWorkPartsName.FillColor = System.Drawing.Color.Transparent;
			this.btnWorkPartsName.FillColor2 = System.Drawing.Color.Transparent;
			this.btnWorkPartsName.FlatAppearance.BorderSize = 0;
			this.btnWorkPartsName.Location = new System.Drawing.Point(231, 30);
			this.btnWorkPartsName.Margin = new System.Windows.Forms.Padding(4);
			this.btnWorkPartsName.Name = "btnWorkPartsName";
			this.btnWorkPartsName.Size = new System.Drawing.Size(160, 30);
			this.btnWorkPartsName.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.btnWorkPartsName.TabIndex = 2;
			this.btnWorkPartsName.Text = "||ワーク品名選択||";
			this.btnWorkPartsName.UseVisualStyleBackColor = true;
			this.btnWorkPartsName.Click += new System.EventHandler(this.btnWorkPartsName_Click);
			// 
			// lblSelectedWorkPartsName
			// 
			this.lblSelectedWorkPartsName.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblSelectedWorkPartsName.Location = new System.Drawing.Point(10, 0);
			this.lblSelectedWorkPartsName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
			this.lblSelectedWorkPartsName.Name = "lblSelectedWorkPartsName";
			this.lblSelectedWorkPartsName.Size = new System.Drawing.Size(381, 30);
			this.lblSelectedWorkPartsName.TabIndex = 6;
			this.lblSelectedWorkPartsName.Text = "||検索ワーク品名||";
			this.lblSelectedWorkPartsName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lblSelectedWorkPartsName.DoubleClick += new System.EventHandler(this.lblSelectedWorkPartsName_DoubleClick);
			// 
			// panel38
			// 
			this.panel38.Controls.Add(this.panelEx18);
			this.panel38.Controls.Add(this.chkWorkPartsName);
			this.panel38.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel38.Location = new System.Drawing.Point(0, 0);
			this.panel38.Margin = new System.Windows.Forms.Padding(4);
			this.panel38.Name = "panel38";
			this.panel38.Size = new System.Drawing.Size(391, 32);
			this.panel38.TabIndex = 5;
			// 
			// panelEx18
			// 
			this.panelEx18.AutoScrollControlIntoView = true;
			this.panelEx18.BackColor = System.Drawing.Color.Transparent;
			this.panelEx18.BorderColor = System.Drawing.Color.Black;
			this.panelEx18.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx18.BorderWidth = 0;
			this.panelEx18.Curvature = 0;
			this.panelEx18.Cutting = 0;
			this.panelEx18.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panelEx18.FillColor = System.Drawing.Color.Transparent;
			this.panelEx18.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx18.FillColor2Position = 0.5F;
			this.panelEx18.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx18.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx18.Location = new System.Drawing.Point(87, 0);
			this.panelEx18.Margin = new System.Windows.Forms.Padding(4);
			this.panelEx18.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx18.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx18.MouseWheelEnabled = true;
			this.panelEx18.Name = "panelEx18";
			this.panelEx18.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx18.SeparatorWidth = 1;
			this.panelEx18.ShowHSeparator = true;
			this.panelEx18.ShowVSeparator = false;
			this.panelEx18.Size = new System.Drawing.Size(304, 32);
			this.panelEx18.TabIndex = 5;
			this.panelEx18.UseCurvatureLeftBottom = true;
			this.panelEx18.UseCurvatureLeftTop = true;
			this.panelEx18.UseCurvatureRightBottom = true;
			this.panelEx18.UseCurvatureRightTop = true;
			this.panelEx18.UseCuttingLeftBottom = true;
			this.panelEx18.UseCuttingLeftTop = true;
			this.panelEx18.UseCuttingRightBottom = true;
			this.panelEx18.UseCuttingRightTop = true;
			// 
			// chkWorkPartsName
			// 
			this.chkWorkPartsName.AutoSize = true;
			this.chkWorkPartsName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWorkPartsName.BackgroundImage")));
			this.chkWorkPartsName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkWorkPartsName.Dock = System.Windows.Forms.DockStyle.Left;
			this.chkWorkPartsName.FillColor = System.Drawing.Color.Transparent;
			this.chkWorkPartsName.FillColor2 = System.Drawing.Color.Transparent;
			this.chkWorkPartsName.Location = new System.Drawing.Point(0, 0);
			this.chkWorkPartsName.Margin = new System.Windows.Forms.Padding(4);
			this.chkWorkPartsName.Name = "chkWorkPartsName";
			this.chkWorkPartsName.PressColorRate = 80;
			this.chkWorkPartsName.Size = new System.Drawing.Size(87, 32);
			this.chkWorkPartsName.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.chkWorkPartsName.TabIndex = 0;
			this.chkWorkPartsName.Text = "||ワーク品名||";
			this.chkWorkPartsName.UseVisualStyleBackColor = true;
			this.chkWorkPartsName.CheckedChanged += new System.EventHandler(this.basicCtl_Change);
			// 
			// pnlWorkId
			// 
			this.pnlWorkId.AutoSize = true;
			this.pnlWorkId.Controls.Add(this.pnlWorkIdSearch);
			this.pnlWorkId.Controls.Add(this.panel22);
			this.pnlWorkId.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlWorkId.Location = new System.Drawing.Point(0, 2193);
			this.pnlWorkId.Name = "pnlWorkId";
			this.pnlWorkId.Size = new System.Drawing.Size(391, 92);
			this.pnlWorkId.TabIndex = 44;
			// 
			// pnlWorkIdSearch
			// 
			this.pnlWorkIdSearch.Controls.Add(this.btnWorkId);
			this.pnlWorkIdSearch.Controls.Add(this.lblSelectedWorkId);
			this.pnlWorkIdSearch.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlWorkIdSearch.Location = new System.Drawing.Point(0, 32);
			this.pnlWorkIdSearch.Margin = new System.Windows.Forms.Padding(4);
			this.pnlWorkIdSearch.Name = "pnlWorkIdSearch";
			this.pnlWorkIdSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.pnlWorkIdSearch.Size = new System.Drawing.Size(391, 60);
			this.pnlWorkIdSearch.TabIndex = 6;
			this.pnlWorkIdSearch.Visible = false;
			// 
			// btnWorkId
			// 
			this.btnWorkId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkId.BackgroundImage")));
			this.btnWorkId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnWorkId.BackgroundSize = 0;
			this.btnWorkId.DisabledImage = null;
			this.btnWorkId.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnWorkId.EnabledImage = null;
			this.btnWorkId.FillColor = System.Drawing.Color.Transparent;
			this.btnWorkId.FillColor2 = System.Drawing.Color.Transparent;
			this.btnWorkId.FlatAppearance.BorderSize = 0;
			this.btnWorkId.Location = new System.Drawing.Point(231, 30);
			this.btnWorkId.Margin = new System.Windows.Forms.Padding(4);
			this.btnWorkId.Name = "btnWorkId";
			this.btnWorkId.Size = new System.Drawing.Size(160, 30);
			this.btnWorkId.Style = Ralvero.Common.UI.ButtonStyle.Flat;
			this.btnWorkId.TabIndex = 2;
			this.btnWorkId.Text = "||ワークID選択||";
			this.btnWorkId.UseVisualStyleBackColor = true;
			this.btnWorkId.Click += new System.EventHandler(this.btnWorkID_Click);
			// 
			// lblSelectedWorkId
			// 
			this.lblSelectedWorkId.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblSelectedWorkId.Location = new System.Drawing.Point(10, 0);
			this.lblSelectedWorkId.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
			this.lblSelectedWorkId.Name = "lblSelectedWorkId";
			this.lblSelectedWorkId.Size = new System.Drawing.Size(381, 30);
			this.lblSelectedWorkId.TabIndex = 6;
			this.lblSelectedWorkId.Text = "||検索ワークId||";
			this.lblSelectedWorkId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lblSelectedWorkId.DoubleClick += new System.EventHandler(this.lblSelectedWorkId_DoubleClick);
			// 
			// panel22
			// 
			this.panel22.Controls.Add(this.panelEx11);
			this.panel22.Controls.Add(this.chkWorkId);
			this.panel22.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel22.Location = new System.Drawing.Point(0, 0);
			this.panel22.Margin = new System.Windows.Forms.Padding(4);
			this.panel22.Name = "panel22";
			this.panel22.Size = new System.Drawing.Size(391, 32);
			this.panel22.TabIndex = 5;
			// 
			// panelEx11
			// 
			this.panelEx11.AutoScrollControlIntoView = true;
			this.panelEx11.BackColor = System.Drawing.Color.Transparent;
			this.panelEx11.BorderColor = System.Drawing.Color.Black;
			this.panelEx11.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx11.BorderWidth = 0;
			this.panelEx11.Curvature = 0;
			this.panelEx11.Cutting = 0;
			this.panelEx11.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panelEx11.FillColor = System.Drawing.Color.Transparent;
			this.panelEx11.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx11.FillColor2Position = 0.5F;
			this.panelEx11.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx11.Location = new System.Drawing.Point(74, 0);
			this.panelEx11.Margin = new System.Windows.Forms.Padding(4);
			this.panelEx11.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx11.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx11.MouseWheelEnabled = true;
			this.panelEx11.Name = "panelEx11";
			this.panelEx11.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx11.SeparatorWidth = 1;
			this.panelEx11.ShowHSeparator = true;
			this.panelEx11.ShowVSeparator = false;
			this.panelEx11.Size = new System.Drawing.Size(317, 32);
			this.panelEx11.TabIndex = 5;
			this.panelEx11.UseCurvatureLeftBottom = true;
			this.panelEx11.UseCurvatureLeftTop = true;
			this.panelEx11.UseCurvatureRightBottom = true;
			this.panelEx11.UseCurvatureRightTop = true;
			this.panelEx11.UseCuttingLeftBottom = true;
			this.panelEx11.UseCuttingLeftTop = true;
			this.panelEx11.UseCuttingRightBottom = true;
			this.panelEx11.UseCuttingRightTop = true;
			// 
			// chkWorkId
			// 
			this.chkWorkId.AutoSize = true;
			this.chkWorkId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWorkId.BackgroundImage")));
			this.chkWorkId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkWorkId.Dock = System.Windows.Forms.DockStyle.Left;
			this.chkWorkId.FillColor = System.Drawing.Color.Transparent;
			InitializeComponentPart2();
			InitializeComponentPart3();
			InitializeComponentPart4();
			InitializeComponentPart5();
			InitializeComponentPart6();
		}

		#endregion
	}
}
#pragma warning restore CS0162,CS0219
