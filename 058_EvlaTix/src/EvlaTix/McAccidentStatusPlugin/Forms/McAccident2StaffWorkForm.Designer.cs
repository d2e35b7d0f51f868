namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    partial class McAccident2StaffWorkForm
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
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2StaffWorkForm));
            this.panel15 = new System.Windows.Forms.Panel();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.McAccidentStatusPlugin.Forms.KmDataGridViewForEditCombo();
            this.panel13 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.btnSwitchList = new EvlaTix.KMLib.Controls.KmButton();
            this.lblStaffListName = new System.Windows.Forms.Label();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.colActionDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCalender = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.colStaffName = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.colWaiting = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.colDiagnosis = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.colRepair = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.colTestRun = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.colCleanup = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.colDel = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.panel5.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.panel15);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 471);
            this.pnlMenu.Size = new System.Drawing.Size(884, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Size = new System.Drawing.Size(884, 463);
            // 
            // panel15
            // 
            this.panel15.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel15.Location = new System.Drawing.Point(772, 2);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(10, 36);
            this.panel15.TabIndex = 2;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // panel2
            // 
            this.panel2.AutoScroll = true;
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Controls.Add(this.panelEx1);
            this.panel2.Controls.Add(this.linerPanel11);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(15);
            this.panel2.Size = new System.Drawing.Size(884, 463);
            this.panel2.TabIndex = 36;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.dgv);
            this.panel4.Controls.Add(this.panel13);
            this.panel4.Controls.Add(this.panel5);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(15, 85);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(854, 363);
            this.panel4.TabIndex = 32;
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
            this.colActionDate,
            this.colCalender,
            this.colStaffName,
            this.colWaiting,
            this.colDiagnosis,
            this.colRepair,
            this.colTestRun,
            this.colCleanup,
            this.colDel});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 45);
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
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(854, 318);
            dataGridViewSortOption1.ValueEmptyIsLast = true;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 28;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Lavender;
            this.dgv.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellContentClick);
            this.dgv.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.ctl_Change);
            this.dgv.CellValidating += new System.Windows.Forms.DataGridViewCellValidatingEventHandler(this.dgv_CellValidating);
            this.dgv.EditingControlShowing += new System.Windows.Forms.DataGridViewEditingControlShowingEventHandler(this.dgv_EditingControlShowing);
            // 
            // panel13
            // 
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 35);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(854, 10);
            this.panel13.TabIndex = 41;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.btnAdd);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(854, 35);
            this.panel5.TabIndex = 27;
            // 
            // btnAdd
            // 
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.Location = new System.Drawing.Point(0, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(100, 35);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Red;
            this.btnAdd.TabIndex = 27;
            this.btnAdd.Text = "||行追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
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
            this.panelEx1.Location = new System.Drawing.Point(15, 60);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.Color.DimGray;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(854, 25);
            this.panelEx1.TabIndex = 3;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.btnSwitchList);
            this.linerPanel11.Controls.Add(this.lblStaffListName);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "||保全担当者リスト||";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = true;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(15, 15);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(854, 45);
            this.linerPanel11.TabIndex = 39;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            // 
            // btnSwitchList
            // 
            this.btnSwitchList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSwitchList.BackgroundImage")));
            this.btnSwitchList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSwitchList.BackgroundSize = 0;
            this.btnSwitchList.DisabledImage = null;
            this.btnSwitchList.EnabledImage = null;
            this.btnSwitchList.FillColor = System.Drawing.Color.Transparent;
            this.btnSwitchList.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel11.SetHorizontalDock(this.btnSwitchList, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSwitchList.Location = new System.Drawing.Point(400, 5);
            this.btnSwitchList.Name = "btnSwitchList";
            this.btnSwitchList.Size = new System.Drawing.Size(130, 35);
            this.btnSwitchList.Style = Ralvero.Common.UI.ButtonStyle.Red;
            this.btnSwitchList.TabIndex = 33;
            this.btnSwitchList.Text = "||リスト切替||";
            this.btnSwitchList.UseVisualStyleBackColor = true;
            this.linerPanel11.SetVerticalDock(this.btnSwitchList, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnSwitchList.Click += new System.EventHandler(this.btnSwitchList_Click);
            // 
            // lblStaffListName
            // 
            this.linerPanel11.SetHorizontalDock(this.lblStaffListName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblStaffListName.Location = new System.Drawing.Point(150, 0);
            this.lblStaffListName.Name = "lblStaffListName";
            this.lblStaffListName.Size = new System.Drawing.Size(250, 45);
            this.lblStaffListName.TabIndex = 32;
            this.lblStaffListName.Text = "***";
            this.lblStaffListName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.SetVerticalDock(this.lblStaffListName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.btnOk.Location = new System.Drawing.Point(672, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(100, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Red;
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "||保存||";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnSave_Click);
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
            this.btnCancel.Location = new System.Drawing.Point(782, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(100, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Red;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // colActionDate
            // 
            this.colActionDate.HeaderText = "||対応日||";
            this.colActionDate.MinimumWidth = 120;
            this.colActionDate.Name = "colActionDate";
            this.colActionDate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colActionDate.Width = 120;
            // 
            // colCalender
            // 
            this.colCalender.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.colCalender.HeaderText = "";
            this.colCalender.MinimumWidth = 48;
            this.colCalender.Name = "colCalender";
            this.colCalender.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colCalender.Width = 48;
            // 
            // colStaffName
            // 
            this.colStaffName.AutoComplete = false;
            this.colStaffName.HeaderText = "||保全担当者||";
            this.colStaffName.MaxDropDownItems = 10;
            this.colStaffName.MinimumWidth = 120;
            this.colStaffName.Name = "colStaffName";
            this.colStaffName.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.colStaffName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.colStaffName.Width = 120;
            // 
            // colWaiting
            // 
            this.colWaiting.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.colWaiting.DefaultCellStyle = dataGridViewCellStyle1;
            this.colWaiting.HeaderText = "||着工待ち[h]||";
            this.colWaiting.Name = "colWaiting";
            this.colWaiting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colDiagnosis
            // 
            this.colDiagnosis.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.colDiagnosis.DefaultCellStyle = dataGridViewCellStyle2;
            this.colDiagnosis.HeaderText = "||診断[h]||";
            this.colDiagnosis.Name = "colDiagnosis";
            this.colDiagnosis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colRepair
            // 
            this.colRepair.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.colRepair.DefaultCellStyle = dataGridViewCellStyle3;
            this.colRepair.HeaderText = "||修理[h]||";
            this.colRepair.Name = "colRepair";
            this.colRepair.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colTestRun
            // 
            this.colTestRun.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.colTestRun.DefaultCellStyle = dataGridViewCellStyle4;
            this.colTestRun.HeaderText = "||試運転[h]||";
            this.colTestRun.Name = "colTestRun";
            this.colTestRun.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colCleanup
            // 
            this.colCleanup.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.colCleanup.DefaultCellStyle = dataGridViewCellStyle5;
            this.colCleanup.HeaderText = "||片付け[h]||";
            this.colCleanup.Name = "colCleanup";
            this.colCleanup.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colDel
            // 
            this.colDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.colDel.HeaderText = "";
            this.colDel.MinimumWidth = 48;
            this.colDel.Name = "colDel";
            this.colDel.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.colDel.Width = 48;
            // 
            // McAccident2StaffWorkForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(884, 511);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "McAccident2StaffWorkForm";
            this.Text = "||保全担当者・詳細工数||";
            this.Load += new System.EventHandler(this.McAccident2StaffWorkForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.panel5.ResumeLayout(false);
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel11.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel panel15;
        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel linerPanel11;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel4;
        private KmDataGridViewForEditCombo dgv;
        private System.Windows.Forms.Panel panel5;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        private EvlaTix.KMLib.Controls.KmButton btnSwitchList;
        private System.Windows.Forms.Label lblStaffListName;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private System.Windows.Forms.Panel panel13;
        private System.Windows.Forms.DataGridViewTextBoxColumn colActionDate;
        private Ralvero.Common.UI.DataGridViewButtonExColumn colCalender;
        private System.Windows.Forms.DataGridViewComboBoxColumn colStaffName;
        private Ralvero.Common.UI.DataGridViewNumericColumn colWaiting;
        private Ralvero.Common.UI.DataGridViewNumericColumn colDiagnosis;
        private Ralvero.Common.UI.DataGridViewNumericColumn colRepair;
        private Ralvero.Common.UI.DataGridViewNumericColumn colTestRun;
        private Ralvero.Common.UI.DataGridViewNumericColumn colCleanup;
        private Ralvero.Common.UI.DataGridViewButtonExColumn colDel;
    }
}
