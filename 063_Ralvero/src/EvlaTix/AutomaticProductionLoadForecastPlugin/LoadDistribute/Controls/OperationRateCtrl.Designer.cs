namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
    partial class OperationRateCtrl
    {
        private System.ComponentModel.IContainer components = null;

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(OperationRateCtrl));
            this.panel1 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cboShiftType = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanelSeparator3 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.numRate = new Ralvero.Common.UI.NumericBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnColumnVisibleConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmEqName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.dgv);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1024, 837);
            this.panel1.TabIndex = 0;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeight = 30;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmCountry,
            this.clmCompany,
            this.clmFactory,
            this.clmBuilding,
            this.clmLineName,
            this.clmEqName});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 40);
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
            this.dgv.RowTemplate.Height = 30;
            this.dgv.Size = new System.Drawing.Size(1024, 797);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 1;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            this.dgv.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValidated);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.cboShiftType);
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator3);
            this.linerPanel1.Controls.Add(this.numRate);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator2);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel1.Controls.Add(this.btnColumnVisibleConfig);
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
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(1024, 40);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // cboShiftType
            // 
            this.cboShiftType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboShiftType.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboShiftType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboShiftType.Location = new System.Drawing.Point(400, 10);
            this.cboShiftType.Name = "cboShiftType";
            this.cboShiftType.Size = new System.Drawing.Size(121, 20);
            this.cboShiftType.TabIndex = 4;
            this.linerPanel1.SetVerticalDock(this.cboShiftType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboShiftType.SelectionChangeCommitted += new System.EventHandler(this.ctrl_Change);
            // 
            // label2
            // 
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(318, 3);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(82, 34);
            this.label2.TabIndex = 3;
            this.label2.Text = "||勤務制||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanelSeparator3
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator3.Location = new System.Drawing.Point(313, 3);
            this.linerPanelSeparator3.Name = "linerPanelSeparator3";
            this.linerPanelSeparator3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator3.SeparatorWidth = 1;
            this.linerPanelSeparator3.Size = new System.Drawing.Size(5, 34);
            this.linerPanelSeparator3.TabIndex = 8;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numRate
            // 
            this.numRate.CanInputText = false;
            this.linerPanel1.SetHorizontalDock(this.numRate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numRate.Location = new System.Drawing.Point(208, 11);
            this.numRate.Name = "numRate";
            this.numRate.RangeLabel = null;
            this.numRate.Size = new System.Drawing.Size(105, 19);
            this.numRate.TabIndex = 9;
            this.numRate.Text = "0";
            this.numRate.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel1.SetVerticalDock(this.numRate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numRate.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(102, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(106, 34);
            this.label1.TabIndex = 7;
            this.label1.Text = "||稼働率||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanelSeparator2
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(97, 3);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator2.SeparatorWidth = 1;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(5, 34);
            this.linerPanelSeparator2.TabIndex = 6;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(92, 3);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 34);
            this.linerPanelSeparator1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnColumnVisibleConfig
            // 
            this.btnColumnVisibleConfig.AutoSize = true;
            this.btnColumnVisibleConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnColumnVisibleConfig.BackgroundImage")));
            this.btnColumnVisibleConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnColumnVisibleConfig.BackgroundSize = 0;
            this.btnColumnVisibleConfig.DisabledImage = null;
            this.btnColumnVisibleConfig.EnabledImage = null;
            this.btnColumnVisibleConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnColumnVisibleConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnColumnVisibleConfig.Location = new System.Drawing.Point(3, 3);
            this.btnColumnVisibleConfig.Name = "btnColumnVisibleConfig";
            this.btnColumnVisibleConfig.Size = new System.Drawing.Size(89, 34);
            this.btnColumnVisibleConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnColumnVisibleConfig.TabIndex = 5;
            this.btnColumnVisibleConfig.Text = "||列表示設定||";
            this.btnColumnVisibleConfig.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnColumnVisibleConfig.Click += new System.EventHandler(this.btnColumnVisibleConfig_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // clmCountry
            // 
            this.clmCountry.Frozen = true;
            this.clmCountry.HeaderText = "||国名||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.ReadOnly = true;
            // 
            // clmCompany
            // 
            this.clmCompany.Frozen = true;
            this.clmCompany.HeaderText = "||企業名||";
            this.clmCompany.Name = "clmCompany";
            this.clmCompany.ReadOnly = true;
            // 
            // clmFactory
            // 
            this.clmFactory.Frozen = true;
            this.clmFactory.HeaderText = "||工場名||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            // 
            // clmBuilding
            // 
            this.clmBuilding.Frozen = true;
            this.clmBuilding.HeaderText = "||建屋名||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            // 
            // clmLineName
            // 
            this.clmLineName.Frozen = true;
            this.clmLineName.HeaderText = "||ライン名||";
            this.clmLineName.Name = "clmLineName";
            this.clmLineName.ReadOnly = true;
            // 
            // clmEqName
            // 
            this.clmEqName.Frozen = true;
            this.clmEqName.HeaderText = "||設備名||";
            this.clmEqName.Name = "clmEqName";
            this.clmEqName.ReadOnly = true;
            // 
            // OperationRateCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Name = "OperationRateCtrl";
            this.Size = new System.Drawing.Size(1024, 837);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboShiftType;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmButton btnColumnVisibleConfig;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator3;
        private Ralvero.Common.UI.NumericBox numRate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmEqName;
    }
}
