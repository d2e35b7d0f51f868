namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    partial class LoadDistributeForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(LoadDistributeForm));
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.cmsMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmExcel = new System.Windows.Forms.ToolStripMenuItem();
            this.pnlGrid = new System.Windows.Forms.Panel();
            this.selector = new Ralvero.Common.UI.Selector();
            this.monthlyCtrl1 = new EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.MonthlyCtrl();
            this.loadCtrl1 = new EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.LoadCtrl();
            this.resultsGraphCtrl1 = new EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.ResultsGraphCtrl();
            this.operationRateCtrl1 = new EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.OperationRateCtrl();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblCurrentSchedule = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectShedule = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.panel31 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pnlMcSearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlMcSelect = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.labelSelectedMc = new System.Windows.Forms.Label();
            this.btnOutToExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.dtpStart = new System.Windows.Forms.DateTimePicker();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.picDate = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.dtpEnd = new System.Windows.Forms.DateTimePicker();
            this.panel5 = new System.Windows.Forms.Panel();
            this.dbPnl = new Ralvero.Common.UI.DoubleBufferPanel();
            this.btnExcelImport = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.cmsMenu.SuspendLayout();
            this.pnlGrid.SuspendLayout();
            this.selector.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.pnlMcSearch.SuspendLayout();
            this.pnlMcSelect.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).BeginInit();
            this.linerPanel7.SuspendLayout();
            this.dbPnl.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.linerPanel7);
            this.pnlConfig.Controls.Add(this.linerPanel8);
            this.pnlConfig.Controls.Add(this.linerPanel3);
            this.pnlConfig.Controls.Add(this.caption3);
            this.pnlConfig.Controls.Add(this.pnlMcSearch);
            this.pnlConfig.Size = new System.Drawing.Size(350, 753);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnExcelImport);
            this.pnlTool.Controls.Add(this.panel2);
            this.pnlTool.Controls.Add(this.btnOutToExcel);
            this.pnlTool.Size = new System.Drawing.Size(1384, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dbPnl);
            this.pnlMain.Location = new System.Drawing.Point(360, 38);
            this.pnlMain.Size = new System.Drawing.Size(1024, 873);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new System.Drawing.Size(350, 90);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(360, 911);
            this.pnlBottom.Size = new System.Drawing.Size(1024, 0);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // cmsMenu
            // 
            this.cmsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmExcel});
            this.cmsMenu.Name = "cmsMenu";
            this.cmsMenu.Size = new System.Drawing.Size(143, 26);
            // 
            // tsmExcel
            // 
            this.tsmExcel.Name = "tsmExcel";
            this.tsmExcel.Size = new System.Drawing.Size(142, 22);
            this.tsmExcel.Text = "||EXCEL出力||";
            // 
            // pnlGrid
            // 
            this.pnlGrid.Controls.Add(this.selector);
            this.pnlGrid.Controls.Add(this.linerPanel2);
            this.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGrid.Location = new System.Drawing.Point(0, 0);
            this.pnlGrid.Margin = new System.Windows.Forms.Padding(4);
            this.pnlGrid.Name = "pnlGrid";
            this.pnlGrid.Size = new System.Drawing.Size(1024, 873);
            this.pnlGrid.TabIndex = 3;
            // 
            // selector
            // 
            this.selector.Controls.Add(this.monthlyCtrl1);
            this.selector.Controls.Add(this.loadCtrl1);
            this.selector.Controls.Add(this.resultsGraphCtrl1);
            this.selector.Controls.Add(this.operationRateCtrl1);
            this.selector.Dock = System.Windows.Forms.DockStyle.Fill;
            this.selector.ListBackColor = System.Drawing.Color.White;
            this.selector.ListBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.selector.ListDock = System.Windows.Forms.DockStyle.Top;
            this.selector.ListEnabled = true;
            this.selector.ListForeColor = System.Drawing.SystemColors.ControlText;
            this.selector.ListItemHeight = 30;
            this.selector.ListItemWidth = 150;
            this.selector.ListVisible = true;
            this.selector.ListWidth = 1024;
            this.selector.Location = new System.Drawing.Point(0, 40);
            this.selector.Name = "selector";
            this.selector.Size = new System.Drawing.Size(1024, 833);
            this.selector.SplitterSize = 5;
            this.selector.TabIndex = 0;
            this.selector.SelectionChanged += new System.EventHandler(this.selector_SelectionChanged);
            // 
            // monthlyCtrl1
            // 
            this.monthlyCtrl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.selector.SetListName(this.monthlyCtrl1, "||生産計画||");
            this.selector.SetListVisible(this.monthlyCtrl1, true);
            this.monthlyCtrl1.Location = new System.Drawing.Point(0, 36);
            this.monthlyCtrl1.Margin = new System.Windows.Forms.Padding(72, 28, 72, 28);
            this.monthlyCtrl1.Name = "monthlyCtrl1";
            this.monthlyCtrl1.Seq = null;
            this.monthlyCtrl1.Size = new System.Drawing.Size(1024, 797);
            this.monthlyCtrl1.TabIndex = 26;
            // 
            // loadCtrl1
            // 
            this.selector.SetListName(this.loadCtrl1, "||負荷||");
            this.selector.SetListVisible(this.loadCtrl1, true);
            this.loadCtrl1.Location = new System.Drawing.Point(-5000, -5000);
            this.loadCtrl1.Margin = new System.Windows.Forms.Padding(72, 28, 72, 28);
            this.loadCtrl1.Name = "loadCtrl1";
            this.loadCtrl1.SelectedMcId = "";
            this.loadCtrl1.Seq = null;
            this.loadCtrl1.Size = new System.Drawing.Size(0, 0);
            this.loadCtrl1.TabIndex = 27;
            // 
            // resultsGraphCtrl1
            // 
            this.selector.SetListName(this.resultsGraphCtrl1, "||実績グラフ||");
            this.selector.SetListVisible(this.resultsGraphCtrl1, true);
            this.resultsGraphCtrl1.Location = new System.Drawing.Point(-5000, -5000);
            this.resultsGraphCtrl1.Name = "resultsGraphCtrl1";
            this.resultsGraphCtrl1.Seq = null;
            this.resultsGraphCtrl1.Size = new System.Drawing.Size(0, 0);
            this.resultsGraphCtrl1.TabIndex = 29;
            // 
            // operationRateCtrl1
            // 
            this.selector.SetListName(this.operationRateCtrl1, "||操業度||");
            this.selector.SetListVisible(this.operationRateCtrl1, true);
            this.operationRateCtrl1.Location = new System.Drawing.Point(-5000, -5000);
            this.operationRateCtrl1.Margin = new System.Windows.Forms.Padding(72, 28, 72, 28);
            this.operationRateCtrl1.Name = "operationRateCtrl1";
            this.operationRateCtrl1.Seq = null;
            this.operationRateCtrl1.Size = new System.Drawing.Size(0, 0);
            this.operationRateCtrl1.TabIndex = 28;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblCurrentSchedule);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(1024, 40);
            this.linerPanel2.TabIndex = 2;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblCurrentSchedule
            // 
            this.linerPanel2.SetHorizontalDock(this.lblCurrentSchedule, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblCurrentSchedule.Location = new System.Drawing.Point(0, 0);
            this.lblCurrentSchedule.Name = "lblCurrentSchedule";
            this.lblCurrentSchedule.Size = new System.Drawing.Size(1024, 40);
            this.lblCurrentSchedule.TabIndex = 0;
            this.lblCurrentSchedule.Text = "**";
            this.lblCurrentSchedule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.lblCurrentSchedule, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnSelectShedule);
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
            this.linerPanel1.Size = new System.Drawing.Size(350, 90);
            this.linerPanel1.TabIndex = 4;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnSelectShedule
            // 
            this.btnSelectShedule.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnSelectShedule.BackColor = System.Drawing.Color.Transparent;
            this.btnSelectShedule.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectShedule.BackgroundImage")));
            this.btnSelectShedule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectShedule.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnSelectShedule, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSelectShedule.Image = null;
            this.btnSelectShedule.Location = new System.Drawing.Point(56, 9);
            this.btnSelectShedule.Margin = new System.Windows.Forms.Padding(4);
            this.btnSelectShedule.Name = "btnSelectShedule";
            this.btnSelectShedule.Size = new System.Drawing.Size(238, 73);
            this.btnSelectShedule.TabIndex = 2;
            this.btnSelectShedule.Text = "||自動生産負荷予想から取得||";
            this.linerPanel1.SetVerticalDock(this.btnSelectShedule, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSelectShedule.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.panel11);
            this.linerPanel5.Controls.Add(this.panel31);
            this.linerPanel5.Controls.Add(this.panel4);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 89);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(350, 1);
            this.linerPanel5.TabIndex = 5;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // panel11
            // 
            this.panel11.BackColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel11.Location = new System.Drawing.Point(10, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(330, 1);
            this.panel11.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel31
            // 
            this.linerPanel5.SetHorizontalDock(this.panel31, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel31.Location = new System.Drawing.Point(340, 0);
            this.panel31.Name = "panel31";
            this.panel31.Size = new System.Drawing.Size(10, 1);
            this.panel31.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel31, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(10, 1);
            this.panel4.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.pnlMcSearch.Size = new System.Drawing.Size(338, 92);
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
            this.pnlMcSelect.Size = new System.Drawing.Size(328, 60);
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
            this.btnMcSelect.Location = new System.Drawing.Point(168, 30);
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
            this.labelSelectedMc.Size = new System.Drawing.Size(328, 30);
            this.labelSelectedMc.TabIndex = 3;
            this.labelSelectedMc.Text = "||選択設備名||";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // btnOutToExcel
            // 
            this.btnOutToExcel.AutoSize = true;
            this.btnOutToExcel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnOutToExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.BackgroundImage")));
            this.btnOutToExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOutToExcel.BackgroundSize = 0;
            this.btnOutToExcel.DisabledImage = null;
            this.btnOutToExcel.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnOutToExcel.EnabledImage = null;
            this.btnOutToExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FlatAppearance.BorderSize = 0;
            this.btnOutToExcel.Image = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.Image")));
            this.btnOutToExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOutToExcel.Location = new System.Drawing.Point(2, 2);
            this.btnOutToExcel.Margin = new System.Windows.Forms.Padding(4);
            this.btnOutToExcel.Name = "btnOutToExcel";
            this.btnOutToExcel.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnOutToExcel.Size = new System.Drawing.Size(154, 30);
            this.btnOutToExcel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOutToExcel.TabIndex = 3;
            this.btnOutToExcel.Text = "||EXCEL出力||";
            this.btnOutToExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOutToExcel.UseVisualStyleBackColor = true;
            this.btnOutToExcel.Click += new System.EventHandler(this.btnOutToExcel_Click);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(6, 98);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(338, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 80;
            this.caption3.TabStop = false;
            this.caption3.Text = "||期間||";
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.dtpStart);
            this.linerPanel3.Controls.Add(this.panel1);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(6, 128);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(338, 35);
            this.linerPanel3.TabIndex = 81;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // dtpStart
            // 
            this.dtpStart.CustomFormat = "yyyy/MM";
            this.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.linerPanel3.SetHorizontalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpStart.Location = new System.Drawing.Point(44, 6);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(294, 22);
            this.dtpStart.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dtpStart.ValueChanged += new System.EventHandler(this.ctl_Changed);
            // 
            // panel1
            // 
            this.linerPanel3.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(44, 35);
            this.panel1.TabIndex = 3;
            this.linerPanel3.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.picDate);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(6, 163);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(338, 15);
            this.linerPanel8.TabIndex = 82;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // picDate
            // 
            this.picDate.DarkModeImageInvert = true;
            this.linerPanel8.SetHorizontalDock(this.picDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.picDate.Image = Properties.Resources.ArrowBottom14B;
            this.picDate.Location = new System.Drawing.Point(161, 0);
            this.picDate.Name = "picDate";
            this.picDate.Size = new System.Drawing.Size(16, 15);
            this.picDate.TabIndex = 0;
            this.picDate.TabStop = false;
            this.linerPanel8.SetVerticalDock(this.picDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.linerPanel7.Location = new System.Drawing.Point(6, 178);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(338, 35);
            this.linerPanel7.TabIndex = 83;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // dtpEnd
            // 
            this.dtpEnd.CustomFormat = "yyyy/MM";
            this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.linerPanel7.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpEnd.Location = new System.Drawing.Point(44, 6);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(294, 22);
            this.dtpEnd.TabIndex = 1;
            this.linerPanel7.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dtpEnd.ValueChanged += new System.EventHandler(this.ctl_Changed);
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
            // dbPnl
            // 
            this.dbPnl.CanChangeChildControlVisible = true;
            this.dbPnl.Controls.Add(this.pnlGrid);
            this.dbPnl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dbPnl.Fixed = false;
            this.dbPnl.Location = new System.Drawing.Point(0, 0);
            this.dbPnl.Name = "dbPnl";
            this.dbPnl.Size = new System.Drawing.Size(1024, 873);
            this.dbPnl.TabIndex = 29;
            // 
            // btnExcelImport
            // 
            this.btnExcelImport.AutoSize = true;
            this.btnExcelImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelImport.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelImport.BackgroundImage")));
            this.btnExcelImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelImport.BackgroundSize = 0;
            this.btnExcelImport.DisabledImage = null;
            this.btnExcelImport.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnExcelImport.EnabledImage = null;
            this.btnExcelImport.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelImport.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelImport.FlatAppearance.BorderSize = 0;
            this.btnExcelImport.Image = ((System.Drawing.Image)(resources.GetObject("btnExcelImport.Image")));
            this.btnExcelImport.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelImport.Location = new System.Drawing.Point(166, 2);
            this.btnExcelImport.Margin = new System.Windows.Forms.Padding(4);
            this.btnExcelImport.Name = "btnExcelImport";
            this.btnExcelImport.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcelImport.Size = new System.Drawing.Size(167, 30);
            this.btnExcelImport.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelImport.TabIndex = 4;
            this.btnExcelImport.Text = "||EXCELインポート||";
            this.btnExcelImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelImport.UseVisualStyleBackColor = true;
            this.btnExcelImport.Click += new System.EventHandler(this.btnExcelImport_Click);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel2.Location = new System.Drawing.Point(156, 2);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 30);
            this.panel2.TabIndex = 5;
            // 
            // LoadDistributeForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1384, 911);
            this.ConfigPanelWidth = 350;
            this.ConfigTitle = "||表示条件||";
            this.ConfigToolPanelHeight = 90;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "LoadDistributeForm";
            this.Text = "||設備生産負荷検討||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form_FormClosed);
            this.Load += new System.EventHandler(this.Form_Load);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.cmsMenu.ResumeLayout(false);
            this.pnlGrid.ResumeLayout(false);
            this.selector.ResumeLayout(false);
            this.selector.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSearch.PerformLayout();
            this.pnlMcSelect.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).EndInit();
            this.linerPanel7.ResumeLayout(false);
            this.dbPnl.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.ContextMenuStrip cmsMenu;
        private System.Windows.Forms.ToolStripMenuItem tsmExcel;
        private System.Windows.Forms.Panel pnlGrid;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.PrimaryButton btnSelectShedule;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.Panel panel31;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMV.Controls.CheckablePanel pnlMcSearch;
        private System.Windows.Forms.Panel pnlMcSelect;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
        private System.Windows.Forms.Label labelSelectedMc;
        private EvlaTix.KMLib.Controls.KmButton btnOutToExcel;
        private Ralvero.Common.UI.Selector selector;
        private EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.OperationRateCtrl operationRateCtrl1;
        private EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.LoadCtrl loadCtrl1;
        private EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.MonthlyCtrl monthlyCtrl1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblCurrentSchedule;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.DateTimePicker dtpStart;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private EvlaTix.KMLib.Controls.KmPictureBox picDate;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.DateTimePicker dtpEnd;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.DoubleBufferPanel dbPnl;
        private EvlaTix.KMLib.Controls.KmButton btnExcelImport;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls.ResultsGraphCtrl resultsGraphCtrl1;
    }
}
