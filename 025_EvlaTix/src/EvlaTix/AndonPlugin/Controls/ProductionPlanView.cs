/*
 * Renders one production plan as a rounded card of labelled rows, headed by the ID row and a
 * separator line. The constructor replaces the designer's header captions with localized strings.
 * Draw is called by ProductionPlanListView on each refresh; it fills the labels from the plan and
 * tints the whole card from the ProgressColor of today's item.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.AndonPlugin.Controls {
    internal class ProductionPlanView: UserControl {
        public ProductionPlanView() {
            InitializeComponent();
            // Clears the 400-pixel minimum width set in InitializeComponent, so the card is not
            // held wider than its docking parent.
            MinimumSize = Size.Empty;
            linerPanel9.Header.Text = ResStr(1);
            linerPanel7.Header.Text = ResStr(2);
            linerPanel8.Header.Text = ResStr(3);
            linerPanel6.Header.Text = ResStr(4);
            linerPanel1.Header.Text = ResStr(5);
            linerPanel2.Header.Text = ResStr(6);
        }

        public void Draw(ProductionPlan plan, ProductionPlanItem planItem) {
            // The card's back color, border and both fill colors take ProgressColor blended with
            // black at a 0.1 weight, while text colors come from BackToFore of the unblended
            // ProgressColor.
            pnlMain2.BackColor = pnlMain.BorderColor = pnlMain.FillColor = pnlMain.FillColor2
                = planItem.ProgressColor.Blend(Color.Black, 0.1);
            pnlMain.ForeColor = planItem.ProgressColor.BackToFore();
            // Every LinerPanel this call collects gets that same header foreground, replacing the
            // designer's ControlText.
            this.CreateControlList<LinerPanel>(true)
                .ForEach(x => x.Header.ForeColor = planItem.ProgressColor.BackToFore());
            lblId.Text = plan.Id;
            lblClient.Text = plan.Client;
            lblPartsName.Text = plan.PartsName;
            lblPartsNo.Text = plan.PartsNo;
            lblProcessName.Text = plan.ProcessName;
            lblCount.Text = planItem.CountStr??"";
        }

        /// <summary>
        /// Looks up localized text number no under this class's name.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProductionPlanView), no);
        
        #region context

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        #region designer

        private IContainer components = null;
        private PanelEx pnlMain;
        private PanelEx panelEx2;
        private LinerPanel linerPanel1;
        private LinerPanel linerPanel9;
        private LinerPanel linerPanel8;
        private LinerPanel linerPanel7;
        private LinerPanel linerPanel6;
        private Label lblId;
        private Label lblCount;
        private Label lblPartsName;
        private Label lblPartsNo;
        private Label lblClient;
        private Panel pnlMain2;
        private LinerPanel linerPanel2;
        private Label lblProcessName;

        /// <summary>
        /// All rows in pnlMain2 are docked Top; their Location values put lblId at y 0 and panelEx2
        /// at 26, then the lblClient, lblPartsName, lblPartsNo, lblProcessName and lblCount rows
        /// follow in 26-pixel steps from 33 down to 137.
        /// </summary>
        private void InitializeComponent() {
            this.pnlMain = new PanelEx();
            this.pnlMain2 = new Panel();
            this.linerPanel9 = new LinerPanel();
            this.lblCount = new Label();
            this.linerPanel7 = new LinerPanel();
            this.lblPartsNo = new Label();
            this.linerPanel8 = new LinerPanel();
            this.lblPartsName = new Label();
            this.linerPanel6 = new LinerPanel();
            this.lblClient = new Label();
            this.panelEx2 = new PanelEx();
            this.linerPanel1 = new LinerPanel();
            this.lblId = new Label();
            this.linerPanel2 = new LinerPanel();
            this.lblProcessName = new Label();
            this.pnlMain.SuspendLayout();
            this.pnlMain2.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScrollControlIntoView = true;
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlMain.BackColor = Color.Transparent;
            this.pnlMain.BorderColor = Color.Gainsboro;
            this.pnlMain.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMain.BorderWidth = 1;
            this.pnlMain.Controls.Add(this.pnlMain2);
            this.pnlMain.Curvature = 14;
            this.pnlMain.Cutting = 0;
            this.pnlMain.Dock = DockStyle.Top;
            this.pnlMain.FillColor = Color.Gainsboro;
            this.pnlMain.FillColor2 = Color.Gainsboro;
            this.pnlMain.FillColor2Position = 0.5F;
            this.pnlMain.FillColor3 = Color.Empty;
            this.pnlMain.Font = new Font("Meiryo UI", 12F);
            this.pnlMain.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMain.Location = new Point(2, 2);
            this.pnlMain.MouseDownBackColor = Color.Empty;
            this.pnlMain.MouseOverBackColor = Color.Empty;
            this.pnlMain.MouseWheelEnabled = true;
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Padding = new Padding(8);
            this.pnlMain.SeparatorColor = SystemColors.ControlDark;
            this.pnlMain.SeparatorWidth = 1;
            this.pnlMain.ShowHSeparator = false;
            this.pnlMain.ShowVSeparator = false;
            this.pnlMain.Size = new Size(396, 179);
            this.pnlMain.TabIndex = 0;
            this.pnlMain.UseCurvatureLeftBottom = true;
            this.pnlMain.UseCurvatureLeftTop = true;
            this.pnlMain.UseCurvatureRightBottom = true;
            this.pnlMain.UseCurvatureRightTop = true;
            this.pnlMain.UseCuttingLeftBottom = true;
            this.pnlMain.UseCuttingLeftTop = true;
            this.pnlMain.UseCuttingRightBottom = true;
            this.pnlMain.UseCuttingRightTop = true;
            // 
            // pnlMain2
            // 
            this.pnlMain2.AutoSize = true;
            this.pnlMain2.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlMain2.Controls.Add(this.linerPanel9);
            this.pnlMain2.Controls.Add(this.linerPanel2);
            this.pnlMain2.Controls.Add(this.linerPanel7);
            this.pnlMain2.Controls.Add(this.linerPanel8);
            this.pnlMain2.Controls.Add(this.linerPanel6);
            this.pnlMain2.Controls.Add(this.panelEx2);
            this.pnlMain2.Controls.Add(this.linerPanel1);
            this.pnlMain2.Dock = DockStyle.Top;
            this.pnlMain2.Location = new Point(8, 8);
            this.pnlMain2.Name = "pnlMain2";
            this.pnlMain2.Size = new Size(380, 163);
            this.pnlMain2.TabIndex = 10;
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.lblCount);
            this.linerPanel9.Dock = DockStyle.Top;
            this.linerPanel9.Font = new Font("Meiryo UI", 9F);
            this.linerPanel9.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new Padding(0, 0, 8, 0);
            this.linerPanel9.Header.Text = "||実績数/予定数||";
            this.linerPanel9.Header.TextAlign = ContentAlignment.MiddleRight;
            this.linerPanel9.Header.Visible = true;
            this.linerPanel9.Header.Width = 120;
            this.linerPanel9.Location = new Point(0, 137);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Size = new Size(380, 26);
            this.linerPanel9.TabIndex = 9;
            this.linerPanel9.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // lblCount
            // 
            this.lblCount.Font = new Font("Meiryo UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.lblCount, LinerPanelHorizontalDock.None);
            this.lblCount.Location = new Point(120, 0);
            this.lblCount.Name = "lblCount";
            this.lblCount.Size = new Size(274, 26);
            this.lblCount.TabIndex = 3;
            this.lblCount.Text = "***";
            this.lblCount.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel9.SetVerticalDock(this.lblCount, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.lblPartsNo);
            this.linerPanel7.Dock = DockStyle.Top;
            this.linerPanel7.Font = new Font("Meiryo UI", 9F);
            this.linerPanel7.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new Padding(0, 0, 8, 0);
            this.linerPanel7.Header.Text = "||ワーク品番||";
            this.linerPanel7.Header.TextAlign = ContentAlignment.MiddleRight;
            this.linerPanel7.Header.Visible = true;
            this.linerPanel7.Header.Width = 120;
            this.linerPanel7.Location = new Point(0, 85);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new Size(380, 26);
            this.linerPanel7.TabIndex = 7;
            this.linerPanel7.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // lblPartsNo
            // 
            this.lblPartsNo.Font = new Font("Meiryo UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.lblPartsNo, LinerPanelHorizontalDock.None);
            this.lblPartsNo.Location = new Point(120, 0);
            this.lblPartsNo.Name = "lblPartsNo";
            this.lblPartsNo.Size = new Size(274, 26);
            this.lblPartsNo.TabIndex = 3;
            this.lblPartsNo.Text = "***";
            this.lblPartsNo.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.lblPartsNo, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.lblPartsName);
            this.linerPanel8.Dock = DockStyle.Top;
            this.linerPanel8.Font = new Font("Meiryo UI", 9F);
            this.linerPanel8.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new Padding(0, 0, 8, 0);
            this.linerPanel8.Header.Text = "||ワーク品名||";
            this.linerPanel8.Header.TextAlign = ContentAlignment.MiddleRight;
            this.linerPanel8.Header.Visible = true;
            this.linerPanel8.Header.Width = 120;
            this.linerPanel8.Location = new Point(0, 59);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new Size(380, 26);
            this.linerPanel8.TabIndex = 8;
            this.linerPanel8.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // lblPartsName
            // 
            this.lblPartsName.Font = new Font("Meiryo UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.lblPartsName, LinerPanelHorizontalDock.None);
            this.lblPartsName.Location = new Point(120, 0);
            this.lblPartsName.Name = "lblPartsName";
            this.lblPartsName.Size = new Size(274, 26);
            this.lblPartsName.TabIndex = 3;
            this.lblPartsName.Text = "***";
            this.lblPartsName.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel8.SetVerticalDock(this.lblPartsName, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblClient);
            this.linerPanel6.Dock = DockStyle.Top;
            this.linerPanel6.Font = new Font("Meiryo UI", 9F);
            this.linerPanel6.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new Padding(0, 0, 8, 0);
            this.linerPanel6.Header.Text = "||納入先||";
            this.linerPanel6.Header.TextAlign = ContentAlignment.MiddleRight;
            this.linerPanel6.Header.Visible = true;
            this.linerPanel6.Header.Width = 120;
            this.linerPanel6.Location = new Point(0, 33);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new Size(380, 26);
            this.linerPanel6.TabIndex = 6;
            this.linerPanel6.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblClient
            // 
            this.lblClient.Font = new Font("Meiryo UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.lblClient, LinerPanelHorizontalDock.None);
            this.lblClient.Location = new Point(120, 0);
            this.lblClient.Name = "lblClient";
            this.lblClient.Size = new Size(274, 26);
            this.lblClient.TabIndex = 3;
            this.lblClient.Text = "***";
            this.lblClient.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.lblClient, LinerPanelVerticalDock.Fill);
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BackColor = Color.Transparent;
            this.panelEx2.BorderColor = Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = DockStyle.Top;
            this.panelEx2.FillColor = Color.Transparent;
            this.panelEx2.FillColor2 = Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new Point(0, 26);
            this.panelEx2.MouseDownBackColor = Color.Empty;
            this.panelEx2.MouseOverBackColor = Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = Color.FromArgb(64, 64, 64);
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new Size(380, 7);
            this.panelEx2.TabIndex = 1;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblId);
            this.linerPanel1.Dock = DockStyle.Top;
            this.linerPanel1.Font = new Font("Meiryo UI", 9F);
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 8, 0);
            this.linerPanel1.Header.Text = "||生産計画ID||";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleRight;
            this.linerPanel1.Header.Visible = true;
            this.linerPanel1.Header.Width = 120;
            this.linerPanel1.Location = new Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new Size(380, 26);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblId
            // 
            this.lblId.Font = new Font("Meiryo UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.lblId, LinerPanelHorizontalDock.Fill);
            this.lblId.Location = new Point(120, 0);
            this.lblId.Name = "lblId";
            this.lblId.Size = new Size(260, 26);
            this.lblId.TabIndex = 2;
            this.lblId.Text = "***";
            this.lblId.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.lblId, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblProcessName);
            this.linerPanel2.Dock = DockStyle.Top;
            this.linerPanel2.Font = new Font("Meiryo UI", 9F);
            this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 8, 0);
            this.linerPanel2.Header.Text = "||工程名||";
            this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleRight;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 120;
            this.linerPanel2.Location = new Point(0, 111);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new Size(380, 26);
            this.linerPanel2.TabIndex = 10;
            this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblProcessName
            // 
            this.lblProcessName.Font = new Font("Meiryo UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lblProcessName, LinerPanelHorizontalDock.None);
            this.lblProcessName.Location = new Point(120, 0);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new Size(274, 26);
            this.lblProcessName.TabIndex = 3;
            this.lblProcessName.Text = "***";
            this.lblProcessName.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.lblProcessName, LinerPanelVerticalDock.Fill);
            // 
            // ProductionPlanView
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlMain);
            this.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.MinimumSize = new Size(400, 0);
            this.Name = "ProductionPlanView";
            this.Padding = new Padding(2);
            this.Size = new Size(400, 183);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.pnlMain2.ResumeLayout(false);
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel9.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
