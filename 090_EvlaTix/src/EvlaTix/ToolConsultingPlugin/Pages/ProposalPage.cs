/*
 * Edits a tool-consulting proposal: its reduction time, summary, attached files and cost-based
 * improvement result. The constructor localizes the headers and keeps the proposal and
 * current-state objects. Flow binds the two text boxes to the proposal, and its config-to-control
 * step colors panels by validity, loads the files and switches panels. Text-box Validated events
 * and the cost dialog both end in OnCtlChange. ValidateAllInner runs OnCtlChange, checks the
 * proposal against Current and then sends the files to the server.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin.Guis;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    /// <summary>
    /// 提案ページ
    /// </summary>
    internal class ProposalPage : PageBase
    {
        /// <summary>
        /// 提案
        /// </summary>
        private ToolConsultingProposalInfo Proposal
        {
            get;
        }

        /// <summary>
        /// 現在
        /// </summary>
        private ToolConsultingCurrentInfo Current
        {
            get;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ProposalPage(ToolConsultingProposalInfo proposal, ToolConsultingCurrentInfo current)
        {
            InitializeComponent();

            // In design mode this returns before Proposal and Current are assigned, so both stay
            // null and the headers keep the placeholder texts set in InitializeComponent.
            if (ViewerPluginBase.Program.IsDesignMode) return;

            linerPanel2.Header.Text = ResStr(1);                // ||提案ファイル||
            pnlSummary.Header.Text = ResStr(2);                 // ||提案概要||
            pnlReductionTime.Header.Text = ResStr(3);           // ||削減時間[min]||
            pnlImprovement.Header.Text = ResStr(4);             // ||改善効果||
            btnCost.Text = ResStr(5);                 // ||コスト詳細||

            Proposal = proposal;
            Current = current;
        }

        /// <summary>
        /// データの検証を行う(必ず成功させて返す)
        /// </summary>
        protected override void ValidateAllInner()
        {
            OnCtlChange();

            // The reduction time is checked against Current. The ValidReductionTime and
            // ValidSummary flags these checks affect are what SetColor reads in Flow.
            Proposal.ValidateReductionTime(Current);
            Proposal.ValidateSummary();

            // The file upload comes after both field checks.
            fileInfosView.UpdateFilesToServer();
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            OnCtlChange();
        }

        protected override EditorFlow<ToolConsultingInfo> Flow
        {
            get
            {
                var flow = new EditorFlow<ToolConsultingInfo>(Info);
                flow.Add(txtReductionTime, _ => Proposal.ReductionTime);
                flow.Add(txtSummary, _ => Proposal.Summary);

                flow.AddConfigToCtl(() =>
                {
                    SetColor(pnlReductionTime, false, Proposal.ValidReductionTime);
                    SetColor(pnlSummary, false, Proposal.ValidSummary);

                    // Seq is assigned ahead of SetFiles on every refresh, because
                    // InitializeComponent leaves it null.
                    fileInfosView.Seq = Seq;
                    fileInfosView.SetFiles(Proposal.Files);

                    // Exactly one of the two panels is shown. For example, with Cost.Enable true
                    // the reduction-time panel is hidden and the improvement panel is shown.
                    pnlReductionTime.Visible = !Current.Cost.Enable;
                    pnlImprovement.Visible = Current.Cost.Enable;
                    // The tuple holds the summary text and the back color for lblImprovement.
                    var (s, x) = Seq.GetProposalCostSummary(Proposal, Current);
                    lblImprovement.Text = s;
                    lblImprovement.BackColor = x;
                });
                flow.AddCtlToConfig(() =>
                {
                    // Only the file list is copied back here; the text boxes are bound through
                    // Add.
                    Proposal.Files = fileInfosView.GetFiles();
                });
                return flow;
            }
        }

        private void btnCost_Click(object sender, EventArgs e)
        {
            // 各ステータスのコスト情報を変更
            var form = Guis.CostDetailForm.ShowProposal(Seq, Proposal, Current, false);
            form.ShowDialogAndDispose().IfNotOkThenCancel();

            // CopyFrom fills the proposal's existing ByStatus object from the dialog's values and
            // does not replace it.
            Proposal.Cost.ByStatus.CopyFrom(form.ByStatus);

            // 変更時処理
            OnCtlChange(false);
        }

        /// <summary>
        /// リソース文字列取得
        /// </summary>
        private static string ResStr(int no)
        {
            // The text is looked up by class name and number; for example, 3 gives the
            // reduction-time header.
            return ViewerPlugin.ResStr.Get(nameof(ProposalPage), no);
        }

        protected override void Dispose(bool disposing)
        {
            // InitializeComponent never creates components, so it stays null unless set elsewhere.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProposalPage));
            this.linerPanel1 = new LinerPanel();
            this.panel1 = new Panel();
            this.linerPanel2 = new LinerPanel();
            this.fileInfosView = new FileInfosView();
            this.pnlImprovement = new LinerPanel();
            this.btnCost = new KmButton();
            this.lblImprovement = new Label();
            this.pnlSummary = new LinerPanel();
            this.txtSummary = new TextBox();
            this.pnlReductionTime = new LinerPanel();
            this.txtReductionTime = new TextBox();
            this.label2 = new Label();
            this.panel5 = new Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlImprovement.SuspendLayout();
            this.pnlSummary.SuspendLayout();
            this.pnlReductionTime.SuspendLayout();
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
            this.linerPanel1.Dock = DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new Size(1100, 1000);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            //
            // panel1
            //
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.pnlImprovement);
            this.panel1.Controls.Add(this.pnlSummary);
            this.panel1.Controls.Add(this.pnlReductionTime);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, LinerPanelHorizontalDock.Center);
            this.panel1.Location = new Point(200, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(700, 1000);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, LinerPanelVerticalDock.Fill);
            //
            // linerPanel2
            //
            this.linerPanel2.Controls.Add(this.fileInfosView);
            this.linerPanel2.Dock = DockStyle.Top;
            this.linerPanel2.Header.FontSize = 10F;
            this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||提案ファイル||";
            this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new Point(0, 420);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new Padding(0, 0, 0, 1);
            this.linerPanel2.Size = new Size(700, 150);
            this.linerPanel2.TabIndex = 18;
            this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            //
            // fileInfosView
            //
            this.fileInfosView.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.fileInfosView, LinerPanelHorizontalDock.Fill);
            this.fileInfosView.Location = new Point(150, 0);
            this.fileInfosView.Name = "fileInfosView";
            this.fileInfosView.Seq = null;
            this.fileInfosView.Size = new Size(550, 149);
            this.fileInfosView.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.fileInfosView, LinerPanelVerticalDock.Fill);
            //
            // pnlImprovement
            //
            this.pnlImprovement.Controls.Add(this.btnCost);
            this.pnlImprovement.Controls.Add(this.lblImprovement);
            this.pnlImprovement.Dock = DockStyle.Top;
            this.pnlImprovement.Header.FontSize = 10F;
            this.pnlImprovement.Header.ForeColor = SystemColors.ControlText;
            this.pnlImprovement.Header.Padding = new Padding(0, 0, 4, 0);
            this.pnlImprovement.Header.Text = "||改善効果||";
            this.pnlImprovement.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.pnlImprovement.Header.Visible = true;
            this.pnlImprovement.Header.Width = 150;
            this.pnlImprovement.Location = new Point(0, 270);
            this.pnlImprovement.Name = "pnlImprovement";
            this.pnlImprovement.Padding = new Padding(0, 0, 0, 1);
            this.pnlImprovement.Size = new Size(700, 150);
            this.pnlImprovement.TabIndex = 19;
            this.pnlImprovement.UnderlineColor = SystemColors.ControlDark;
            this.pnlImprovement.UnderlineVisible = false;
            //
            // btnCost
            //
            this.btnCost.BackgroundImage = ((Image)(resources.GetObject("btnCost.BackgroundImage")));
            this.btnCost.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnCost.BackgroundSize = 0;
            this.btnCost.DisabledImage = null;
            this.btnCost.EnabledImage = null;
            this.btnCost.FillColor = Color.Transparent;
            this.btnCost.FillColor2 = Color.Transparent;
            this.btnCost.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.pnlImprovement.SetHorizontalDock(this.btnCost, LinerPanelHorizontalDock.None);
            this.btnCost.Location = new Point(550, 4);
            this.btnCost.Name = "btnCost";
            this.btnCost.Size = new Size(150, 140);
            this.btnCost.Style = ButtonStyle.Normal;
            this.btnCost.TabIndex = 10;
            this.btnCost.Text = "||コスト詳細||";
            this.btnCost.UseVisualStyleBackColor = true;
            this.pnlImprovement.SetVerticalDock(this.btnCost, LinerPanelVerticalDock.Center);
            this.btnCost.Click += new EventHandler(this.btnCost_Click);
            //
            // lblImprovement
            //
            this.lblImprovement.BorderStyle = BorderStyle.FixedSingle;
            this.pnlImprovement.SetHorizontalDock(this.lblImprovement, LinerPanelHorizontalDock.Fill);
            this.lblImprovement.Location = new Point(150, 4);
            this.lblImprovement.Name = "lblImprovement";
            this.lblImprovement.Size = new Size(400, 140);
            this.lblImprovement.TabIndex = 12;
            this.lblImprovement.TextAlign = ContentAlignment.MiddleLeft;
            this.pnlImprovement.SetVerticalDock(this.lblImprovement, LinerPanelVerticalDock.Center);
            //
            // pnlSummary
            //
            this.pnlSummary.Controls.Add(this.txtSummary);
            this.pnlSummary.Dock = DockStyle.Top;
            this.pnlSummary.Header.FontSize = 10F;
            this.pnlSummary.Header.ForeColor = SystemColors.ControlText;
            this.pnlSummary.Header.Padding = new Padding(0, 0, 4, 0);
            this.pnlSummary.Header.Text = "||提案概要||";
            this.pnlSummary.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.pnlSummary.Header.Visible = true;
            this.pnlSummary.Header.Width = 150;
            this.pnlSummary.Location = new Point(0, 120);
            this.pnlSummary.Name = "pnlSummary";
            this.pnlSummary.Padding = new Padding(0, 0, 0, 1);
            this.pnlSummary.Size = new Size(700, 150);
            this.pnlSummary.TabIndex = 16;
            this.pnlSummary.UnderlineColor = SystemColors.ControlDark;
            this.pnlSummary.UnderlineVisible = false;
            //
            // txtSummary
            //
            this.pnlSummary.SetHorizontalDock(this.txtSummary, LinerPanelHorizontalDock.Fill);
            this.txtSummary.Location = new Point(150, 4);
            this.txtSummary.Multiline = true;
            this.txtSummary.Name = "txtSummary";
            this.txtSummary.ScrollBars = ScrollBars.Vertical;
            this.txtSummary.Size = new Size(550, 140);
            this.txtSummary.TabIndex = 7;
            this.pnlSummary.SetVerticalDock(this.txtSummary, LinerPanelVerticalDock.Center);
            this.txtSummary.Validated += new EventHandler(this.ctl_CtlChange);
            //
            // pnlReductionTime
            //
            this.pnlReductionTime.Controls.Add(this.txtReductionTime);
            this.pnlReductionTime.Dock = DockStyle.Top;
            this.pnlReductionTime.Header.FontSize = 10F;
            this.pnlReductionTime.Header.ForeColor = SystemColors.ControlText;
            this.pnlReductionTime.Header.Padding = new Padding(0, 0, 4, 0);
            this.pnlReductionTime.Header.Text = "||削減時間[min]||";
            this.pnlReductionTime.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.pnlReductionTime.Header.Visible = true;
            this.pnlReductionTime.Header.Width = 150;
            this.pnlReductionTime.Location = new Point(0, 80);
            this.pnlReductionTime.Name = "pnlReductionTime";
            this.pnlReductionTime.Padding = new Padding(0, 0, 0, 1);
            this.pnlReductionTime.Size = new Size(700, 40);
            this.pnlReductionTime.TabIndex = 15;
            this.pnlReductionTime.UnderlineColor = SystemColors.ControlDark;
            this.pnlReductionTime.UnderlineVisible = false;
            //
            // txtReductionTime
            //
            this.pnlReductionTime.SetHorizontalDock(this.txtReductionTime, LinerPanelHorizontalDock.None);
            this.txtReductionTime.Location = new Point(150, 8);
            this.txtReductionTime.Name = "txtReductionTime";
            this.txtReductionTime.Size = new Size(550, 23);
            this.txtReductionTime.TabIndex = 11;
            this.pnlReductionTime.SetVerticalDock(this.txtReductionTime, LinerPanelVerticalDock.Center);
            this.txtReductionTime.Validated += new EventHandler(this.ctl_CtlChange);
            //
            // label2
            //
            this.label2.Dock = DockStyle.Top;
            this.label2.Font = new Font("MS UI Gothic", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new Size(700, 60);
            this.label2.TabIndex = 6;
            this.label2.TextAlign = ContentAlignment.MiddleCenter;
            //
            // panel5
            //
            this.panel5.Dock = DockStyle.Top;
            this.panel5.Location = new Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new Size(700, 20);
            this.panel5.TabIndex = 5;
            //
            // ProposalPage
            //
            this.AutoScaleMode = AutoScaleMode.None;
            this.Name = "ProposalPage";
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlImprovement.ResumeLayout(false);
            this.pnlImprovement.PerformLayout();
            this.pnlSummary.ResumeLayout(false);
            this.pnlSummary.PerformLayout();
            this.pnlReductionTime.ResumeLayout(false);
            this.pnlReductionTime.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.ComponentModel.IContainer components = null;
        private LinerPanel linerPanel1;
        private Panel panel1;
        private Panel panel5;
        private LinerPanel pnlSummary;
        private TextBox txtSummary;
        private LinerPanel pnlReductionTime;
        private Label label2;
        private TextBox txtReductionTime;
        private LinerPanel linerPanel2;
        private FileInfosView fileInfosView;
        private KmButton btnCost;
        private LinerPanel pnlImprovement;
        private Label lblImprovement;
    }
}
