namespace EvlaTix.OperatingRateHistoryPlugin.Forms
{
    using Ralvero.Common.UI;
    using EvlaTix.KMLib.AppDashBoards;
    using EvlaTix.KMLib.Controls;

    partial class SearchForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }

            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources =
                new System.ComponentModel.ComponentResourceManager(typeof(SearchForm));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 =
                new System.Windows.Forms.DataGridViewCellStyle();
            DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new DataGridViewMouseOverCellStyle();
            DataGridViewSortOption dataGridViewSortOption1 = new DataGridViewSortOption();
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
            this.pnlGraph = new Ralvero.Common.UI.DoubleBufferPanel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.hSplitter = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlLbl = new System.Windows.Forms.Panel();
            this.dgvLabel = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMachinery = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmColor = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.bolIsPowerOnOnly = new Ralvero.Common.UI.BoolBox();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.btnSelectMenu = new EvlaTix.KMLib.Controls.KmButton();
            this.cmsMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmExcel = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmImage = new System.Windows.Forms.ToolStripMenuItem();
            this.editDashboardCtrl1 = new EditDashboardCtrl();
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
            this.cmsMenu.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlCondition);
            this.pnlConfig.Size = new System.Drawing.Size(250, 564);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.editDashboardCtrl1);
            this.pnlTool.Controls.Add(this.btnSelectMenu);
            this.pnlTool.Size = new System.Drawing.Size(1078, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlGraph);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(818, 654);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel6);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(260, 692);
            this.pnlBottom.Size = new System.Drawing.Size(818, 0);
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
            this.pnlCondition.Size = new System.Drawing.Size(238, 552);
            this.pnlCondition.TabIndex = 1;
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
            this.linerPanel5.Size = new System.Drawing.Size(238, 35);
            this.linerPanel5.TabIndex = 6;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnSelectTarget
            // 
            this.btnSelectTarget.BackgroundImage = ((System.Drawing.Image)
                resources.GetObject("btnSelectTarget.BackgroundImage"));
            this.btnSelectTarget.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectTarget.BackgroundSize = 0;
            this.btnSelectTarget.DisabledImage = null;
            this.btnSelectTarget.EnabledImage = null;
            this.btnSelectTarget.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectTarget.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel5.SetHorizontalDock(this.btnSelectTarget, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnSelectTarget.Location = new System.Drawing.Point(48, 3);
            this.btnSelectTarget.Name = "btnSelectTarget";
            this.btnSelectTarget.Size = new System.Drawing.Size(190, 29);
            this.btnSelectTarget.Style = Ralvero.Common.UI.ButtonStyle.Gradation;
            this.btnSelectTarget.TabIndex = 1;
            this.btnSelectTarget.Text = "||選択||";
            this.btnSelectTarget.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.btnSelectTarget, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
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
            this.linerPanel9.Size = new System.Drawing.Size(238, 35);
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
            this.linerPanel9.SetVerticalDock(this.lblMachineCount, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel1
            // 
            this.linerPanel9.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(44, 29);
            this.panel1.TabIndex = 4;
            this.linerPanel9.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 245);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(238, 30);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Default;
            this.caption4.TabIndex = 8;
            this.caption4.TabStop = false;
            this.caption4.Text = "||対象||";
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
            this.linerPanel4.Size = new System.Drawing.Size(238, 35);
            this.linerPanel4.TabIndex = 5;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // cboGrpType
            // 
            this.cboGrpType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGrpType.FormattingEnabled = true;
            this.linerPanel4.SetHorizontalDock(this.cboGrpType, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.cboGrpType.Location = new System.Drawing.Point(44, 6);
            this.cboGrpType.Name = "cboGrpType";
            this.cboGrpType.Size = new System.Drawing.Size(194, 23);
            this.cboGrpType.TabIndex = 1;
            this.linerPanel4.SetVerticalDock(this.cboGrpType, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.cboGrpType.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // panel7
            // 
            this.linerPanel4.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(44, 35);
            this.panel7.TabIndex = 4;
            this.linerPanel4.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 180);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(238, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Default;
            this.caption2.TabIndex = 4;
            this.caption2.TabStop = false;
            this.caption2.Text = "||グループ単位||";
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
            this.linerPanel7.Size = new System.Drawing.Size(238, 35);
            this.linerPanel7.TabIndex = 9;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // dtpEnd
            // 
            this.dtpEnd.CustomFormat = "yyyy/MM";
            this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.linerPanel7.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.dtpEnd.Location = new System.Drawing.Point(44, 6);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(194, 22);
            this.dtpEnd.TabIndex = 1;
            this.linerPanel7.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.dtpEnd.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // panel5
            // 
            this.linerPanel7.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(44, 35);
            this.panel5.TabIndex = 4;
            this.linerPanel7.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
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
            this.linerPanel8.Size = new System.Drawing.Size(238, 15);
            this.linerPanel8.TabIndex = 10;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // picDate
            // 
            this.picDate.DarkModeImageInvert = true;
            this.linerPanel8.SetHorizontalDock(this.picDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.picDate.Image = global::EvlaTix.OperatingRateHistoryPlugin.Properties.Resources
                .ArrowBottom14B;
            this.picDate.Location = new System.Drawing.Point(135, 0);
            this.picDate.Name = "picDate";
            this.picDate.Size = new System.Drawing.Size(16, 15);
            this.picDate.TabIndex = 0;
            this.picDate.TabStop = false;
            this.linerPanel8.SetVerticalDock(this.picDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel6
            // 
            this.linerPanel8.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(135, 15);
            this.panel6.TabIndex = 5;
            this.linerPanel8.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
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
            this.linerPanel3.Size = new System.Drawing.Size(238, 35);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // dtpStart
            // 
            this.dtpStart.CustomFormat = "yyyy/MM";
            this.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.linerPanel3.SetHorizontalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.dtpStart.Location = new System.Drawing.Point(44, 6);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(194, 22);
            this.dtpStart.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.dtpStart.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // panel4
            // 
            this.linerPanel3.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(44, 35);
            this.panel4.TabIndex = 3;
            this.linerPanel3.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 65);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(238, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Default;
            this.caption3.TabIndex = 7;
            this.caption3.TabStop = false;
            this.caption3.Text = "||期間||";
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
            this.linerPanel2.Size = new System.Drawing.Size(238, 35);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // cboAggType
            // 
            this.cboAggType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboAggType.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboAggType, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.cboAggType.Location = new System.Drawing.Point(44, 6);
            this.cboAggType.Name = "cboAggType";
            this.cboAggType.Size = new System.Drawing.Size(194, 23);
            this.cboAggType.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.cboAggType, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.cboAggType.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // panel2
            // 
            this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(44, 35);
            this.panel2.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(238, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Default;
            this.caption1.TabIndex = 3;
            this.caption1.TabStop = false;
            this.caption1.Text = "||集計単位||";
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.btnRefresh);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(250, 60);
            this.linerPanel6.TabIndex = 1;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // btnRefresh
            // 
            this.btnRefresh.BackColor = System.Drawing.Color.Transparent;
            this.btnRefresh.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular,
                System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefresh.Image = global::EvlaTix.OperatingRateHistoryPlugin.Properties.Resources
                .Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(39, 6);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(172, 49);
            this.btnRefresh.TabIndex = 0;
            this.btnRefresh.Text = "||更新||";
            this.linerPanel6.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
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
            this.pnlGraph.Size = new System.Drawing.Size(818, 614);
            this.pnlGraph.TabIndex = 2;
            // 
            // graph
            // 
            // 
            // graph.Aspect
            // 
            this.graph.Aspect.Chart3DPercent = 0;
            this.graph.Aspect.Orthogonal = false;
            this.graph.Aspect.View3D = false;
            this.graph.Aspect.ZoomText = false;
            // 
            // graph.Axes.Bottom
            // 
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            // 
            // graph.Axes.Depth
            // 
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            // 
            // graph.Axes.DepthTop
            // 
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            // 
            // graph.Axes.Left
            // 
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            // 
            // graph.Axes.Right
            // 
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            // 
            // graph.Axes.Top
            // 
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.GDI_DoubleBuffering;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // graph.Footer
            // 
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            // 
            // graph.Header
            // 
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))),
                ((int)(((byte)(255)))));
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Lines = new string[] { };
            this.graph.Header.Visible = false;
            // 
            // graph.Legend
            // 
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(
                ((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.Name = "graph";
            // 
            // graph.Panel
            // 
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))),
                ((int)(((byte)(216)))));
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            // 
            // graph.Panning
            // 
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Relative;
            this.graph.ShowPosLabel = false;
            this.graph.Size = new System.Drawing.Size(818, 279);
            // 
            // graph.SubFooter
            // 
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            // 
            // graph.SubHeader
            // 
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.TabIndex = 1;
            // 
            // graph.Walls.Back
            // 
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            // 
            // graph.Walls.Bottom
            // 
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            // 
            // graph.Walls.Left
            // 
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            // 
            // graph.Walls.Right
            // 
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))),
                ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))),
                ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Visible = true;
            this.graph.WheelZoomAllow = null;
            // 
            // graph.Zoom
            // 
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // hSplitter
            // 
            this.hSplitter.BackColor = System.Drawing.Color.Transparent;
            this.hSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.hSplitter.CanExpand = false;
            this.hSplitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.hSplitter.Location = new System.Drawing.Point(0, 279);
            this.hSplitter.MinExtra = 30;
            this.hSplitter.MinSize = 30;
            this.hSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.hSplitter.Name = "hSplitter";
            this.hSplitter.Size = new System.Drawing.Size(818, 10);
            this.hSplitter.TabIndex = 3;
            this.hSplitter.TabStop = false;
            // 
            // pnlLbl
            // 
            this.pnlLbl.Controls.Add(this.dgvLabel);
            this.pnlLbl.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlLbl.Location = new System.Drawing.Point(0, 289);
            this.pnlLbl.Name = "pnlLbl";
            this.pnlLbl.Size = new System.Drawing.Size(818, 325);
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
            this.dgvLabel.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[]
            {
                this.clmCountry,
                this.clmCompany,
                this.clmFactory,
                this.clmBuilding,
                this.clmLineName,
                this.clmMachinery,
                this.clmColor
            });
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular,
                System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonHighlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvLabel.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvLabel.DoubleBuffered = true;
            this.dgvLabel.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular,
                System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvLabel.HideSelection = true;
            this.dgvLabel.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvLabel.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvLabel.MultiSelect = false;
            this.dgvLabel.Name = "dgvLabel";
            this.dgvLabel.ReadOnlyCellSkip = false;
            this.dgvLabel.RowHeadersVisible = false;
            this.dgvLabel.RowHeadersWidthSizeMode =
                System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgvLabel.RowTemplate.Height = 21;
            this.dgvLabel.Size = new System.Drawing.Size(818, 325);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvLabel.SortOption = dataGridViewSortOption1;
            this.dgvLabel.TabIndex = 2;
            this.dgvLabel.UseEditMenu = false;
            this.dgvLabel.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.White;
            // 
            // clmCountry
            // 
            this.clmCountry.HeaderText = "||国||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.ReadOnly = true;
            this.clmCountry.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmCompany
            // 
            this.clmCompany.HeaderText = "||社名||";
            this.clmCompany.Name = "clmCompany";
            this.clmCompany.ReadOnly = true;
            this.clmCompany.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmFactory
            // 
            this.clmFactory.HeaderText = "||工場名||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            this.clmFactory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmBuilding
            // 
            this.clmBuilding.HeaderText = "||建屋||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            this.clmBuilding.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmLineName
            // 
            this.clmLineName.HeaderText = "||ライン名||";
            this.clmLineName.Name = "clmLineName";
            this.clmLineName.ReadOnly = true;
            this.clmLineName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmMachinery
            // 
            this.clmMachinery.HeaderText = "||設備||";
            this.clmMachinery.Name = "clmMachinery";
            this.clmMachinery.ReadOnly = true;
            this.clmMachinery.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmColor
            // 
            this.clmColor.HeaderText = "||グラフ色||";
            this.clmColor.Name = "clmColor";
            this.clmColor.ReadOnly = true;
            this.clmColor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // linerPanel1
            // 
            this.linerPanel1.BackColor = System.Drawing.SystemColors.Control;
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
            this.linerPanel1.Size = new System.Drawing.Size(818, 40);
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // bolIsPowerOnOnly
            // 
            this.bolIsPowerOnOnly.FalseText = "||全て||";
            this.linerPanel1.SetHorizontalDock(this.bolIsPowerOnOnly, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolIsPowerOnOnly.IsVertical = false;
            this.bolIsPowerOnOnly.Location = new System.Drawing.Point(92, 0);
            this.bolIsPowerOnOnly.Name = "bolIsPowerOnOnly";
            this.bolIsPowerOnOnly.ReversArrange = false;
            this.bolIsPowerOnOnly.Size = new System.Drawing.Size(322, 40);
            this.bolIsPowerOnOnly.Style = Ralvero.Common.UI.BoolBoxStyle.Light;
            this.bolIsPowerOnOnly.TabIndex = 1;
            this.bolIsPowerOnOnly.TrueText = "||電源ON時のみ||";
            this.bolIsPowerOnOnly.Value = true;
            this.linerPanel1.SetVerticalDock(this.bolIsPowerOnOnly, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.bolIsPowerOnOnly.ValueChanged += new System.EventHandler(this.bolIsPowerOnOnly_ValueChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 12);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(92, 16);
            this.label1.TabIndex = 0;
            this.label1.Text = "||表示データ||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // btnSelectMenu
            // 
            this.btnSelectMenu.AutoSize = true;
            this.btnSelectMenu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnSelectMenu.BackgroundImage = ((System.Drawing.Image)
                resources.GetObject("btnSelectMenu.BackgroundImage"));
            this.btnSelectMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMenu.BackgroundSize = 0;
            this.btnSelectMenu.DisabledImage = null;
            this.btnSelectMenu.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnSelectMenu.EnabledImage = null;
            this.btnSelectMenu.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMenu.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectMenu.FlatAppearance.BorderSize = 0;
            this.btnSelectMenu.Image = global::EvlaTix.OperatingRateHistoryPlugin.Properties.Resources
                .Menu20;
            this.btnSelectMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSelectMenu.Location = new System.Drawing.Point(2, 2);
            this.btnSelectMenu.Margin = new System.Windows.Forms.Padding(4);
            this.btnSelectMenu.Name = "btnSelectMenu";
            this.btnSelectMenu.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnSelectMenu.Size = new System.Drawing.Size(137, 30);
            this.btnSelectMenu.Style = Ralvero.Common.UI.ButtonStyle.Gradation;
            this.btnSelectMenu.TabIndex = 2;
            this.btnSelectMenu.Text = "||各種操作||";
            this.btnSelectMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSelectMenu.UseVisualStyleBackColor = true;
            this.btnSelectMenu.Click += new System.EventHandler(this.btnSelectMenu_Click);
            // 
            // cmsMenu
            // 
            this.cmsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[]
            {
                this.tsmExcel,
                this.tsmImage
            });
            this.cmsMenu.Name = "cmsMenu";
            this.cmsMenu.Size = new System.Drawing.Size(166, 48);
            // 
            // tsmExcel
            // 
            this.tsmExcel.Image = global::EvlaTix.OperatingRateHistoryPlugin.Properties.Resources.Excel;
            this.tsmExcel.Name = "tsmExcel";
            this.tsmExcel.Size = new System.Drawing.Size(165, 22);
            this.tsmExcel.Text = "||EXCEL出力||";
            this.tsmExcel.Click += new System.EventHandler(this.tsmExcel_Click);
            // 
            // tsmImage
            // 
            this.tsmImage.Image = global::EvlaTix.OperatingRateHistoryPlugin.Properties
                .Resources.BarGraphFile;
            this.tsmImage.Name = "tsmImage";
            this.tsmImage.Size = new System.Drawing.Size(165, 22);
            this.tsmImage.Text = "||画像出力||";
            this.tsmImage.Click += new System.EventHandler(this.tsmImage_Click);
            // 
            // editDashboardCtrl1
            // 
            this.editDashboardCtrl1.Dock = System.Windows.Forms.DockStyle.Left;
            this.editDashboardCtrl1.Location = new System.Drawing.Point(139, 2);
            this.editDashboardCtrl1.Name = "editDashboardCtrl1";
            this.editDashboardCtrl1.Size = new System.Drawing.Size(40, 30);
            this.editDashboardCtrl1.TabIndex = 6;
            this.editDashboardCtrl1.EditDashboard += new System.EventHandler(this.editDashboardCtrl1_EditDashboard);
            // 
            // SearchForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1078, 702);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "SearchForm";
            this.Text = "||稼働率推移||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.SearchForm_FormClosed);
            this.Load += new System.EventHandler(this.SearchForm_Load);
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
            this.cmsMenu.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private PanelEx pnlCondition;
        private LinerPanel linerPanel5;
        private KmButton btnSelectTarget;
        private LinerPanel linerPanel9;
        private System.Windows.Forms.Label lblMachineCount;
        private System.Windows.Forms.Panel panel1;
        private Caption caption4;
        private LinerPanel linerPanel4;
        private System.Windows.Forms.ComboBox cboGrpType;
        private System.Windows.Forms.Panel panel7;
        private Caption caption2;
        private LinerPanel linerPanel7;
        private System.Windows.Forms.DateTimePicker dtpEnd;
        private System.Windows.Forms.Panel panel5;
        private LinerPanel linerPanel8;
        private KmPictureBox picDate;
        private System.Windows.Forms.Panel panel6;
        private LinerPanel linerPanel3;
        private System.Windows.Forms.DateTimePicker dtpStart;
        private System.Windows.Forms.Panel panel4;
        private Caption caption3;
        private LinerPanel linerPanel2;
        private System.Windows.Forms.ComboBox cboAggType;
        private System.Windows.Forms.Panel panel2;
        private Caption caption1;
        private LinerPanel linerPanel6;
        private PrimaryButton btnRefresh;
        private Ralvero.Common.UI.DoubleBufferPanel pnlGraph;
        private Ralvero.Common.UI.TChartEx graph;
        private KmSplitter hSplitter;
        private System.Windows.Forms.Panel pnlLbl;
        private KmDataGridView dgvLabel;
        private Ralvero.Common.UI.Editor editor;
        private LinerPanel linerPanel1;
        private BoolBox bolIsPowerOnOnly;
        private System.Windows.Forms.Label label1;
        private KmButton btnSelectMenu;
        private System.Windows.Forms.ContextMenuStrip cmsMenu;
        private System.Windows.Forms.ToolStripMenuItem tsmExcel;
        private System.Windows.Forms.ToolStripMenuItem tsmImage;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMachinery;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmColor;
        private EditDashboardCtrl editDashboardCtrl1;
    }
}
