namespace EvlaTix.McProgramHistoryPlugin
{
    partial class McProgramHistoryForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McProgramHistoryForm));
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.pnlPrgCtrl = new System.Windows.Forms.Panel();
            this.ctrlMcSelect = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnClmVisibleSw = new EvlaTix.KMLib.Controls.KmButton();
            this.splitter = new EvlaTix.KMLib.Controls.KmSplitContainer();
            this.workPartsNoSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
            this.pnlWorkPartsName = new System.Windows.Forms.Panel();
            this.pnlWorkPartsNameSearch = new System.Windows.Forms.Panel();
            this.btnWorkPartsName = new EvlaTix.KMLib.Controls.KmButton();
            this.lblSelectedWorkPartsName = new System.Windows.Forms.Label();
            this.panel38 = new System.Windows.Forms.Panel();
            this.panelEx18 = new Ralvero.Common.UI.PanelEx();
            this.chkWorkPartsName = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.processNameSelectCtrl = new EvlaTix.KMV.Controls.CheckableStringsSelectCtrl();
            this.pnlMainProgram = new System.Windows.Forms.Panel();
            this.pnlMainProgramSearch = new System.Windows.Forms.Panel();
            this.btnMainProgram = new EvlaTix.KMLib.Controls.KmButton();
            this.lblSelectedMainProgram = new System.Windows.Forms.Label();
            this.panel42 = new System.Windows.Forms.Panel();
            this.panelEx22 = new Ralvero.Common.UI.PanelEx();
            this.chkMainProgram = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitter)).BeginInit();
            this.splitter.Panel1.SuspendLayout();
            this.splitter.Panel2.SuspendLayout();
            this.splitter.SuspendLayout();
            this.pnlWorkPartsName.SuspendLayout();
            this.pnlWorkPartsNameSearch.SuspendLayout();
            this.panel38.SuspendLayout();
            this.pnlMainProgram.SuspendLayout();
            this.pnlMainProgramSearch.SuspendLayout();
            this.panel42.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlMainProgram);
            this.pnlConfig.Controls.Add(this.processNameSelectCtrl);
            this.pnlConfig.Controls.Add(this.pnlWorkPartsName);
            this.pnlConfig.Controls.Add(this.workPartsNoSelectCtrl);
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Size = new System.Drawing.Size(250, 497);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel2);
            this.pnlTool.Size = new System.Drawing.Size(1271, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.splitter);
            this.pnlMain.Size = new System.Drawing.Size(1011, 587);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 625);
            this.pnlBottom.Size = new System.Drawing.Size(1271, 0);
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
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 25;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(1011, 300);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 1;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            this.dgv.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // pnlPrgCtrl
            // 
            this.pnlPrgCtrl.AutoScroll = true;
            this.pnlPrgCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlPrgCtrl.Location = new System.Drawing.Point(0, 0);
            this.pnlPrgCtrl.Name = "pnlPrgCtrl";
            this.pnlPrgCtrl.Size = new System.Drawing.Size(1011, 281);
            this.pnlPrgCtrl.TabIndex = 3;
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = false;
            this.ctrlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMcSelect.Location = new System.Drawing.Point(6, 6);
            this.ctrlMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = int.MaxValue;
            this.ctrlMcSelect.Size = new System.Drawing.Size(221, 75);
            this.ctrlMcSelect.TabIndex = 1;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            this.ctrlMcSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new System.Drawing.Point(37, 3);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(176, 54);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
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
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 81);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2025, 11, 27, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 11, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(221, 106);
            this.dateRangeCtrl.TabIndex = 16;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnClmVisibleSw);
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
            this.linerPanel2.Size = new System.Drawing.Size(339, 30);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnClmVisibleSw
            // 
            this.btnClmVisibleSw.AutoSize = true;
            this.btnClmVisibleSw.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnClmVisibleSw.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleSw.BackgroundImage")));
            this.btnClmVisibleSw.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClmVisibleSw.BackgroundSize = 0;
            this.btnClmVisibleSw.DisabledImage = null;
            this.btnClmVisibleSw.EnabledImage = null;
            this.btnClmVisibleSw.FillColor = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FlatAppearance.BorderSize = 0;
            this.linerPanel2.SetHorizontalDock(this.btnClmVisibleSw, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnClmVisibleSw.Image = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleSw.Image")));
            this.btnClmVisibleSw.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClmVisibleSw.Location = new System.Drawing.Point(0, 0);
            this.btnClmVisibleSw.Margin = new System.Windows.Forms.Padding(4);
            this.btnClmVisibleSw.Name = "btnClmVisibleSw";
            this.btnClmVisibleSw.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnClmVisibleSw.Size = new System.Drawing.Size(153, 30);
            this.btnClmVisibleSw.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClmVisibleSw.TabIndex = 5;
            this.btnClmVisibleSw.Text = "||列表示設定||";
            this.btnClmVisibleSw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClmVisibleSw.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnClmVisibleSw, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClmVisibleSw.Click += new System.EventHandler(this.btnClmVisibleSw_Click);
            // 
            // splitter
            // 
            this.splitter.BackColor = System.Drawing.SystemColors.Control;
            this.splitter.CanExpand = false;
            this.splitter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitter.Location = new System.Drawing.Point(0, 0);
            this.splitter.MouseOverSplitterColor = System.Drawing.Color.Empty;
            this.splitter.Name = "splitter";
            this.splitter.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitter.Panel1
            // 
            this.splitter.Panel1.Controls.Add(this.dgv);
            this.splitter.Panel1MinSize = 0;
            // 
            // splitter.Panel2
            // 
            this.splitter.Panel2.Controls.Add(this.pnlPrgCtrl);
            this.splitter.Panel2MinSize = 0;
            this.splitter.Size = new System.Drawing.Size(1011, 587);
            this.splitter.SplitterDistance = 300;
            this.splitter.SplitterWidth = 6;
            this.splitter.TabIndex = 4;
            this.splitter.TabStop = false;
            // 
            // workPartsNoSelectCtrl
            // 
            this.workPartsNoSelectCtrl.AutoSize = true;
            this.workPartsNoSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.workPartsNoSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.workPartsNoSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.workPartsNoSelectCtrl.Location = new System.Drawing.Point(6, 187);
            this.workPartsNoSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.workPartsNoSelectCtrl.Name = "workPartsNoSelectCtrl";
            this.workPartsNoSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.workPartsNoSelectCtrl.Size = new System.Drawing.Size(221, 92);
            this.workPartsNoSelectCtrl.SubText = "";
            this.workPartsNoSelectCtrl.TabIndex = 82;
            this.workPartsNoSelectCtrl.Text = "||ワーク品番||";
            this.workPartsNoSelectCtrl.TitleCheckBoxVisible = true;
            this.workPartsNoSelectCtrl.TitleChecked = true;
            // 
            // pnlWorkPartsName
            // 
            this.pnlWorkPartsName.AutoSize = true;
            this.pnlWorkPartsName.Controls.Add(this.pnlWorkPartsNameSearch);
            this.pnlWorkPartsName.Controls.Add(this.panel38);
            this.pnlWorkPartsName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkPartsName.Location = new System.Drawing.Point(6, 279);
            this.pnlWorkPartsName.Name = "pnlWorkPartsName";
            this.pnlWorkPartsName.Size = new System.Drawing.Size(221, 92);
            this.pnlWorkPartsName.TabIndex = 83;
            // 
            // pnlWorkPartsNameSearch
            // 
            this.pnlWorkPartsNameSearch.Controls.Add(this.btnWorkPartsName);
            this.pnlWorkPartsNameSearch.Controls.Add(this.lblSelectedWorkPartsName);
            this.pnlWorkPartsNameSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkPartsNameSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWorkPartsNameSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWorkPartsNameSearch.Name = "pnlWorkPartsNameSearch";
            this.pnlWorkPartsNameSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWorkPartsNameSearch.Size = new System.Drawing.Size(221, 60);
            this.pnlWorkPartsNameSearch.TabIndex = 6;
            this.pnlWorkPartsNameSearch.Visible = false;
            // 
            // btnWorkPartsName
            // 
            this.btnWorkPartsName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkPartsName.BackgroundImage")));
            this.btnWorkPartsName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWorkPartsName.BackgroundSize = 0;
            this.btnWorkPartsName.DisabledImage = null;
            this.btnWorkPartsName.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnWorkPartsName.EnabledImage = null;
            this.btnWorkPartsName.FillColor = System.Drawing.Color.Transparent;
            this.btnWorkPartsName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWorkPartsName.FlatAppearance.BorderSize = 0;
            this.btnWorkPartsName.Location = new System.Drawing.Point(61, 30);
            this.btnWorkPartsName.Margin = new System.Windows.Forms.Padding(4);
            this.btnWorkPartsName.Name = "btnWorkPartsName";
            this.btnWorkPartsName.Size = new System.Drawing.Size(160, 30);
            this.btnWorkPartsName.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnWorkPartsName.TabIndex = 2;
            this.btnWorkPartsName.Text = "||ワーク品名選択||";
            this.btnWorkPartsName.UseVisualStyleBackColor = true;
            this.btnWorkPartsName.Click += new System.EventHandler(this.btnWorkPartsName_Click);
            // 
            // lblSelectedWorkPartsName
            // 
            this.lblSelectedWorkPartsName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedWorkPartsName.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedWorkPartsName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedWorkPartsName.Name = "lblSelectedWorkPartsName";
            this.lblSelectedWorkPartsName.Size = new System.Drawing.Size(211, 30);
            this.lblSelectedWorkPartsName.TabIndex = 6;
            this.lblSelectedWorkPartsName.Text = "||検索ワーク品名||";
            this.lblSelectedWorkPartsName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel38
            // 
            this.panel38.Controls.Add(this.panelEx18);
            this.panel38.Controls.Add(this.chkWorkPartsName);
            this.panel38.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel38.Location = new System.Drawing.Point(0, 0);
            this.panel38.Margin = new System.Windows.Forms.Padding(4);
            this.panel38.Name = "panel38";
            this.panel38.Size = new System.Drawing.Size(221, 32);
            this.panel38.TabIndex = 5;
            // 
            // panelEx18
            // 
            this.panelEx18.AutoScrollControlIntoView = true;
            this.panelEx18.BackColor = System.Drawing.Color.Transparent;
            this.panelEx18.BorderColor = System.Drawing.Color.Black;
            this.panelEx18.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx18.BorderWidth = 0;
            this.panelEx18.Curvature = 0;
            this.panelEx18.Cutting = 0;
            this.panelEx18.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx18.FillColor = System.Drawing.Color.Transparent;
            this.panelEx18.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx18.FillColor2Position = 0.5F;
            this.panelEx18.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx18.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx18.Location = new System.Drawing.Point(105, 0);
            this.panelEx18.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx18.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx18.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx18.MouseWheelEnabled = true;
            this.panelEx18.Name = "panelEx18";
            this.panelEx18.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx18.SeparatorWidth = 1;
            this.panelEx18.ShowHSeparator = true;
            this.panelEx18.ShowVSeparator = false;
            this.panelEx18.Size = new System.Drawing.Size(116, 32);
            this.panelEx18.TabIndex = 5;
            this.panelEx18.UseCurvatureLeftBottom = true;
            this.panelEx18.UseCurvatureLeftTop = true;
            this.panelEx18.UseCurvatureRightBottom = true;
            this.panelEx18.UseCurvatureRightTop = true;
            this.panelEx18.UseCuttingLeftBottom = true;
            this.panelEx18.UseCuttingLeftTop = true;
            this.panelEx18.UseCuttingRightBottom = true;
            this.panelEx18.UseCuttingRightTop = true;
            // 
            // chkWorkPartsName
            // 
            this.chkWorkPartsName.AutoSize = true;
            this.chkWorkPartsName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWorkPartsName.BackgroundImage")));
            this.chkWorkPartsName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWorkPartsName.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWorkPartsName.FillColor = System.Drawing.Color.Transparent;
            this.chkWorkPartsName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWorkPartsName.Location = new System.Drawing.Point(0, 0);
            this.chkWorkPartsName.Margin = new System.Windows.Forms.Padding(4);
            this.chkWorkPartsName.Name = "chkWorkPartsName";
            this.chkWorkPartsName.PressColorRate = 80;
            this.chkWorkPartsName.Size = new System.Drawing.Size(105, 32);
            this.chkWorkPartsName.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkWorkPartsName.TabIndex = 0;
            this.chkWorkPartsName.Text = "||ワーク品名||";
            this.chkWorkPartsName.UseVisualStyleBackColor = true;
            this.chkWorkPartsName.CheckedChanged += new System.EventHandler(this.ctrl_change);
            // 
            // processNameSelectCtrl
            // 
            this.processNameSelectCtrl.AutoSize = true;
            this.processNameSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.processNameSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.processNameSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.processNameSelectCtrl.Location = new System.Drawing.Point(6, 371);
            this.processNameSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.processNameSelectCtrl.Name = "processNameSelectCtrl";
            this.processNameSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.processNameSelectCtrl.Size = new System.Drawing.Size(221, 92);
            this.processNameSelectCtrl.SubText = "";
            this.processNameSelectCtrl.TabIndex = 84;
            this.processNameSelectCtrl.Text = "||工程名||";
            this.processNameSelectCtrl.TitleCheckBoxVisible = true;
            this.processNameSelectCtrl.TitleChecked = true;
            // 
            // pnlMainProgram
            // 
            this.pnlMainProgram.AutoSize = true;
            this.pnlMainProgram.Controls.Add(this.pnlMainProgramSearch);
            this.pnlMainProgram.Controls.Add(this.panel42);
            this.pnlMainProgram.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMainProgram.Location = new System.Drawing.Point(6, 463);
            this.pnlMainProgram.Name = "pnlMainProgram";
            this.pnlMainProgram.Size = new System.Drawing.Size(221, 92);
            this.pnlMainProgram.TabIndex = 85;
            // 
            // pnlMainProgramSearch
            // 
            this.pnlMainProgramSearch.Controls.Add(this.btnMainProgram);
            this.pnlMainProgramSearch.Controls.Add(this.lblSelectedMainProgram);
            this.pnlMainProgramSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMainProgramSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlMainProgramSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMainProgramSearch.Name = "pnlMainProgramSearch";
            this.pnlMainProgramSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlMainProgramSearch.Size = new System.Drawing.Size(221, 60);
            this.pnlMainProgramSearch.TabIndex = 6;
            this.pnlMainProgramSearch.Visible = false;
            // 
            // btnMainProgram
            // 
            this.btnMainProgram.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMainProgram.BackgroundImage")));
            this.btnMainProgram.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMainProgram.BackgroundSize = 0;
            this.btnMainProgram.DisabledImage = null;
            this.btnMainProgram.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnMainProgram.EnabledImage = null;
            this.btnMainProgram.FillColor = System.Drawing.Color.Transparent;
            this.btnMainProgram.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMainProgram.FlatAppearance.BorderSize = 0;
            this.btnMainProgram.Location = new System.Drawing.Point(61, 30);
            this.btnMainProgram.Margin = new System.Windows.Forms.Padding(4);
            this.btnMainProgram.Name = "btnMainProgram";
            this.btnMainProgram.Size = new System.Drawing.Size(160, 30);
            this.btnMainProgram.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMainProgram.TabIndex = 2;
            this.btnMainProgram.Text = "||プログラム選択||";
            this.btnMainProgram.UseVisualStyleBackColor = true;
            this.btnMainProgram.Click += new System.EventHandler(this.btnMainProgram_Click);
            // 
            // lblSelectedMainProgram
            // 
            this.lblSelectedMainProgram.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedMainProgram.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedMainProgram.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedMainProgram.Name = "lblSelectedMainProgram";
            this.lblSelectedMainProgram.Size = new System.Drawing.Size(211, 30);
            this.lblSelectedMainProgram.TabIndex = 6;
            this.lblSelectedMainProgram.Text = "||検索メインプログラム||";
            this.lblSelectedMainProgram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel42
            // 
            this.panel42.Controls.Add(this.panelEx22);
            this.panel42.Controls.Add(this.chkMainProgram);
            this.panel42.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel42.Location = new System.Drawing.Point(0, 0);
            this.panel42.Margin = new System.Windows.Forms.Padding(4);
            this.panel42.Name = "panel42";
            this.panel42.Size = new System.Drawing.Size(221, 32);
            this.panel42.TabIndex = 5;
            // 
            // panelEx22
            // 
            this.panelEx22.AutoScrollControlIntoView = true;
            this.panelEx22.BackColor = System.Drawing.Color.Transparent;
            this.panelEx22.BorderColor = System.Drawing.Color.Black;
            this.panelEx22.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx22.BorderWidth = 0;
            this.panelEx22.Curvature = 0;
            this.panelEx22.Cutting = 0;
            this.panelEx22.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx22.FillColor = System.Drawing.Color.Transparent;
            this.panelEx22.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx22.FillColor2Position = 0.5F;
            this.panelEx22.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx22.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx22.Location = new System.Drawing.Point(130, 0);
            this.panelEx22.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx22.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx22.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx22.MouseWheelEnabled = true;
            this.panelEx22.Name = "panelEx22";
            this.panelEx22.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx22.SeparatorWidth = 1;
            this.panelEx22.ShowHSeparator = true;
            this.panelEx22.ShowVSeparator = false;
            this.panelEx22.Size = new System.Drawing.Size(91, 32);
            this.panelEx22.TabIndex = 5;
            this.panelEx22.UseCurvatureLeftBottom = true;
            this.panelEx22.UseCurvatureLeftTop = true;
            this.panelEx22.UseCurvatureRightBottom = true;
            this.panelEx22.UseCurvatureRightTop = true;
            this.panelEx22.UseCuttingLeftBottom = true;
            this.panelEx22.UseCuttingLeftTop = true;
            this.panelEx22.UseCuttingRightBottom = true;
            this.panelEx22.UseCuttingRightTop = true;
            // 
            // chkMainProgram
            // 
            this.chkMainProgram.AutoSize = true;
            this.chkMainProgram.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkMainProgram.BackgroundImage")));
            this.chkMainProgram.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkMainProgram.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkMainProgram.FillColor = System.Drawing.Color.Transparent;
            this.chkMainProgram.FillColor2 = System.Drawing.Color.Transparent;
            this.chkMainProgram.Location = new System.Drawing.Point(0, 0);
            this.chkMainProgram.Margin = new System.Windows.Forms.Padding(4);
            this.chkMainProgram.Name = "chkMainProgram";
            this.chkMainProgram.PressColorRate = 80;
            this.chkMainProgram.Size = new System.Drawing.Size(130, 32);
            this.chkMainProgram.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkMainProgram.TabIndex = 0;
            this.chkMainProgram.Text = "||メインプログラム||";
            this.chkMainProgram.UseVisualStyleBackColor = true;
            this.chkMainProgram.CheckedChanged += new System.EventHandler(this.ctrl_change);
            // 
            // McProgramHistoryForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ClientSize = new System.Drawing.Size(1271, 625);
            this.ConfigTitle = "||検索条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "McProgramHistoryForm";
            this.Text = "||指令プログラム(NC,Job)変更履歴||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.McProgramHistoryForm_FormClosed);
            this.Load += new System.EventHandler(this.McProgramHistoryForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.splitter.Panel1.ResumeLayout(false);
            this.splitter.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitter)).EndInit();
            this.splitter.ResumeLayout(false);
            this.pnlWorkPartsName.ResumeLayout(false);
            this.pnlWorkPartsNameSearch.ResumeLayout(false);
            this.panel38.ResumeLayout(false);
            this.panel38.PerformLayout();
            this.pnlMainProgram.ResumeLayout(false);
            this.pnlMainProgramSearch.ResumeLayout(false);
            this.panel42.ResumeLayout(false);
            this.panel42.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.Panel pnlPrgCtrl;
        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl ctrlMcSelect;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl dateRangeCtrl;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private EvlaTix.KMLib.Controls.KmButton btnClmVisibleSw;
        private EvlaTix.KMLib.Controls.KmSplitContainer splitter;
        private EvlaTix.KMV.Controls.CheckableStringsSelectCtrl workPartsNoSelectCtrl;
        private System.Windows.Forms.Panel pnlWorkPartsName;
        private System.Windows.Forms.Panel pnlWorkPartsNameSearch;
        private EvlaTix.KMLib.Controls.KmButton btnWorkPartsName;
        private System.Windows.Forms.Label lblSelectedWorkPartsName;
        private System.Windows.Forms.Panel panel38;
        private Ralvero.Common.UI.PanelEx panelEx18;
        private EvlaTix.KMLib.Controls.KmCheckBox chkWorkPartsName;
        private EvlaTix.KMV.Controls.CheckableStringsSelectCtrl processNameSelectCtrl;
        private System.Windows.Forms.Panel pnlMainProgram;
        private System.Windows.Forms.Panel pnlMainProgramSearch;
        private EvlaTix.KMLib.Controls.KmButton btnMainProgram;
        private System.Windows.Forms.Label lblSelectedMainProgram;
        private System.Windows.Forms.Panel panel42;
        private Ralvero.Common.UI.PanelEx panelEx22;
        private EvlaTix.KMLib.Controls.KmCheckBox chkMainProgram;
    }
}
