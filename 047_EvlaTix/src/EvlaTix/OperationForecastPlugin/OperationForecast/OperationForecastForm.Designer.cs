namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    partial class OperationForecastForm
    {
        private System.ComponentModel.IContainer components;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(OperationForecastForm));
            this.pnlMcSearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlMcSelect = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.labelSelectedMc = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMcStates = new System.Windows.Forms.Panel();
            this.pnlMcStateCtls = new Ralvero.Common.UI.PanelEx();
            this.mcStateCtl5 = new McStateCtl();
            this.mcStateCtl4 = new McStateCtl();
            this.mcStateCtl3 = new McStateCtl();
            this.mcStateCtl2 = new McStateCtl();
            this.mcStateCtl1 = new McStateCtl();
            this.panel1 = new System.Windows.Forms.Panel();
            this.ctrlHeader = new McStateCtl();
            this.doubleBufferPanel = new Ralvero.Common.UI.DoubleBufferPanel();
            this.pnlBase = new System.Windows.Forms.Panel();
            this.pnlSchedule = new System.Windows.Forms.Panel();
            this.workScheduleCtrl = new WorkScheduleCtrl();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.pnlMcStateSettings = new Ralvero.Common.UI.LinerPanel();
            this.btnDisplaySetting = new EvlaTix.KMLib.Controls.KmButton();
            this.lblZoomPercentage = new Ralvero.Common.UI.LabelEx();
            this.panel2 = new System.Windows.Forms.Panel();
            this.trkBarChangeZoomScale = new Ralvero.Common.UI.TrackBarEx();
            this.label11 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.bolForecastShow = new Ralvero.Common.UI.BoolBox();
            this.label10 = new System.Windows.Forms.Label();
            this.editDashboardCtrl = new EvlaTix.KMLib.AppDashBoards.EditDashboardCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.pnlMcSearch.SuspendLayout();
            this.pnlMcSelect.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlMcStates.SuspendLayout();
            this.pnlMcStateCtls.SuspendLayout();
            this.panel1.SuspendLayout();
            this.doubleBufferPanel.SuspendLayout();
            this.pnlBase.SuspendLayout();
            this.pnlSchedule.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.pnlMcStateSettings.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trkBarChangeZoomScale)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.pnlMcSearch);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 1003);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.editDashboardCtrl);
            this.pnlTool.Size = new System.Drawing.Size(1904, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.doubleBufferPanel);
            this.pnlMain.Size = new System.Drawing.Size(1644, 1003);
            this.pnlMain.Resize += new System.EventHandler(this.pnlMain_Resize);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 1041);
            this.pnlBottom.Size = new System.Drawing.Size(1904, 0);
            // 
            // pnlMcSearch
            // 
            this.pnlMcSearch.AutoSize = true;
            this.pnlMcSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
            this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMcSearch.Location = new System.Drawing.Point(6, 6);
            this.pnlMcSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMcSearch.Name = "pnlMcSearch";
            this.pnlMcSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMcSearch.Size = new System.Drawing.Size(238, 92);
            this.pnlMcSearch.TabIndex = 79;
            this.pnlMcSearch.Text = "||設備||";
            this.pnlMcSearch.TitleCheckBoxVisible = false;
            this.pnlMcSearch.TitleChecked = true;
            // 
            // pnlMcSelect
            // 
            this.pnlMcSelect.Controls.Add(this.btnMcSelect);
            this.pnlMcSelect.Controls.Add(this.labelSelectedMc);
            this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSelect.Location = new System.Drawing.Point(10, 32);
            this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMcSelect.Name = "pnlMcSelect";
            this.pnlMcSelect.Size = new System.Drawing.Size(228, 60);
            this.pnlMcSelect.TabIndex = 3;
            this.pnlMcSelect.Visible = false;
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.FlatAppearance.BorderSize = 0;
            this.btnMcSelect.Location = new System.Drawing.Point(68, 30);
            this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(160, 30);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMcSelect.TabIndex = 0;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // labelSelectedMc
            // 
            this.labelSelectedMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelSelectedMc.Location = new System.Drawing.Point(0, 0);
            this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedMc.Name = "labelSelectedMc";
            this.labelSelectedMc.Size = new System.Drawing.Size(228, 30);
            this.labelSelectedMc.TabIndex = 3;
            this.labelSelectedMc.Text = "||選択設備名||";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnRefresh);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(250, 60);
            this.linerPanel1.TabIndex = 4;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnRefresh
            // 
            this.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnRefresh.BackColor = System.Drawing.Color.Transparent;
            this.btnRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefresh.BackgroundImage")));
            this.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefresh.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefresh.Image = global::EvlaTix.OperationForecastPlugin.Properties.Resources.Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(45, 5);
            this.btnRefresh.Margin = new System.Windows.Forms.Padding(4);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(160, 50);
            this.btnRefresh.TabIndex = 2;
            this.btnRefresh.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // pnlMcStates
            // 
            this.pnlMcStates.BackColor = System.Drawing.SystemColors.Control;
            this.pnlMcStates.Controls.Add(this.pnlMcStateCtls);
            this.pnlMcStates.Controls.Add(this.panel1);
            this.pnlMcStates.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMcStates.Location = new System.Drawing.Point(0, 0);
            this.pnlMcStates.Name = "pnlMcStates";
            this.pnlMcStates.Size = new System.Drawing.Size(1644, 963);
            this.pnlMcStates.TabIndex = 13;
            // 
            // pnlMcStateCtls
            // 
            this.pnlMcStateCtls.AutoScroll = true;
            this.pnlMcStateCtls.AutoScrollControlIntoView = true;
            this.pnlMcStateCtls.BackColor = System.Drawing.Color.Transparent;
            this.pnlMcStateCtls.BorderColor = System.Drawing.Color.Black;
            this.pnlMcStateCtls.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMcStateCtls.BorderWidth = 0;
            this.pnlMcStateCtls.Controls.Add(this.mcStateCtl5);
            this.pnlMcStateCtls.Controls.Add(this.mcStateCtl4);
            this.pnlMcStateCtls.Controls.Add(this.mcStateCtl3);
            this.pnlMcStateCtls.Controls.Add(this.mcStateCtl2);
            this.pnlMcStateCtls.Controls.Add(this.mcStateCtl1);
            this.pnlMcStateCtls.Curvature = 0;
            this.pnlMcStateCtls.Cutting = 0;
            this.pnlMcStateCtls.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMcStateCtls.FillColor = System.Drawing.Color.Transparent;
            this.pnlMcStateCtls.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlMcStateCtls.FillColor2Position = 0.5F;
            this.pnlMcStateCtls.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMcStateCtls.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMcStateCtls.Location = new System.Drawing.Point(0, 76);
            this.pnlMcStateCtls.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMcStateCtls.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMcStateCtls.MouseWheelEnabled = true;
            this.pnlMcStateCtls.Name = "pnlMcStateCtls";
            this.pnlMcStateCtls.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMcStateCtls.SeparatorWidth = 1;
            this.pnlMcStateCtls.ShowHSeparator = false;
            this.pnlMcStateCtls.ShowVSeparator = false;
            this.pnlMcStateCtls.Size = new System.Drawing.Size(1644, 887);
            this.pnlMcStateCtls.TabIndex = 22;
            this.pnlMcStateCtls.UseCurvatureLeftBottom = true;
            this.pnlMcStateCtls.UseCurvatureLeftTop = true;
            this.pnlMcStateCtls.UseCurvatureRightBottom = true;
            this.pnlMcStateCtls.UseCurvatureRightTop = true;
            this.pnlMcStateCtls.UseCuttingLeftBottom = true;
            this.pnlMcStateCtls.UseCuttingLeftTop = true;
            this.pnlMcStateCtls.UseCuttingRightBottom = true;
            this.pnlMcStateCtls.UseCuttingRightTop = true;
            // 
            // mcStateCtl5
            // 
            this.mcStateCtl5.AutoSize = true;
            this.mcStateCtl5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcStateCtl5.DataContext = null;
            this.mcStateCtl5.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcStateCtl5.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcStateCtl5.IsHeaderCtrl = false;
            this.mcStateCtl5.Location = new System.Drawing.Point(0, 304);
            this.mcStateCtl5.Margin = new System.Windows.Forms.Padding(0);
            this.mcStateCtl5.MinimumSize = new System.Drawing.Size(200, 0);
            this.mcStateCtl5.Name = "mcStateCtl5";
            this.mcStateCtl5.OrderNo = 0;
            this.mcStateCtl5.Size = new System.Drawing.Size(1644, 76);
            this.mcStateCtl5.TabIndex = 21;
            // 
            // mcStateCtl4
            // 
            this.mcStateCtl4.AutoSize = true;
            this.mcStateCtl4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcStateCtl4.DataContext = null;
            this.mcStateCtl4.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcStateCtl4.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcStateCtl4.IsHeaderCtrl = false;
            this.mcStateCtl4.Location = new System.Drawing.Point(0, 228);
            this.mcStateCtl4.Margin = new System.Windows.Forms.Padding(0);
            this.mcStateCtl4.MinimumSize = new System.Drawing.Size(200, 0);
            this.mcStateCtl4.Name = "mcStateCtl4";
            this.mcStateCtl4.OrderNo = 0;
            this.mcStateCtl4.Size = new System.Drawing.Size(1644, 76);
            this.mcStateCtl4.TabIndex = 20;
            // 
            // mcStateCtl3
            // 
            this.mcStateCtl3.AutoSize = true;
            this.mcStateCtl3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcStateCtl3.DataContext = null;
            this.mcStateCtl3.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcStateCtl3.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcStateCtl3.IsHeaderCtrl = false;
            this.mcStateCtl3.Location = new System.Drawing.Point(0, 152);
            this.mcStateCtl3.Margin = new System.Windows.Forms.Padding(0);
            this.mcStateCtl3.MinimumSize = new System.Drawing.Size(200, 0);
            this.mcStateCtl3.Name = "mcStateCtl3";
            this.mcStateCtl3.OrderNo = 0;
            this.mcStateCtl3.Size = new System.Drawing.Size(1644, 76);
            this.mcStateCtl3.TabIndex = 19;
            // 
            // mcStateCtl2
            // 
            this.mcStateCtl2.AutoSize = true;
            this.mcStateCtl2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcStateCtl2.DataContext = null;
            this.mcStateCtl2.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcStateCtl2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcStateCtl2.IsHeaderCtrl = false;
            this.mcStateCtl2.Location = new System.Drawing.Point(0, 76);
            this.mcStateCtl2.Margin = new System.Windows.Forms.Padding(0);
            this.mcStateCtl2.MinimumSize = new System.Drawing.Size(200, 0);
            this.mcStateCtl2.Name = "mcStateCtl2";
            this.mcStateCtl2.OrderNo = 0;
            this.mcStateCtl2.Size = new System.Drawing.Size(1644, 76);
            this.mcStateCtl2.TabIndex = 18;
            // 
            // mcStateCtl1
            // 
            this.mcStateCtl1.AutoSize = true;
            this.mcStateCtl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcStateCtl1.DataContext = null;
            this.mcStateCtl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcStateCtl1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcStateCtl1.IsHeaderCtrl = false;
            this.mcStateCtl1.Location = new System.Drawing.Point(0, 0);
            this.mcStateCtl1.Margin = new System.Windows.Forms.Padding(0);
            this.mcStateCtl1.MinimumSize = new System.Drawing.Size(200, 0);
            this.mcStateCtl1.Name = "mcStateCtl1";
            this.mcStateCtl1.OrderNo = 0;
            this.mcStateCtl1.Size = new System.Drawing.Size(1644, 76);
            this.mcStateCtl1.TabIndex = 17;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.ctrlHeader);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1644, 76);
            this.panel1.TabIndex = 23;
            // 
            // ctrlHeader
            // 
            this.ctrlHeader.AutoSize = true;
            this.ctrlHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlHeader.DataContext = null;
            this.ctrlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlHeader.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlHeader.IsHeaderCtrl = true;
            this.ctrlHeader.Location = new System.Drawing.Point(0, 0);
            this.ctrlHeader.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlHeader.MinimumSize = new System.Drawing.Size(200, 0);
            this.ctrlHeader.Name = "ctrlHeader";
            this.ctrlHeader.OrderNo = 0;
            this.ctrlHeader.Size = new System.Drawing.Size(1644, 76);
            this.ctrlHeader.TabIndex = 22;
            // 
            // doubleBufferPanel
            // 
            this.doubleBufferPanel.CanChangeChildControlVisible = false;
            this.doubleBufferPanel.Controls.Add(this.pnlBase);
            this.doubleBufferPanel.Controls.Add(this.linerPanel3);
            this.doubleBufferPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.doubleBufferPanel.Fixed = false;
            this.doubleBufferPanel.Location = new System.Drawing.Point(0, 0);
            this.doubleBufferPanel.Name = "doubleBufferPanel";
            this.doubleBufferPanel.Size = new System.Drawing.Size(1644, 1003);
            this.doubleBufferPanel.TabIndex = 22;
            // 
            // pnlBase
            // 
            this.pnlBase.Controls.Add(this.pnlMcStates);
            this.pnlBase.Controls.Add(this.pnlSchedule);
            this.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlBase.Location = new System.Drawing.Point(0, 40);
            this.pnlBase.Name = "pnlBase";
            this.pnlBase.Size = new System.Drawing.Size(1644, 963);
            this.pnlBase.TabIndex = 22;
            // 
            // pnlSchedule
            // 
            this.pnlSchedule.Controls.Add(this.workScheduleCtrl);
            this.pnlSchedule.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlSchedule.Location = new System.Drawing.Point(0, 0);
            this.pnlSchedule.Name = "pnlSchedule";
            this.pnlSchedule.Size = new System.Drawing.Size(1644, 963);
            this.pnlSchedule.TabIndex = 22;
            // 
            // workScheduleCtrl
            // 
            this.workScheduleCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.workScheduleCtrl.Location = new System.Drawing.Point(0, 0);
            this.workScheduleCtrl.Name = "workScheduleCtrl";
            this.workScheduleCtrl.Size = new System.Drawing.Size(1644, 963);
            this.workScheduleCtrl.TabIndex = 22;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.pnlMcStateSettings);
            this.linerPanel3.Controls.Add(this.panel3);
            this.linerPanel3.Controls.Add(this.bolForecastShow);
            this.linerPanel3.Controls.Add(this.label10);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(1644, 40);
            this.linerPanel3.TabIndex = 23;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // pnlMcStateSettings
            // 
            this.pnlMcStateSettings.Controls.Add(this.btnDisplaySetting);
            this.pnlMcStateSettings.Controls.Add(this.lblZoomPercentage);
            this.pnlMcStateSettings.Controls.Add(this.panel2);
            this.pnlMcStateSettings.Controls.Add(this.label11);
            this.pnlMcStateSettings.Header.FontSize = 0F;
            this.pnlMcStateSettings.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMcStateSettings.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMcStateSettings.Header.Text = "";
            this.pnlMcStateSettings.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMcStateSettings.Header.Visible = false;
            this.pnlMcStateSettings.Header.Width = 150;
            this.linerPanel3.SetHorizontalDock(this.pnlMcStateSettings, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlMcStateSettings.Location = new System.Drawing.Point(342, 0);
            this.pnlMcStateSettings.Name = "pnlMcStateSettings";
            this.pnlMcStateSettings.Size = new System.Drawing.Size(1644, 40);
            this.pnlMcStateSettings.TabIndex = 24;
            this.pnlMcStateSettings.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMcStateSettings.UnderlineVisible = false;
            this.linerPanel3.SetVerticalDock(this.pnlMcStateSettings, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnDisplaySetting
            // 
            this.btnDisplaySetting.AutoSize = true;
            this.btnDisplaySetting.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnDisplaySetting.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDisplaySetting.BackgroundImage")));
            this.btnDisplaySetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDisplaySetting.BackgroundSize = 0;
            this.btnDisplaySetting.DisabledImage = null;
            this.btnDisplaySetting.EnabledImage = null;
            this.btnDisplaySetting.FillColor = System.Drawing.Color.Transparent;
            this.btnDisplaySetting.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDisplaySetting.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMcStateSettings.SetHorizontalDock(this.btnDisplaySetting, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDisplaySetting.Location = new System.Drawing.Point(349, 0);
            this.btnDisplaySetting.MinimumSize = new System.Drawing.Size(0, 30);
            this.btnDisplaySetting.Name = "btnDisplaySetting";
            this.btnDisplaySetting.Size = new System.Drawing.Size(81, 40);
            this.btnDisplaySetting.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDisplaySetting.TabIndex = 22;
            this.btnDisplaySetting.Text = "||表示設定||";
            this.btnDisplaySetting.UseVisualStyleBackColor = true;
            this.pnlMcStateSettings.SetVerticalDock(this.btnDisplaySetting, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDisplaySetting.Click += new System.EventHandler(this.btnDisplaySetting_Click);
            // 
            // lblZoomPercentage
            // 
            this.lblZoomPercentage.ForeColor2 = System.Drawing.Color.Empty;
            this.lblZoomPercentage.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMcStateSettings.SetHorizontalDock(this.lblZoomPercentage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblZoomPercentage.Location = new System.Drawing.Point(289, 0);
            this.lblZoomPercentage.Name = "lblZoomPercentage";
            this.lblZoomPercentage.ShadowColor = System.Drawing.Color.Empty;
            this.lblZoomPercentage.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblZoomPercentage.Size = new System.Drawing.Size(60, 40);
            this.lblZoomPercentage.TabIndex = 21;
            this.lblZoomPercentage.Text = "100%";
            this.lblZoomPercentage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMcStateSettings.SetVerticalDock(this.lblZoomPercentage, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lblZoomPercentage.WordWrap = true;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.trkBarChangeZoomScale);
            this.pnlMcStateSettings.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(87, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(202, 40);
            this.panel2.TabIndex = 23;
            this.pnlMcStateSettings.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // trkBarChangeZoomScale
            // 
            this.trkBarChangeZoomScale.LargeChange = 10;
            this.trkBarChangeZoomScale.Location = new System.Drawing.Point(0, 0);
            this.trkBarChangeZoomScale.Maximum = 200;
            this.trkBarChangeZoomScale.Minimum = 50;
            this.trkBarChangeZoomScale.Name = "trkBarChangeZoomScale";
            this.trkBarChangeZoomScale.ScaledLargeChange = 10D;
            this.trkBarChangeZoomScale.ScaledMaximum = 200D;
            this.trkBarChangeZoomScale.ScaledMinimum = 50D;
            this.trkBarChangeZoomScale.ScaledSmallChange = 10D;
            this.trkBarChangeZoomScale.ScaledTickFrequency = 10D;
            this.trkBarChangeZoomScale.ScaledValue = 100D;
            this.trkBarChangeZoomScale.ScalingRate = 1D;
            this.trkBarChangeZoomScale.Size = new System.Drawing.Size(202, 45);
            this.trkBarChangeZoomScale.SmallChange = 10;
            this.trkBarChangeZoomScale.TabIndex = 20;
            this.trkBarChangeZoomScale.TickFrequency = 10;
            this.trkBarChangeZoomScale.Value = 100;
            this.trkBarChangeZoomScale.KeyUp += new System.Windows.Forms.KeyEventHandler(this.trkBarChangeZoomScale_KeyUp);
            this.trkBarChangeZoomScale.MouseCaptureChanged += new System.EventHandler(this.trkBarChangeZoomScale_MouseCaptureChanged);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.pnlMcStateSettings.SetHorizontalDock(this.label11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label11.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.label11.Location = new System.Drawing.Point(0, 12);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(87, 16);
            this.label11.TabIndex = 0;
            this.label11.Text = "||表示倍率||";
            this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMcStateSettings.SetVerticalDock(this.label11, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel3
            // 
            this.linerPanel3.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(302, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(40, 40);
            this.panel3.TabIndex = 25;
            this.linerPanel3.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // bolForecastShow
            // 
            this.bolForecastShow.AutoSize = true;
            this.bolForecastShow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bolForecastShow.FalseText = "||作業表||";
            this.linerPanel3.SetHorizontalDock(this.bolForecastShow, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolForecastShow.IsVertical = false;
            this.bolForecastShow.Location = new System.Drawing.Point(100, 10);
            this.bolForecastShow.Name = "bolForecastShow";
            this.bolForecastShow.ReversArrange = false;
            this.bolForecastShow.Size = new System.Drawing.Size(202, 20);
            this.bolForecastShow.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
            this.bolForecastShow.TabIndex = 1;
            this.bolForecastShow.TrueText = "||順番予測||";
            this.bolForecastShow.Value = true;
            this.linerPanel3.SetVerticalDock(this.bolForecastShow, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.bolForecastShow.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // label10
            // 
            this.linerPanel3.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label10.Location = new System.Drawing.Point(0, 0);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(100, 40);
            this.label10.TabIndex = 0;
            this.label10.Text = "||表示情報||";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // editDashboardCtrl
            // 
            this.editDashboardCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.editDashboardCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.editDashboardCtrl.Location = new System.Drawing.Point(2, 2);
            this.editDashboardCtrl.Name = "editDashboardCtrl";
            this.editDashboardCtrl.Size = new System.Drawing.Size(40, 30);
            this.editDashboardCtrl.TabIndex = 0;
            this.editDashboardCtrl.EditDashboard += new System.EventHandler(this.editDashboardCtrl_EditDashboard);
            // 
            // OperationForecastForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1904, 1041);
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "OperationForecastForm";
            this.Text = "||干渉発生・作業順番予測||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form_FormClosed);
            this.Load += new System.EventHandler(this.Form_Load);
            this.Shown += new System.EventHandler(this.Form_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSearch.PerformLayout();
            this.pnlMcSelect.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlMcStates.ResumeLayout(false);
            this.pnlMcStates.PerformLayout();
            this.pnlMcStateCtls.ResumeLayout(false);
            this.pnlMcStateCtls.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.doubleBufferPanel.ResumeLayout(false);
            this.pnlBase.ResumeLayout(false);
            this.pnlSchedule.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.pnlMcStateSettings.ResumeLayout(false);
            this.pnlMcStateSettings.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trkBarChangeZoomScale)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion

        private EvlaTix.KMV.Controls.CheckablePanel pnlMcSearch;
        private System.Windows.Forms.Panel pnlMcSelect;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
        private System.Windows.Forms.Label labelSelectedMc;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.PrimaryButton btnRefresh;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel pnlMcStates;
        private McStateCtl mcStateCtl4;
        private McStateCtl mcStateCtl3;
        private McStateCtl mcStateCtl2;
        private McStateCtl mcStateCtl1;
        private McStateCtl mcStateCtl5;
        private Ralvero.Common.UI.DoubleBufferPanel doubleBufferPanel;
        private Ralvero.Common.UI.PanelEx pnlMcStateCtls;
        private McStateCtl ctrlHeader;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.BoolBox bolForecastShow;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Panel pnlBase;
        private System.Windows.Forms.Panel pnlSchedule;
        private WorkScheduleCtrl workScheduleCtrl;
        private EvlaTix.KMLib.AppDashBoards.EditDashboardCtrl editDashboardCtrl;
        private Ralvero.Common.UI.LinerPanel pnlMcStateSettings;
        private EvlaTix.KMLib.Controls.KmButton btnDisplaySetting;
        private Ralvero.Common.UI.LabelEx lblZoomPercentage;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.TrackBarEx trkBarChangeZoomScale;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Panel panel3;
    }
}
