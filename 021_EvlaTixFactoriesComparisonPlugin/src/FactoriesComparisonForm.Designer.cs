namespace EvlaTix.FactoriesComparisonPlugin.Forms
{
    partial class FactoriesComparisonForm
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FactoriesComparisonForm));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlCondition = new Ralvero.Common.UI.PanelEx();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectTarget = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.lblMachineCount = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.cboGrpType = new System.Windows.Forms.ComboBox();
            this.panel7 = new System.Windows.Forms.Panel();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.dtpEnd = new System.Windows.Forms.DateTimePicker();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.picDate = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.panel6 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.dtpStart = new System.Windows.Forms.DateTimePicker();
            this.panel4 = new System.Windows.Forms.Panel();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.cboAggType = new System.Windows.Forms.ComboBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.btnSelectMenu = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlGraph = new Ralvero.Common.UI.DoubleBufferPanel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.hSplitter = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlLbl = new System.Windows.Forms.Panel();
            this.dgvLabel = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.pnllblOffset = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lpTargetName = new Ralvero.Common.UI.LinerPanel();
            this.lblTargetName = new System.Windows.Forms.Label();
            this.panel8 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.bolSortIsName = new Ralvero.Common.UI.BoolBox();
            this.label2 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.bolIsPowerOnOnly = new Ralvero.Common.UI.BoolBox();
            this.label1 = new System.Windows.Forms.Label();
            this.ctmMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmExcelOut = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmImageOut = new System.Windows.Forms.ToolStripMenuItem();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.btnBefConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
            this.editDashboardCtrl1 = new EvlaTix.KMLib.AppDashBoards.EditDashboardCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.pnlCondition.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).BeginInit();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.pnlGraph.SuspendLayout();
            this.pnlLbl.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvLabel)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.lpTargetName.SuspendLayout();
            this.ctmMenu.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlCondition);
            this.pnlConfig.Size = new System.Drawing.Size(300, 873);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.editDashboardCtrl1);
            this.pnlTool.Controls.Add(this.outputShortcutFileCtrl);
            this.pnlTool.Controls.Add(this.btnSelectMenu);
            this.pnlTool.Size = new System.Drawing.Size(1484, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlGraph);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Location = new System.Drawing.Point(310, 38);
            this.pnlMain.Size = new System.Drawing.Size(1174, 1003);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel10);
            this.pnlConfigTool.Controls.Add(this.linerPanel6);
            this.pnlConfigTool.Size = new System.Drawing.Size(300, 100);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(310, 1041);
            this.pnlBottom.Size = new System.Drawing.Size(1174, 0);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // pnlCondition
            // 
            this.pnlCondition.AutoScroll = true;
            this.pnlCondition.AutoScrollControlIntoView = true;
            this.pnlCondition.BackColor = System.Drawing.Color.Transparent;
            this.pnlCondition.BorderColor = System.Drawing.Color.Black;
            this.pnlCondition.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlCondition.BorderWidth = 0;
            this.pnlCondition.Controls.Add(this.linerPanel5);
            this.pnlCondition.Controls.Add(this.linerPanel9);
            this.pnlCondition.Controls.Add(this.caption4);
            this.pnlCondition.Controls.Add(this.linerPanel4);
            this.pnlCondition.Controls.Add(this.caption2);
            this.pnlCondition.Controls.Add(this.linerPanel7);
            this.pnlCondition.Controls.Add(this.linerPanel8);
            this.pnlCondition.Controls.Add(this.linerPanel3);
            this.pnlCondition.Controls.Add(this.caption3);
            this.pnlCondition.Controls.Add(this.linerPanel2);
            this.pnlCondition.Controls.Add(this.caption1);
            this.pnlCondition.Curvature = 0;
            this.pnlCondition.Cutting = 0;
            this.pnlCondition.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlCondition.FillColor = System.Drawing.Color.Empty;
            this.pnlCondition.FillColor2 = System.Drawing.Color.Empty;
            this.pnlCondition.FillColor2Position = 0.5F;
            this.pnlCondition.FillColor3 = System.Drawing.Color.Empty;
            this.pnlCondition.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.pnlCondition.Location = new System.Drawing.Point(6, 6);
            this.pnlCondition.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlCondition.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlCondition.MouseWheelEnabled = true;
            this.pnlCondition.Name = "pnlCondition";
            this.pnlCondition.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCondition.SeparatorWidth = 1;
            this.pnlCondition.ShowHSeparator = false;
            this.pnlCondition.ShowVSeparator = false;
            this.pnlCondition.Size = new System.Drawing.Size(288, 861);
            this.pnlCondition.TabIndex = 0;
            this.pnlCondition.UseCurvatureLeftBottom = true;
            this.pnlCondition.UseCurvatureLeftTop = true;
            this.pnlCondition.UseCurvatureRightBottom = true;
            this.pnlCondition.UseCurvatureRightTop = true;
            this.pnlCondition.UseCuttingLeftBottom = true;
            this.pnlCondition.UseCuttingLeftTop = true;
            this.pnlCondition.UseCuttingRightBottom = true;
            this.pnlCondition.UseCuttingRightTop = true;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnSelectTarget);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 310);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.linerPanel5.Size = new System.Drawing.Size(288, 35);
            this.linerPanel5.TabIndex = 6;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnSelectTarget
            // 
            this.btnSelectTarget.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectTarget.BackgroundImage")));
            this.btnSelectTarget.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectTarget.BackgroundSize = 0;
            this.btnSelectTarget.DisabledImage = null;
            this.btnSelectTarget.EnabledImage = null;
            this.btnSelectTarget.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectTarget.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel5.SetHorizontalDock(this.btnSelectTarget, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnSelectTarget.Location = new System.Drawing.Point(98, 3);
            this.btnSelectTarget.Name = "btnSelectTarget";
            this.btnSelectTarget.Size = new System.Drawing.Size(190, 29);
            this.btnSelectTarget.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSelectTarget.TabIndex = 1;
            this.btnSelectTarget.Text = "選択";
            this.btnSelectTarget.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.btnSelectTarget, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnSelectTarget.Click += new System.EventHandler(this.btnSelectTarget_Click);
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.lblMachineCount);
            this.linerPanel9.Controls.Add(this.panel1);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 275);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Padding = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.linerPanel9.Size = new System.Drawing.Size(288, 35);
            this.linerPanel9.TabIndex = 11;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // lblMachineCount
            // 
            this.lblMachineCount.AutoSize = true;
            this.linerPanel9.SetHorizontalDock(this.lblMachineCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMachineCount.Location = new System.Drawing.Point(44, 10);
            this.lblMachineCount.Name = "lblMachineCount";
            this.lblMachineCount.Size = new System.Drawing.Size(31, 15);
            this.lblMachineCount.TabIndex = 5;
            this.lblMachineCount.Text = "***";
            this.linerPanel9.SetVerticalDock(this.lblMachineCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.linerPanel9.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(44, 29);
            this.panel1.TabIndex = 4;
            this.linerPanel9.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 245);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(288, 30);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption4.TabIndex = 8;
            this.caption4.TabStop = false;
            this.caption4.Text = "対象";
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.cboGrpType);
            this.linerPanel4.Controls.Add(this.panel7);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 210);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(288, 35);
            this.linerPanel4.TabIndex = 5;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // cboGrpType
            // 
            this.cboGrpType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGrpType.FormattingEnabled = true;
            this.linerPanel4.SetHorizontalDock(this.cboGrpType, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.cboGrpType.Location = new System.Drawing.Point(44, 6);
            this.cboGrpType.Name = "cboGrpType";
            this.cboGrpType.Size = new System.Drawing.Size(244, 23);
            this.cboGrpType.TabIndex = 1;
            this.linerPanel4.SetVerticalDock(this.cboGrpType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboGrpType.SelectedValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // panel7
            // 
            this.linerPanel4.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(44, 35);
            this.panel7.TabIndex = 4;
            this.linerPanel4.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 180);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(288, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 4;
            this.caption2.TabStop = false;
            this.caption2.Text = "グループ単位";
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.dtpEnd);
            this.linerPanel7.Controls.Add(this.panel5);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 145);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(288, 35);
            this.linerPanel7.TabIndex = 9;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // dtpEnd
            // 
            this.dtpEnd.CustomFormat = "yyyy/MM/dd";
            this.dtpEnd.Enabled = false;
            this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.linerPanel7.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpEnd.Location = new System.Drawing.Point(44, 6);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(244, 22);
            this.dtpEnd.TabIndex = 1;
            this.linerPanel7.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel5
            // 
            this.linerPanel7.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(44, 35);
            this.panel5.TabIndex = 4;
            this.linerPanel7.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.picDate);
            this.linerPanel8.Controls.Add(this.panel6);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 130);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(288, 15);
            this.linerPanel8.TabIndex = 10;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // picDate
            // 
            this.picDate.DarkModeImageInvert = true;
            this.linerPanel8.SetHorizontalDock(this.picDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.picDate.Image = global::EvlaTix.FactoriesComparisonPlugin.Properties.Resources.ArrowBottom14B;
            this.picDate.Location = new System.Drawing.Point(135, 0);
            this.picDate.Name = "picDate";
            this.picDate.Size = new System.Drawing.Size(16, 15);
            this.picDate.TabIndex = 0;
            this.picDate.TabStop = false;
            this.linerPanel8.SetVerticalDock(this.picDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel6
            // 
            this.linerPanel8.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(135, 15);
            this.panel6.TabIndex = 5;
            this.linerPanel8.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.dtpStart);
            this.linerPanel3.Controls.Add(this.panel4);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 95);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(288, 35);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // dtpStart
            // 
            this.dtpStart.CustomFormat = "yyyy/MM/dd";
            this.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.linerPanel3.SetHorizontalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpStart.Location = new System.Drawing.Point(44, 6);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(244, 22);
            this.dtpStart.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dtpStart.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // panel4
            // 
            this.linerPanel3.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(44, 35);
            this.panel4.TabIndex = 3;
            this.linerPanel3.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 65);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(288, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 7;
            this.caption3.TabStop = false;
            this.caption3.Text = "期間";
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.cboAggType);
            this.linerPanel2.Controls.Add(this.panel2);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 30);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(288, 35);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // cboAggType
            // 
            this.cboAggType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboAggType.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboAggType, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.cboAggType.Location = new System.Drawing.Point(44, 6);
            this.cboAggType.Name = "cboAggType";
            this.cboAggType.Size = new System.Drawing.Size(244, 23);
            this.cboAggType.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.cboAggType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboAggType.SelectedValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // panel2
            // 
            this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(44, 35);
            this.panel2.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(288, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 3;
            this.caption1.TabStop = false;
            this.caption1.Text = "集計単位";
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.btnRefresh);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 40);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(300, 60);
            this.linerPanel6.TabIndex = 0;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // btnRefresh
            // 
            this.btnRefresh.BackColor = System.Drawing.Color.Transparent;
            this.btnRefresh.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefresh.Image = global::EvlaTix.FactoriesComparisonPlugin.Properties.Resources.Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(64, 6);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(172, 49);
            this.btnRefresh.TabIndex = 0;
            this.btnRefresh.Text = "更新";
            this.linerPanel6.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // btnSelectMenu
            // 
            this.btnSelectMenu.AutoSize = true;
            this.btnSelectMenu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnSelectMenu.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMenu.BackgroundImage")));
            this.btnSelectMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMenu.BackgroundSize = 0;
            this.btnSelectMenu.DisabledImage = null;
            this.btnSelectMenu.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnSelectMenu.EnabledImage = null;
            this.btnSelectMenu.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMenu.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectMenu.FlatAppearance.BorderSize = 0;
            this.btnSelectMenu.Image = global::EvlaTix.FactoriesComparisonPlugin.Properties.Resources.Menu20;
            this.btnSelectMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSelectMenu.Location = new System.Drawing.Point(2, 2);
            this.btnSelectMenu.Margin = new System.Windows.Forms.Padding(4);
            this.btnSelectMenu.Name = "btnSelectMenu";
            this.btnSelectMenu.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnSelectMenu.Size = new System.Drawing.Size(151, 30);
            this.btnSelectMenu.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSelectMenu.TabIndex = 1;
            this.btnSelectMenu.Text = "各種操作";
            this.btnSelectMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSelectMenu.UseVisualStyleBackColor = true;
            this.btnSelectMenu.Click += new System.EventHandler(this.btnSelectMenu_Click);
            // 
            // pnlGraph
            // 
            this.pnlGraph.CanChangeChildControlVisible = false;
            this.pnlGraph.Controls.Add(this.graph);
            this.pnlGraph.Controls.Add(this.hSplitter);
            this.pnlGraph.Controls.Add(this.pnlLbl);
            this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGraph.Fixed = false;
            this.pnlGraph.Location = new System.Drawing.Point(0, 40);
            this.pnlGraph.Name = "pnlGraph";
            this.pnlGraph.Size = new System.Drawing.Size(1174, 963);
            this.pnlGraph.TabIndex = 1;
            // 
            // graph
            // 
            this.graph.Aspect.Chart3DPercent = 0;
            this.graph.Aspect.Orthogonal = false;
            this.graph.Aspect.View3D = false;
            this.graph.Aspect.ZoomText = false;
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 100D;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0D;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100D;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0D;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Depth.RelativePosition = 1D;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100D;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0D;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100D;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0D;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100D;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0D;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Right.RelativePosition = 1D;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100D;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0D;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Top.RelativePosition = 1D;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Title.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.Name = "graph";
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graph.ShowPosLabel = false;
            this.graph.Size = new System.Drawing.Size(1174, 628);
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "ＭＳ Ｐゴシック";
            this.graph.TabIndex = 1;
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Visible = true;
            this.graph.WheelZoomAllow = null;
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graph.ClickSeries += new Steema.TeeChart.TChart.SeriesEventHandler(this.graph_ClickSeries);
            this.graph.Resize += new System.EventHandler(this.graph_Resize);
            // 
            // hSplitter
            // 
            this.hSplitter.BackColor = System.Drawing.Color.Transparent;
            this.hSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.hSplitter.CanExpand = false;
            this.hSplitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.hSplitter.Location = new System.Drawing.Point(0, 628);
            this.hSplitter.MinExtra = 30;
            this.hSplitter.MinSize = 30;
            this.hSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.hSplitter.Name = "hSplitter";
            this.hSplitter.Size = new System.Drawing.Size(1174, 10);
            this.hSplitter.TabIndex = 3;
            this.hSplitter.TabStop = false;
            this.hSplitter.DoubleClick += new System.EventHandler(this.hSplitter_DoubleClick);
            // 
            // pnlLbl
            // 
            this.pnlLbl.Controls.Add(this.dgvLabel);
            this.pnlLbl.Controls.Add(this.pnllblOffset);
            this.pnlLbl.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlLbl.Location = new System.Drawing.Point(0, 638);
            this.pnlLbl.Name = "pnlLbl";
            this.pnlLbl.Size = new System.Drawing.Size(1174, 325);
            this.pnlLbl.TabIndex = 4;
            // 
            // dgvLabel
            // 
            this.dgvLabel.AllowUserToAddRows = false;
            this.dgvLabel.AllowUserToDeleteRows = false;
            this.dgvLabel.AllowUserToResizeColumns = false;
            this.dgvLabel.AllowUserToResizeRows = false;
            this.dgvLabel.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvLabel.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvLabel.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvLabel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvLabel.ColumnHeadersVisible = false;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonHighlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvLabel.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvLabel.DoubleBuffered = true;
            this.dgvLabel.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvLabel.HideSelection = true;
            this.dgvLabel.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvLabel.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvLabel.MultiSelect = false;
            this.dgvLabel.Name = "dgvLabel";
            this.dgvLabel.ReadOnlyCellSkip = false;
            this.dgvLabel.RowHeadersVisible = false;
            this.dgvLabel.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgvLabel.RowTemplate.Height = 21;
            this.dgvLabel.Size = new System.Drawing.Size(1138, 325);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvLabel.SortOption = dataGridViewSortOption1;
            this.dgvLabel.TabIndex = 2;
            this.dgvLabel.UseEditMenu = false;
            this.dgvLabel.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Label;
            this.dgvLabel.Scroll += new System.Windows.Forms.ScrollEventHandler(this.dgvLabel_Scroll);
            // 
            // pnllblOffset
            // 
            this.pnllblOffset.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnllblOffset.Location = new System.Drawing.Point(1138, 0);
            this.pnllblOffset.Name = "pnllblOffset";
            this.pnllblOffset.Size = new System.Drawing.Size(36, 325);
            this.pnllblOffset.TabIndex = 3;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lpTargetName);
            this.linerPanel1.Controls.Add(this.bolSortIsName);
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Controls.Add(this.panel3);
            this.linerPanel1.Controls.Add(this.bolIsPowerOnOnly);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1174, 40);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lpTargetName
            // 
            this.lpTargetName.AutoSize = true;
            this.lpTargetName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lpTargetName.Controls.Add(this.lblTargetName);
            this.lpTargetName.Controls.Add(this.panel8);
            this.lpTargetName.Controls.Add(this.label3);
            this.lpTargetName.Header.FontSize = 0F;
            this.lpTargetName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpTargetName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpTargetName.Header.Text = "";
            this.lpTargetName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpTargetName.Header.Visible = false;
            this.lpTargetName.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.lpTargetName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lpTargetName.Location = new System.Drawing.Point(748, 0);
            this.lpTargetName.Name = "lpTargetName";
            this.lpTargetName.Size = new System.Drawing.Size(187, 40);
            this.lpTargetName.TabIndex = 5;
            this.lpTargetName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpTargetName.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.lpTargetName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lpTargetName.Visible = false;
            // 
            // lblTargetName
            // 
            this.lblTargetName.AutoSize = true;
            this.lpTargetName.SetHorizontalDock(this.lblTargetName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTargetName.Location = new System.Drawing.Point(129, 10);
            this.lblTargetName.Name = "lblTargetName";
            this.lblTargetName.Size = new System.Drawing.Size(55, 20);
            this.lblTargetName.TabIndex = 4;
            this.lblTargetName.Text = "label4";
            this.lpTargetName.SetVerticalDock(this.lblTargetName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel8
            // 
            this.lpTargetName.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(119, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(10, 40);
            this.panel8.TabIndex = 3;
            this.lpTargetName.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.lpTargetName.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 10);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(119, 20);
            this.label3.TabIndex = 0;
            this.label3.Text = "集計グループ";
            this.lpTargetName.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // bolSortIsName
            // 
            this.bolSortIsName.FalseText = "稼働率順";
            this.linerPanel1.SetHorizontalDock(this.bolSortIsName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolSortIsName.IsVertical = false;
            this.bolSortIsName.Location = new System.Drawing.Point(498, 0);
            this.bolSortIsName.Name = "bolSortIsName";
            this.bolSortIsName.ReversArrange = false;
            this.bolSortIsName.Size = new System.Drawing.Size(250, 40);
            this.bolSortIsName.Style = Ralvero.Common.UI.BoolBoxStyle.Button;
            this.bolSortIsName.TabIndex = 4;
            this.bolSortIsName.TrueText = "名称順";
            this.bolSortIsName.Value = true;
            this.linerPanel1.SetVerticalDock(this.bolSortIsName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolSortIsName.ValueChanged += new System.EventHandler(this.bolIsPowerOnOnly_ValueChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(416, 10);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(82, 20);
            this.label2.TabIndex = 3;
            this.label2.Text = "並び順";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel3
            // 
            this.linerPanel1.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(406, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 40);
            this.panel3.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // bolIsPowerOnOnly
            // 
            this.bolIsPowerOnOnly.FalseText = "全て";
            this.linerPanel1.SetHorizontalDock(this.bolIsPowerOnOnly, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolIsPowerOnOnly.IsVertical = false;
            this.bolIsPowerOnOnly.Location = new System.Drawing.Point(106, 0);
            this.bolIsPowerOnOnly.Name = "bolIsPowerOnOnly";
            this.bolIsPowerOnOnly.ReversArrange = false;
            this.bolIsPowerOnOnly.Size = new System.Drawing.Size(300, 40);
            this.bolIsPowerOnOnly.Style = Ralvero.Common.UI.BoolBoxStyle.Button;
            this.bolIsPowerOnOnly.TabIndex = 1;
            this.bolIsPowerOnOnly.TrueText = "電源ON時のみ";
            this.bolIsPowerOnOnly.Value = true;
            this.linerPanel1.SetVerticalDock(this.bolIsPowerOnOnly, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolIsPowerOnOnly.ValueChanged += new System.EventHandler(this.bolIsPowerOnOnly_ValueChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(106, 20);
            this.label1.TabIndex = 0;
            this.label1.Text = "表示データ";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // ctmMenu
            // 
            this.ctmMenu.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctmMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmExcelOut,
            this.tsmImageOut});
            this.ctmMenu.Name = "ctmMenu";
            this.ctmMenu.Size = new System.Drawing.Size(190, 52);
            // 
            // tsmExcelOut
            // 
            this.tsmExcelOut.Image = global::EvlaTix.FactoriesComparisonPlugin.Properties.Resources.Excel;
            this.tsmExcelOut.Name = "tsmExcelOut";
            this.tsmExcelOut.Size = new System.Drawing.Size(189, 24);
            this.tsmExcelOut.Text = "EXCEL出力";
            this.tsmExcelOut.Click += new System.EventHandler(this.tsmExcelOut_Click);
            // 
            // tsmImageOut
            // 
            this.tsmImageOut.Image = global::EvlaTix.FactoriesComparisonPlugin.Properties.Resources.BarGraphFile;
            this.tsmImageOut.Name = "tsmImageOut";
            this.tsmImageOut.Size = new System.Drawing.Size(189, 24);
            this.tsmImageOut.Text = "画像出力";
            this.tsmImageOut.Click += new System.EventHandler(this.tsmImageOut_Click);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.btnBefConfig);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 1);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(300, 39);
            this.linerPanel10.TabIndex = 8;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // btnBefConfig
            // 
            this.btnBefConfig.BackColor = System.Drawing.Color.Transparent;
            this.btnBefConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBefConfig.BackgroundImage")));
            this.btnBefConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnBefConfig.BackgroundSize = 0;
            this.btnBefConfig.DisabledImage = null;
            this.btnBefConfig.EnabledImage = null;
            this.btnBefConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnBefConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel10.SetHorizontalDock(this.btnBefConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnBefConfig.Location = new System.Drawing.Point(85, 2);
            this.btnBefConfig.Name = "btnBefConfig";
            this.btnBefConfig.Size = new System.Drawing.Size(130, 35);
            this.btnBefConfig.Style = Ralvero.Common.UI.ButtonStyle.Secondary;
            this.btnBefConfig.TabIndex = 13;
            this.btnBefConfig.Text = "1つ前の条件";
            this.btnBefConfig.UseVisualStyleBackColor = true;
            this.linerPanel10.SetVerticalDock(this.btnBefConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnBefConfig.Click += new System.EventHandler(this.btnBefConfig_Click);
            // 
            // outputShortcutFileCtrl
            // 
            this.outputShortcutFileCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.outputShortcutFileCtrl.FlatButtonEnabled = false;
            this.outputShortcutFileCtrl.Location = new System.Drawing.Point(153, 2);
            this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
            this.outputShortcutFileCtrl.Size = new System.Drawing.Size(40, 30);
            this.outputShortcutFileCtrl.TabIndex = 11;
            this.outputShortcutFileCtrl.TextVisible = false;
            this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_OutputShortcut);
            // 
            // editDashboardCtrl1
            // 
            this.editDashboardCtrl1.Dock = System.Windows.Forms.DockStyle.Left;
            this.editDashboardCtrl1.Location = new System.Drawing.Point(193, 2);
            this.editDashboardCtrl1.Name = "editDashboardCtrl1";
            this.editDashboardCtrl1.Size = new System.Drawing.Size(40, 30);
            this.editDashboardCtrl1.TabIndex = 12;
            this.editDashboardCtrl1.EditDashboard += new System.EventHandler(this.editDashboardCtrl1_EditDashboard);
            // 
            // FactoriesComparisonForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1484, 1041);
            this.ConfigPanelWidth = 300;
            this.ConfigTitle = "条件設定";
            this.ConfigToolPanelHeight = 100;
            this.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(5);
            this.Name = "FactoriesComparisonForm";
            this.Text = "稼働率比較";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.FactoriesComparisonForm_FormClosed);
            this.Load += new System.EventHandler(this.FactoriesComparisonForm_Load);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlConfig.ResumeLayout(false);
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.pnlCondition.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel9.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).EndInit();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.pnlGraph.ResumeLayout(false);
            this.pnlLbl.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvLabel)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.lpTargetName.ResumeLayout(false);
            this.lpTargetName.PerformLayout();
            this.ctmMenu.ResumeLayout(false);
            this.linerPanel10.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.PanelEx pnlCondition;
        private Ralvero.Common.UI.DoubleBufferPanel pnlGraph;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.BoolBox bolIsPowerOnOnly;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.ComboBox cboAggType;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.DateTimePicker dtpStart;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.KmButton btnSelectTarget;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.ComboBox cboGrpType;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.Caption caption1;
        private EvlaTix.KMLib.Controls.KmButton btnSelectMenu;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private EvlaTix.KMLib.Controls.PrimaryButton btnRefresh;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.DateTimePicker dtpEnd;
        private Ralvero.Common.UI.Caption caption4;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private EvlaTix.KMLib.Controls.KmPictureBox picDate;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel9;
        private System.Windows.Forms.Label lblMachineCount;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.TChartEx graph;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvLabel;
        private EvlaTix.KMLib.Controls.KmSplitter hSplitter;
        private Ralvero.Common.UI.BoolBox bolSortIsName;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel pnlLbl;
        private System.Windows.Forms.Panel pnllblOffset;
        private System.Windows.Forms.ContextMenuStrip ctmMenu;
        private System.Windows.Forms.ToolStripMenuItem tsmExcelOut;
        private System.Windows.Forms.ToolStripMenuItem tsmImageOut;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private EvlaTix.KMLib.Controls.KmButton btnBefConfig;
        private Ralvero.Common.UI.LinerPanel lpTargetName;
        private System.Windows.Forms.Label lblTargetName;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Label label3;
        private EvlaTix.KMLib.Controls.OutputShortcutFileCtrl outputShortcutFileCtrl;
        private EvlaTix.KMLib.AppDashBoards.EditDashboardCtrl editDashboardCtrl1;
    }
}
