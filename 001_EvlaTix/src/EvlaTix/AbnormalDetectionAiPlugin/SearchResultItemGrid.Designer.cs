namespace EvlaTix.AbnormalDetectionAiPlugin
{

    internal partial class SearchResultItemGrid
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SearchResultItemGrid));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lblCount = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnJudgeReset = new EvlaTix.KMLib.Controls.KmButton();
            this.dgvItems = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colColor = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDateMin = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDateMax = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSpan = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOverRide = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFileName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMaxWidth = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOk = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.colNg = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.colExcept = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.itemsMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.allOkMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.allNgMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.allExceptMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.selectOkMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.selectNgMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.selectExceptMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.tmrRefresh = new System.Windows.Forms.Timer(this.components);
            this.linerPanel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvItems)).BeginInit();
            this.itemsMenu.SuspendLayout();
            this.SuspendLayout();
            // 
            // linerPanel3
            // 
            this.linerPanel3.AutoSize = true;
            this.linerPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel3.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel3.Controls.Add(this.lblCount);
            this.linerPanel3.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel3.Controls.Add(this.btnJudgeReset);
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
            this.linerPanel3.Size = new System.Drawing.Size(990, 30);
            this.linerPanel3.TabIndex = 13;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // lblCount
            // 
            this.lblCount.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.lblCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblCount.Location = new System.Drawing.Point(850, 6);
            this.lblCount.Name = "lblCount";
            this.lblCount.Padding = new System.Windows.Forms.Padding(3);
            this.lblCount.Size = new System.Drawing.Size(29, 18);
            this.lblCount.TabIndex = 9;
            this.lblCount.Text = "***";
            this.linerPanel3.SetVerticalDock(this.lblCount, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel3.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(879, 10);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 0;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(10, 10);
            this.linerPanelSeparator1.TabIndex = 10;
            this.linerPanel3.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnJudgeReset
            // 
            this.btnJudgeReset.AutoSize = true;
            this.btnJudgeReset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnJudgeReset.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnJudgeReset.BackgroundImage")));
            this.btnJudgeReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnJudgeReset.BackgroundSize = 0;
            this.btnJudgeReset.DisabledImage = null;
            this.btnJudgeReset.EnabledImage = null;
            this.btnJudgeReset.FillColor = System.Drawing.Color.Transparent;
            this.btnJudgeReset.FillColor2 = System.Drawing.Color.Transparent;
            this.btnJudgeReset.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnJudgeReset, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnJudgeReset.Location = new System.Drawing.Point(889, 4);
            this.btnJudgeReset.Name = "btnJudgeReset";
            this.btnJudgeReset.Size = new System.Drawing.Size(101, 23);
            this.btnJudgeReset.Style = Ralvero.Common.UI.ButtonStyle.Ellipse;
            this.btnJudgeReset.TabIndex = 8;
            this.btnJudgeReset.Text = "||分類をリセット||";
            this.btnJudgeReset.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnJudgeReset, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnJudgeReset.Click += new System.EventHandler(this.btnJudgeReset_Click);
            // 
            // dgvItems
            // 
            this.dgvItems.AllowUserToAddRows = false;
            this.dgvItems.AllowUserToDeleteRows = false;
            this.dgvItems.AllowUserToResizeColumns = false;
            this.dgvItems.AllowUserToResizeRows = false;
            this.dgvItems.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvItems.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvItems.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colColor,
            this.colDateMin,
            this.colDateMax,
            this.colSpan,
            this.colOverRide,
            this.colFileName,
            this.colMaxWidth,
            this.colOk,
            this.colNg,
            this.colExcept});
            this.dgvItems.ContextMenuStrip = this.itemsMenu;
            this.dgvItems.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvItems.DoubleBuffered = true;
            this.dgvItems.HideSelection = false;
            this.dgvItems.Location = new System.Drawing.Point(0, 30);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.AlternatingRow;
            this.dgvItems.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvItems.Name = "dgvItems";
            this.dgvItems.ReadOnlyCellSkip = false;
            this.dgvItems.RowHeadersVisible = false;
            this.dgvItems.RowTemplate.Height = 30;
            this.dgvItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvItems.ShowCellErrors = false;
            this.dgvItems.ShowEditingIcon = false;
            this.dgvItems.ShowRowErrors = false;
            this.dgvItems.Size = new System.Drawing.Size(990, 316);
            dataGridViewSortOption1.ValueEmptyIsLast = true;
            this.dgvItems.SortOption = dataGridViewSortOption1;
            this.dgvItems.TabIndex = 12;
            this.dgvItems.UseEditMenu = false;
            this.dgvItems.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.AlternatingRowColor;
            this.dgvItems.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvItems_CellClick);
            this.dgvItems.SelectionChanged += new System.EventHandler(this.dgvItems_SelectionChanged);
            // 
            // colColor
            // 
            this.colColor.HeaderText = "";
            this.colColor.Name = "colColor";
            this.colColor.ReadOnly = true;
            this.colColor.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colColor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colColor.Width = 16;
            // 
            // colDateMin
            // 
            this.colDateMin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colDateMin.FillWeight = 75F;
            this.colDateMin.HeaderText = "||工程開始日時||";
            this.colDateMin.Name = "colDateMin";
            this.colDateMin.ReadOnly = true;
            this.colDateMin.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colDateMax
            // 
            this.colDateMax.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colDateMax.FillWeight = 75F;
            this.colDateMax.HeaderText = "||工程終了日時||";
            this.colDateMax.Name = "colDateMax";
            this.colDateMax.ReadOnly = true;
            this.colDateMax.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colSpan
            // 
            this.colSpan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colSpan.FillWeight = 50F;
            this.colSpan.HeaderText = "||工程期間||";
            this.colSpan.Name = "colSpan";
            this.colSpan.ReadOnly = true;
            this.colSpan.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colOverRide
            // 
            this.colOverRide.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colOverRide.FillWeight = 30F;
            this.colOverRide.HeaderText = "||平均オーバーライド[%]||";
            this.colOverRide.Name = "colOverRide";
            this.colOverRide.ReadOnly = true;
            this.colOverRide.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colFileName
            // 
            this.colFileName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colFileName.HeaderText = "||ファイル名||";
            this.colFileName.Name = "colFileName";
            this.colFileName.ReadOnly = true;
            this.colFileName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colMaxWidth
            // 
            this.colMaxWidth.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colMaxWidth.FillWeight = 30F;
            this.colMaxWidth.HeaderText = "||最大データ幅||";
            this.colMaxWidth.Name = "colMaxWidth";
            this.colMaxWidth.ReadOnly = true;
            this.colMaxWidth.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colOk
            // 
            this.colOk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colOk.FillWeight = 28F;
            this.colOk.HeaderText = "||正常||";
            this.colOk.Name = "colOk";
            this.colOk.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colOk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // colNg
            // 
            this.colNg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colNg.FillWeight = 28F;
            this.colNg.HeaderText = "||異常||";
            this.colNg.Name = "colNg";
            this.colNg.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colNg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // colExcept
            // 
            this.colExcept.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colExcept.FillWeight = 28F;
            this.colExcept.HeaderText = "||除外||";
            this.colExcept.Name = "colExcept";
            this.colExcept.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colExcept.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // itemsMenu
            // 
            this.itemsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.allOkMenu,
            this.allNgMenu,
            this.allExceptMenu,
            this.toolStripSeparator1,
            this.selectOkMenu,
            this.selectNgMenu,
            this.selectExceptMenu});
            this.itemsMenu.Name = "processMenu";
            this.itemsMenu.Size = new System.Drawing.Size(181, 164);
            // 
            // allOkMenu
            // 
            this.allOkMenu.Name = "allOkMenu";
            this.allOkMenu.Size = new System.Drawing.Size(180, 22);
            this.allOkMenu.Text = "||全て正常||";
            this.allOkMenu.Click += new System.EventHandler(this.allOkMenu_Click);
            // 
            // allNgMenu
            // 
            this.allNgMenu.Name = "allNgMenu";
            this.allNgMenu.Size = new System.Drawing.Size(180, 22);
            this.allNgMenu.Text = "||全て異常||";
            this.allNgMenu.Click += new System.EventHandler(this.allNgMenu_Click);
            // 
            // allExceptMenu
            // 
            this.allExceptMenu.Name = "allExceptMenu";
            this.allExceptMenu.Size = new System.Drawing.Size(180, 22);
            this.allExceptMenu.Text = "||全て除外||";
            this.allExceptMenu.Click += new System.EventHandler(this.allExceptMenu_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(177, 6);
            // 
            // selectOkMenu
            // 
            this.selectOkMenu.Name = "selectOkMenu";
            this.selectOkMenu.Size = new System.Drawing.Size(180, 22);
            this.selectOkMenu.Text = "||選択した行を正常||";
            this.selectOkMenu.Click += new System.EventHandler(this.selectOkMenu_Click);
            // 
            // selectNgMenu
            // 
            this.selectNgMenu.Name = "selectNgMenu";
            this.selectNgMenu.Size = new System.Drawing.Size(180, 22);
            this.selectNgMenu.Text = "||選択した行を異常||";
            this.selectNgMenu.Click += new System.EventHandler(this.selectNgMenu_Click);
            // 
            // selectExceptMenu
            // 
            this.selectExceptMenu.Name = "selectExceptMenu";
            this.selectExceptMenu.Size = new System.Drawing.Size(180, 22);
            this.selectExceptMenu.Text = "||選択した行を除外||";
            this.selectExceptMenu.Click += new System.EventHandler(this.selectExceptMenu_Click);
            // 
            // tmrRefresh
            // 
            this.tmrRefresh.Enabled = true;
            this.tmrRefresh.Interval = 2000;
            this.tmrRefresh.Tick += new System.EventHandler(this.tmrRefresh_Tick);
            // 
            // SearchResultItemGrid
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgvItems);
            this.Controls.Add(this.linerPanel3);
            this.Name = "SearchResultItemGrid";
            this.Size = new System.Drawing.Size(990, 346);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvItems)).EndInit();
            this.itemsMenu.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private KMLib.Controls.KmButton btnJudgeReset;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private System.Windows.Forms.Label lblCount;
        private KMLib.Controls.KmDataGridView dgvItems;
        private System.Windows.Forms.DataGridViewTextBoxColumn colColor;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDateMin;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDateMax;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSpan;
        private System.Windows.Forms.DataGridViewTextBoxColumn colOverRide;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFileName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colMaxWidth;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn colOk;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn colNg;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn colExcept;
        private System.Windows.Forms.Timer tmrRefresh;
        private System.Windows.Forms.ContextMenuStrip itemsMenu;
        private System.Windows.Forms.ToolStripMenuItem allOkMenu;
        private System.Windows.Forms.ToolStripMenuItem allExceptMenu;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem selectOkMenu;
        private System.Windows.Forms.ToolStripMenuItem selectNgMenu;
        private System.Windows.Forms.ToolStripMenuItem allNgMenu;
        private System.Windows.Forms.ToolStripMenuItem selectExceptMenu;
    }
}
