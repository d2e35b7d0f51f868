/*
 * Runs a three-step wizard dialog whose state lives in an external EdgeDeviceInitializeSeq. The
 * form shows only the step control whose CtrlStateType matches Seq.CurrentState. It forwards
 * Next/Return clicks and each child's NextCtrlRequest to Seq. Seq calls back through Seq_Draw and
 * Seq_OnDeviceChanged, and its ConfigFormClose event closes the form. The entered device id, major
 * type and config selection are read back from the step controls through properties.
 */
using Ralvero.Common.UI;
using EvlaTix.LoggerConfigManagePlugin.Controls;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using System.Collections.Generic;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System.Linq;

namespace EvlaTix.LoggerConfigManagePlugin.Forms
{
    internal class EdgeDeviceInitializeForm : KmDialogBase
    {
        private System.ComponentModel.IContainer components = null;
        private LinerPanel linerPanel1;
        private KmButton btnClose;
        private Panel panel2;
        private VStepLabels stepLabel;
        private Panel panel3;
        private DeviceIdInputCtrl ctrlStep1;
        private LinerPanel lpNextPanel;
        private KmButton btnReturn;
        private KmButton btnNext;
        private ConfigSelectCtrl ctrlStep3;
        private Panel panel4;
        private MajorTypeSelectCtrl ctrlStep2;

        /// <summary>
        /// Must be assigned before Load runs, because Load, Draw and the Next/Return handlers use
        /// it with no null check.
        /// </summary>
        public EdgeDeviceInitializeSeq Seq { get; set; }

        public EdgeDeviceInitializeForm()
        {
            InitializeComponent();

            // デザインモードでの初期化　※これより前に処理が必要なら、if条件文の前に持って行く
            if (Program.IsDesignMode == true) { return; }

            Gui.Init(this);
            this.ExInfo.UsageHistorySupport = true;
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);
            // Replaces the placeholder texts set in InitializeComponent with resource strings
            // numbered for this form.
            this.btnClose.Text = ResStr(3);
            this.btnReturn.Text = ResStr(4);
            this.btnNext.Text = ResStr(5);

            this.Text = ResStr(6);
        }

        public string DeviceId { get { return this.ctrlStep1.DeviceIdText; } }
        public MachineMajorType MajorType { get { return this.ctrlStep2.GetMajorType(); } }
        internal SelectionConfigType SelectionConfigType { get { return this.ctrlStep3.SelectionConfigType; } }

        /// <summary>
        /// A new list is built on each access, but it always holds the same three step-control
        /// instances, in step order.
        /// </summary>
        List<IInitializeCtrl> initializeCtrls { get => new List<IInitializeCtrl>() { this.ctrlStep1, this.ctrlStep2, this.ctrlStep3 }; }
        /// <summary>
        /// First throws InvalidOperationException if no step control's CtrlStateType equals
        /// Seq.CurrentState, so every state Draw can reach needs a matching control.
        /// </summary>
        IInitializeCtrl CurrentStepCtrl { get => this.initializeCtrls.First(x => x.CtrlStateType == this.Seq.CurrentState); }

        private void EdgeDeviceInitializeForm_Load(object sender, EventArgs e)
        {
            this.ctrlStep2.Init(this.Seq);
            this.ctrlStep3.Init();

            // Each step control can advance the sequence itself, through the same ToNextStep call
            // the Next button uses.
            this.initializeCtrls.ForEach(x => x.NextCtrlRequest += this.ctrl_ToNext);
            this.Seq.ConfigFormClose += this.Seq_ConfigPageClosed;
            Draw();
        }

        #region 各イベント ToNext

        private void ctrl_ToNext(object sender, EventArgs e)
        {
            this.Seq.ToNextStep();
        }

        #endregion

        #region シーケンスデータの表示反映
        public void Seq_Draw()
        {
            // Goes through BeginInvokeIfRequired so that Seq can request Draw, which touches
            // controls, from outside the UI thread.
            ControlMixIn.BeginInvokeIfRequired(this, new Ralvero.Common.Action(Draw));
        }

        private void Draw()
        {
            this.stepLabel.No = this.Seq.CurrentState.StepNo();
            this.stepLabel.Names = new List<string>() {
                ResStr(1),
                ResStr(7),
                ResStr(2),
            };
            // Overrides the designer's value of 2 so that the indicator covers the three names
            // above.
            this.stepLabel.MaxNo = 3;

            this.btnReturn.Enabled = this.Seq.IsFirstStep.Not();
            // Next is enabled only when a later step exists and the visible step control does not
            // disable it; on the last step it stays disabled whatever the control reports.
            this.btnNext.Enabled = this.Seq.IsLastStep.Not() && this.CurrentStepCtrl.DisabledNextButton.Not();

            foreach (var ctrl in this.initializeCtrls)
            {
                // All three step controls are docked Fill in panel3 and overlap, so visibility
                // alone decides which step is shown.
                ctrl.Visible = ctrl.CtrlStateType == this.Seq.CurrentState;
                ctrl.Draw();
            }

        }
        #endregion
        #region フォームのボタンイベント
        private void btnNext_Click(object sender, EventArgs e)
        {
            if (this.Seq.IsLastStep) { return; }
            this.Seq.ToNextStep();
        }

