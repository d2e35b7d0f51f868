/*
 * Holds the fields of a WinForms editor control, derived from ConfigCtlBase, that edits
 * history-data search conditions for 24 condition types through the
 * IHistoryDataSearchConditionEditor interface. Almost every field is a child control with no
 * initializer, so each stays null until it is assigned. Many filters repeat one declaration
 * pattern: an outer panel, an inner search or select panel, a label for the current choice, a
 * button, a plain Panel, a PanelEx and a KmCheckBox. Other filters use the Checkable* composite
 * controls, which combine a check box with a range, a list or a string picker in one field. The
 * image-judge interface members are implemented explicitly, so callers reach them through an
 * interface-typed view of the control.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System.ComponentModel;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryDataSearchConditionEditor :
        ConfigCtlBase,
        IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>,
        IHistoryDataSearchConditionEditor<AggregateSearchCondition>,
        IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>,
        IHistoryDataSearchConditionEditor<HobSearchCondition>,
        IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>,
        IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>,
        IHistoryDataSearchConditionEditor<PhotoSearchCondition>,
        IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>,
        IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>,
        IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>,
        IHistoryDataSearchConditionEditor<ToolingListSearchCondition>,
        IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
    {
        // Private bool with no initializer, so it is false from construction until code sets it;
        // nothing declared here assigns it.
        private bool _initFlag;

        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private IContainer components;

        // A single ComboBox, while most other pickers here are buttons paired with labels; the
        // items it offers and what it feeds are not set by any declaration here.
        private System.Windows.Forms.ComboBox cboMessageType;
        // First of the button-and-label filters: the inner panel holds a Label that shows the
        // current selection and a KmButton next to it, as the field names pair them.
        private System.Windows.Forms.Panel pnlMcSelect;
        private System.Windows.Forms.Label labelSelectedMc;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
        // Lubrication, material and heat treatment share one pattern: a label panel with a PanelEx
        // spacer and a KmCheckBox, plus a select panel; lubrication and heat treatment then use
        // the KmCheckedListBox fields further down.
        private System.Windows.Forms.Panel pnlLubrication;
        private System.Windows.Forms.Panel pnlLubricationLabel;
        private Ralvero.Common.UI.PanelEx pnlPaddingLubrication2;
        private EvlaTix.KMLib.Controls.KmCheckBox checkLubricationSelect;
        private System.Windows.Forms.Panel pnlLubricationSelect;
        private System.Windows.Forms.Panel pnlMaterial;
        private System.Windows.Forms.Panel pnlMaterialLabel;
        private Ralvero.Common.UI.PanelEx pnlMaterialPadding2;
        private EvlaTix.KMLib.Controls.KmCheckBox checkMaterialSelect;
        private System.Windows.Forms.Panel pnlMaterialSelect;
        private System.Windows.Forms.Label labelSelectedMaterial;
        private EvlaTix.KMLib.Controls.KmButton btnSelectMaterial;
        private System.Windows.Forms.Panel pnlHeatTreatment;
        private System.Windows.Forms.Panel pnlHeatTreatmentLabel;
        private PanelEx pnlHeatTreatmentPadding1;
        private KmCheckBox checkHeatTreatmentSelect;
        private System.Windows.Forms.Panel pnlHeatTreatmentSelect;
        // From here the button-and-label filters use generic names such as panel16 and panelEx6
        // for their spacers; those names carry no meaning, so use the chk, btn and lbl names in
        // each block to tell the filters apart.
        private System.Windows.Forms.Panel pnlAlarmNo;
        private System.Windows.Forms.Panel pnlAlarmNoSearch;
        private System.Windows.Forms.Label lblSelectedAlarmNo;
        private EvlaTix.KMLib.Controls.KmButton btnAlarmNo;
        private System.Windows.Forms.Panel panel16;
        private PanelEx panelEx6;
        private EvlaTix.KMLib.Controls.KmCheckBox chkAlarmNo;
        private System.Windows.Forms.Panel pnlAlarmContent;
        private System.Windows.Forms.Panel pnlAlarmContentSearch;
        private System.Windows.Forms.Label lblSelectedAlarmContent;
        private EvlaTix.KMLib.Controls.KmButton btnAlarmContent;
        private System.Windows.Forms.Panel panel20;
        private PanelEx panelEx9;
        private EvlaTix.KMLib.Controls.KmCheckBox chkAlarmContent;
        private System.Windows.Forms.Panel pnlPcName;
        private System.Windows.Forms.Panel pnlPcNameSearch;
        private System.Windows.Forms.Label lblSelectedPcName;
        private EvlaTix.KMLib.Controls.KmButton btnPcName;
        private System.Windows.Forms.Panel panel24;
        private PanelEx panelEx13;
        private EvlaTix.KMLib.Controls.KmCheckBox chkPcName;
        // Pause factor declares its panel and check box here, but its search panel, label and
        // button come later, after the cutting roughness block; the declaration order does not
        // match how the controls are grouped.
        private System.Windows.Forms.Panel pnlPauseFactor;
        private System.Windows.Forms.Panel panel27;
        private PanelEx panelEx14;
        private EvlaTix.KMLib.Controls.KmCheckBox chkPauseFactor;
        // Together with rb15Min further down, four KmRadioButton fields name time granularities;
        // if KmRadioButton behaves like a WinForms RadioButton, they exclude each other only when
        // they share one parent container.
        private KmRadioButton rbMonthly;
        private KmRadioButton rbWeekly;
        private KmRadioButton rbDaily;
        private System.Windows.Forms.Panel pnlWorkId;
        private System.Windows.Forms.Panel pnlWorkIdSearch;
        private System.Windows.Forms.Label lblSelectedWorkId;
        private EvlaTix.KMLib.Controls.KmButton btnWorkId;
        private System.Windows.Forms.Panel panel22;
        private PanelEx panelEx11;
        private EvlaTix.KMLib.Controls.KmCheckBox chkWorkId;
        private System.Windows.Forms.Panel pnlMainProgram;
        private System.Windows.Forms.Panel pnlMainProgramSearch;
        private System.Windows.Forms.Label lblSelectedMainProgram;
        private EvlaTix.KMLib.Controls.KmButton btnMainProgram;
        private System.Windows.Forms.Panel panel42;
        private PanelEx panelEx22;
        private EvlaTix.KMLib.Controls.KmCheckBox chkMainProgram;
        private System.Windows.Forms.Panel pnlWorkPartsName;
        private System.Windows.Forms.Panel pnlWorkPartsNameSearch;
        private System.Windows.Forms.Label lblSelectedWorkPartsName;
        private KmButton btnWorkPartsName;
        private System.Windows.Forms.Panel panel38;
        private PanelEx panelEx18;
        private KmCheckBox chkWorkPartsName;
        private System.Windows.Forms.Panel pnlToolId;
        private System.Windows.Forms.Panel pnlToolIdSearch;
        private System.Windows.Forms.Label lblSelectedToolId;
        private KmButton btnToolId;
        private System.Windows.Forms.Panel panel40;
        private PanelEx panelEx24;
        private KmCheckBox chkToolId;
        // Cutting roughness has no label or button; its select panel is meant to hold
        // cuttingRoughnessChecks, a checked list, in place of a picker dialog.
        private System.Windows.Forms.Panel pnlCuttingRoughness;
        private System.Windows.Forms.Panel pnlCuttingRoughnessSelect;
        private System.Windows.Forms.Panel panel45;
        private PanelEx pnlCuttingRoughness2;
        private KmCheckBox chkCuttingRoughness;
        private System.Windows.Forms.Panel pnlPauseFactorSearch;
        private System.Windows.Forms.Label lblSelectedPauseFactor;
        private KmButton btnPauseFactor;
        // The welding filters (power supply, wire name and diameter, gas, protruding length, torch
        // name, label, joint label, wire type) use either a button-and-label picker or a checked
        // list; the diameter, gas, length and type blocks have no button.
        private System.Windows.Forms.Panel pnlWeldingPowerSupply;
        private System.Windows.Forms.Panel pnlWeldingPowerSupplySearch;
        private KmButton btnWeldingPowerSupply;
        private System.Windows.Forms.Label lblSelectedWeldingPowerSupply;
        private System.Windows.Forms.Panel panel5;
        private PanelEx pnlWeldingPowerSupply2;
        private KmCheckBox chkWeldingPowerSupply;
        private System.Windows.Forms.Panel pnlWireName;
        private System.Windows.Forms.Panel pnlWireNameSearch;
        private KmButton btnWireName;
        private System.Windows.Forms.Label lblSelectedWireName;
        private System.Windows.Forms.Panel panel6;
        private PanelEx pnlWireName2;
        private KmCheckBox chkWireName;
        private System.Windows.Forms.Panel pnlWireDiameter;
        private System.Windows.Forms.Panel pnlWireDiameterSearch;
        private System.Windows.Forms.Panel panel7;
        private PanelEx pnlWireDiameter2;
        private KmCheckBox chkWireDiameter;
        private System.Windows.Forms.Panel pnlGas;
        private System.Windows.Forms.Panel pnlGasSearch;
        private System.Windows.Forms.Panel panel8;
        private PanelEx pnlGas2;
        private KmCheckBox chkGas;
        private System.Windows.Forms.Panel pnlProtrudingLength;
        private System.Windows.Forms.Panel pnlProtrudingLengthSearch;
        private System.Windows.Forms.Panel panel9;
        private PanelEx pnlProtrudingLength2;
        private KmCheckBox chkProtrudingLength;
        private System.Windows.Forms.Panel pnlTorchName;
        private System.Windows.Forms.Panel pnlTorchNameSearch;
        private KmButton btnTorchName;
        private System.Windows.Forms.Label lblSelectedTorchName;
        private System.Windows.Forms.Panel panel10;
        private PanelEx pnlTorchName2;
        private KmCheckBox chkTorchName;
        private System.Windows.Forms.Panel pnlLabel;
        private System.Windows.Forms.Panel pnlLabelSearch;
        private KmButton btnLabel;
        private System.Windows.Forms.Label lblSelectedLabel;
        private System.Windows.Forms.Panel panel13;
        private PanelEx pnlLabel2;
        private KmCheckBox chkLabel;
        private System.Windows.Forms.Panel pnlJointLabel;
        private System.Windows.Forms.Panel pnlJointLabelSearch;
        private KmButton btnJointLabel;
        private System.Windows.Forms.Label lblSelectedJointLabel;
        private System.Windows.Forms.Panel panel14;
        private PanelEx pnlJointLabel2;
        private KmCheckBox chkJointLabel;
        // KmCheckedListBox fields for the fixed-choice filters; with a checked list several values
        // can be ticked at once, so the filter can match more than one value rather than exactly
        // one.
        private EvlaTix.KMLib.Controls.KmCheckedListBox cuttingRoughnessChecks;
        private EvlaTix.KMLib.Controls.KmCheckedListBox heatTreatmentChecks;
        private EvlaTix.KMLib.Controls.KmCheckedListBox lubricationChecks;
        private EvlaTix.KMLib.Controls.KmCheckedListBox wireDiameteres;
        private EvlaTix.KMLib.Controls.KmCheckedListBox gases;
        private EvlaTix.KMLib.Controls.KmCheckedListBox protrudingLengths;
        private System.Windows.Forms.Panel pnlWireType;
        private System.Windows.Forms.Panel pnlWireTypeSearch;
        private EvlaTix.KMLib.Controls.KmCheckedListBox wireTypes;
        private System.Windows.Forms.Panel panel19;
        private PanelEx pnlWireType2;
        private KmCheckBox chkWireType;
        // CheckableRangeCtrl fields pair an enable check with a numeric range; this group covers
        // spindle and feed values, and more instances follow for diameter, welding and hob
        // dimensions.
        private CheckableRangeCtrl sCtrlModalS;
        private CheckableCheckedListBox ctrlG9495;
        private CheckableCheckedListBox ctrlG9697;
        private CheckableRangeCtrl sCtrlSMPerMin;
        private CheckableRangeCtrl sCtrlSRpm;
        private CheckableRangeCtrl sCtrlFMmRev;
        private CheckableRangeCtrl sCtrlFMmMin;
        private CheckableRangeCtrl sCtrlModalF;
        // Sort-column and date-range filters are also check-enabled composites, so each can be
        // turned off as a whole rather than left empty.
        private CheckableSortColumnCtrl sortColumnCtrl;
        private CheckableDateRangeCtrl dateRangeCtrl;
        // CheckablePanel wraps plain controls in a panel with its own check, so pnlMessageType and
        // pnlAggregateUnit can be switched on and off like the other composite filters.
        private CheckablePanel pnlMessageType;
        private CheckablePanel pnlAggregateUnit;
        private CheckableRangeCtrl DiaRangeCtrl;
        private CheckableRangeCtrl wireFeedRateRangeCtrl;
        private CheckableRangeCtrl weldCurrentRangeCtrl;
        private CheckableStringsSelectCtrl toolSelectCtrl;
        private CheckablePanel pnlMcSearch;
        private CheckableStringsSelectCtrl toolNoSelectCtrl;
        private CheckableStringsSelectCtrl toolTypeSelectCtrl;
        private CheckableStringsSelectCtrl workPartsNoSelectCtrl;
        private CheckableStringsSelectCtrl processNameSelectCtrl;
        private CheckableStringsSelectCtrl productionPlanIdSelectCtrl;
        // Three instances of the same ProcessForProcessStopSearchCtrl type, named for the next
        // process, the process before and the one two before; one control type handles all three
        // slots.
        private ProcessForProcessStopSearchCtrl nextProcessCtrl;
        private ProcessForProcessStopSearchCtrl twoPrevProcessCtrl;
        private ProcessForProcessStopSearchCtrl prevProcessCtrl;
        // Five CheckableItemSelectCtrl fields cover tool maker, head type, material and minor and
        // major type; McTypeCtrl further down uses the same type.
        private EvlaTix.KMV.Controls.CheckableItemSelectCtrl selectToolMakerCtrl;
        private EvlaTix.KMV.Controls.CheckableItemSelectCtrl selectHeadTypeCtrl;
        private EvlaTix.KMV.Controls.CheckableItemSelectCtrl selectToolMaterialCtrl;
        private EvlaTix.KMV.Controls.CheckableItemSelectCtrl selectToolMinorTypeCtrl;
        private EvlaTix.KMV.Controls.CheckableItemSelectCtrl selectToolMajorTypeCtrl;
        private KmRadioButton rb15Min;
        private CheckableCheckedListBox EqTypeCtrl;
        private CheckableCheckedListBox usedToolSelectCtrl;
        // aiAlarmResultPanel is a CheckablePanel and aiAlarmResultBool a BoolBox, so the AI alarm
        // result filter combines an enable check with a yes-or-no value.
        private CheckablePanel aiAlarmResultPanel;
        private BoolBox aiAlarmResultBool;
        private CheckableStringsSelectCtrl ctrlToolArborNoSelect;
        private CheckableStringsSelectCtrl ctrlToolHolderNoSelect;
        private CheckableStringsSelectCtrl ctrlToolModelNoSelect;
        private CheckableRangeCtrl robotBaseBRangeCtrl;
        private CheckableRangeCtrl weldingWeightRangeCtrl;
        private CheckableRangeCtrl legLengthRangeCtrl;
        private CheckableStringsSelectCtrl chkModalGCodeSelect;
        // Learning result name follows the button-and-label pattern but inside a CheckablePanel,
        // so pnl1 takes the place of the separate check box that the older blocks declare.
        private CheckablePanel pnlLearningResultNameSelect;
        private System.Windows.Forms.Panel pnl1;
        private KmButton btnLearningResultNameSelect;
        private System.Windows.Forms.Label lblLearningResultNameSelect;
        private CheckableCheckedListBox chkAlmAbnormality;
        private CheckableStringsSelectCtrl cameraNameSelectCtrl;
        private CheckablePanel isDriveRecorderSelectCtrl;
        private CheckablePanel photoTimingSelectCtrl;
        // Photo-timing options are separate KmCheckBox fields; unlike radio buttons, any number of
        // them, chkWhenDataChangedEnabled included, can be checked at the same time.
        private KmCheckBox chkWhenMacroChangedEnabled;
        private KmCheckBox chkWhenAiAlarmEnabled;
        private KmCheckBox chkWhenAlarmEnabled;
        private KmCheckBox chkWhenPauseEnabled;
        private KmCheckBox chkWhenProcessEndEnabled;
        // Two KmRadioButton fields for the drive-recorder flag give a true or false choice; the
        // CheckablePanel isDriveRecorderSelectCtrl declared above provides the check that turns
        // this filter on or off.
        private KmRadioButton rbIsDriveRecorderTrue;
        private KmRadioButton rbIsDriveRecorderFalse;
        // Hob and gear dimension filters, each a separate CheckableRangeCtrl, so every dimension
        // can be enabled and bounded on its own.
        private CheckableRangeCtrl ctrlModule;
        private CheckableRangeCtrl ctrlHobOuterDiameter;
        private CheckableRangeCtrl ctrlHobCutterNum;
        private CheckableRangeCtrl ctrlPressureAngle;
        private CheckableRangeCtrl ctrlHobThreads;
        private CheckableRangeCtrl ctrlLeadAngle;
        private CheckableRangeCtrl ctrlWorkOuterDiameter;
        private CheckableRangeCtrl ctrlWorkTeethNum;
        private CheckableRangeCtrl ctrlToothWidth;
        private CheckableRangeCtrl ctrlSecondToothWidth;
        private CheckableStringsSelectCtrl DataNameSelectCtrl;
        private CheckableStringsSelectCtrl mcIndicatorNameSelectCtrl;
        private CheckableItemSelectCtrl McTypeCtrl;
        private CheckableStringsSelectCtrl consumableNameSelectCtrl;
        private KmCheckBox chkWhenDataChangedEnabled;
        private CheckableCheckedListBox imageJudgeTypeSelectCtrl;
        private CheckableStringsSelectCtrl imageJudgeConfigNameSelectCtrl;
        private CheckableStringsSelectCtrl chkStopMCodeSelect;

        // Returns this object typed as the ImageJudge editor interface. Because Config and Type
        // below are explicit implementations, they cannot be called on a reference of the class
        // type; for example, ImageJudge.Config reads _imageJudgeCondition, while this.Config does
        // not compile.
        private IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition> ImageJudge
        {
            get { return this; }
        }

        // Reads _imageJudgeCondition on every call and stores nothing, so callers see whatever
        // value the field holds at that moment; there is no setter, so callers can only replace
        // the field's value from inside the class.
        ImageJudgeSearchCondition IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>.Config
        {
            get { return _imageJudgeCondition; }
        }

        /// <summary>
        /// eメッセージタイプ
        /// </summary>
        GalleVio.AzureDb.MessageType IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>.Type
        {
            get
            {
                // A constant that does not depend on the condition's contents; callers can use it
                // to tell which of the many implemented editor interfaces they are holding, so it
                // must stay in step with the interface's type argument.
                return GalleVio.AzureDb.MessageType.ImageJudge;
            }
        }
    }
}
