namespace EvlaTix.ToolLifeMonitor.Forms;

partial class MonitorForm {
    private System.ComponentModel.IContainer components = null;

    protected override void Dispose(bool disposing) {
        if (disposing && (components != null)) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent() {
        this.components = new System.ComponentModel.Container();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
        Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
        Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
        System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle8 = new System.Windows.Forms.DataGridViewCellStyle();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MonitorForm));
        this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
        this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.clmLine = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.clmMachinery = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.clmPathNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.clmMsg = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.checkableMcSelectCtrl1 = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
        this.lblSort = new System.Windows.Forms.Label();
        this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
        this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
        this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
        this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
        this.blnToolLifeResetEnabled = new Ralvero.Common.UI.BoolBox();
        this.label8 = new System.Windows.Forms.Label();
        this.linerPanelSeparator7 = new Ralvero.Common.UI.LinerPanelSeparator();
        this.bolViewMode = new Ralvero.Common.UI.BoolBox();
        this.label7 = new System.Windows.Forms.Label();
        this.panel3 = new System.Windows.Forms.Panel();
        this.btnLifeColorConfig = new EvlaTix.KMLib.Controls.KmButton();
        this.panel2 = new System.Windows.Forms.Panel();
        this.editDashboardCtrl1 = new EvlaTix.KMLib.AppDashBoards.EditDashboardCtrl();
        this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
        this.btnClmVisibleConfig = new EvlaTix.KMLib.Controls.KmButton();
        this.panel1 = new System.Windows.Forms.Panel();
        this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
        this.bolDisplayTool = new Ralvero.Common.UI.BoolBox();
        this.label6 = new System.Windows.Forms.Label();
        this.linerPanelSeparator6 = new Ralvero.Common.UI.LinerPanelSeparator();
        this.bolDisplayMode = new Ralvero.Common.UI.BoolBox();
        this.label5 = new System.Windows.Forms.Label();
        this.linerPanelSeparator5 = new Ralvero.Common.UI.LinerPanelSeparator();
        this.bolLifeIsPercent = new Ralvero.Common.UI.BoolBox();
        this.label4 = new System.Windows.Forms.Label();
        this.linerPanelSeparator4 = new Ralvero.Common.UI.LinerPanelSeparator();
        this.blnIsAscOrder = new Ralvero.Common.UI.BoolBox();
        this.label1 = new System.Windows.Forms.Label();
        this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
        this.blnIsSortedByLife = new Ralvero.Common.UI.BoolBox();
        this.editor = new Ralvero.Common.UI.Editor(this.components);
        this.timer = new System.Windows.Forms.Timer(this.components);
        this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
        this.lblLastUpdateDate = new System.Windows.Forms.Label();
        this.lvDgvLegend = new Ralvero.Common.UI.LegendView();
        this.label2 = new System.Windows.Forms.Label();
        this.lvGraph = new Ralvero.Common.UI.LegendView();
        this.label3 = new System.Windows.Forms.Label();
        this.pnlGridView = new System.Windows.Forms.Panel();
        this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
        this.panel4 = new System.Windows.Forms.Panel();
        this.pnlChartView = new System.Windows.Forms.Panel();
        this.chartViewCtrl = new ChartViewCtrl();
        this.pnlConfig.SuspendLayout();
        this.pnlTool.SuspendLayout();
        this.pnlMain.SuspendLayout();
        this.pnlConfigTool.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
        this.linerPanel1.SuspendLayout();
        this.linerPanel2.SuspendLayout();
        this.panel1.SuspendLayout();
        this.linerPanel3.SuspendLayout();
        this.linerPanel4.SuspendLayout();
        this.pnlGridView.SuspendLayout();
        this.linerPanel5.SuspendLayout();
        this.pnlChartView.SuspendLayout();
        this.SuspendLayout();
        // 
        // pnlConfig
        // 
        this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
        this.pnlConfig.Controls.Add(this.mcSelectCtrl);
        this.pnlConfig.Location = new System.Drawing.Point(0, 0);
        this.pnlConfig.Size = new System.Drawing.Size(250, 943);
        // 
        // pnlTool
        // 
        this.pnlTool.Controls.Add(this.linerPanel4);
        this.pnlTool.Controls.Add(this.linerPanel2);
        this.pnlTool.Size = new System.Drawing.Size(1484, 34);
        // 
        // pnlMain
        // 
        this.pnlMain.Controls.Add(this.pnlGridView);
        this.pnlMain.Controls.Add(this.pnlChartView);
        this.pnlMain.Size = new System.Drawing.Size(1224, 1003);
        // 
        // pnlConfigTool
        // 
        this.pnlConfigTool.Controls.Add(this.linerPanel1);
        // 
        // pnlBottom
        // 
        this.pnlBottom.Location = new System.Drawing.Point(0, 1041);
        this.pnlBottom.Size = new System.Drawing.Size(1484, 0);
        // 
        // dgv
        // 
        this.dgv.AllowUserToAddRows = false;
        this.dgv.AllowUserToDeleteRows = false;
        this.dgv.AllowUserToResizeColumns = false;
        this.dgv.AllowUserToResizeRows = false;
        this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
        this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
        this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
        this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
        this.clmCountry,
        this.clmCompany,
        this.clmFactory,
        this.clmBuilding,
        this.clmLine,
        this.clmMachinery,
        this.clmPathNo,
        this.clmMsg});
        dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
        dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
        dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
        dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
        dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
        dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
        this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
        this.dgv.DoubleBuffered = true;
        this.dgv.HideSelection = true;
        this.dgv.Location = new System.Drawing.Point(0, 74);
        dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
        dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
        dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
        this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
        this.dgv.Name = "dgv";
        this.dgv.ReadOnly = true;
        this.dgv.ReadOnlyCellSkip = false;
        this.dgv.RowHeadersVisible = false;
        this.dgv.RowTemplate.Height = 21;
        this.dgv.Size = new System.Drawing.Size(1224, 929);
        dataGridViewSortOption1.ValueEmptyIsLast = false;
        this.dgv.SortOption = dataGridViewSortOption1;
        this.dgv.TabIndex = 0;
        this.dgv.UseEditMenu = false;
        this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
        this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
        // 
        // clmCountry
        // 
        dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.clmCountry.DefaultCellStyle = dataGridViewCellStyle2;
        this.clmCountry.Frozen = true;
        this.clmCountry.HeaderText = "||国名||";
        this.clmCountry.Name = "clmCountry";
        this.clmCountry.ReadOnly = true;
        this.clmCountry.Width = 118;
        // 
        // clmCompany
        // 
        dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.clmCompany.DefaultCellStyle = dataGridViewCellStyle3;
        this.clmCompany.Frozen = true;
        this.clmCompany.HeaderText = "||社名||";
        this.clmCompany.Name = "clmCompany";
        this.clmCompany.ReadOnly = true;
        this.clmCompany.Width = 119;
        // 
        // clmFactory
        // 
        dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.clmFactory.DefaultCellStyle = dataGridViewCellStyle4;
        this.clmFactory.Frozen = true;
        this.clmFactory.HeaderText = "||工場名||";
        this.clmFactory.Name = "clmFactory";
        this.clmFactory.ReadOnly = true;
        this.clmFactory.Width = 119;
        // 
        // clmBuilding
        // 
        dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.clmBuilding.DefaultCellStyle = dataGridViewCellStyle5;
        this.clmBuilding.Frozen = true;
        this.clmBuilding.HeaderText = "||建屋名||";
        this.clmBuilding.Name = "clmBuilding";
        this.clmBuilding.ReadOnly = true;
        this.clmBuilding.Width = 118;
        // 
        // clmLine
        // 
        dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.clmLine.DefaultCellStyle = dataGridViewCellStyle6;
        this.clmLine.Frozen = true;
        this.clmLine.HeaderText = "||ライン名||";
        this.clmLine.Name = "clmLine";
        this.clmLine.ReadOnly = true;
        this.clmLine.Width = 119;
        // 
        // clmMachinery
        // 
        dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.clmMachinery.DefaultCellStyle = dataGridViewCellStyle7;
        this.clmMachinery.Frozen = true;
        this.clmMachinery.HeaderText = "||設備名||";
        this.clmMachinery.Name = "clmMachinery";
        this.clmMachinery.ReadOnly = true;
        this.clmMachinery.Width = 120;
        // 
        // clmPathNo
        // 
        this.clmPathNo.Frozen = true;
        this.clmPathNo.HeaderText = "||系統数||";
        this.clmPathNo.Name = "clmPathNo";
        this.clmPathNo.ReadOnly = true;
        this.clmPathNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
        this.clmPathNo.Width = 40;
        // 
        // clmMsg
        // 
        dataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
        dataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
        this.clmMsg.DefaultCellStyle = dataGridViewCellStyle8;
        this.clmMsg.HeaderText = "";
        this.clmMsg.Name = "clmMsg";
        this.clmMsg.ReadOnly = true;
        this.clmMsg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
        // 
        // checkableMcSelectCtrl1
        // 
        this.checkableMcSelectCtrl1.AutoSize = true;
        this.checkableMcSelectCtrl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.checkableMcSelectCtrl1.CanMcSelect = true;
        this.checkableMcSelectCtrl1.CanMultiSelect = false;
        this.checkableMcSelectCtrl1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.checkableMcSelectCtrl1.Location = new System.Drawing.Point(0, 0);
        this.checkableMcSelectCtrl1.Margin = new System.Windows.Forms.Padding(0);
        this.checkableMcSelectCtrl1.MinimumSize = new System.Drawing.Size(200, 0);
        this.checkableMcSelectCtrl1.Name = "checkableMcSelectCtrl1";
        this.checkableMcSelectCtrl1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
        this.checkableMcSelectCtrl1.SelectedUpperLimit = 2147483647;
        this.checkableMcSelectCtrl1.Size = new System.Drawing.Size(200, 75);
        this.checkableMcSelectCtrl1.TabIndex = 0;
        this.checkableMcSelectCtrl1.TitleCheckBoxVisible = true;
        this.checkableMcSelectCtrl1.TitleChecked = true;
        // 
        // lblSort
        // 
        this.lblSort.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left)));
        this.lblSort.AutoSize = true;
        this.linerPanel3.SetHorizontalDock(this.lblSort, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.lblSort.Location = new System.Drawing.Point(0, 14);
        this.lblSort.Name = "lblSort";
        this.lblSort.Size = new System.Drawing.Size(74, 12);
        this.lblSort.TabIndex = 2;
        this.lblSort.Text = "||ソート対象：||";
        this.linerPanel3.SetVerticalDock(this.lblSort, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // mcSelectCtrl
        // 
        this.mcSelectCtrl.AutoSize = true;
        this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.mcSelectCtrl.CanMcSelect = true;
        this.mcSelectCtrl.CanMultiSelect = true;
        this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
        this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.mcSelectCtrl.Location = new System.Drawing.Point(6, 6);
        this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
        this.mcSelectCtrl.Name = "mcSelectCtrl";
        this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
        this.mcSelectCtrl.SelectedUpperLimit = 2147483647;
        this.mcSelectCtrl.Size = new System.Drawing.Size(238, 75);
        this.mcSelectCtrl.TabIndex = 0;
        this.mcSelectCtrl.Text = "||表示設備||";
        this.mcSelectCtrl.TitleCheckBoxVisible = false;
        this.mcSelectCtrl.TitleChecked = true;
        this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.mcSelectCtrl_CtlChange);
        // 
        // linerPanel1
        // 
        this.linerPanel1.Controls.Add(this.btnUpdate);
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
        this.linerPanel1.Size = new System.Drawing.Size(250, 60);
        this.linerPanel1.TabIndex = 0;
        this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanel1.UnderlineVisible = false;
        // 
        // btnUpdate
        // 
        this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
        this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
        this.btnUpdate.Image = null;
        this.btnUpdate.Location = new System.Drawing.Point(48, 3);
        this.btnUpdate.Name = "btnUpdate";
        this.btnUpdate.Size = new System.Drawing.Size(155, 54);
        this.btnUpdate.TabIndex = 0;
        this.btnUpdate.Text = "||更新||";
        this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
        // 
        // linerPanel2
        // 
        this.linerPanel2.AutoSize = true;
        this.linerPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.linerPanel2.Controls.Add(this.blnToolLifeResetEnabled);
        this.linerPanel2.Controls.Add(this.label8);
        this.linerPanel2.Controls.Add(this.linerPanelSeparator7);
        this.linerPanel2.Controls.Add(this.bolViewMode);
        this.linerPanel2.Controls.Add(this.label7);
        this.linerPanel2.Controls.Add(this.panel3);
        this.linerPanel2.Controls.Add(this.btnLifeColorConfig);
        this.linerPanel2.Controls.Add(this.panel2);
        this.linerPanel2.Controls.Add(this.editDashboardCtrl1);
        this.linerPanel2.Controls.Add(this.outputShortcutFileCtrl);
        this.linerPanel2.Controls.Add(this.btnClmVisibleConfig);
        this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Left;
        this.linerPanel2.Header.FontSize = 0F;
        this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        this.linerPanel2.Header.Text = "";
        this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.linerPanel2.Header.Visible = false;
        this.linerPanel2.Header.Width = 150;
        this.linerPanel2.Location = new System.Drawing.Point(2, 2);
        this.linerPanel2.Name = "linerPanel2";
        this.linerPanel2.Size = new System.Drawing.Size(938, 30);
        this.linerPanel2.TabIndex = 0;
        this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanel2.UnderlineVisible = false;
        // 
        // blnToolLifeResetEnabled
        // 
        this.blnToolLifeResetEnabled.AutoSize = true;
        this.blnToolLifeResetEnabled.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.blnToolLifeResetEnabled.FalseText = "||不可||";
        this.blnToolLifeResetEnabled.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel2.SetHorizontalDock(this.blnToolLifeResetEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.blnToolLifeResetEnabled.IsVertical = false;
        this.blnToolLifeResetEnabled.Location = new System.Drawing.Point(809, 7);
        this.blnToolLifeResetEnabled.Name = "blnToolLifeResetEnabled";
        this.blnToolLifeResetEnabled.ReversArrange = true;
        this.blnToolLifeResetEnabled.Size = new System.Drawing.Size(126, 16);
        this.blnToolLifeResetEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        this.blnToolLifeResetEnabled.TabIndex = 20;
        this.blnToolLifeResetEnabled.TrueText = "||可能||";
        this.blnToolLifeResetEnabled.Value = false;
        this.linerPanel2.SetVerticalDock(this.blnToolLifeResetEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.blnToolLifeResetEnabled.ValueChanged += new System.EventHandler(this.ctrl_change);
        // 
        // label8
        // 
        this.label8.AutoSize = true;
        this.label8.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel2.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.label8.Location = new System.Drawing.Point(712, 9);
        this.label8.Name = "label8";
        this.label8.Size = new System.Drawing.Size(97, 12);
        this.label8.TabIndex = 19;
        this.label8.Text = "||工具寿命リセット||";
        this.linerPanel2.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // linerPanelSeparator7
        // 
        this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.linerPanelSeparator7.Location = new System.Drawing.Point(699, 0);
        this.linerPanelSeparator7.Name = "linerPanelSeparator7";
        this.linerPanelSeparator7.Padding = new System.Windows.Forms.Padding(5);
        this.linerPanelSeparator7.SeparatorColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanelSeparator7.SeparatorWidth = 1;
        this.linerPanelSeparator7.Size = new System.Drawing.Size(13, 30);
        this.linerPanelSeparator7.TabIndex = 18;
        this.linerPanel2.SetVerticalDock(this.linerPanelSeparator7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // bolViewMode
        // 
        this.bolViewMode.AutoSize = true;
        this.bolViewMode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.bolViewMode.FalseText = "||工具交換予測||";
        this.bolViewMode.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel2.SetHorizontalDock(this.bolViewMode, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.bolViewMode.IsVertical = false;
        this.bolViewMode.Location = new System.Drawing.Point(477, 7);
        this.bolViewMode.Name = "bolViewMode";
        this.bolViewMode.ReversArrange = false;
        this.bolViewMode.Size = new System.Drawing.Size(222, 16);
        this.bolViewMode.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        this.bolViewMode.TabIndex = 16;
        this.bolViewMode.TrueText = "||工具個別寿命||";
        this.bolViewMode.Value = true;
        this.linerPanel2.SetVerticalDock(this.bolViewMode, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.bolViewMode.ValueChanged += new System.EventHandler(this.ctrl_change);
        // 
        // label7
        // 
        this.label7.AutoSize = true;
        this.label7.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel2.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.label7.Location = new System.Drawing.Point(412, 9);
        this.label7.Name = "label7";
        this.label7.Size = new System.Drawing.Size(65, 12);
        this.label7.TabIndex = 15;
        this.label7.Text = "||表示方法||";
        this.linerPanel2.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // panel3
        // 
        this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.panel3.Location = new System.Drawing.Point(397, 0);
        this.panel3.Name = "panel3";
        this.panel3.Size = new System.Drawing.Size(15, 30);
        this.panel3.TabIndex = 4;
        this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // btnLifeColorConfig
        // 
        this.btnLifeColorConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnLifeColorConfig.BackgroundImage")));
        this.btnLifeColorConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
        this.btnLifeColorConfig.BackgroundSize = 0;
        this.btnLifeColorConfig.DisabledImage = null;
        this.btnLifeColorConfig.EnabledImage = null;
        this.btnLifeColorConfig.FillColor = System.Drawing.Color.Transparent;
        this.btnLifeColorConfig.FillColor2 = System.Drawing.Color.Transparent;
        this.linerPanel2.SetHorizontalDock(this.btnLifeColorConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.btnLifeColorConfig.Location = new System.Drawing.Point(246, 0);
        this.btnLifeColorConfig.Name = "btnLifeColorConfig";
        this.btnLifeColorConfig.Size = new System.Drawing.Size(151, 30);
        this.btnLifeColorConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
        this.btnLifeColorConfig.TabIndex = 1;
        this.btnLifeColorConfig.Text = "||寿命表示設定||";
        this.btnLifeColorConfig.UseVisualStyleBackColor = true;
        this.linerPanel2.SetVerticalDock(this.btnLifeColorConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        this.btnLifeColorConfig.Click += new System.EventHandler(this.btnLifeColorConfig_Click);
        // 
        // panel2
        // 
        this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.panel2.Location = new System.Drawing.Point(231, 0);
        this.panel2.Name = "panel2";
        this.panel2.Size = new System.Drawing.Size(15, 30);
        this.panel2.TabIndex = 2;
        this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // editDashboardCtrl1
        // 
        this.linerPanel2.SetHorizontalDock(this.editDashboardCtrl1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.editDashboardCtrl1.Location = new System.Drawing.Point(191, 0);
        this.editDashboardCtrl1.Name = "editDashboardCtrl1";
        this.editDashboardCtrl1.Size = new System.Drawing.Size(40, 30);
        this.editDashboardCtrl1.TabIndex = 13;
        this.linerPanel2.SetVerticalDock(this.editDashboardCtrl1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        this.editDashboardCtrl1.EditDashboard += new System.EventHandler(this.editDashboardCtrl1_EditDashboard);
        // 
        // outputShortcutFileCtrl
        // 
        this.outputShortcutFileCtrl.FlatButtonEnabled = false;
        this.linerPanel2.SetHorizontalDock(this.outputShortcutFileCtrl, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.outputShortcutFileCtrl.Location = new System.Drawing.Point(151, 0);
        this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
        this.outputShortcutFileCtrl.Size = new System.Drawing.Size(40, 30);
        this.outputShortcutFileCtrl.TabIndex = 12;
        this.outputShortcutFileCtrl.TextVisible = false;
        this.linerPanel2.SetVerticalDock(this.outputShortcutFileCtrl, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_OutputShortcut);
        // 
        // btnClmVisibleConfig
        // 
        this.btnClmVisibleConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleConfig.BackgroundImage")));
        this.btnClmVisibleConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
        this.btnClmVisibleConfig.BackgroundSize = 0;
        this.btnClmVisibleConfig.DisabledImage = null;
        this.btnClmVisibleConfig.EnabledImage = null;
        this.btnClmVisibleConfig.FillColor = System.Drawing.Color.Transparent;
        this.btnClmVisibleConfig.FillColor2 = System.Drawing.Color.Transparent;
        this.linerPanel2.SetHorizontalDock(this.btnClmVisibleConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.btnClmVisibleConfig.Location = new System.Drawing.Point(0, 0);
        this.btnClmVisibleConfig.Name = "btnClmVisibleConfig";
        this.btnClmVisibleConfig.Size = new System.Drawing.Size(151, 30);
        this.btnClmVisibleConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
        this.btnClmVisibleConfig.TabIndex = 0;
        this.btnClmVisibleConfig.Text = "||列表示設定||";
        this.btnClmVisibleConfig.UseVisualStyleBackColor = true;
        this.linerPanel2.SetVerticalDock(this.btnClmVisibleConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        this.btnClmVisibleConfig.Click += new System.EventHandler(this.btnClmVisibleConfig_Click);
        // 
        // panel1
        // 
        this.panel1.Controls.Add(this.linerPanel3);
        this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
        this.panel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.panel1.Location = new System.Drawing.Point(0, 0);
        this.panel1.Name = "panel1";
        this.panel1.Size = new System.Drawing.Size(1224, 40);
        this.panel1.TabIndex = 1;
        // 
        // linerPanel3
        // 
        this.linerPanel3.Controls.Add(this.bolDisplayTool);
        this.linerPanel3.Controls.Add(this.label6);
        this.linerPanel3.Controls.Add(this.linerPanelSeparator6);
        this.linerPanel3.Controls.Add(this.bolDisplayMode);
        this.linerPanel3.Controls.Add(this.label5);
        this.linerPanel3.Controls.Add(this.linerPanelSeparator5);
        this.linerPanel3.Controls.Add(this.bolLifeIsPercent);
        this.linerPanel3.Controls.Add(this.label4);
        this.linerPanel3.Controls.Add(this.linerPanelSeparator4);
        this.linerPanel3.Controls.Add(this.blnIsAscOrder);
        this.linerPanel3.Controls.Add(this.label1);
        this.linerPanel3.Controls.Add(this.linerPanelSeparator1);
        this.linerPanel3.Controls.Add(this.blnIsSortedByLife);
        this.linerPanel3.Controls.Add(this.lblSort);
        this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
        this.linerPanel3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel3.Header.FontSize = 0F;
        this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        this.linerPanel3.Header.Text = "";
        this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.linerPanel3.Header.Visible = false;
        this.linerPanel3.Header.Width = 150;
        this.linerPanel3.Location = new System.Drawing.Point(0, 0);
        this.linerPanel3.Name = "linerPanel3";
        this.linerPanel3.Size = new System.Drawing.Size(1224, 40);
        this.linerPanel3.TabIndex = 3;
        this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanel3.UnderlineVisible = false;
        // 
        // bolDisplayTool
        // 
        this.bolDisplayTool.AutoSize = true;
        this.bolDisplayTool.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.bolDisplayTool.FalseText = "||工程使用中||";
        this.linerPanel3.SetHorizontalDock(this.bolDisplayTool, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.bolDisplayTool.IsVertical = false;
        this.bolDisplayTool.Location = new System.Drawing.Point(970, 12);
        this.bolDisplayTool.Name = "bolDisplayTool";
        this.bolDisplayTool.ReversArrange = false;
        this.bolDisplayTool.Size = new System.Drawing.Size(162, 16);
        this.bolDisplayTool.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        this.bolDisplayTool.TabIndex = 23;
        this.bolDisplayTool.TrueText = "||全部||";
        this.bolDisplayTool.Value = true;
        this.linerPanel3.SetVerticalDock(this.bolDisplayTool, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.bolDisplayTool.ValueChanged += new System.EventHandler(this.boolBox_ValueChanged);
        // 
        // label6
        // 
        this.label6.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left)));
        this.label6.AutoSize = true;
        this.linerPanel3.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.label6.Location = new System.Drawing.Point(905, 14);
        this.label6.Name = "label6";
        this.label6.Size = new System.Drawing.Size(65, 12);
        this.label6.TabIndex = 22;
        this.label6.Text = "||表示工具||";
        this.linerPanel3.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // linerPanelSeparator6
        // 
        this.linerPanel3.SetHorizontalDock(this.linerPanelSeparator6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.linerPanelSeparator6.Location = new System.Drawing.Point(892, 0);
        this.linerPanelSeparator6.Name = "linerPanelSeparator6";
        this.linerPanelSeparator6.Padding = new System.Windows.Forms.Padding(5);
        this.linerPanelSeparator6.SeparatorColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanelSeparator6.SeparatorWidth = 1;
        this.linerPanelSeparator6.Size = new System.Drawing.Size(13, 40);
        this.linerPanelSeparator6.TabIndex = 21;
        this.linerPanel3.SetVerticalDock(this.linerPanelSeparator6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // bolDisplayMode
        // 
        this.bolDisplayMode.AutoSize = true;
        this.bolDisplayMode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.bolDisplayMode.FalseText = "||縮小表示||";
        this.linerPanel3.SetHorizontalDock(this.bolDisplayMode, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.bolDisplayMode.IsVertical = false;
        this.bolDisplayMode.Location = new System.Drawing.Point(718, 12);
        this.bolDisplayMode.Name = "bolDisplayMode";
        this.bolDisplayMode.ReversArrange = false;
        this.bolDisplayMode.Size = new System.Drawing.Size(174, 16);
        this.bolDisplayMode.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        this.bolDisplayMode.TabIndex = 20;
        this.bolDisplayMode.TrueText = "||通常表示||";
        this.bolDisplayMode.Value = true;
        this.linerPanel3.SetVerticalDock(this.bolDisplayMode, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.bolDisplayMode.ValueChanged += new System.EventHandler(this.boolBox_ValueChanged);
        // 
        // label5
        // 
        this.label5.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left)));
        this.label5.AutoSize = true;
        this.linerPanel3.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.label5.Location = new System.Drawing.Point(653, 14);
        this.label5.Name = "label5";
        this.label5.Size = new System.Drawing.Size(65, 12);
        this.label5.TabIndex = 19;
        this.label5.Text = "||情報表示||";
        this.linerPanel3.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // linerPanelSeparator5
        // 
        this.linerPanel3.SetHorizontalDock(this.linerPanelSeparator5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.linerPanelSeparator5.Location = new System.Drawing.Point(640, 0);
        this.linerPanelSeparator5.Name = "linerPanelSeparator5";
        this.linerPanelSeparator5.Padding = new System.Windows.Forms.Padding(5);
        this.linerPanelSeparator5.SeparatorColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanelSeparator5.SeparatorWidth = 1;
        this.linerPanelSeparator5.Size = new System.Drawing.Size(13, 40);
        this.linerPanelSeparator5.TabIndex = 18;
        this.linerPanel3.SetVerticalDock(this.linerPanelSeparator5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // bolLifeIsPercent
        // 
        this.bolLifeIsPercent.AutoSize = true;
        this.bolLifeIsPercent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.bolLifeIsPercent.FalseText = "||値||";
        this.linerPanel3.SetHorizontalDock(this.bolLifeIsPercent, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.bolLifeIsPercent.IsVertical = false;
        this.bolLifeIsPercent.Location = new System.Drawing.Point(503, 12);
        this.bolLifeIsPercent.Name = "bolLifeIsPercent";
        this.bolLifeIsPercent.ReversArrange = false;
        this.bolLifeIsPercent.Size = new System.Drawing.Size(137, 16);
        this.bolLifeIsPercent.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        this.bolLifeIsPercent.TabIndex = 9;
        this.bolLifeIsPercent.TrueText = "||パーセント||";
        this.bolLifeIsPercent.Value = true;
        this.linerPanel3.SetVerticalDock(this.bolLifeIsPercent, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.bolLifeIsPercent.ValueChanged += new System.EventHandler(this.boolBox_ValueChanged);
        // 
        // label4
        // 
        this.label4.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left)));
        this.label4.AutoSize = true;
        this.linerPanel3.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.label4.Location = new System.Drawing.Point(438, 14);
        this.label4.Name = "label4";
        this.label4.Size = new System.Drawing.Size(65, 12);
        this.label4.TabIndex = 8;
        this.label4.Text = "||寿命表示||";
        this.linerPanel3.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // linerPanelSeparator4
        // 
        this.linerPanel3.SetHorizontalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.linerPanelSeparator4.Location = new System.Drawing.Point(425, 0);
        this.linerPanelSeparator4.Name = "linerPanelSeparator4";
        this.linerPanelSeparator4.Padding = new System.Windows.Forms.Padding(5);
        this.linerPanelSeparator4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanelSeparator4.SeparatorWidth = 1;
        this.linerPanelSeparator4.Size = new System.Drawing.Size(13, 40);
        this.linerPanelSeparator4.TabIndex = 17;
        this.linerPanel3.SetVerticalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // blnIsAscOrder
        // 
        this.blnIsAscOrder.AutoSize = true;
        this.blnIsAscOrder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.blnIsAscOrder.FalseText = "||降順||";
        this.linerPanel3.SetHorizontalDock(this.blnIsAscOrder, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.blnIsAscOrder.IsVertical = false;
        this.blnIsAscOrder.Location = new System.Drawing.Point(299, 12);
        this.blnIsAscOrder.Name = "blnIsAscOrder";
        this.blnIsAscOrder.ReversArrange = false;
        this.blnIsAscOrder.Size = new System.Drawing.Size(126, 16);
        this.blnIsAscOrder.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        this.blnIsAscOrder.TabIndex = 6;
        this.blnIsAscOrder.TrueText = "||昇順||";
        this.blnIsAscOrder.Value = true;
        this.linerPanel3.SetVerticalDock(this.blnIsAscOrder, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.blnIsAscOrder.ValueChanged += new System.EventHandler(this.boolBox_ValueChanged);
        // 
        // label1
        // 
        this.label1.AutoSize = true;
        this.linerPanel3.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.label1.Location = new System.Drawing.Point(237, 14);
        this.label1.Name = "label1";
        this.label1.Size = new System.Drawing.Size(62, 12);
        this.label1.TabIndex = 2;
        this.label1.Text = "||ソート順：||";
        this.linerPanel3.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // linerPanelSeparator1
        // 
        this.linerPanel3.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.linerPanelSeparator1.Location = new System.Drawing.Point(224, 0);
        this.linerPanelSeparator1.Name = "linerPanelSeparator1";
        this.linerPanelSeparator1.Padding = new System.Windows.Forms.Padding(5);
        this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanelSeparator1.SeparatorWidth = 1;
        this.linerPanelSeparator1.Size = new System.Drawing.Size(13, 40);
        this.linerPanelSeparator1.TabIndex = 7;
        this.linerPanel3.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // blnIsSortedByLife
        // 
        this.blnIsSortedByLife.AutoSize = true;
        this.blnIsSortedByLife.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.blnIsSortedByLife.FalseText = "||工具番号||";
        this.linerPanel3.SetHorizontalDock(this.blnIsSortedByLife, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.blnIsSortedByLife.IsVertical = false;
        this.blnIsSortedByLife.Location = new System.Drawing.Point(74, 12);
        this.blnIsSortedByLife.Name = "blnIsSortedByLife";
        this.blnIsSortedByLife.ReversArrange = false;
        this.blnIsSortedByLife.Size = new System.Drawing.Size(150, 16);
        this.blnIsSortedByLife.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
        this.blnIsSortedByLife.TabIndex = 6;
        this.blnIsSortedByLife.TrueText = "||寿命||";
        this.blnIsSortedByLife.Value = true;
        this.linerPanel3.SetVerticalDock(this.blnIsSortedByLife, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.blnIsSortedByLife.ValueChanged += new System.EventHandler(this.boolBox_ValueChanged);
        // 
        // editor
        // 
        this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
        this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
        this.editor.Validate += new System.EventHandler(this.editor_Validate);
        // 
        // timer
        // 
        this.timer.Interval = 250;
        this.timer.Tick += new System.EventHandler(this.timer_Tick);
        // 
        // linerPanel4
        // 
        this.linerPanel4.AutoSize = true;
        this.linerPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.linerPanel4.Controls.Add(this.lblLastUpdateDate);
        this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Right;
        this.linerPanel4.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel4.Header.FontSize = 0F;
        this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        this.linerPanel4.Header.Text = "";
        this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.linerPanel4.Header.Visible = false;
        this.linerPanel4.Header.Width = 150;
        this.linerPanel4.Location = new System.Drawing.Point(1456, 2);
        this.linerPanel4.Name = "linerPanel4";
        this.linerPanel4.Padding = new System.Windows.Forms.Padding(1);
        this.linerPanel4.Size = new System.Drawing.Size(26, 30);
        this.linerPanel4.TabIndex = 3;
        this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanel4.UnderlineVisible = false;
        // 
        // lblLastUpdateDate
        // 
        this.lblLastUpdateDate.AutoSize = true;
        this.lblLastUpdateDate.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel4.SetHorizontalDock(this.lblLastUpdateDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
        this.lblLastUpdateDate.Location = new System.Drawing.Point(1, 9);
        this.lblLastUpdateDate.Name = "lblLastUpdateDate";
        this.lblLastUpdateDate.Size = new System.Drawing.Size(21, 13);
        this.lblLastUpdateDate.TabIndex = 18;
        this.lblLastUpdateDate.Text = "**";
        this.lblLastUpdateDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
        this.linerPanel4.SetVerticalDock(this.lblLastUpdateDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // lvDgvLegend
        // 
        this.lvDgvLegend.AutoSize = true;
        this.lvDgvLegend.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.lvDgvLegend.CanContainInvisibleSeries = false;
        this.lvDgvLegend.CheckVisible = false;
        this.lvDgvLegend.ColorTextEnabled = true;
        this.lvDgvLegend.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.lvDgvLegend.HighlightForeColor = System.Drawing.Color.Empty;
        this.linerPanel5.SetHorizontalDock(this.lvDgvLegend, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        this.lvDgvLegend.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Horizontal;
        this.lvDgvLegend.ItemHeight = 25;
        this.lvDgvLegend.ItemSeparatorSize = 4;
        this.lvDgvLegend.ItemWidth = 100;
        this.lvDgvLegend.Location = new System.Drawing.Point(1223, 17);
        this.lvDgvLegend.Margin = new System.Windows.Forms.Padding(0);
        this.lvDgvLegend.MarkWidth = 20;
        this.lvDgvLegend.MinimumSize = new System.Drawing.Size(1, 1);
        this.lvDgvLegend.Name = "lvDgvLegend";
        this.lvDgvLegend.Size = new System.Drawing.Size(1, 1);
        this.lvDgvLegend.TabIndex = 12;
        this.linerPanel5.SetVerticalDock(this.lvDgvLegend, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.lvDgvLegend.WordWrap = false;
        // 
        // label2
        // 
        this.label2.AutoSize = true;
        this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel5.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        this.label2.Location = new System.Drawing.Point(1140, 11);
        this.label2.Name = "label2";
        this.label2.Size = new System.Drawing.Size(83, 12);
        this.label2.TabIndex = 13;
        this.label2.Text = "||文字色凡例：||";
        this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
        this.linerPanel5.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // lvGraph
        // 
        this.lvGraph.AutoSize = true;
        this.lvGraph.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.lvGraph.CanContainInvisibleSeries = false;
        this.lvGraph.CheckVisible = false;
        this.lvGraph.ColorTextEnabled = false;
        this.lvGraph.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.lvGraph.HighlightForeColor = System.Drawing.Color.Empty;
        this.linerPanel5.SetHorizontalDock(this.lvGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        this.lvGraph.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Horizontal;
        this.lvGraph.ItemHeight = 25;
        this.lvGraph.ItemSeparatorSize = 4;
        this.lvGraph.ItemWidth = 100;
        this.lvGraph.Location = new System.Drawing.Point(1024, 5);
        this.lvGraph.Margin = new System.Windows.Forms.Padding(0);
        this.lvGraph.MarkWidth = 20;
        this.lvGraph.MinimumSize = new System.Drawing.Size(1, 1);
        this.lvGraph.Name = "lvGraph";
        this.lvGraph.Size = new System.Drawing.Size(101, 25);
        this.lvGraph.TabIndex = 15;
        this.linerPanel5.SetVerticalDock(this.lvGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.lvGraph.WordWrap = false;
        // 
        // label3
        // 
        this.label3.AutoSize = true;
        this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.linerPanel5.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        this.label3.Location = new System.Drawing.Point(952, 11);
        this.label3.Name = "label3";
        this.label3.Size = new System.Drawing.Size(72, 12);
        this.label3.TabIndex = 14;
        this.label3.Text = "||グラフ凡例：||";
        this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
        this.linerPanel5.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        // 
        // pnlGridView
        // 
        this.pnlGridView.Controls.Add(this.dgv);
        this.pnlGridView.Controls.Add(this.linerPanel5);
        this.pnlGridView.Controls.Add(this.panel1);
        this.pnlGridView.Dock = System.Windows.Forms.DockStyle.Fill;
        this.pnlGridView.Location = new System.Drawing.Point(0, 0);
        this.pnlGridView.Name = "pnlGridView";
        this.pnlGridView.Size = new System.Drawing.Size(1224, 1003);
        this.pnlGridView.TabIndex = 2;
        // 
        // linerPanel5
        // 
        this.linerPanel5.BackColor = System.Drawing.SystemColors.ControlLightLight;
        this.linerPanel5.Controls.Add(this.label3);
        this.linerPanel5.Controls.Add(this.lvGraph);
        this.linerPanel5.Controls.Add(this.panel4);
        this.linerPanel5.Controls.Add(this.label2);
        this.linerPanel5.Controls.Add(this.lvDgvLegend);
        this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
        this.linerPanel5.Header.FontSize = 0F;
        this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        this.linerPanel5.Header.Text = "";
        this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.linerPanel5.Header.Visible = false;
        this.linerPanel5.Header.Width = 150;
        this.linerPanel5.Location = new System.Drawing.Point(0, 40);
        this.linerPanel5.Name = "linerPanel5";
        this.linerPanel5.Size = new System.Drawing.Size(1224, 34);
        this.linerPanel5.TabIndex = 24;
        this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanel5.UnderlineVisible = false;
        // 
        // panel4
        // 
        this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        this.panel4.Location = new System.Drawing.Point(1125, 0);
        this.panel4.Name = "panel4";
        this.panel4.Size = new System.Drawing.Size(15, 34);
        this.panel4.TabIndex = 16;
        this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // pnlChartView
        // 
        this.pnlChartView.Controls.Add(this.chartViewCtrl);
        this.pnlChartView.Dock = System.Windows.Forms.DockStyle.Fill;
        this.pnlChartView.Location = new System.Drawing.Point(0, 0);
        this.pnlChartView.Name = "pnlChartView";
        this.pnlChartView.Size = new System.Drawing.Size(1224, 1003);
        this.pnlChartView.TabIndex = 2;
        // 
        // chartViewCtrl
        // 
        this.chartViewCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
        this.chartViewCtrl.Location = new System.Drawing.Point(0, 0);
        this.chartViewCtrl.Name = "chartViewCtrl";
        this.chartViewCtrl.Size = new System.Drawing.Size(1224, 1003);
        this.chartViewCtrl.TabIndex = 2;
        this.chartViewCtrl.VisibleChanged += new System.EventHandler(this.chartViewCtrl_VisibleChanged);
        // 
        // MonitorForm
        // 
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
        this.ClientSize = new System.Drawing.Size(1484, 1041);
        this.ConfigTitleVisible = false;
        this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
        this.Name = "MonitorForm";
        this.Text = "||工具寿命モニタ||";
        this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.MonitorForm_FormClosed);
        this.Load += new System.EventHandler(this.MonitorForm_Load);
        this.pnlConfig.ResumeLayout(false);
        this.pnlConfig.PerformLayout();
        this.pnlTool.ResumeLayout(false);
        this.pnlTool.PerformLayout();
        this.pnlMain.ResumeLayout(false);
        this.pnlConfigTool.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
        this.linerPanel1.ResumeLayout(false);
        this.linerPanel2.ResumeLayout(false);
        this.linerPanel2.PerformLayout();
        this.panel1.ResumeLayout(false);
        this.linerPanel3.ResumeLayout(false);
        this.linerPanel3.PerformLayout();
        this.linerPanel4.ResumeLayout(false);
        this.linerPanel4.PerformLayout();
        this.pnlGridView.ResumeLayout(false);
        this.linerPanel5.ResumeLayout(false);
        this.linerPanel5.PerformLayout();
        this.pnlChartView.ResumeLayout(false);
        this.ResumeLayout(false);

    }

    private EvlaTix.KMLib.Controls.KmDataGridView dgv;
    private EvlaTix.KMV.Controls.CheckableMcSelectCtrl mcSelectCtrl;
    private Ralvero.Common.UI.LinerPanel linerPanel1;
    private EvlaTix.KMV.Controls.CheckableMcSelectCtrl checkableMcSelectCtrl1;
    private System.Windows.Forms.Panel panel2;
    private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
    private Ralvero.Common.UI.LinerPanel linerPanel2;
    private EvlaTix.KMLib.Controls.KmButton btnLifeColorConfig;
    private System.Windows.Forms.Label lblSort;
    private EvlaTix.KMLib.Controls.KmButton btnClmVisibleConfig;
    private System.Windows.Forms.Panel panel1;
    private Ralvero.Common.UI.LinerPanel linerPanel3;
    private System.Windows.Forms.Label label1;
    private Ralvero.Common.UI.BoolBox blnIsSortedByLife;
    private Ralvero.Common.UI.BoolBox blnIsAscOrder;
    private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
    private Ralvero.Common.UI.Editor editor;
    private System.Windows.Forms.Timer timer;
    private Ralvero.Common.UI.LinerPanel linerPanel4;
    private Ralvero.Common.UI.LegendView lvDgvLegend;
    private System.Windows.Forms.Label label2;
    private Ralvero.Common.UI.LegendView lvGraph;
    private System.Windows.Forms.Label label3;
    private System.Windows.Forms.Label lblLastUpdateDate;
    private Ralvero.Common.UI.BoolBox bolLifeIsPercent;
    private System.Windows.Forms.Label label4;
    private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator4;
    private Ralvero.Common.UI.BoolBox bolDisplayMode;
    private System.Windows.Forms.Label label5;
    private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator5;
    private Ralvero.Common.UI.BoolBox bolDisplayTool;
    private System.Windows.Forms.Label label6;
    private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator6;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmLine;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmMachinery;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmPathNo;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmMsg;
    private EvlaTix.KMLib.Controls.OutputShortcutFileCtrl outputShortcutFileCtrl;
    private EvlaTix.KMLib.AppDashBoards.EditDashboardCtrl editDashboardCtrl1;
    private System.Windows.Forms.Label label7;
    private Ralvero.Common.UI.BoolBox bolViewMode;
    private System.Windows.Forms.Panel pnlGridView;
    private System.Windows.Forms.Panel pnlChartView;
    private ChartViewCtrl chartViewCtrl;
    private System.Windows.Forms.Panel panel3;
    private Ralvero.Common.UI.BoolBox blnToolLifeResetEnabled;
    private System.Windows.Forms.Label label8;
    private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator7;
    private Ralvero.Common.UI.LinerPanel linerPanel5;
    private System.Windows.Forms.Panel panel4;
}
