namespace EvlaTix.KMV.Forms
{
    partial class HistoryExportForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvData;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.TextBox txtOutDir;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvExportLog;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;
        private Ralvero.Common.UI.Caption caption2;
        private EvlaTix.KMLib.Controls.KmButton btnEditOutDir;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn clmOut;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDataName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFileName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutSpan;
        private Ralvero.Common.UI.DataGridViewButtonExColumn clmExportNow;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmIsManualOutput;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutputName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutputStart;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutputEnd;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmInfo;
        private System.Windows.Forms.Panel pnlNormalExport;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.BoolBox bolCustom;
        private EvlaTix.KMV.HistoryExports.HistoryExportCustomConfigCtrl ctrlCustomExprt;
        private System.Windows.Forms.Label label3;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を破棄しない場合は false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryExportForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnEditOutDir = new EvlaTix.KMLib.Controls.KmButton();
            this.txtOutDir = new System.Windows.Forms.TextBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.dgvData = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmOut = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.clmDataName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFileName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutSpan = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmExportNow = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.dgvExportLog = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmIsManualOutput = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutputName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutputStart = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutputEnd = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmInfo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.pnlNormalExport = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.bolCustom = new Ralvero.Common.UI.BoolBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.ctrlCustomExprt = new EvlaTix.KMV.HistoryExports.HistoryExportCustomConfigCtrl();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvExportLog)).BeginInit();
            this.pnlNormalExport.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.panel1);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 721);
            this.pnlMenu.Size = new System.Drawing.Size(1155, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlNormalExport);
            this.pnlMain.Controls.Add(this.ctrlCustomExprt);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Padding = new System.Windows.Forms.Padding(3);
            this.pnlMain.Size = new System.Drawing.Size(1155, 713);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(1028, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(125, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Color;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Location = new System.Drawing.Point(893, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(125, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Color;
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(1018, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 2;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnEditOutDir);
            this.linerPanel1.Controls.Add(this.txtOutDir);
            this.linerPanel1.Controls.Add(this.panel2);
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
            this.linerPanel1.Size = new System.Drawing.Size(1149, 50);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnEditOutDir
            // 
            this.btnEditOutDir.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditOutDir.BackgroundImage")));
            this.btnEditOutDir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditOutDir.BackgroundSize = 0;
            this.btnEditOutDir.DisabledImage = null;
            this.btnEditOutDir.EnabledImage = null;
            this.btnEditOutDir.FillColor = System.Drawing.Color.Transparent;
            this.btnEditOutDir.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnEditOutDir, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnEditOutDir.Image = global::EvlaTix.KMV.Properties.Resources.Folder;
            this.btnEditOutDir.Location = new System.Drawing.Point(1114, 8);
            this.btnEditOutDir.Name = "btnEditOutDir";
            this.btnEditOutDir.Size = new System.Drawing.Size(35, 35);
            this.btnEditOutDir.Style = Ralvero.Common.UI.ButtonStyle.Color;
            this.btnEditOutDir.TabIndex = 3;
            this.btnEditOutDir.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEditOutDir, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnEditOutDir.Click += new System.EventHandler(this.btnEditOutDir_Click);
            // 
            // txtOutDir
            // 
            this.txtOutDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.linerPanel1.SetHorizontalDock(this.txtOutDir, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtOutDir.Location = new System.Drawing.Point(193, 14);
            this.txtOutDir.Name = "txtOutDir";
            this.txtOutDir.ReadOnly = true;
            this.txtOutDir.Size = new System.Drawing.Size(921, 23);
            this.txtOutDir.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.txtOutDir, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel2
            // 
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel2.Location = new System.Drawing.Point(183, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 50);
            this.panel2.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(183, 50);
            this.label1.TabIndex = 0;
            this.label1.Text = "||出力ディレクトリ||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 50);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(1149, 25);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Horizontal;
            this.caption1.TabIndex = 2;
            this.caption1.TabStop = false;
            this.caption1.Text = "||出力対象データ||";
            // 
            // dgvData
            // 
            this.dgvData.AllowUserToAddRows = false;
            this.dgvData.AllowUserToDeleteRows = false;
            this.dgvData.AllowUserToResizeColumns = false;
            this.dgvData.AllowUserToResizeRows = false;
            this.dgvData.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvData.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvData.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvData.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmOut,
            this.clmDataName,
            this.clmFileName,
            this.clmOutSpan,
            this.clmExportNow});
            this.dgvData.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvData.DoubleBuffered = true;
            this.dgvData.HideSelection = true;
            this.dgvData.Location = new System.Drawing.Point(0, 75);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.EntireColumn;
            this.dgvData.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvData.MultiSelect = false;
            this.dgvData.Name = "dgvData";
            this.dgvData.ReadOnlyCellSkip = false;
            this.dgvData.RowHeadersVisible = false;
            this.dgvData.RowTemplate.Height = 21;
            this.dgvData.Size = new System.Drawing.Size(1149, 269);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvData.SortOption = dataGridViewSortOption1;
            this.dgvData.TabIndex = 3;
            this.dgvData.UseEditMenu = false;
            this.dgvData.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Default;
            this.dgvData.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvData_CellContentClick);
            this.dgvData.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvData_CellValueChanged);
            // 
            // clmOut
            // 
            this.clmOut.HeaderText = "||出力||";
            this.clmOut.Name = "clmOut";
            this.clmOut.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmOut.Width = 80;
            // 
            // clmDataName
            // 
            this.clmDataName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmDataName.HeaderText = "||データ名||";
            this.clmDataName.Name = "clmDataName";
            this.clmDataName.ReadOnly = true;
            this.clmDataName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmDataName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmFileName
            // 
            this.clmFileName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmFileName.HeaderText = "||出力ファイル名||";
            this.clmFileName.Name = "clmFileName";
            this.clmFileName.ReadOnly = true;
            this.clmFileName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmFileName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmOutSpan
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.clmOutSpan.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmOutSpan.HeaderText = "||出力間隔||";
            this.clmOutSpan.Name = "clmOutSpan";
            this.clmOutSpan.ReadOnly = true;
            this.clmOutSpan.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmOutSpan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmExportNow
            // 
            this.clmExportNow.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.clmExportNow.HeaderText = "";
            this.clmExportNow.MinimumWidth = 40;
            this.clmExportNow.Name = "clmExportNow";
            this.clmExportNow.ReadOnly = true;
            this.clmExportNow.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmExportNow.ToolTipText = "||すぐに出力します。||";
            this.clmExportNow.Width = 40;
            // 
            // dataGridViewTextBoxColumn1
            // 
            this.dataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dataGridViewTextBoxColumn1.HeaderText = "||データ名||";
            this.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            this.dataGridViewTextBoxColumn1.ReadOnly = true;
            this.dataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // dataGridViewTextBoxColumn2
            // 
            this.dataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dataGridViewTextBoxColumn2.HeaderText = "||出力ファイル名||";
            this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            this.dataGridViewTextBoxColumn2.ReadOnly = true;
            this.dataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Top;
            this.kmSplitter1.Location = new System.Drawing.Point(0, 344);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(1149, 11);
            this.kmSplitter1.TabIndex = 4;
            this.kmSplitter1.TabStop = false;
            // 
            // dgvExportLog
            // 
            this.dgvExportLog.AllowUserToAddRows = false;
            this.dgvExportLog.AllowUserToDeleteRows = false;
            this.dgvExportLog.AllowUserToResizeColumns = false;
            this.dgvExportLog.AllowUserToResizeRows = false;
            this.dgvExportLog.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvExportLog.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvExportLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvExportLog.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmDate,
            this.clmIsManualOutput,
            this.clmType,
            this.clmOutputName,
            this.clmOutputStart,
            this.clmOutputEnd,
            this.clmInfo});
            this.dgvExportLog.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvExportLog.DoubleBuffered = true;
            this.dgvExportLog.HideSelection = true;
            this.dgvExportLog.Location = new System.Drawing.Point(0, 380);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.EntireColumn;
            this.dgvExportLog.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvExportLog.Name = "dgvExportLog";
            this.dgvExportLog.ReadOnlyCellSkip = false;
            this.dgvExportLog.RowHeadersVisible = false;
            this.dgvExportLog.RowTemplate.Height = 21;
            this.dgvExportLog.Size = new System.Drawing.Size(1149, 277);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvExportLog.SortOption = dataGridViewSortOption2;
            this.dgvExportLog.TabIndex = 5;
            this.dgvExportLog.UseEditMenu = false;
            this.dgvExportLog.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Default;
            // 
            // clmDate
            // 
            this.clmDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmDate.FillWeight = 70F;
            this.clmDate.HeaderText = "||出力日時||";
            this.clmDate.Name = "clmDate";
            this.clmDate.ReadOnly = true;
            this.clmDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmIsManualOutput
            // 
            this.clmIsManualOutput.HeaderText = "||手動||";
            this.clmIsManualOutput.MinimumWidth = 80;
            this.clmIsManualOutput.Name = "clmIsManualOutput";
            this.clmIsManualOutput.ReadOnly = true;
            this.clmIsManualOutput.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmIsManualOutput.Width = 80;
            // 
            // clmType
            // 
            this.clmType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmType.FillWeight = 90F;
            this.clmType.HeaderText = "||出力履歴名||";
            this.clmType.Name = "clmType";
            this.clmType.ReadOnly = true;
            this.clmType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmOutputName
            // 
            this.clmOutputName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmOutputName.HeaderText = "||出力ファイル名||";
            this.clmOutputName.Name = "clmOutputName";
            this.clmOutputName.ReadOnly = true;
            this.clmOutputName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmOutputStart
            // 
            this.clmOutputStart.HeaderText = "||検索期間開始||";
            this.clmOutputStart.Name = "clmOutputStart";
            this.clmOutputStart.ReadOnly = true;
            this.clmOutputStart.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmOutputStart.Width = 110;
            // 
            // clmOutputEnd
            // 
            this.clmOutputEnd.HeaderText = "||検索期間終了||";
            this.clmOutputEnd.Name = "clmOutputEnd";
            this.clmOutputEnd.ReadOnly = true;
            this.clmOutputEnd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmOutputEnd.Width = 110;
            // 
            // clmInfo
            // 
            this.clmInfo.HeaderText = "||出力データ||";
            this.clmInfo.Name = "clmInfo";
            this.clmInfo.ReadOnly = true;
            this.clmInfo.Width = 110;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 355);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(1149, 25);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Horizontal;
            this.caption2.TabIndex = 6;
            this.caption2.TabStop = false;
            this.caption2.Text = "||出力履歴||";
            // 
            // pnlNormalExport
            // 
            this.pnlNormalExport.Controls.Add(this.dgvExportLog);
            this.pnlNormalExport.Controls.Add(this.caption2);
            this.pnlNormalExport.Controls.Add(this.kmSplitter1);
            this.pnlNormalExport.Controls.Add(this.dgvData);
            this.pnlNormalExport.Controls.Add(this.caption1);
            this.pnlNormalExport.Controls.Add(this.linerPanel1);
            this.pnlNormalExport.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlNormalExport.Location = new System.Drawing.Point(3, 53);
            this.pnlNormalExport.Name = "pnlNormalExport";
            this.pnlNormalExport.Size = new System.Drawing.Size(1149, 657);
            this.pnlNormalExport.TabIndex = 4;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label3);
            this.linerPanel2.Controls.Add(this.bolCustom);
            this.linerPanel2.Controls.Add(this.panel3);
            this.linerPanel2.Controls.Add(this.label2);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(3, 3);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(1149, 50);
            this.linerPanel2.TabIndex = 5;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.label3.Location = new System.Drawing.Point(485, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(664, 50);
            this.label3.TabIndex = 3;
            this.label3.Text = "||*通常の出力は履歴の列をそのまま出力します、カスタムして出力の場合は出力する列を選択します。||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // bolCustom
            // 
            this.bolCustom.FalseText = "||通常の出力||";
            this.linerPanel2.SetHorizontalDock(this.bolCustom, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.bolCustom.IsVertical = false;
            this.bolCustom.Location = new System.Drawing.Point(193, 0);
            this.bolCustom.Name = "bolCustom";
            this.bolCustom.ReversArrange = true;
            this.bolCustom.Size = new System.Drawing.Size(292, 50);
            this.bolCustom.Style = Ralvero.Common.UI.BoolBoxStyle.ThreeBallsOption;
            this.bolCustom.TabIndex = 2;
            this.bolCustom.TrueText = "||カスタムして出力||";
            this.bolCustom.Value = false;
            this.linerPanel2.SetVerticalDock(this.bolCustom, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolCustom.ValueChanged += new System.EventHandler(this.bolCustom_ValueChanged);
            // 
            // panel3
            // 
            this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel3.Location = new System.Drawing.Point(183, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 50);
            this.panel3.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            this.linerPanel2.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(183, 50);
            this.label2.TabIndex = 0;
            this.label2.Text = "||出力方法||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // ctrlCustomExprt
            // 
            this.ctrlCustomExprt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlCustomExprt.Font = new System.Drawing.Font("MS UI Gothic", 12F);
            this.ctrlCustomExprt.Location = new System.Drawing.Point(3, 53);
            this.ctrlCustomExprt.Margin = new System.Windows.Forms.Padding(4);
            this.ctrlCustomExprt.Name = "ctrlCustomExprt";
            this.ctrlCustomExprt.Size = new System.Drawing.Size(1149, 657);
            this.ctrlCustomExprt.TabIndex = 7;
            // 
            // HistoryExportForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1155, 761);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "HistoryExportForm";
            this.Text = "||自動出力設定||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.HistoryExportForm_FormClosed);
            this.Load += new System.EventHandler(this.HistoryExportForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvExportLog)).EndInit();
            this.pnlNormalExport.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
