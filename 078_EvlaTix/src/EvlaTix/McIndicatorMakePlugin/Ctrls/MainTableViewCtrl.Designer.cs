namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    partial class MainTableViewCtrl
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

        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainTableViewCtrl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption = new Ralvero.Common.UI.DataGridViewSortOption();
            this.ctrlConfigView = new EvlaTix.McIndicatorMakePlugin.Ctrls.DetailConfigViewCtrl();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.splitterContent = new EvlaTix.KMLib.Controls.KmSplitter();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // ctrlConfigView
            // 
            this.ctrlConfigView.Dock = System.Windows.Forms.DockStyle.Right;
            this.ctrlConfigView.Location = new System.Drawing.Point(596, 0);
            this.ctrlConfigView.Name = "ctrlConfigView";
            this.ctrlConfigView.Size = new System.Drawing.Size(350, 634);
            this.ctrlConfigView.TabIndex = 4;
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
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(586, 634);
            dataGridViewSortOption.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption;
            this.dgv.TabIndex = 5;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.AlternatingColumns;
            this.dgv.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseClick);
            this.dgv.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // splitterContent
            // 
            this.splitterContent.BackColor = System.Drawing.Color.Transparent;
            this.splitterContent.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitterContent.BackgroundImage")));
            this.splitterContent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitterContent.CanExpand = true;
            this.splitterContent.Cursor = System.Windows.Forms.Cursors.VSplit;
            this.splitterContent.Dock = System.Windows.Forms.DockStyle.Right;
            this.splitterContent.Location = new System.Drawing.Point(586, 0);
            this.splitterContent.MinSize = 0;
            this.splitterContent.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitterContent.Name = "splitterContent";
            this.splitterContent.Size = new System.Drawing.Size(10, 634);
            this.splitterContent.TabIndex = 3;
            this.splitterContent.TabStop = false;
            // 
            // MainTableViewCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.splitterContent);
            this.Controls.Add(this.ctrlConfigView);
            this.Name = "MainTableViewCtrl";
            this.Size = new System.Drawing.Size(946, 634);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private KMLib.Controls.KmSplitter splitterContent;
        private DetailConfigViewCtrl ctrlConfigView;
        private KMLib.Controls.KmDataGridView dgv;
    }
}
