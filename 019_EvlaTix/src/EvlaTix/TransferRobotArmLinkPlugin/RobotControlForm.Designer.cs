namespace EvlaTix.TransferRobotArmLinkPlugin
{
    partial class RobotControlForm
    {
        private System.ComponentModel.IContainer components = null;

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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RobotControlForm));
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnCurrentMcSkip = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnLinkDisable = new EvlaTix.KMLib.Controls.KmButton();
            this.panel6 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnCurrentWorkSkip = new EvlaTix.KMLib.Controls.KmButton();
            this.panel8 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.panel9 = new System.Windows.Forms.Panel();
            this.pnlTargetSchedule = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.lblStyleNo = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.lblStationNo = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.lblMainPrg = new System.Windows.Forms.Label();
            this.label12 = new System.Windows.Forms.Label();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.lblProcessName = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.lblPartsNum = new System.Windows.Forms.Label();
            this.label16 = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetMc = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.lblRobotState = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblName = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.timer = new System.Windows.Forms.Timer(this.components);
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel4.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel3.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel7.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel8.SuspendLayout();
            this.panel9.SuspendLayout();
            this.pnlTargetSchedule.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnClose);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(0, 445);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(3);
            this.panel1.Size = new System.Drawing.Size(865, 45);
            this.panel1.TabIndex = 0;
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClose.Location = new System.Drawing.Point(747, 3);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(115, 39);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.tableLayoutPanel1);
            this.panel2.Controls.Add(this.panelEx1);
            this.panel2.Controls.Add(this.panel9);
            this.panel2.Controls.Add(this.panelEx2);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(865, 445);
            this.panel2.TabIndex = 1;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.panel4, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.panel3, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.panel7, 0, 2);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(560, 440);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.linerPanel2);
            this.panel4.Controls.Add(this.panel5);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(3, 149);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(554, 140);
            this.panel4.TabIndex = 1;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnCurrentMcSkip);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(554, 110);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnCurrentMcSkip
            // 
            this.btnCurrentMcSkip.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCurrentMcSkip.BackgroundImage")));
            this.btnCurrentMcSkip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCurrentMcSkip.BackgroundSize = 0;
            this.btnCurrentMcSkip.DisabledImage = null;
            this.btnCurrentMcSkip.EnabledImage = null;
            this.btnCurrentMcSkip.FillColor = System.Drawing.Color.Transparent;
            this.btnCurrentMcSkip.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCurrentMcSkip.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnCurrentMcSkip, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnCurrentMcSkip.Location = new System.Drawing.Point(52, 18);
            this.btnCurrentMcSkip.Name = "btnCurrentMcSkip";
            this.btnCurrentMcSkip.Size = new System.Drawing.Size(450, 75);
            this.btnCurrentMcSkip.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCurrentMcSkip.TabIndex = 1;
            this.btnCurrentMcSkip.Text = "||予定設備を現在の工程中スキップ||";
            this.btnCurrentMcSkip.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnCurrentMcSkip, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnCurrentMcSkip.Click += new System.EventHandler(this.btnCurrentMcSkip_Click);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.label2);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel5.Location = new System.Drawing.Point(0, 110);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(554, 30);
            this.panel5.TabIndex = 0;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.label2.Size = new System.Drawing.Size(554, 30);
            this.label2.TabIndex = 1;
            this.label2.Text = "||*現在対象としている設備を現在の工程の間連携対象としなくします||";
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.linerPanel1);
            this.panel3.Controls.Add(this.panel6);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(3, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(554, 140);
            this.panel3.TabIndex = 0;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnLinkDisable);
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
            this.linerPanel1.Size = new System.Drawing.Size(554, 110);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnLinkDisable
            // 
            this.btnLinkDisable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnLinkDisable.BackgroundImage")));
            this.btnLinkDisable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnLinkDisable.BackgroundSize = 0;
            this.btnLinkDisable.DisabledImage = null;
            this.btnLinkDisable.EnabledImage = null;
            this.btnLinkDisable.FillColor = System.Drawing.Color.Transparent;
            this.btnLinkDisable.FillColor2 = System.Drawing.Color.Transparent;
            this.btnLinkDisable.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnLinkDisable, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnLinkDisable.Location = new System.Drawing.Point(52, 18);
            this.btnLinkDisable.Name = "btnLinkDisable";
            this.btnLinkDisable.Size = new System.Drawing.Size(450, 75);
            this.btnLinkDisable.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnLinkDisable.TabIndex = 0;
            this.btnLinkDisable.Text = "||搬送ロボット連携停止||";
            this.btnLinkDisable.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnLinkDisable, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnLinkDisable.Click += new System.EventHandler(this.btnLinkDisable_Click);
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.label1);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel6.Location = new System.Drawing.Point(0, 110);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(554, 30);
            this.panel6.TabIndex = 1;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.label1.Size = new System.Drawing.Size(554, 30);
            this.label1.TabIndex = 0;
            this.label1.Text = "||*連携を停止した場合有効にするためにはロボットの前で有効化する必要があります||";
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.linerPanel3);
            this.panel7.Controls.Add(this.panel8);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel7.Location = new System.Drawing.Point(3, 295);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(554, 142);
            this.panel7.TabIndex = 2;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnCurrentWorkSkip);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(554, 112);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnCurrentWorkSkip
            // 
            this.btnCurrentWorkSkip.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCurrentWorkSkip.BackgroundImage")));
            this.btnCurrentWorkSkip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCurrentWorkSkip.BackgroundSize = 0;
            this.btnCurrentWorkSkip.DisabledImage = null;
            this.btnCurrentWorkSkip.EnabledImage = null;
            this.btnCurrentWorkSkip.FillColor = System.Drawing.Color.Transparent;
            this.btnCurrentWorkSkip.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCurrentWorkSkip.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnCurrentWorkSkip, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnCurrentWorkSkip.Location = new System.Drawing.Point(52, 19);
            this.btnCurrentWorkSkip.Name = "btnCurrentWorkSkip";
            this.btnCurrentWorkSkip.Size = new System.Drawing.Size(450, 75);
            this.btnCurrentWorkSkip.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCurrentWorkSkip.TabIndex = 1;
            this.btnCurrentWorkSkip.Text = "||現在の作業をスキップ||";
            this.btnCurrentWorkSkip.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnCurrentWorkSkip, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnCurrentWorkSkip.Click += new System.EventHandler(this.btnCurrentWorkSkip_Click);
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.label3);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel8.Location = new System.Drawing.Point(0, 112);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(554, 30);
            this.panel8.TabIndex = 1;
            // 
            // label3
            // 
            this.label3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.label3.Size = new System.Drawing.Size(554, 30);
            this.label3.TabIndex = 1;
            this.label3.Text = "||*現在対象としている動作をスキップします||";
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
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(560, 0);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = true;
            this.panelEx1.Size = new System.Drawing.Size(5, 440);
            this.panelEx1.TabIndex = 1;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.pnlTargetSchedule);
            this.panel9.Controls.Add(this.linerPanel6);
            this.panel9.Controls.Add(this.caption2);
            this.panel9.Controls.Add(this.linerPanel5);
            this.panel9.Controls.Add(this.linerPanel4);
            this.panel9.Controls.Add(this.caption1);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel9.Location = new System.Drawing.Point(565, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(300, 440);
            this.panel9.TabIndex = 1;
            // 
            // pnlTargetSchedule
            // 
            this.pnlTargetSchedule.AutoSize = true;
            this.pnlTargetSchedule.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlTargetSchedule.Controls.Add(this.linerPanel7);
            this.pnlTargetSchedule.Controls.Add(this.linerPanel8);
            this.pnlTargetSchedule.Controls.Add(this.linerPanel9);
            this.pnlTargetSchedule.Controls.Add(this.linerPanel10);
            this.pnlTargetSchedule.Controls.Add(this.linerPanel11);
            this.pnlTargetSchedule.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTargetSchedule.Location = new System.Drawing.Point(0, 140);
            this.pnlTargetSchedule.Name = "pnlTargetSchedule";
            this.pnlTargetSchedule.Size = new System.Drawing.Size(300, 150);
            this.pnlTargetSchedule.TabIndex = 6;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.lblStyleNo);
            this.linerPanel7.Controls.Add(this.label8);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 120);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(300, 30);
            this.linerPanel7.TabIndex = 4;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // lblStyleNo
            // 
            this.linerPanel7.SetHorizontalDock(this.lblStyleNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblStyleNo.Location = new System.Drawing.Point(109, 0);
            this.lblStyleNo.Name = "lblStyleNo";
            this.lblStyleNo.Size = new System.Drawing.Size(191, 30);
            this.lblStyleNo.TabIndex = 1;
            this.lblStyleNo.Text = "***";
            this.lblStyleNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel7.SetVerticalDock(this.lblStyleNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label8
            // 
            this.linerPanel7.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(109, 30);
            this.label8.TabIndex = 0;
            this.label8.Text = "StyleNo";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.lblStationNo);
            this.linerPanel8.Controls.Add(this.label10);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 90);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(300, 30);
            this.linerPanel8.TabIndex = 5;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // lblStationNo
            // 
            this.linerPanel8.SetHorizontalDock(this.lblStationNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblStationNo.Location = new System.Drawing.Point(109, 0);
            this.lblStationNo.Name = "lblStationNo";
            this.lblStationNo.Size = new System.Drawing.Size(191, 30);
            this.lblStationNo.TabIndex = 1;
            this.lblStationNo.Text = "***";
            this.lblStationNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel8.SetVerticalDock(this.lblStationNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label10
            // 
            this.linerPanel8.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label10.Location = new System.Drawing.Point(0, 0);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(109, 30);
            this.label10.TabIndex = 0;
            this.label10.Text = "StationNo";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.lblMainPrg);
            this.linerPanel9.Controls.Add(this.label12);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 60);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Size = new System.Drawing.Size(300, 30);
            this.linerPanel9.TabIndex = 6;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // lblMainPrg
            // 
            this.linerPanel9.SetHorizontalDock(this.lblMainPrg, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblMainPrg.Location = new System.Drawing.Point(109, 0);
            this.lblMainPrg.Name = "lblMainPrg";
            this.lblMainPrg.Size = new System.Drawing.Size(191, 30);
            this.lblMainPrg.TabIndex = 1;
            this.lblMainPrg.Text = "***";
            this.lblMainPrg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel9.SetVerticalDock(this.lblMainPrg, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label12
            // 
            this.linerPanel9.SetHorizontalDock(this.label12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label12.Location = new System.Drawing.Point(0, 0);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(109, 30);
            this.label12.TabIndex = 0;
            this.label12.Text = "||メインプログラム||";
            this.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.SetVerticalDock(this.label12, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.lblProcessName);
            this.linerPanel10.Controls.Add(this.label14);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 30);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(300, 30);
            this.linerPanel10.TabIndex = 7;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // lblProcessName
            // 
            this.linerPanel10.SetHorizontalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblProcessName.Location = new System.Drawing.Point(109, 0);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new System.Drawing.Size(191, 30);
            this.lblProcessName.TabIndex = 1;
            this.lblProcessName.Text = "***";
            this.lblProcessName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel10.SetVerticalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label14
            // 
            this.linerPanel10.SetHorizontalDock(this.label14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label14.Location = new System.Drawing.Point(0, 0);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(109, 30);
            this.label14.TabIndex = 0;
            this.label14.Text = "||工程||";
            this.label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.SetVerticalDock(this.label14, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.lblPartsNum);
            this.linerPanel11.Controls.Add(this.label16);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = false;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(0, 0);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(300, 30);
            this.linerPanel11.TabIndex = 8;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            // 
            // lblPartsNum
            // 
            this.linerPanel11.SetHorizontalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblPartsNum.Location = new System.Drawing.Point(109, 0);
            this.lblPartsNum.Name = "lblPartsNum";
            this.lblPartsNum.Size = new System.Drawing.Size(191, 30);
            this.lblPartsNum.TabIndex = 1;
            this.lblPartsNum.Text = "***";
            this.lblPartsNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel11.SetVerticalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label16
            // 
            this.linerPanel11.SetHorizontalDock(this.label16, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label16.Location = new System.Drawing.Point(0, 0);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(109, 30);
            this.label16.TabIndex = 0;
            this.label16.Text = "||品番||";
            this.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.SetVerticalDock(this.label16, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblTargetMc);
            this.linerPanel6.Controls.Add(this.label7);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 110);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(300, 30);
            this.linerPanel6.TabIndex = 3;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblTargetMc
            // 
            this.linerPanel6.SetHorizontalDock(this.lblTargetMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblTargetMc.Location = new System.Drawing.Point(109, 0);
            this.lblTargetMc.Name = "lblTargetMc";
            this.lblTargetMc.Size = new System.Drawing.Size(191, 30);
            this.lblTargetMc.TabIndex = 1;
            this.lblTargetMc.Text = "***";
            this.lblTargetMc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel6.SetVerticalDock(this.lblTargetMc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label7
            // 
            this.linerPanel6.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(0, 0);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(109, 30);
            this.label7.TabIndex = 0;
            this.label7.Text = "||対象設備||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 85);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(300, 25);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 7;
            this.caption2.TabStop = false;
            this.caption2.Text = "||動作予定設備情報||";
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.lblRobotState);
            this.linerPanel5.Controls.Add(this.label6);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 55);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(300, 30);
            this.linerPanel5.TabIndex = 2;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // lblRobotState
            // 
            this.linerPanel5.SetHorizontalDock(this.lblRobotState, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblRobotState.Location = new System.Drawing.Point(109, 0);
            this.lblRobotState.Name = "lblRobotState";
            this.lblRobotState.Size = new System.Drawing.Size(191, 30);
            this.lblRobotState.TabIndex = 1;
            this.lblRobotState.Text = "***";
            this.lblRobotState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel5.SetVerticalDock(this.lblRobotState, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label6
            // 
            this.linerPanel5.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(109, 30);
            this.label6.TabIndex = 0;
            this.label6.Text = "||ロボット状態||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblName);
            this.linerPanel4.Controls.Add(this.label4);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 25);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(300, 30);
            this.linerPanel4.TabIndex = 1;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblName
            // 
            this.linerPanel4.SetHorizontalDock(this.lblName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblName.Location = new System.Drawing.Point(109, 0);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(191, 30);
            this.lblName.TabIndex = 1;
            this.lblName.Text = "***";
            this.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel4.SetVerticalDock(this.lblName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.linerPanel4.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(109, 30);
            this.label4.TabIndex = 0;
            this.label4.Text = "||ロボット名称||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(300, 25);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Header;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||対象搬送ロボット情報||";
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
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 440);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(865, 5);
            this.panelEx2.TabIndex = 2;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // timer
            // 
            this.timer.Enabled = true;
            this.timer.Tick += new System.EventHandler(this.timer_Tick);
            // 
            // RobotControlForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(865, 490);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "RobotControlForm";
            this.Text = "||搬送ロボット操作||";
            this.Load += new System.EventHandler(this.RobotControlForm_Load);
            this.panel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.panel7.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.panel9.PerformLayout();
            this.pnlTargetSchedule.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnClose;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Label label3;
        private EvlaTix.KMLib.Controls.KmButton btnLinkDisable;
        private EvlaTix.KMLib.Controls.KmButton btnCurrentMcSkip;
        private EvlaTix.KMLib.Controls.KmButton btnCurrentWorkSkip;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Label lblRobotState;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Panel pnlTargetSchedule;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label lblStyleNo;
        private System.Windows.Forms.Label label8;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.Label lblStationNo;
        private System.Windows.Forms.Label label10;
        private Ralvero.Common.UI.LinerPanel linerPanel9;
        private System.Windows.Forms.Label lblMainPrg;
        private System.Windows.Forms.Label label12;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private System.Windows.Forms.Label lblProcessName;
        private System.Windows.Forms.Label label14;
        private Ralvero.Common.UI.LinerPanel linerPanel11;
        private System.Windows.Forms.Label lblPartsNum;
        private System.Windows.Forms.Label label16;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label lblTargetMc;
        private System.Windows.Forms.Label label7;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Timer timer;
    }
}
