namespace EvlaTix.ManageSpareParts.Ctrls
{
    partial class ExpendablePartsInfoTableCtrl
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ExpendablePartsInfoTableCtrl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnDeleteParts = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEditParts = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAddParts = new EvlaTix.KMLib.Controls.KmButton();
            this.btnColumnVisibleConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.dgvExpendablePartsInfoList = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvExpendablePartsInfoList)).BeginInit();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.BackColor = System.Drawing.SystemColors.Control;
            this.linerPanel1.Controls.Add(this.btnDeleteParts);
            this.linerPanel1.Controls.Add(this.btnEditParts);
            this.linerPanel1.Controls.Add(this.btnAddParts);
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
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(2);
            this.linerPanel1.Size = new System.Drawing.Size(1175, 34);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnDeleteParts
            // 
            this.btnDeleteParts.AutoSize = true;
            this.btnDeleteParts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnDeleteParts.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDeleteParts.BackgroundImage")));
            this.btnDeleteParts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDeleteParts.BackgroundSize = 0;
            this.btnDeleteParts.DisabledImage = null;
            this.btnDeleteParts.EnabledImage = null;
            this.btnDeleteParts.FillColor = System.Drawing.Color.Transparent;
            this.btnDeleteParts.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDeleteParts.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnDeleteParts, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDeleteParts.Location = new System.Drawing.Point(296, 2);
            this.btnDeleteParts.Name = "btnDeleteParts";
            this.btnDeleteParts.Size = new System.Drawing.Size(93, 30);
            this.btnDeleteParts.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnDeleteParts.TabIndex = 3;
            this.btnDeleteParts.Text = "||部品削除||";
            this.btnDeleteParts.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnDeleteParts, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnDeleteParts.Click += new System.EventHandler(this.btnDeleteParts_Click);
            // 
            // btnEditParts
            // 
            this.btnEditParts.AutoSize = true;
            this.btnEditParts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnEditParts.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditParts.BackgroundImage")));
            this.btnEditParts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditParts.BackgroundSize = 0;
            this.btnEditParts.DisabledImage = null;
            this.btnEditParts.EnabledImage = null;
            this.btnEditParts.FillColor = System.Drawing.Color.Transparent;
            this.btnEditParts.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEditParts.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnEditParts, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditParts.Location = new System.Drawing.Point(203, 2);
            this.btnEditParts.Name = "btnEditParts";
            this.btnEditParts.Size = new System.Drawing.Size(93, 30);
            this.btnEditParts.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnEditParts.TabIndex = 2;
            this.btnEditParts.Text = "||部品編集||";
            this.btnEditParts.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEditParts, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnEditParts.Click += new System.EventHandler(this.btnEditParts_Click);
            // 
            // btnAddParts
            // 
            this.btnAddParts.AutoSize = true;
            this.btnAddParts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAddParts.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddParts.BackgroundImage")));
            this.btnAddParts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddParts.BackgroundSize = 0;
            this.btnAddParts.DisabledImage = null;
            this.btnAddParts.EnabledImage = null;
            this.btnAddParts.FillColor = System.Drawing.Color.Transparent;
            this.btnAddParts.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAddParts.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.linerPanel1.SetHorizontalDock(this.btnAddParts, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAddParts.Location = new System.Drawing.Point(110, 2);
            this.btnAddParts.Name = "btnAddParts";
            this.btnAddParts.Size = new System.Drawing.Size(93, 30);
            this.btnAddParts.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnAddParts.TabIndex = 1;
            this.btnAddParts.Text = "||部品追加||";
            this.btnAddParts.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnAddParts, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnAddParts.Click += new System.EventHandler(this.btnAddParts_Click);
            // 
            // btnColumnVisibleConfig
            // 
            this.btnColumnVisibleConfig.AutoSize = true;
            this.btnColumnVisibleConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnColumnVisibleConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnColumnVisibleConfig.BackgroundImage")));
            this.btnColumnVisibleConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnColumnVisibleConfig.BackgroundSize = 0;
            this.btnColumnVisibleConfig.DisabledImage = null;
            this.btnColumnVisibleConfig.EnabledImage = null;
            this.btnColumnVisibleConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnColumnVisibleConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.btnColumnVisibleConfig.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.linerPanel1.SetHorizontalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnColumnVisibleConfig.Location = new System.Drawing.Point(2, 2);
            this.btnColumnVisibleConfig.Name = "btnColumnVisibleConfig";
            this.btnColumnVisibleConfig.Size = new System.Drawing.Size(108, 30);
            this.btnColumnVisibleConfig.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnColumnVisibleConfig.TabIndex = 0;
            this.btnColumnVisibleConfig.Text = "||列表示設定||";
            this.btnColumnVisibleConfig.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnColumnVisibleConfig.Click += new System.EventHandler(this.btnColumnVisibleConfig_Click);
            // 
            // dgvExpendablePartsInfoList
            // 
            this.dgvExpendablePartsInfoList.AllowUserToAddRows = false;
            this.dgvExpendablePartsInfoList.AllowUserToDeleteRows = false;
            this.dgvExpendablePartsInfoList.AllowUserToResizeRows = false;
            this.dgvExpendablePartsInfoList.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvExpendablePartsInfoList.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvExpendablePartsInfoList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvExpendablePartsInfoList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvExpendablePartsInfoList.DoubleBuffered = true;
            this.dgvExpendablePartsInfoList.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvExpendablePartsInfoList.HideSelection = false;
            this.dgvExpendablePartsInfoList.Location = new System.Drawing.Point(0, 34);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvExpendablePartsInfoList.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvExpendablePartsInfoList.MultiSelect = false;
            this.dgvExpendablePartsInfoList.Name = "dgvExpendablePartsInfoList";
            this.dgvExpendablePartsInfoList.ReadOnlyCellSkip = false;
            this.dgvExpendablePartsInfoList.RowHeadersVisible = false;
            this.dgvExpendablePartsInfoList.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgvExpendablePartsInfoList.RowTemplate.Height = 28;
            this.dgvExpendablePartsInfoList.Size = new System.Drawing.Size(1175, 266);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvExpendablePartsInfoList.SortOption = dataGridViewSortOption2;
            this.dgvExpendablePartsInfoList.TabIndex = 1;
            this.dgvExpendablePartsInfoList.UseEditMenu = false;
            this.dgvExpendablePartsInfoList.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.JalnelorEWS;
            this.dgvExpendablePartsInfoList.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvExpendablePartsInfoList_CellClick);
            this.dgvExpendablePartsInfoList.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvExpendablePartsInfoList_CellDoubleClick);
            this.dgvExpendablePartsInfoList.SelectionChanged += new System.EventHandler(this.dgvExpendablePartsInfoList_SelectionChanged);
            this.dgvExpendablePartsInfoList.Sorted += new System.EventHandler(this.dgvExpendablePartsInfoList_Sorted);
            // 
            // ExpendablePartsInfoTableCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgvExpendablePartsInfoList);
            this.Controls.Add(this.linerPanel1);
            this.Name = "ExpendablePartsInfoTableCtrl";
            this.Size = new System.Drawing.Size(1175, 300);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvExpendablePartsInfoList)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmDataGridView dgvExpendablePartsInfoList;
        private KMLib.Controls.KmButton btnColumnVisibleConfig;
        private KMLib.Controls.KmButton btnAddParts;
        private KMLib.Controls.KmButton btnDeleteParts;
        private KMLib.Controls.KmButton btnEditParts;
    }
}
