/*
 * A wizard page where the user picks a learning program and, when shown, enters a display name.
 * The Flow property ties the controls to the shared Seq object. It shows the program name, enables
 * the select button and shows the name panel from Seq values, and binds txtName to DisplayName.
 * Control changes go through OnCtlChange, and GoForward checks both names through Seq before
 * moving on.
 */
namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    using System;
    using System.Windows.Forms;
    using Ralvero.Common.UI;
    using KMLib.Controls;

    /// <summary>
    /// (AI) 学習プログラム選択ページ
    /// </summary>
    class AiSelectPage : CommonLearningPageBase
    {
        private System.ComponentModel.IContainer components = null;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label label1;
        private KMLib.Controls.KmButton btnProgramName;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblProgramName;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.Panel pnlName;
        private Ralvero.Common.UI.PanelEx panelEx2;

        public AiSelectPage()
        {
            InitializeComponent();
            Gui.Init(this);

            // Replaces the designer's placeholder texts with resource strings looked up by number.
            label4.Text = ResStr(2);
            btnProgramName.Text = ResStr(5);
            label1.Text = ResStr(6);
            label2.Text = ResStr(7);
        }

        public override bool CanUsePrevButton { get { return true; } }
        /// <summary>
        /// Next is offered only when a following page exists.
        /// </summary>
        public override bool CanUseNextButton { get { return ExistNextPage; } }
        public override void GoForward()
        {
            // Change handling runs first, then both Seq validations, and only then navigation.
            OnCtlChange();
            Seq.ValidateProgramName();
            Seq.ValidateDisplayName();
			NavigateNext();
        }
		
        protected override EditorFlow<ICommonLearningSeq> Flow
        {
            get
            {
                // A new flow is built on every get, so each access binds to the current Seq state.
                var f = new EditorFlow<ICommonLearningSeq>(Seq);
                f.Add(() => lblProgramName.Text = Seq.CommonConfig.ProgramName);
                f.Add(() => btnProgramName.Enabled = Seq.ProgramNameEditable);
                f.Add(() => pnlName.Visible = Seq.DisplayNameVisible);
                f.Add(txtName, x => x.DisplayName);
                return f;
            }
        }

        private void btnProgramName_Click(object sender, EventArgs e)
        {
            // Passes this page to Seq. Unlike the other call site, the follow-up OnCtlChange gets
            // false.
            Seq.SelectProgram(this);
            OnCtlChange(false);
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            // Wired to txtName.Validated, so edits are reported when the box loses focus, not per
            // keystroke.
            OnCtlChange();
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("AiSelectPage", no);
        }

        protected override void Dispose(bool disposing)
        {
            // InitializeComponent never assigns components, so it can still be null here.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AiSelectPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.pnlName = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.txtName = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblProgramName = new System.Windows.Forms.Label();
            this.btnProgramName = new KMLib.Controls.KmButton();
            this.label1 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlName.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(800, 600);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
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
            this.linerPanel1.Size = new System.Drawing.Size(800, 600);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panelEx2);
            this.panel1.Controls.Add(this.pnlName);
            this.panel1.Controls.Add(this.linerPanel4);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(100, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 600);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BackColor = System.Drawing.Color.Transparent;
            this.panelEx2.BorderColor = System.Drawing.Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 252);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 40);
            this.panelEx2.TabIndex = 21;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // pnlName
            // 
            this.pnlName.AutoSize = true;
            this.pnlName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlName.Controls.Add(this.linerPanel3);
            this.pnlName.Controls.Add(this.label4);
            this.pnlName.Controls.Add(this.panelEx1);
            this.pnlName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlName.Location = new System.Drawing.Point(0, 151);
            this.pnlName.Name = "pnlName";
            this.pnlName.Size = new System.Drawing.Size(600, 101);
            this.pnlName.TabIndex = 20;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.txtName);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 56);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(600, 45);
            this.linerPanel3.TabIndex = 19;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // txtName
            // 
            this.txtName.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.txtName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtName.Location = new System.Drawing.Point(0, 7);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(600, 31);
            this.txtName.TabIndex = 18;
            this.linerPanel3.SetVerticalDock(this.txtName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtName.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 40);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(103, 16);
            this.label4.TabIndex = 16;
            this.label4.Text = "||学習結果名||";
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 0);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(600, 40);
            this.panelEx1.TabIndex = 14;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblProgramName);
            this.linerPanel4.Controls.Add(this.btnProgramName);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 106);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 45);
            this.linerPanel4.TabIndex = 10;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblProgramName
            // 
            this.lblProgramName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblProgramName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblProgramName.Location = new System.Drawing.Point(0, 0);
            this.lblProgramName.Name = "lblProgramName";
            this.lblProgramName.Size = new System.Drawing.Size(450, 45);
            this.lblProgramName.TabIndex = 9;
            this.lblProgramName.Text = "*****";
            this.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.lblProgramName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnProgramName
            // 
            this.btnProgramName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProgramName.BackgroundImage")));
            this.btnProgramName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProgramName.BackgroundSize = 0;
            this.btnProgramName.DisabledImage = null;
            this.btnProgramName.EnabledImage = null;
            this.btnProgramName.FillColor = System.Drawing.Color.Transparent;
            this.btnProgramName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnProgramName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnProgramName, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnProgramName.Location = new System.Drawing.Point(450, 0);
            this.btnProgramName.Name = "btnProgramName";
            this.btnProgramName.Size = new System.Drawing.Size(150, 45);
            this.btnProgramName.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnProgramName.TabIndex = 8;
            this.btnProgramName.Text = "||選択||";
            this.btnProgramName.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnProgramName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnProgramName.Click += new System.EventHandler(this.btnProgramName_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 90);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(131, 16);
            this.label1.TabIndex = 4;
            this.label1.Text = "||学習プログラム名||";
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 70);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(600, 20);
            this.panel4.TabIndex = 7;
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(600, 20);
            this.panel3.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(600, 30);
            this.label2.TabIndex = 3;
            this.label2.Text = "||以下を選択・設定してください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(600, 20);
            this.panel5.TabIndex = 9;
            // 
            // AiSelectPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "AiSelectPage";
            this.Size = new System.Drawing.Size(900, 600);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlName.ResumeLayout(false);
            this.pnlName.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
