/*
 * A page that shows five process settings from a tool consulting proposal in text boxes (F, S, V,
 * cutter feed rate and time) and colors each field's panel according to whether the proposal
 * differs from the current values. The Flow property builds an EditorFlow over Info that binds
 * each text box to a proposal value and then colors its panel using the matching IsDiff check
 * against Current. Each text box's Validated event, and ValidateAllInner, call OnCtlChange(true).
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ViewerPluginBase;


namespace EvlaTix.ToolConsultingPlugin.Pages
{
    internal class ProcessConfigPage : PageBase
    {
        ToolConsultingProposalInfo Proposal { get; }
        ToolConsultingCurrentInfo Current { get; }

        public ProcessConfigPage(ToolConsultingProposalInfo proposal, ToolConsultingCurrentInfo current)
        {
            InitializeComponent();

            // In the designer the constructor returns here, so the headers keep their designer
            // text and Proposal and Current stay null.
            if (Program.IsDesignMode) return;

            // Only the time and cutter feed rate headers come from resources; the F, S and V
            // headers keep their designer text.
            pnlTime.Header.Text = ResStr(1);
            pnlCutterFeedRate.Header.Text = ResStr(2);
           
            Proposal = proposal;
            Current = current;
        }

        /// <summary>テキストボックスの妥当性検査を発生させます。</summary>
        protected override void ValidateAllInner()
        {
            OnCtlChange(true);
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            OnCtlChange(true);
        }

        protected override EditorFlow<ToolConsultingInfo> Flow
        {
            get
            {
                // Each text-box binding is followed by a step that colors that field's panel. A
                // new flow is built on every get, so it always reads the current Proposal and
                // Current.
                var flow = new EditorFlow<ToolConsultingInfo>(Info)
                    .Add(txtModalF, @_ => Proposal.ProcessConfig.ModalF)
                    .Add(
                        e => SetColor(pnlModalF, Proposal.ProcessConfig.IsDiffModalF(Current), true))
                    .Add(txtModalS, @_ => Proposal.ProcessConfig.ModalS)
                    .Add(
                        e => SetColor(pnlModalS, Proposal.ProcessConfig.IsDiffModalS(Current), true))
                    .Add(txtModalSMPerMin, @_ => Proposal.ProcessConfig.ModalSMPerMin)
                    .Add(
                        e => SetColor(pnlModalSMPerMin, Proposal.ProcessConfig.IsDiffModalSMPerMin(Current), true))
                    .Add(txtCutterFeedRate, @_ => Proposal.ProcessConfig.CutterFeedRate)
                    .Add(
                        e => SetColor(pnlCutterFeedRate, Proposal.ProcessConfig.IsDiffCutterFeedRate(Current), true))
                    .Add(txtTime, @_ => Proposal.ProcessConfig.Time)
                    .Add(
                        e => SetColor(pnlTime, Proposal.ProcessConfig.IsDiffTime(Current), true))
                    ;
                return flow;
            }
        }


        /// <summary>
        /// Strings are looked up by class name and number, so entries 1 and 2 must exist under
        /// "ProcessConfigPage".
        /// </summary>
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ProcessConfigPage), no);
        }

        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用されているリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlTime = new Ralvero.Common.UI.LinerPanel();
            this.txtTime = new System.Windows.Forms.TextBox();
            this.pnlCutterFeedRate = new Ralvero.Common.UI.LinerPanel();
            this.txtCutterFeedRate = new System.Windows.Forms.TextBox();
            this.pnlModalSMPerMin = new Ralvero.Common.UI.LinerPanel();
            this.txtModalSMPerMin = new System.Windows.Forms.TextBox();
            this.pnlModalS = new Ralvero.Common.UI.LinerPanel();
            this.txtModalS = new System.Windows.Forms.TextBox();
            this.pnlModalF = new Ralvero.Common.UI.LinerPanel();
            this.txtModalF = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlTime.SuspendLayout();
            this.pnlCutterFeedRate.SuspendLayout();
            this.pnlModalSMPerMin.SuspendLayout();
            this.pnlModalS.SuspendLayout();
            this.pnlModalF.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1100, 1000);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pnlTime);
            this.panel1.Controls.Add(this.pnlCutterFeedRate);
            this.panel1.Controls.Add(this.pnlModalSMPerMin);
            this.panel1.Controls.Add(this.pnlModalS);
            this.panel1.Controls.Add(this.pnlModalF);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(200, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(700, 1000);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Unscrollable);
            // 
            // pnlTime
            // 
            this.pnlTime.Controls.Add(this.txtTime);
            this.pnlTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTime.Header.FontSize = 10F;
            this.pnlTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTime.Header.Text = "||工程時間[min]||";
            this.pnlTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTime.Header.Visible = true;
            this.pnlTime.Header.Width = 150;
            this.pnlTime.Location = new System.Drawing.Point(0, 240);
            this.pnlTime.Name = "pnlTime";
            this.pnlTime.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlTime.Size = new System.Drawing.Size(700, 40);
            this.pnlTime.TabIndex = 19;
            this.pnlTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTime.UnderlineVisible = false;
            // 
            // txtTime
            // 
            this.pnlTime.SetHorizontalDock(this.txtTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Scrollable);
            this.txtTime.Location = new System.Drawing.Point(150, 8);
            this.txtTime.Name = "txtTime";
            this.txtTime.Size = new System.Drawing.Size(550, 23);
            this.txtTime.TabIndex = 11;
            this.pnlTime.SetVerticalDock(this.txtTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtTime.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlCutterFeedRate
            // 
            this.pnlCutterFeedRate.Controls.Add(this.txtCutterFeedRate);
            this.pnlCutterFeedRate.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCutterFeedRate.Header.FontSize = 10F;
            this.pnlCutterFeedRate.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCutterFeedRate.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCutterFeedRate.Header.Text = "||f[mm/rev/刃数]||";
            this.pnlCutterFeedRate.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCutterFeedRate.Header.Visible = true;
            this.pnlCutterFeedRate.Header.Width = 150;
            this.pnlCutterFeedRate.Location = new System.Drawing.Point(0, 200);
            this.pnlCutterFeedRate.Name = "pnlCutterFeedRate";
            this.pnlCutterFeedRate.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlCutterFeedRate.Size = new System.Drawing.Size(700, 40);
            this.pnlCutterFeedRate.TabIndex = 18;
            this.pnlCutterFeedRate.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCutterFeedRate.UnderlineVisible = false;
            // 
            // txtCutterFeedRate
            // 
            this.pnlCutterFeedRate.SetHorizontalDock(this.txtCutterFeedRate, Ralvero.Common.UI.LinerPanelHorizontalDock.Scrollable);
            this.txtCutterFeedRate.Location = new System.Drawing.Point(150, 8);
            this.txtCutterFeedRate.Name = "txtCutterFeedRate";
            this.txtCutterFeedRate.Size = new System.Drawing.Size(550, 23);
            this.txtCutterFeedRate.TabIndex = 11;
            this.pnlCutterFeedRate.SetVerticalDock(this.txtCutterFeedRate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtCutterFeedRate.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlModalSMPerMin
            // 
            this.pnlModalSMPerMin.Controls.Add(this.txtModalSMPerMin);
            this.pnlModalSMPerMin.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlModalSMPerMin.Header.FontSize = 10F;
            this.pnlModalSMPerMin.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlModalSMPerMin.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlModalSMPerMin.Header.Text = "V[m/min]";
            this.pnlModalSMPerMin.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlModalSMPerMin.Header.Visible = true;
            this.pnlModalSMPerMin.Header.Width = 150;
            this.pnlModalSMPerMin.Location = new System.Drawing.Point(0, 160);
            this.pnlModalSMPerMin.Name = "pnlModalSMPerMin";
            this.pnlModalSMPerMin.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlModalSMPerMin.Size = new System.Drawing.Size(700, 40);
            this.pnlModalSMPerMin.TabIndex = 17;
            this.pnlModalSMPerMin.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlModalSMPerMin.UnderlineVisible = false;
            // 
            // txtModalSMPerMin
            // 
            this.pnlModalSMPerMin.SetHorizontalDock(this.txtModalSMPerMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Scrollable);
            this.txtModalSMPerMin.Location = new System.Drawing.Point(150, 8);
            this.txtModalSMPerMin.Name = "txtModalSMPerMin";
            this.txtModalSMPerMin.Size = new System.Drawing.Size(550, 23);
            this.txtModalSMPerMin.TabIndex = 11;
            this.pnlModalSMPerMin.SetVerticalDock(this.txtModalSMPerMin, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtModalSMPerMin.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlModalS
            // 
            this.pnlModalS.Controls.Add(this.txtModalS);
            this.pnlModalS.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlModalS.Header.FontSize = 10F;
            this.pnlModalS.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlModalS.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlModalS.Header.Text = "S[rpm]";
            this.pnlModalS.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlModalS.Header.Visible = true;
            this.pnlModalS.Header.Width = 150;
            this.pnlModalS.Location = new System.Drawing.Point(0, 120);
            this.pnlModalS.Name = "pnlModalS";
            this.pnlModalS.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlModalS.Size = new System.Drawing.Size(700, 40);
            this.pnlModalS.TabIndex = 16;
            this.pnlModalS.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlModalS.UnderlineVisible = false;
            // 
            // txtModalS
            // 
            this.pnlModalS.SetHorizontalDock(this.txtModalS, Ralvero.Common.UI.LinerPanelHorizontalDock.Scrollable);
            this.txtModalS.Location = new System.Drawing.Point(150, 8);
            this.txtModalS.Name = "txtModalS";
            this.txtModalS.Size = new System.Drawing.Size(550, 23);
            this.txtModalS.TabIndex = 11;
            this.pnlModalS.SetVerticalDock(this.txtModalS, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtModalS.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlModalF
            // 
            this.pnlModalF.Controls.Add(this.txtModalF);
            this.pnlModalF.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlModalF.Header.FontSize = 10F;
            this.pnlModalF.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlModalF.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlModalF.Header.Text = "F[mm/min]";
            this.pnlModalF.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlModalF.Header.Visible = true;
            this.pnlModalF.Header.Width = 150;
            this.pnlModalF.Location = new System.Drawing.Point(0, 80);
            this.pnlModalF.Name = "pnlModalF";
            this.pnlModalF.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlModalF.Size = new System.Drawing.Size(700, 40);
            this.pnlModalF.TabIndex = 15;
            this.pnlModalF.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlModalF.UnderlineVisible = false;
            // 
            // txtModalF
            // 
            this.pnlModalF.SetHorizontalDock(this.txtModalF, Ralvero.Common.UI.LinerPanelHorizontalDock.Scrollable);
            this.txtModalF.Location = new System.Drawing.Point(150, 8);
            this.txtModalF.Name = "txtModalF";
            this.txtModalF.Size = new System.Drawing.Size(550, 23);
            this.txtModalF.TabIndex = 11;
            this.pnlModalF.SetVerticalDock(this.txtModalF, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtModalF.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(700, 60);
            this.label2.TabIndex = 6;
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(700, 20);
            this.panel5.TabIndex = 5;
            // 
            // ProcessConfigPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ProcessConfigPage";
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.pnlTime.ResumeLayout(false);
            this.pnlTime.PerformLayout();
            this.pnlCutterFeedRate.ResumeLayout(false);
            this.pnlCutterFeedRate.PerformLayout();
            this.pnlModalSMPerMin.ResumeLayout(false);
            this.pnlModalSMPerMin.PerformLayout();
            this.pnlModalS.ResumeLayout(false);
            this.pnlModalS.PerformLayout();
            this.pnlModalF.ResumeLayout(false);
            this.pnlModalF.PerformLayout();
            this.ResumeLayout(false);

        }

        /// <summary>
        /// The rows dock Top, so the last control added sits highest: panel5 at y=0, label2 at 20,
        /// then F, S, V, f and time at 80 through 240.
        /// </summary>
        private LinerPanel linerPanel1;
        private Panel panel1;
        private Panel panel5;
        private LinerPanel pnlModalF;
        private Label label2;
        private TextBox txtModalF;
        private LinerPanel pnlModalS;
        private TextBox txtModalS;
        private LinerPanel pnlTime;
        private TextBox txtTime;
        private LinerPanel pnlCutterFeedRate;
        private TextBox txtCutterFeedRate;
        private LinerPanel pnlModalSMPerMin;
        private TextBox txtModalSMPerMin;
        #endregion
    }

}