        private void btnReturn_Click(object sender, EventArgs e)
        {
            if (this.Seq.IsFirstStep) { return; }
            this.Seq.ReturnStep();
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void Seq_ConfigPageClosed(object sender, EventArgs e)
        {
            // BeginInvoke queues Close instead of calling it inside Seq's event, so the form
            // closes on its UI thread after the handler returns.
            this.BeginInvoke(new Action(this.Close));
        }

        public void Seq_OnDeviceChanged()
        {
            ControlMixIn.BeginInvokeIfRequired(this, new Ralvero.Common.Action(() =>
            {
                // Every step control is notified, not only the visible one.
                this.initializeCtrls.ForEach(x => x.OnDeviceChanged());
            }));
        }

        #endregion

        /// <summary>
        /// Strings are keyed by this class name plus a number, so the numbers used here and in Draw
        /// must exist in the resource table.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EdgeDeviceInitializeForm), no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EdgeDeviceInitializeForm));
            this.linerPanel1 = new LinerPanel();
            this.btnClose = new KmButton();
            this.lpNextPanel = new LinerPanel();
            this.btnReturn = new KmButton();
            this.btnNext = new KmButton();
            this.stepLabel = new VStepLabels();
            this.panel2 = new Panel();
            this.panel3 = new Panel();
            this.ctrlStep3 = new ConfigSelectCtrl();
            this.ctrlStep2 = new MajorTypeSelectCtrl();
            this.ctrlStep1 = new DeviceIdInputCtrl();
            this.panel4 = new Panel();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.lpNextPanel.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel4.SuspendLayout();
            this.SuspendLayout();
            // pnlMenu
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new Point(0, 421);
            this.pnlMenu.Size = new Size(884, 40);
            // pnlMain
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.panel4);
            this.pnlMain.Size = new Size(884, 413);
            // linerPanel1
            this.linerPanel1.Controls.Add(this.btnClose);
            this.linerPanel1.Dock = DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(2, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new Size(880, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // btnClose
            this.btnClose.BackgroundImage = (Image)resources.GetObject("btnClose.BackgroundImage");
            this.btnClose.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = Color.Transparent;
            this.btnClose.FillColor2 = Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnClose, LinerPanelHorizontalDock.Right);
            this.btnClose.Image = Properties.Resources.Cancel15;
            this.btnClose.ImageAlign = ContentAlignment.MiddleRight;
            this.btnClose.Location = new Point(730, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new Size(150, 36);
            this.btnClose.Style = ButtonStyle.Normal;
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.TextAlign = ContentAlignment.MiddleLeft;
            this.btnClose.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.btnClose.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnClose, LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new EventHandler(this.btnClose_Click);
            // lpNextPanel
            this.lpNextPanel.Controls.Add(this.btnReturn);
            this.lpNextPanel.Controls.Add(this.btnNext);
            this.lpNextPanel.Dock = DockStyle.Bottom;
            this.lpNextPanel.Header.FontSize = 0F;
            this.lpNextPanel.Header.ForeColor = SystemColors.ControlText;
            this.lpNextPanel.Header.Padding = new Padding(0, 0, 4, 0);
            this.lpNextPanel.Header.Text = "";
            this.lpNextPanel.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.lpNextPanel.Header.Visible = false;
            this.lpNextPanel.Header.Width = 150;
            this.lpNextPanel.Location = new Point(3, 374);
            this.lpNextPanel.Name = "lpNextPanel";
            this.lpNextPanel.Size = new Size(264, 36);
            this.lpNextPanel.TabIndex = 2;
            this.lpNextPanel.UnderlineColor = SystemColors.ControlDark;
            this.lpNextPanel.UnderlineVisible = false;
            // btnReturn
            this.btnReturn.BackgroundImage = (Image)resources.GetObject("btnReturn.BackgroundImage");
            this.btnReturn.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnReturn.BackgroundSize = 0;
            this.btnReturn.DisabledImage = null;
            this.btnReturn.EnabledImage = null;
            this.btnReturn.FillColor = Color.Transparent;
            this.btnReturn.FillColor2 = Color.Transparent;
            this.lpNextPanel.SetHorizontalDock(this.btnReturn, LinerPanelHorizontalDock.Left);
            this.btnReturn.Image = Properties.Resources.ArrowLeft14B;
            this.btnReturn.ImageAlign = ContentAlignment.MiddleRight;
            this.btnReturn.Location = new Point(0, 0);
            this.btnReturn.Name = "btnReturn";
            this.btnReturn.Size = new Size(120, 36);
            this.btnReturn.Style = ButtonStyle.Normal;
            this.btnReturn.TabIndex = 1;
            this.btnReturn.Text = "||戻る||";
            this.btnReturn.TextAlign = ContentAlignment.MiddleLeft;
            this.btnReturn.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.btnReturn.UseVisualStyleBackColor = true;
            this.lpNextPanel.SetVerticalDock(this.btnReturn, LinerPanelVerticalDock.Fill);
            this.btnReturn.Click += new EventHandler(this.btnReturn_Click);
            // btnNext
            this.btnNext.BackgroundImage = (Image)resources.GetObject("btnNext.BackgroundImage");
            this.btnNext.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnNext.BackgroundSize = 0;
            this.btnNext.DisabledImage = null;
            this.btnNext.EnabledImage = null;
            this.btnNext.FillColor = Color.Transparent;
            this.btnNext.FillColor2 = Color.Transparent;
            this.lpNextPanel.SetHorizontalDock(this.btnNext, LinerPanelHorizontalDock.Right);
            this.btnNext.Image = Properties.Resources.ArrowRight14B;
            this.btnNext.ImageAlign = ContentAlignment.MiddleLeft;
            this.btnNext.Location = new Point(144, 0);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new Size(120, 36);
            this.btnNext.Style = ButtonStyle.Normal;
            this.btnNext.TabIndex = 0;
            this.btnNext.Text = "||次へ||";
            this.btnNext.TextAlign = ContentAlignment.MiddleRight;
            this.btnNext.TextImageRelation = TextImageRelation.TextBeforeImage;
            this.btnNext.UseVisualStyleBackColor = true;
            this.lpNextPanel.SetVerticalDock(this.btnNext, LinerPanelVerticalDock.Fill);
            this.btnNext.Click += new EventHandler(this.btnNext_Click);
            // stepLabel
            this.stepLabel.AutoSize = true;
            this.stepLabel.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.stepLabel.Dock = DockStyle.Top;
            this.stepLabel.LabelHeight = 70;
            this.stepLabel.Location = new Point(3, 3);
            this.stepLabel.MaxNo = 2;
            this.stepLabel.Name = "stepLabel";
            this.stepLabel.Names = (List<string>)resources.GetObject("stepLabel.Names");
            this.stepLabel.No = 0;
            this.stepLabel.Size = new Size(264, 140);
            this.stepLabel.TabIndex = 0;
            // panel2
            this.panel2.Controls.Add(this.panel3);
            this.panel2.Dock = DockStyle.Fill;
            this.panel2.Location = new Point(270, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new Size(614, 413);
            this.panel2.TabIndex = 2;
            // panel3
            this.panel3.Controls.Add(this.ctrlStep3);
            this.panel3.Controls.Add(this.ctrlStep2);
            this.panel3.Controls.Add(this.ctrlStep1);
            this.panel3.Dock = DockStyle.Fill;
            this.panel3.Location = new Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new Size(614, 413);
            this.panel3.TabIndex = 2;
            // ctrlStep3
            this.ctrlStep3.Dock = DockStyle.Fill;
            this.ctrlStep3.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.ctrlStep3.Location = new Point(0, 0);
            this.ctrlStep3.Name = "ctrlStep3";
            this.ctrlStep3.Padding = new Padding(10);
            this.ctrlStep3.SelectionConfigType = SelectionConfigType.None;
            this.ctrlStep3.Size = new Size(614, 413);
            this.ctrlStep3.TabIndex = 1;
            // ctrlStep2
            this.ctrlStep2.Dock = DockStyle.Fill;
            this.ctrlStep2.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.ctrlStep2.Location = new Point(0, 0);
            this.ctrlStep2.Name = "ctrlStep2";
            this.ctrlStep2.Size = new Size(614, 413);
            this.ctrlStep2.TabIndex = 2;
            // ctrlStep1
            this.ctrlStep1.DeviceIdText = "";
            this.ctrlStep1.Dock = DockStyle.Fill;
            this.ctrlStep1.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.ctrlStep1.Location = new Point(0, 0);
            this.ctrlStep1.Name = "ctrlStep1";
            this.ctrlStep1.Size = new Size(614, 413);
            this.ctrlStep1.TabIndex = 0;
            // panel4
            this.panel4.BackColor = SystemColors.ControlLightLight;
            this.panel4.Controls.Add(this.lpNextPanel);
            this.panel4.Controls.Add(this.stepLabel);
            this.panel4.Dock = DockStyle.Left;
            this.panel4.Location = new Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Padding = new Padding(3);
            this.panel4.Size = new Size(270, 413);
            this.panel4.TabIndex = 3;
            // EdgeDeviceInitializeForm
            this.AutoScaleMode = AutoScaleMode.None;
            this.ClientSize = new Size(884, 461);
            this.Name = "EdgeDeviceInitializeForm";
            this.Text = "||エッジデバイス初期設定||";
            this.Load += new EventHandler(this.EdgeDeviceInitializeForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.lpNextPanel.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
