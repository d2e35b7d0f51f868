/*
 * Drives a multi-step analysis screen whose step views all sit docked to fill the same main panel,
 * with only the view for the current step visible at a time. Seq owns the step position, the
 * shared config, and the navigation and export actions; the form reads Seq and redraws. Step
 * controls raise events that this form relays: a control change updates the editor and redraws, a
 * next request goes through verification, and a tool export goes to Seq. The constructor must run
 * first and subscribe to those events. On load, each control receives Seq and is initialised, and
 * the config is then pushed to the controls before the first Draw.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.Controls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.KaizenApps.Graph2Bs;
using System;
using System.Windows.Forms;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.KaizenApp
{
    // メインフォーム
    internal partial class KaizenForm
        : MdiChildFormBase
    {
        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>
        /// Passes a null seq. The main constructor returns in design mode before seq is read, so
        /// the null is never reached there.
        /// </summary>
        [Obsolete("Use another constructor!!!")]
        public KaizenForm() : this(null)
        {
        }

        // コンストラクタ
        public KaizenForm(KaizenStepSeq seq)
            : base()
        {
            InitializeComponent();

            // In the designer, return early so that nothing below touches runtime resources or
            // Seq.
            if (IsDesignMode)
                return;

            KMLib.Controls.Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // ラベル文言設定
            Text = ResStr2(01);
            // These resource strings replace the designer placeholder texts. caption3 is set again
            // in Draw, where it can switch to ResStr(18).
            lblSelectedLines.Text = ResStr(06);
            caption1.Text = ResStr(07);
            caption2.Text = ResStr(08);
            btnNext.Text = ResStr(09);
            btnBack.Text = ResStr(10);
            btnBackToStart.Text = ResStr(11);
            btnImageOutput.Text = ResStr(12);
            caption3.Text = ResStr(13);
            caption4.Text = ResStr(14);
            caption5.Text = ResStr(15);
            ConfigTitle = ResStr(16);
            caption6.Text = ResStr(17);
            caption8.Text = ResStr(19);
            btnClmVisibleChange.Text = ResStr(20);
            btnExcelOutput.Text = ResStr(21);
            caption7.Text = ResStr(22);
            caption9.Text = ResStr(23);
            btnExportTool.Text = ResStr(24);
            btnKaizenRes.Text = ResStr(25);
            btnKaizenHistory.Text = ResStr(26);

            // コントロール初期化
            Seq = seq;
            // Flow wraps Seq.Config, so every control-to-config and config-to-control transfer
            // works on the same config object that Seq uses for navigation.
            Flow = new EditorFlow<KaizenStepConfig>(Seq.Config);

            Flow.AddConfigToCtl(() =>
            {
                foreach (var x in StepViewCtrls.Keys)
                {
                    // Controls whose step type reports IsStep2BType() are synced only while they
                    // are the current step; every other step control is synced on each pass.
                    if (Seq.CurrentStep == x || !x.IsStep2BType())
                        StepViewCtrls[x].ConfigToCtl();
                }
            });

            Flow.AddCtlToConfig(() =>
            {
                foreach (var x in StepViewCtrls.Keys)
                {
                    if (Seq.CurrentStep == x || !x.IsStep2BType())
                        StepViewCtrls[x].CtlToConfig();
                }
            });

            // Subscribed once per control here, because each read of StepViewCtrls returns the
            // same designer field instances.
            StepViewCtrls.ForEach((x, c) =>
            {
                c.CtlChange += CtlChange;
                c.ToNextView += KaizenForm_ToNextView;
                c.ToolExport += this.C_ToolExport;
            });
        }

        /// <summary>
        /// Forwards a step control's tool-export request, with its arguments, to Seq.
        /// </summary>
        private void C_ToolExport(object sender, ToolExportArgs e)
        {
            Seq.ExportTool(e);
        }

        private EditorFlow<KaizenStepConfig> Flow { get; }

        private KaizenStepSeq Seq { get; }

        public StepCtrlBase CurrentStepCtl => StepViewCtrls[Seq.CurrentStep];

        /// <summary>
        /// Each read builds a new dictionary over the designer fields. A CurrentStep value missing
        /// from this map makes CurrentStepCtl throw KeyNotFoundException.
        /// </summary>
        private Dictionary<KaizenStepType, StepCtrlBase> StepViewCtrls => new Dictionary<KaizenStepType, StepCtrlBase>
        {
            [KaizenStepType.Step0] = step0Ctrl,
            [KaizenStepType.Step1] = step1Ctrl,
            [KaizenStepType.Step2A] = step2ACtrl,
            [KaizenStepType.Step2B] = step2BCtrl,
            [KaizenStepType.Step2C] = step2CCtrl,
            [KaizenStepType.Step3] = step3Ctrl,
            [KaizenStepType.Step3P] = step3PCtrl,
            [KaizenStepType.StopWorkTimeSummry] = stopWorkTimeCtrl, // 稼働停止性。
            [KaizenStepType.StopWorkTimeDetail] = ctrlStopWorkTimeDet, // 稼働停止性。
            [KaizenStepType.Step2B_P] = step2B_PCtrl,
            [KaizenStepType.Step3WelderAlarm] = step3WelderAlarmCtrl // 計上溶接ｱﾗｰﾑ。
        };

        private void btnBack_Click(object sender, EventArgs e)
        {
            Seq.BackToPreviousStep();
        }

        private void btnBackToStart_Click(object sender, EventArgs e)
        {
            Seq.BackToFirstStep();
        }

        private void BtnImageOutput_Click(object sender, EventArgs e)
        {
            CurrentStepCtl.OutputImage();
        }

        private void btnExcelOutput_Click(object sender, EventArgs e)
        {
            CurrentStepCtl.OutputExcel();
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            ToNextView();
        }

        private void CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            // The editor is updated first so that the config reflects the change before Draw reads
            // it back.
            editor.Update(e.DoCtlToConfig);
            Draw();
        }

        /// <summary>
        /// Rebuilds the whole side panel and toolbar from Seq and Seq.Config, then shows only the
        /// current step's control. The refreshGraphData argument is passed on to that control's
        /// Draw.
        /// </summary>
        public void Draw(bool refreshGraphData = false)
        {
            var stepType = Seq.CurrentStep;
            stepLabels.No = stepType.GetStepNo();
            pnlPeriod.Visible = stepType.VisibleSelectedInfo();
            var mcInfo = Seq.GetSelectedMcInfoStr();
            // The selected-lines panel needs both a step that shows selection info and a non-empty
            // machine string. The period panel needs only the first.
            pnlSelectedLines.Visible = stepType.VisibleSelectedInfo() && mcInfo.IsNullOrEmpty().Not();

            var viewer = Seq.Config;
            // ResStr(04) is a format string that takes the from and to dates as its two arguments.
            lblPeriod.Text = string.Format(ResStr(04), viewer.FromDate.ToYYYYMMDD(), viewer.ToDate.ToYYYYMMDD());
            lblSelectedLines.Text = mcInfo;
            // A ProcessInfo equal to its default value means no process is selected, so the panel
            // is hidden.
            pnlProcess.Visible = viewer.ProcessInfo.Equals(default(PipeProcessInfoKey)).Not();
            caption3.Text = viewer.SelectedGraphType.Equals(GraphDataType.AdvanceInformationRate)
                ? ResStr(18)
                : ResStr(13);

            lblProcessInfo.Text = viewer.ProcessInfo.ProcessDisplayStr;
            pnlToolInfo.Visible = viewer.ToolInfo != null && viewer.ToolInfo.IsInvalid.Not();
            lblToolInfo.Text = viewer.ToolInfo?.ToolNoStr ?? "";
            pnlAlarmInfo.Visible = viewer.SelectedAlarmName.IsNullOrEmpty().Not();
            lblAlarm.Text = viewer.SelectedAlarmName;
            pnlPauseReasonInfo.Visible = viewer.PauseReasonInfo != null && viewer.PauseReasonInfo.IsInvalid.Not();
            lblPauseReason.Text = viewer.PauseReasonInfo?.GetStr() ?? "";
            // A null StopPartsNum or SubProcessKey falls back to false through ?? and hides its
            // panel.
            pnlPartsNum.Visible = viewer.StopPartsNum?.IsInvalid.Not() ?? false;
            lblPartsNum.Text = viewer.StopPartsNum?.PartsNum ?? "";
            pnlSubProcess.Visible = viewer.SubProcessKey?.IsInvalid.Not() ?? false;
            lblSubProcessName.Text = viewer.SubProcessKey?.GetStr() ?? "";
            pnlWorkMate.Visible = CurrentStepCtl is Step3PCtrl;

            btnImageOutput.Enabled = CurrentStepCtl.CanOutputImage;
            pnlExcelOutput.Visible = CurrentStepCtl.CanOutputExcel;
            pnlClmVisibleChange.Visible = CurrentStepCtl.ColumnVisibleChangeEnabled;
            btnNext.Enabled = Seq.HasNextStep;
            btnBack.Enabled = Seq.CanStepBack;
            pnlBackToStart.Visible = Seq.CanBackToStart;

            outputShortcutFileCtrl.Enabled = stepType.SupportsOutputShortcut();

            foreach (var (x, c) in StepViewCtrls)
            {
                // Hidden controls are skipped, so only the current step gets its column visibility
                // applied and is drawn.
                c.Visible = x == stepType;
                if (!c.Visible)
                {
                    continue;
                }

                // These are the saved column choices for this step type, which
                // btnClmVisibleChange_Click writes.
                var visibles = ViewerPlugin.Config.ClmEnabledList[stepType];
                c.SetDgvVisible(visibles, true);
                c.Draw(refreshGraphData);
            }

            lblWorkMate.Text = viewer.Step3PotentialWorkMaterial;
            pnlExportTool.Visible = CurrentStepCtl.CanExportTool;

            // The kaizen buttons appear only if at least one current machine has an Mc major type
            // and the step allows consideration from the button.
            pnlKaizenConsider.Visible = Seq.CurrentMcs.Any(x => x.MajorType.IsMc()) && CurrentStepCtl.CanConsiderKaizenFromButton;
        }

        /// <summary>
        /// The designer wires the editor's ConfigToCtl, CtlToConfig and Validate events to these
        /// three handlers, which pass them on to Flow and to the config.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Seq.Config.Validate();
        }

        private void KaizenForm_Load(object sender, EventArgs e)
        {
            // Three names are set, one per step label.
            stepLabels.Names = new List<string> { ResStr(01), ResStr(02), ResStr(03) };
            StepViewCtrls.ForEach((x, c) =>
            {
                // Seq is assigned before Init, so Init can read it.
                c.Seq = Seq;
                c.Init();
            });
            // Pushes the current config into the controls before the first Draw.
            editor.Update(false);

            Draw();
        }

        /// <summary>
        /// Lets callers outside the form push a changed config back into the controls.
        /// </summary>
        public void DoConfigToControl()
        {
            editor.Update(false);
        }

        private void KaizenForm_ToNextView(object sender, EventArgs e)
        {
            ToNextView();
        }

        /// <summary>
        /// Looks up strings under this form's section; ResStr2 uses the plugin's section instead.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(KaizenForm), no);
        }

        private static string ResStr2(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ViewerPlugin), no);
        }

        private void ToNextView()
        {
            // The current step decides whether leaving is allowed. On failure its message is shown
            // with title ResStr(05) and the step stays the same.
            var (isOk, mess) = CurrentStepCtl.MoveNextVerification();
            if (isOk.Not())
            {
                MsgBox.Show(mess, ResStr(05));
                return;
            }

            Seq.GoToNextView();
        }

        private void btnClmVisibleChange_Click(object sender, EventArgs e)
        {
            var currentCtl = CurrentStepCtl;
            // Keys are string pairs whose Value is the display name and whose Key is the stored
            // column id; the bool marks whether the column is shown.
            var visibles = currentCtl.GetDgvVisible();

            var fm = new KmListSelectForm<KeyValuePair<string, string>> { MultiSelect = true };
            fm.SetSelectedValues(visibles.Where(x => x.Value).Select(x => x.Key).ToList());
            fm.ValueNameSelector = x => x.Value;
            fm.Values = visibles.Keys().ToList();
            // A cancelled dialog leaves both the control and the saved list unchanged.
            if (fm.ShowDialogAndDispose().IsNotOk())
                return;

            var result = fm.GetSelectedValues().Select(x => x.Key).ToList();

            currentCtl.SetDgvVisible(result, false);

            // The choice is stored per step type, so Draw reapplies it whenever this step is shown
            // again.
            ViewerPlugin.Config.ClmEnabledList[Seq.CurrentStep] = result;
        }

        private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e)
        {
            var result = Seq.OutputShortcut();

            // Seq.OutputShortcut reports failure through a false return, which is shown as an
            // error box here.
            if (result.Not())
            {
                ShowErrMsgBox();
            }
        }

        private void btnExportTool_Click(object sender, EventArgs e)
        {
            // The button panel is already hidden when export is not allowed; this check also
            // guards the click itself.
            if (CurrentStepCtl.CanExportTool.Not())
                return;

            CurrentStepCtl.ExportTool();
        }

        private void btnKaizenRes_Click(object sender, EventArgs e)
        {
            // The same flag that controls the panel's visibility in Draw gates both kaizen
            // buttons.
            if (CurrentStepCtl.CanConsiderKaizenFromButton.Not())
                return;
            
            Seq.ShowKaizenConsiderResultSave();
        }

        private void btnKaizenHistory_Click(object sender, EventArgs e)
        {
            if (CurrentStepCtl.CanConsiderKaizenFromButton.Not())
                return;
            
            Seq.ShowKaizenConsiderHistory();
        }
    }
}
