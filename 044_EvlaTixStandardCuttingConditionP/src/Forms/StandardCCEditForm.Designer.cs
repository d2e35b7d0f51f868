namespace EvlaTix.StandardCuttingConditionPlugin.Forms {
    partial class StandardCCEditForm {
        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(StandardCCEditForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnCondDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCondAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnEditCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEditEnd = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnMenu = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmToolMajorType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolMinorType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkMaterial = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolDiaMin = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmToolDiaMax = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmLength_DiaMax = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmCuttingRoughness = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutSpeed = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmMmPerRev = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmMmPerTooth = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmToolChipMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolModelNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterHeadMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterHeadModelNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolSubstrate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterHeadType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmUpdateDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tsmExcelTemplate = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmExcelExport = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmExcelImport = new System.Windows.Forms.ToolStripMenuItem();
            this.cms = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.editingStateLabelCtrl = new EvlaTix.KMLib.Controls.EditingStateLabelCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.cms.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Size = new System.Drawing.Size(250, 532);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel2);
            this.pnlTool.Controls.Add(this.editingStateLabelCtrl);
            this.pnlTool.Size = new System.Drawing.Size(1264, 55);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Location = new System.Drawing.Point(260, 59);
            this.pnlMain.Size = new System.Drawing.Size(1004, 622);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(260, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1004, 0);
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
            this.btnUpdate.Location = new System.Drawing.Point(40, 3);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(171, 54);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 6);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2022, 3, 9, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 7, 29, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(238, 106);
            this.dateRangeCtrl.TabIndex = 58;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnCondDelete);
            this.linerPanel2.Controls.Add(this.btnCondAdd);
            this.linerPanel2.Controls.Add(this.panel2);
            this.linerPanel2.Controls.Add(this.btnEditCancel);
            this.linerPanel2.Controls.Add(this.btnEditEnd);
            this.linerPanel2.Controls.Add(this.btnEdit);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Controls.Add(this.btnMenu);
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
            this.linerPanel2.Size = new System.Drawing.Size(909, 51);
            this.linerPanel2.TabIndex = 20;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnCondDelete
            // 
            this.btnCondDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCondDelete.BackgroundImage")));
            this.btnCondDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCondDelete.BackgroundSize = 0;
            this.btnCondDelete.DisabledImage = null;
            this.btnCondDelete.EnabledImage = null;
            this.btnCondDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnCondDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCondDelete.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnCondDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnCondDelete.Location = new System.Drawing.Point(675, 0);
            this.btnCondDelete.Name = "btnCondDelete";
            this.btnCondDelete.Size = new System.Drawing.Size(131, 51);
            this.btnCondDelete.Style = Ralvero.Common.UI.ButtonStyle.ImageButton;
            this.btnCondDelete.TabIndex = 7;
            this.btnCondDelete.Text = "||条件削除||";
            this.btnCondDelete.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnCondDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCondDelete.Click += new System.EventHandler(this.btnCondDelete_Click);
            // 
            // btnCondAdd
            // 
            this.btnCondAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCondAdd.BackgroundImage")));
            this.btnCondAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCondAdd.BackgroundSize = 0;
            this.btnCondAdd.DisabledImage = null;
            this.btnCondAdd.EnabledImage = null;
            this.btnCondAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnCondAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCondAdd.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnCondAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnCondAdd.Location = new System.Drawing.Point(544, 0);
            this.btnCondAdd.Name = "btnCondAdd";
            this.btnCondAdd.Size = new System.Drawing.Size(131, 51);
            this.btnCondAdd.Style = Ralvero.Common.UI.ButtonStyle.ImageButton;
            this.btnCondAdd.TabIndex = 6;
            this.btnCondAdd.Text = "||条件追加||";
            this.btnCondAdd.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnCondAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCondAdd.Click += new System.EventHandler(this.btnCondAdd_Click);
            // 
            // panel2
            // 
            this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(534, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 51);
            this.panel2.TabIndex = 5;
            this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnEditCancel
            // 
            this.btnEditCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditCancel.BackgroundImage")));
            this.btnEditCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditCancel.BackgroundSize = 0;
            this.btnEditCancel.DisabledImage = null;
            this.btnEditCancel.EnabledImage = null;
            this.btnEditCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnEditCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEditCancel.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnEditCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditCancel.Location = new System.Drawing.Point(403, 0);
            this.btnEditCancel.Name = "btnEditCancel";
            this.btnEditCancel.Size = new System.Drawing.Size(131, 51);
            this.btnEditCancel.Style = Ralvero.Common.UI.ButtonStyle.ImageButton;
            this.btnEditCancel.TabIndex = 3;
            this.btnEditCancel.Text = "||編集キャンセル||";
            this.btnEditCancel.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnEditCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEditCancel.Click += new System.EventHandler(this.btnEditCancel_Click);
            // 
            // btnEditEnd
            // 
            this.btnEditEnd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditEnd.BackgroundImage")));
            this.btnEditEnd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditEnd.BackgroundSize = 0;
            this.btnEditEnd.DisabledImage = null;
            this.btnEditEnd.EnabledImage = null;
            this.btnEditEnd.FillColor = System.Drawing.Color.Transparent;
            this.btnEditEnd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEditEnd.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnEditEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditEnd.Location = new System.Drawing.Point(272, 0);
            this.btnEditEnd.Name = "btnEditEnd";
            this.btnEditEnd.Size = new System.Drawing.Size(131, 51);
            this.btnEditEnd.Style = Ralvero.Common.UI.ButtonStyle.ImageButton;
            this.btnEditEnd.TabIndex = 4;
            this.btnEditEnd.Text = "||編集完了||";
            this.btnEditEnd.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnEditEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEditEnd.Click += new System.EventHandler(this.btnEditEnd_Click);
            // 
            // btnEdit
            // 
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEdit.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEdit.Location = new System.Drawing.Point(141, 0);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(131, 51);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.ImageButton;
            this.btnEdit.TabIndex = 2;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(131, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 51);
            this.panel1.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnMenu
            // 
            this.btnMenu.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMenu.BackgroundImage")));
            this.btnMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMenu.BackgroundSize = 0;
            this.btnMenu.DisabledImage = null;
            this.btnMenu.EnabledImage = null;
            this.btnMenu.FillColor = System.Drawing.Color.Transparent;
            this.btnMenu.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMenu.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnMenu, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMenu.Location = new System.Drawing.Point(0, 0);
            this.btnMenu.Name = "btnMenu";
            this.btnMenu.Size = new System.Drawing.Size(131, 51);
            this.btnMenu.Style = Ralvero.Common.UI.ButtonStyle.ImageButton;
            this.btnMenu.TabIndex = 0;
            this.btnMenu.Text = "||メニュー||";
            this.btnMenu.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnMenu, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMenu.Click += new System.EventHandler(this.btnMenu_Click);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmToolMajorType,
            this.clmToolMinorType,
            this.clmWorkMaterial,
            this.clmToolDiaMin,
            this.clmToolDiaMax,
            this.clmLength_DiaMax,
            this.clmCuttingRoughness,
            this.clmCutSpeed,
            this.clmMmPerRev,
            this.clmMmPerTooth,
            this.clmToolChipMaker,
            this.clmToolModelNo,
            this.clmToolName,
            this.clmCutterHeadMaker,
            this.clmCutterHeadModelNo,
            this.clmToolSubstrate,
            this.clmCutterHeadType,
            this.clmId,
            this.clmUpdateDate});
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
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Both;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.Size = new System.Drawing.Size(1004, 622);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Blue;
            this.dgv.CellBeginEdit += new System.Windows.Forms.DataGridViewCellCancelEventHandler(this.dgv_CellBeginEdit);
            this.dgv.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValidated);
            this.dgv.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValueChanged);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // clmToolMajorType
            // 
            this.clmToolMajorType.HeaderText = "Column1";
            this.clmToolMajorType.MinimumWidth = 80;
            this.clmToolMajorType.Name = "clmToolMajorType";
            this.clmToolMajorType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmToolMinorType
            // 
            this.clmToolMinorType.HeaderText = "Column1";
            this.clmToolMinorType.Name = "clmToolMinorType";
            this.clmToolMinorType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmWorkMaterial
            // 
            this.clmWorkMaterial.HeaderText = "Column1";
            this.clmWorkMaterial.Name = "clmWorkMaterial";
            this.clmWorkMaterial.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmToolDiaMin
            // 
            this.clmToolDiaMin.HeaderText = "Column1";
            this.clmToolDiaMin.Name = "clmToolDiaMin";
            this.clmToolDiaMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmToolDiaMax
            // 
            this.clmToolDiaMax.HeaderText = "Column1";
            this.clmToolDiaMax.Name = "clmToolDiaMax";
            this.clmToolDiaMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmLength_DiaMax
            // 
            this.clmLength_DiaMax.HeaderText = "Column1";
            this.clmLength_DiaMax.Name = "clmLength_DiaMax";
            this.clmLength_DiaMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmCuttingRoughness
            // 
            this.clmCuttingRoughness.HeaderText = "Column1";
            this.clmCuttingRoughness.Name = "clmCuttingRoughness";
            this.clmCuttingRoughness.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmCutSpeed
            // 
            this.clmCutSpeed.HeaderText = "Column1";
            this.clmCutSpeed.Name = "clmCutSpeed";
            this.clmCutSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmMmPerRev
            // 
            this.clmMmPerRev.HeaderText = "Column1";
            this.clmMmPerRev.Name = "clmMmPerRev";
            this.clmMmPerRev.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmMmPerTooth
            // 
            this.clmMmPerTooth.HeaderText = "Column1";
            this.clmMmPerTooth.Name = "clmMmPerTooth";
            this.clmMmPerTooth.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmToolChipMaker
            // 
            this.clmToolChipMaker.HeaderText = "Column1";
            this.clmToolChipMaker.Name = "clmToolChipMaker";
            this.clmToolChipMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmToolModelNo
            // 
            this.clmToolModelNo.HeaderText = "Column1";
            this.clmToolModelNo.Name = "clmToolModelNo";
            this.clmToolModelNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmToolName
            // 
            this.clmToolName.HeaderText = "Column1";
            this.clmToolName.Name = "clmToolName";
            this.clmToolName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmCutterHeadMaker
            // 
            this.clmCutterHeadMaker.HeaderText = "Column1";
            this.clmCutterHeadMaker.Name = "clmCutterHeadMaker";
            this.clmCutterHeadMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmCutterHeadModelNo
            // 
            this.clmCutterHeadModelNo.HeaderText = "Column1";
            this.clmCutterHeadModelNo.Name = "clmCutterHeadModelNo";
            this.clmCutterHeadModelNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmToolSubstrate
            // 
            this.clmToolSubstrate.HeaderText = "Column1";
            this.clmToolSubstrate.Name = "clmToolSubstrate";
            this.clmToolSubstrate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmCutterHeadType
            // 
            this.clmCutterHeadType.HeaderText = "Column1";
            this.clmCutterHeadType.Name = "clmCutterHeadType";
            this.clmCutterHeadType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmId
            // 
            this.clmId.HeaderText = "Column1";
            this.clmId.MinimumWidth = 80;
            this.clmId.Name = "clmId";
            this.clmId.ReadOnly = true;
            this.clmId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmUpdateDate
            // 
            this.clmUpdateDate.HeaderText = "Column1";
            this.clmUpdateDate.Name = "clmUpdateDate";
            this.clmUpdateDate.ReadOnly = true;
            this.clmUpdateDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // tsmExcelTemplate
            // 
            this.tsmExcelTemplate.Name = "tsmExcelTemplate";
            this.tsmExcelTemplate.Size = new System.Drawing.Size(189, 22);
            this.tsmExcelTemplate.Text = "||Excelテンプレート出力||";
            this.tsmExcelTemplate.Click += new System.EventHandler(this.tsmExcelTemplate_Click);
            // 
            // tsmExcelExport
            // 
            this.tsmExcelExport.Name = "tsmExcelExport";
            this.tsmExcelExport.Size = new System.Drawing.Size(189, 22);
            this.tsmExcelExport.Text = "||Excelエクスポート||";
            this.tsmExcelExport.Click += new System.EventHandler(this.tsmExcelExport_Click);
            // 
            // tsmExcelImport
            // 
            this.tsmExcelImport.Name = "tsmExcelImport";
            this.tsmExcelImport.Size = new System.Drawing.Size(189, 22);
            this.tsmExcelImport.Text = "||Excelインポート||";
            this.tsmExcelImport.Click += new System.EventHandler(this.tsmExcelImport_Click);
            // 
            // cms
            // 
            this.cms.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmExcelTemplate,
            this.tsmExcelExport,
            this.tsmExcelImport});
            this.cms.Name = "cms";
            this.cms.Size = new System.Drawing.Size(190, 70);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // editingStateLabelCtrl
            // 
            this.editingStateLabelCtrl.Dock = System.Windows.Forms.DockStyle.Right;
            this.editingStateLabelCtrl.IsEditing = false;
            this.editingStateLabelCtrl.Location = new System.Drawing.Point(1132, 2);
            this.editingStateLabelCtrl.Margin = new System.Windows.Forms.Padding(14, 9, 14, 9);
            this.editingStateLabelCtrl.Name = "editingStateLabelCtrl";
            this.editingStateLabelCtrl.Size = new System.Drawing.Size(130, 51);
            this.editingStateLabelCtrl.TabIndex = 21;
            // 
            // StandardCCEditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 681);
            this.ConfigTitle = "||検索条件||";
            this.Name = "StandardCCEditForm";
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "||標準加工条件管理||";
            this.ToolPanelHeight = 55;
            this.Load += new System.EventHandler(this.StandardCCEditForm_Load);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.cms.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.PrimaryButton btnUpdate;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl dateRangeCtrl;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private KMLib.Controls.KmButton btnEditCancel;
        private KMLib.Controls.KmButton btnEdit;
        private System.Windows.Forms.Panel panel1;
        private KMLib.Controls.KmButton btnMenu;
        private KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.ToolStripMenuItem tsmExcelTemplate;
        private System.Windows.Forms.ToolStripMenuItem tsmExcelExport;
        private System.Windows.Forms.ToolStripMenuItem tsmExcelImport;
        private System.Windows.Forms.ContextMenuStrip cms;
        private Ralvero.Common.UI.Editor editor;
        private KMLib.Controls.KmButton btnEditEnd;
        private System.Windows.Forms.Panel panel2;
        private KMLib.Controls.KmButton btnCondDelete;
        private KMLib.Controls.KmButton btnCondAdd;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolMajorType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolMinorType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWorkMaterial;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmToolDiaMin;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmToolDiaMax;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmLength_DiaMax;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCuttingRoughness;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmCutSpeed;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmMmPerRev;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmMmPerTooth;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolChipMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolModelNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterHeadMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterHeadModelNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolSubstrate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterHeadType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmId;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmUpdateDate;
        private KMLib.Controls.EditingStateLabelCtrl editingStateLabelCtrl;
    }
}
