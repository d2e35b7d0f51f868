/*
 * A WinForms page that edits one tool-consulting trial (state, comment, result files and cost),
 * shown alongside the current info passed in. The Flow property binds controls to the trial in
 * both directions: filling controls sets up the file view, the improvement summary and the cost
 * button, and reading them back collects the files. The state and cost button handlers change
 * Trial through dialogs and then call OnCtlChange(false). Validation and the comment box's
 * Validated event call OnCtlChange(true).
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq.Expressions;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin.Guis;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    internal class TrialPage : PageBase
    {
        private IContainer components = null;
        private LinerPanel linerPanel1;
        private Panel panel1;
        private Panel panel5;
        private LinerPanel linerPanel9;
        private TextBox txtComment;
        private LinerPanel linerPanel7;
        private Label label2;
        private KmButton btnState;
        private LinerPanel linerPanel2;
        private EvlaTix.ToolConsultingPlugin.Guis.FileInfosView fileInfosView;
        private LinerPanel pnlImprovement;
        private KmButton btnCost;
        private Label lblImprovement;

        ToolConsultingTrialInfo Trial { get; }
        ToolConsultingCurrentInfo Current { get; }

        public TrialPage(ToolConsultingTrialInfo trial, ToolConsultingCurrentInfo current)
        {
            InitializeComponent();
            // In design mode the constructor stops here, so headers keep their designer text and
            // Trial and Current stay null.
            if (Program.IsDesignMode) return;

            linerPanel9.Header.Text = ResStr(001);
            linerPanel7.Header.Text = ResStr(002);
            linerPanel2.Header.Text = ResStr(003);
            pnlImprovement.Header.Text = ResStr(004);
            btnCost.Text = ResStr(005);

            Trial = trial;
            Current = current;
        }

        protected override void ValidateAllInner()
        {
            OnCtlChange(true);
            // After the change is signalled, the file view's UpdateFilesToServer is called as part
            // of validating the page.
            fileInfosView.UpdateFilesToServer();
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            OnCtlChange(true);
        }

        protected override EditorFlow<ToolConsultingInfo> Flow
        {
            get
            {
                EditorFlow<ToolConsultingInfo> s = new EditorFlow<ToolConsultingInfo>(Info);
                s.Add(_ => SetSelectButton(btnState, ToolConsultingTrialStateMixIn.Name(Trial.State), true));
                s.Add(txtComment, _ => Trial.Comment);
                s.AddConfigToCtl(() =>
                {
                    // The designer leaves the view's Seq null, so it is assigned each time the
                    // controls are filled.
                    this.fileInfosView.Seq = Seq;
                    this.fileInfosView.SetFiles(Trial.Files);
                    this.pnlImprovement.Visible = Current.Cost.Enable;
                    (string tSummary, Color tSummaryColor) = Seq.GetTrialCostSummary(Trial, Current);
                    this.lblImprovement.Text = tSummary;
                    // An empty summary leaves the label's back color unchanged; only a non-empty
                    // summary applies the returned color.
                    if (!tSummary.IsNullOrEmpty())
                        this.lblImprovement.BackColor = tSummaryColor;
                    this.btnCost.Enabled = ToolConsultingTrialStateMixIn.CanShowCost(Trial.State);
                });
                s.AddCtlToConfig(() =>
                {
                    // Only files are read back here; the state and cost click handlers write to
                    // Trial directly.
                    Trial.Files = this.fileInfosView.GetFiles();
                });
                return s;
            }
        }


        private void btnState_Click(object sender, EventArgs e)
        {
            Seq.SelectTrialState(this, Trial);
            OnCtlChange(false);
        }

        private void btnCost_Click(object sender, EventArgs e)
        {
            CostDetailForm diag = CostDetailForm.ShowTrial(Seq, Trial, Current, false);
            diag.ShowDialogAndDispose().IfNotOkThenCancel();
            // ByStatus is read from the dialog after ShowDialogAndDispose, so it must remain
            // readable once the dialog is disposed.
            Trial.Cost.ByStatus.CopyFrom(diag.ByStatus);
            OnCtlChange(false);
        }

        private static string ResStr(int no)
        {
            // Texts are looked up by class name and number; the constructor uses them to replace
            // the designer's ||-marked headers.
            return ViewerPlugin.ResStr.Get(nameof(TrialPage), no);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        /// <summary>
        /// Top-docked children stack in reverse order of Controls.Add: panel5 at y 0, label2 at 20,
        /// state at 80, improvement at 120, comment at 270, files at 420.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TrialPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.fileInfosView = new EvlaTix.ToolConsultingPlugin.Guis.FileInfosView();
            this.pnlImprovement = new Ralvero.Common.UI.LinerPanel();
            this.btnCost = new EvlaTix.KMLib.Controls.KmButton();
            this.lblImprovement = new System.Windows.Forms.Label();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.txtComment = new System.Windows.Forms.TextBox();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.btnState = new EvlaTix.KMLib.Controls.KmButton();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlImprovement.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.linerPanel7.SuspendLayout();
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
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.linerPanel9);
            this.panel1.Controls.Add(this.pnlImprovement);
            this.panel1.Controls.Add(this.linerPanel7);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Client);
            this.panel1.Location = new System.Drawing.Point(200, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(700, 1000);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.fileInfosView);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 10F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||結果ファイル||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 420);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel2.Size = new System.Drawing.Size(700, 150);
            this.linerPanel2.TabIndex = 18;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // fileInfosView
            // 
            this.fileInfosView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.fileInfosView, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.fileInfosView.Location = new System.Drawing.Point(150, 0);
            this.fileInfosView.Name = "fileInfosView";
            this.fileInfosView.Seq = null;
            this.fileInfosView.Size = new System.Drawing.Size(550, 149);
            this.fileInfosView.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.fileInfosView, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlImprovement
            // 
            this.pnlImprovement.Controls.Add(this.btnCost);
            this.pnlImprovement.Controls.Add(this.lblImprovement);
            this.pnlImprovement.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlImprovement.Header.FontSize = 10F;
            this.pnlImprovement.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlImprovement.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlImprovement.Header.Text = "||改善効果||";
            this.pnlImprovement.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlImprovement.Header.Visible = true;
            this.pnlImprovement.Header.Width = 150;
            this.pnlImprovement.Location = new System.Drawing.Point(0, 120);
            this.pnlImprovement.Name = "pnlImprovement";
            this.pnlImprovement.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlImprovement.Size = new System.Drawing.Size(700, 150);
            this.pnlImprovement.TabIndex = 20;
            this.pnlImprovement.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlImprovement.UnderlineVisible = false;
            // 
            // btnCost
            // 
            this.btnCost.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCost.BackgroundImage")));
            this.btnCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCost.BackgroundSize = 0;
            this.btnCost.DisabledImage = null;
            this.btnCost.EnabledImage = null;
            this.btnCost.FillColor = System.Drawing.Color.Transparent;
            this.btnCost.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCost.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlImprovement.SetHorizontalDock(this.btnCost, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCost.Location = new System.Drawing.Point(550, 4);
            this.btnCost.Name = "btnCost";
            this.btnCost.Size = new System.Drawing.Size(150, 140);
            this.btnCost.Style = 0;
            this.btnCost.TabIndex = 10;
            this.btnCost.Text = "||コスト詳細||";
            this.btnCost.UseVisualStyleBackColor = true;
            this.pnlImprovement.SetVerticalDock(this.btnCost, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnCost.Click += new System.EventHandler(this.btnCost_Click);
            this.lblImprovement.BorderStyle = BorderStyle.FixedSingle;
            this.pnlImprovement.SetHorizontalDock(this.lblImprovement, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblImprovement.Location = new System.Drawing.Point(150, 4);
            this.lblImprovement.Name = "lblImprovement";
            this.lblImprovement.Size = new System.Drawing.Size(400, 140);
            this.lblImprovement.TabIndex = 12;
            this.lblImprovement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlImprovement.SetVerticalDock(this.lblImprovement, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.txtComment);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.FontSize = 10F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "||コメント||";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = true;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 270);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel9.Size = new System.Drawing.Size(700, 150);
            this.linerPanel9.TabIndex = 16;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // txtComment
            // 
            this.linerPanel9.SetHorizontalDock(this.txtComment, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtComment.Location = new System.Drawing.Point(150, 4);
            this.txtComment.Multiline = true;
            this.txtComment.Name = "txtComment";
            this.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtComment.Size = new System.Drawing.Size(550, 140);
            this.txtComment.TabIndex = 7;
            this.linerPanel9.SetVerticalDock(this.txtComment, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.txtComment.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.btnState);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 10F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "||進捗||";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = true;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 80);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel7.Size = new System.Drawing.Size(700, 40);
            this.linerPanel7.TabIndex = 15;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // btnState
            // 
            this.btnState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnState.BackgroundImage")));
            this.btnState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnState.BackgroundSize = 0;
            this.btnState.DisabledImage = null;
            this.btnState.EnabledImage = null;
            this.btnState.FillColor = System.Drawing.Color.Transparent;
            this.btnState.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel7.SetHorizontalDock(this.btnState, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnState.Location = new System.Drawing.Point(150, 0);
            this.btnState.Name = "btnState";
            this.btnState.Size = new System.Drawing.Size(550, 39);
            this.btnState.Style = 0;
            this.btnState.TabIndex = 9;
            this.btnState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnState.UseVisualStyleBackColor = true;
            this.linerPanel7.SetVerticalDock(this.btnState, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnState.Click += new System.EventHandler(this.btnState_Click);
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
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
            // TrialPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "TrialPage";
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlImprovement.ResumeLayout(false);
            this.pnlImprovement.PerformLayout();
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel9.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            this.ResumeLayout(false);

        }

    }
}
