/*
 * A cost-detail dialog for one consultation entry, which is either the current state or a proposal
 * or trial state. The static factories create the form, copy cost data into instances the form
 * holds, and return it without showing it. Whether ByStatus is null decides the mode. When it is
 * null, tool costs, other costs and calculations read Current.ByStatus. When it is set, they read
 * ByStatus instead. Basic unit prices always come from Current in both modes. The constructor sets
 * localized texts and wires every tool-element page to ctl_Change.
 */
using System.ComponentModel;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.ToolConsultingPlugin.Guis {
  internal partial class CostDetailForm : KmDialogBase {

    private IContainer components;
    private KmButton btnCancel;
    private PanelEx pnlScroll;
    private KmButton btnOk;
    private LinerPanel linerPanel1;
    private Panel panel1;
    private Label lblTitleMsg;
    private Panel panel5;
    private Panel pnlHumanCostArea;
    private Panel panel4;
    private Panel panel11;
    private LinerPanel pnlHumanWorkCost;
    private Label label23;
    private Panel panel12;
    private LinerPanel linerPanel18;
    private Label label26;
    private Panel panel14;
    private Panel panel15;
    private Caption caption6;
    private Panel pnlMachineCostArea;
    private Panel panel16;
    private Panel panel17;
    private LinerPanel pnlMachineCost;
    private Label label17;
    private Panel panel18;
    private LinerPanel linerPanel14;
    private Label label18;
    private Panel panel20;
    private Panel panel21;
    private Caption caption3;
    private Panel pnlPowerCostArea;
    private Panel panel6;
    private Panel panel8;
    private LinerPanel pnlPowerCost;
    private Label label25;
    private Panel panel10;
    private LinerPanel linerPanel16;
    private Label label24;
    private Panel panel9;
    private Panel panel7;
    private Caption caption5;
    private Panel pnlCo2CostArea;
    private Panel panel22;
    private Panel panel23;
    private LinerPanel pnlCo2EmissionsCost;
    private Label label19;
    private Panel panel24;
    private LinerPanel linerPanel20;
    private Label label20;
    private Panel panel26;
    private Panel panel27;
    private Caption caption7;
    private Panel pnlTotalCostArea;
    private Panel panel28;
    private Panel panel29;
    private LinerPanel pnlRatioToTarget;
    private Label label21;
    private Panel panel30;
    private LinerPanel pnlTotalCost;
    private Label label22;
    private Panel panel32;
    private Panel panel33;
    private Caption caption8;
    private Panel pnlTargetCostArea;
    private Panel panel34;
    private Panel panel35;
    private LinerPanel pnlAnnualImproveAmount;
    private Label label27;
    private Panel panel36;
    private LinerPanel linerPanel25;
    private Label label29;
    private Panel panel40;
    private LinerPanel pnlTargetTotalCost;
    private Label label28;
    private Panel panel38;
    private Panel panel39;
    private Caption caption9;
    private Panel pnlToolCostArea;
    private Panel panel41;
    private Panel panel42;
    private LinerPanel pnlTotalToolCostPerWorkpice;
    private Label label30;
    private Panel panel43;
    private Panel panel47;
    private Caption caption4;
    private Panel pnlBaseArea;
    private Panel panel46;
    private Panel panel51;
    private LinerPanel linerPanel28;
    private KmCheckBox chkMachineCostEnable;
    private LinerPanel linerPanel27;
    private KmCheckBox chkToolCostEnable;
    private Panel panel52;
    private Caption caption2;
    private LinerPanel linerPanel30;
    private KmCheckBox chkPowerCostEnable;
    private LinerPanel pnlMachineUnitPrice;
    private Label label32;
    private Panel panel45;
    private LinerPanel pnlPowerUnitPrice;
    private Label label33;
    private Panel panel50;
    private LinerPanel pnlHumanWorkUnitPrice;
    private Label label34;
    private Panel panel53;
    private LinerPanel linerPanel32;
    private KmCheckBox chkHumanCostEnable;
    private LinerPanel pnlCo2EmissionStandard;
    private Label label31;
    private Panel panel48;
    private LinerPanel pnlCo2UnitPrice;
    private Label label35;
    private Panel panel54;
    private LinerPanel linerPanel34;
    private KmCheckBox chkCo2CostEnable;
    private LinerPanel linerPanel3;
    private BoolBox bolShowPriceToMaker;
    private Panel panel49;
    private Selector selIToolViews;
    private Panel panel44;
    private LinerPanel pnlToolElemEdit;
    private KmButton btnRemove;
    private KmButton btnAdd;
    private Editor editor;
    private Label lblTotalToolCostPerWorkpice;
    private Label lblHumanWorkCost;
    private Label lblMachineCost;
    private Label lblPowerCost;
    private Label lblCo2Emissions;
    private Label lblCo2EmissionsCost;
    private Label lblTotalCost;
    private Label lblRatioToTarget;
    private Label lblAnnualImproveAmount;
    private NumericBox numHumanWorkUnitPrice;
    private NumericBox numPowerConsumption;
    private NumericBox numHumanWorkTime;
    private NumericBox numCo2EmissionStandard;
    private NumericBox numCo2UnitPrice;
    private NumericBox numPowerUnitPrice;
    private NumericBox numMachineUnitPrice;
    private NumericBox numNumberOfAnnualProcessing;
    private NumericBox numTargetTotalCost;
    private NumericBox numMachineProcessTime;
    private Panel panel2;
    private Panel panel3;
    private Panel panel13;
    private Panel panel19;
    private Panel panel25;
    private Panel panel31;
    private Panel panel37;
    private KmButton btnSetProcessTime;
    private KmButton btnSetPower;
    private Label label1;
    private LinerPanel linerPanel2;
    private Panel pnlShowPriceToMaker;

    /// <summary>
    /// Holds the price-visibility rule and the maker flag used by IsShowPrice and IsMakerEdit. It
    /// is get-only, so it can be assigned only in the constructor.
    /// </summary>
    private ConsultingSeq Seq { get; }

    /// <summary>
    /// Left null for current-state editing. ShowProposal and ShowTrial assign a fresh instance,
    /// which redirects Tool, Other and GetCalc away from Current.
    /// </summary>
    public ToolConsultingByStatusCostInfo ByStatus { get; set; } = null;
    /// <summary>
    /// Comes from Current even in proposal and trial mode, so those states are costed with the
    /// current state's basic unit prices.
    /// </summary>
    private ToolConsultingBasicCostInfo Basic => Current.Basic;
    private ToolConsultingToolCostInfo Tool =>
      IsCurrent ? Current.ByStatus.Tool : ByStatus.Tool;
    private ToolConsultingOtherCostInfo Other =>
      IsCurrent ? Current.ByStatus.Other : ByStatus.Other;
    /// <summary>
    /// A by-status cost set has no basic prices of its own, so Current.Basic is passed in. A
    /// proposal is therefore calculated against the same unit prices as the current state.
    /// </summary>
    private ToolConsultingCostCalcResult GetCalc() =>
      IsCurrent ? Current.ToCalc() : ByStatus.ToCalc(Current.Basic);
    private bool IsCurrent => ByStatus == null;
    /// <summary>
    /// Starts as an empty instance so Basic and GetCalc have an object before a factory runs. The
    /// factories fill this instance through CopyFrom rather than replacing the reference.
    /// </summary>
    public ToolConsultingCurrentCostInfo Current { get; set; } = new ToolConsultingCurrentCostInfo();
    /// <summary>
    /// The default is replaced by each factory's object initializer with the current info's process
    /// configuration, including in proposal and trial mode.
    /// </summary>
    private ToolConsultingProcessConfigInfo ProcessConfig { get; set; } = new ToolConsultingProcessConfigInfo();

    /// <summary>
    /// Null when no page is selected or when the selected control is not a CostDetailToolView.
    /// </summary>
    private ToolConsultingToolElementCostInfo SelectedElement =>
      (selIToolViews.SelectedControl as Pages.CostDetailToolView)?.Elem;

    private bool IsShowPrice => Seq.GetShowPrice(Current);
    /// <summary>
    /// True only when the sequence reports a maker and the dialog was not opened read-only.
    /// </summary>
    private bool IsMakerEdit => Seq.IsMaker && ReadOnly.Not();

    /// <summary>
    /// Wraps selIToolViews so tool-element pages are managed as a typed list. It is created once in
    /// the constructor.
    /// </summary>
    private ControlList<Pages.CostDetailToolView> ToolViews { get; }
    public bool ReadOnly { get; set; }

    /// <summary>
    /// In design mode the method returns right after InitializeComponent. That skips styling,
    /// resource texts, Seq and ToolViews, so none of those are set in the designer.
    /// </summary>
    public CostDetailForm(ConsultingSeq seq) {
      InitializeComponent();
      if (App.IsDesignMode) { return; }
      Gui.Init(this);
      ControlMixIn.ChangeFont(this);
      ControlMixIn.RefreshTabIndex(this);
      ControlMixIn.SetDoubleBuffered(this, true, true);

      btnCancel.Text = ResStr(Res.Btn_Cancel);       //キャンセル
      pnlAnnualImproveAmount.Header.Text = ResStr(Res.Lbl_AnnualImproveAmount);  //年産換算効率化効果額
      linerPanel25.Header.Text = ResStr(Res.Lbl_TargetTotalCost);            //総目標単価
      pnlTargetTotalCost.Header.Text = ResStr(Res.Lbl_NumberOfAnnualProcessing);
      caption9.Text = ResStr(Res.Lbl_TargetCost);           //目標単価
      pnlRatioToTarget.Header.Text = ResStr(Res.Lbl_RatioToTarget);          //単価対象比
      pnlTotalCost.Header.Text = ResStr(Res.Lbl_Cost);               //単価
      caption8.Text = ResStr(Res.Lbl_TotalCost);
      pnlCo2EmissionsCost.Header.Text = ResStr(Res.Lbl_Co2EmissionsCost_2);     //CO2削減効果額
      linerPanel20.Header.Text = ResStr(Res.Lbl_Co2Emissions);
      caption7.Text = ResStr(Res.Lbl_Co2Cost);             //CO2削減効果額
      pnlPowerCost.Header.Text = ResStr(Res.Lbl_PowerCost_2);         //電力費
      linerPanel16.Header.Text = ResStr(Res.Lbl_PowerConsumption);
      btnSetPower.Text = ResStr(Res.Btn_SetPower);            //工程管理から取得(&P)
      caption5.Text = ResStr(Res.Lbl_PowerCost);           //電力費
      pnlMachineCost.Header.Text = ResStr(Res.Lbl_MachineCost_2);       //機械費
      linerPanel14.Header.Text = ResStr(Res.Lbl_MachineProcessTime);
      btnSetProcessTime.Text = ResStr(Res.Btn_SetProcessTime);        //工程管理から取得(&T)
      caption3.Text = ResStr(Res.Lbl_MachineCost);         //機械費
      pnlHumanWorkCost.Header.Text = ResStr(Res.Lbl_HumanWorkCost_2);     //人件費
      linerPanel18.Header.Text = ResStr(Res.Lbl_HumanWorkTime);
      caption6.Text = ResStr(Res.Lbl_HumanWorkCost);         //人件費
      pnlTotalToolCostPerWorkpice.Header.Text = ResStr(Res.Lbl_TotalCostPerWorkPiece);     //ワーク個当たりの追加治工具費
      btnAdd.Text = ResStr(Res.Btn_Add);                //追加(&A)
      btnRemove.Text = ResStr(Res.Btn_Remove);             //削除(&R)
      caption4.Text = ResStr(Res.Lbl_Tool);                  //治工具費
      pnlCo2EmissionStandard.Header.Text = ResStr(Res.Lbl_Co2EmissionStandard);
      pnlCo2UnitPrice.Header.Text = ResStr(Res.Lbl_Co2UnitPrice);           //CO2単価
      chkCo2CostEnable.Text = ResStr(Res.Lbl_UseDefaultValue_Co2);     //初期値を使用する
      pnlPowerUnitPrice.Header.Text = ResStr(Res.Lbl_PowerUnitPrice);        //電力単価
      chkPowerCostEnable.Text = ResStr(Res.Lbl_UseDefaultValue_Power);   //初期値を使用する
      pnlMachineUnitPrice.Header.Text = ResStr(Res.Lbl_MachineUnitPrice);      //機械単価
      chkMachineCostEnable.Text = ResStr(Res.Lbl_UseDefaultValue_Machine); //初期値を使用する
      pnlHumanWorkUnitPrice.Header.Text = ResStr(Res.Lbl_HumanWorkUnitPrice);    //人件単価
      chkHumanCostEnable.Text = ResStr(Res.Lbl_UseDefaultValue_Human);   //初期値を使用する
      chkToolCostEnable.Text = ResStr(Res.Lbl_UseDefaultValue_Tool);    //初期値を使用する
      caption2.Text = ResStr(Res.Lbl_OtherCost);    //その他
      label1.Text = ResStr(Res.Lbl_Dscript);       //供試サンプルについて説明文を記載願います。

      // FalseText is the "show" label and TrueText is the "hide" label, so a true value on this
      // box means the price is hidden from the maker or seller.
      linerPanel3.Header.Text = ResStr(Res.Lbl_ShowPriceToMakerSeller);    //単価非開示業者提案登録
      bolShowPriceToMaker.FalseText = ResStr(Res.Lbl_Show);
      bolShowPriceToMaker.TrueText = ResStr(Res.Lbl_Hide);

      lblTitleMsg.Text = ResStr(Res.Msg_Title);

      Seq = seq;

      ToolViews = new ControlList<Pages.CostDetailToolView>(selIToolViews);
      // The init callback handed to the list gives each tool page the same styling and tab order
      // as the form. It also subscribes ctl_Change, so edits inside a page reach the form's change
      // handling.
      ToolViews.CtlInitMathod = view => {
        Gui.Init(view);
        ControlMixIn.ChangeFont(view);
        ControlMixIn.RefreshTabIndex(view);
        view.CtlValueChanged += ctl_Change;
      };


      selIToolViews.ListBackColor = Gui.DarkBackColor;
      selIToolViews.ListForeColor = Gui.TextColor;
      // With AutoSize on, GrowOnly lets the selector enlarge to fit its pages but never shrink
      // below its designed size.
      selIToolViews.AutoSizeMode = AutoSizeMode.GrowOnly;
      selIToolViews.AutoSize = true;
    }

    /// <summary>
    /// Builds a current-state dialog. ByStatus stays null, so Tool and Other resolve to
    /// Current.ByStatus. The copy must happen before the zero checks, because Other reads the
    /// copied data.
    /// </summary>
    public static CostDetailForm
      ShowCurrent(ConsultingSeq seq, ToolConsultingCurrentInfo current,
      bool readOnly = false) {
      var dp = new CostDetailForm(seq) {
        Text = ResStr(Res.Gui_CurrentCostDetail),
        ReadOnly = readOnly,
        ProcessConfig = current.ProcessConfig
      };
      dp.Current.CopyFrom(current.Cost);
      // A process time of 0 is treated as unset and filled by SetProcessTime. For example, a
      // copied value of 0 triggers the call, while a copied value of 12 is kept as it is.
      if (dp.Other.MachineProcessTime == 0) {
        dp.SetProcessTime();
      }
      // Same rule for power: only a copied consumption of exactly 0 is refilled through SetPower.
      if (dp.Other.PowerConsumption == 0) {
        dp.SetPower();
      }
      return dp;
    }

    /// <summary>
    /// Builds a proposal dialog. Current is still filled because Basic and GetCalc read
    /// Current.Basic. No zero-fill of process time or power happens here, unlike ShowCurrent.
    /// </summary>
    public static CostDetailForm
      ShowProposal(ConsultingSeq seq, ToolConsultingProposalInfo proposal,
      ToolConsultingCurrentInfo current, bool readOnly = false) {
      var dp = new CostDetailForm(seq) {
        Text = ResStr(Res.Gui_ProposalCostDetail),
        ReadOnly = readOnly,
        ProcessConfig = current.ProcessConfig
      };
      dp.Current.CopyFrom(current.Cost);
      // Assigning a non-null ByStatus switches the form out of current mode before the proposal's
      // by-status costs are copied into it.
      dp.ByStatus = new ToolConsultingByStatusCostInfo();
      dp.ByStatus.CopyFrom(proposal.Cost.ByStatus);
      return dp;
    }

    /// <summary>
    /// Same construction as ShowProposal, but the by-status costs are copied from the trial and the
    /// title uses the trial caption.
    /// </summary>
    public static CostDetailForm
      ShowTrial(ConsultingSeq seq, ToolConsultingTrialInfo trial,
      ToolConsultingCurrentInfo current, bool readOnly = false) {
      var dp = new CostDetailForm(seq) {
        Text = ResStr(Res.Gui_TrialCostDetail),
        ReadOnly = readOnly,
        ProcessConfig = current.ProcessConfig
      };
      dp.Current.CopyFrom(current.Cost);
      dp.ByStatus = new ToolConsultingByStatusCostInfo();
      dp.ByStatus.CopyFrom(trial.Cost.ByStatus);
      return dp;
    }
  }
}
