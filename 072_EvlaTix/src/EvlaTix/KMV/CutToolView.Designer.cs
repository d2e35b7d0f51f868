namespace EvlaTix.KMV
{
    partial class CutToolView
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を、破棄しない場合は false を指定します。</param>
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
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle9 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption9 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.dgvSpan = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmToolNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSubcategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmEdgeCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolDia = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolLength = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmChipMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmChipModel = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSubstrate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmEdgeR = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmTipType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAngle = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLD = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLifeTimeMin = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLifeTimeCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterHeadMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterHeadModel = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmHolder = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmArbor = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmArborDia = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolSpan = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMax = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAve = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSpan)).BeginInit();
            this.SuspendLayout();
            // 
            // dgvSpan
            // 
            this.dgvSpan.AllowUserToAddRows = false;
            this.dgvSpan.AllowUserToDeleteRows = false;
            this.dgvSpan.AllowUserToResizeColumns = false;
            this.dgvSpan.AllowUserToResizeRows = false;
            this.dgvSpan.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvSpan.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvSpan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvSpan.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmToolNum,
            this.clmToolName,
            this.clmCategory,
            this.clmSubcategory,
            this.clmEdgeCount,
            this.clmToolDia,
            this.clmToolLength,
            this.clmChipMaker,
            this.clmChipModel,
            this.clmSubstrate,
            this.clmProcessType,
            this.clmEdgeR,
            this.clmTipType,
            this.clmAngle,
            this.clmLD,
            this.clmLifeTimeMin,
            this.clmLifeTimeCount,
            this.clmCutterHeadMaker,
            this.clmCutterHeadModel,
            this.clmHolder,
            this.clmArbor,
            this.clmArborDia,
            this.clmToolSpan,
            this.clmMax,
            this.clmAve});
            this.dgvSpan.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvSpan.DoubleBuffered = true;
            this.dgvSpan.HideSelection = false;
            this.dgvSpan.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle9.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle9.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle9.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle9.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle9.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle9.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle9.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvSpan.MouseOverCellStyle = dataGridViewMouseOverCellStyle9;
            this.dgvSpan.MultiSelect = false;
            this.dgvSpan.Name = "dgvSpan";
            this.dgvSpan.ReadOnlyCellSkip = false;
            this.dgvSpan.RowHeadersVisible = false;
            this.dgvSpan.RowTemplate.Height = 30;
            this.dgvSpan.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvSpan.ShowCellErrors = false;
            this.dgvSpan.ShowEditingIcon = false;
            this.dgvSpan.ShowRowErrors = false;
            this.dgvSpan.Size = new System.Drawing.Size(1280, 300);
            dataGridViewSortOption9.ValueEmptyIsLast = false;
            this.dgvSpan.SortOption = dataGridViewSortOption9;
            this.dgvSpan.TabIndex = 1;
            this.dgvSpan.UseEditMenu = false;
            this.dgvSpan.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Office2010Blue;
            this.dgvSpan.SelectionChanged += new System.EventHandler(this.dgvSpan_SelectionChanged);
            // 
            // clmToolNum
            // 
            this.clmToolNum.Frozen = true;
            this.clmToolNum.HeaderText = "||工具番号||";
            this.clmToolNum.MinimumWidth = 80;
            this.clmToolNum.Name = "clmToolNum";
            this.clmToolNum.ReadOnly = true;
            this.clmToolNum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolNum.Width = 80;
            // 
            // clmToolName
            // 
            this.clmToolName.HeaderText = "||工具名称||";
            this.clmToolName.MinimumWidth = 80;
            this.clmToolName.Name = "clmToolName";
            this.clmToolName.ReadOnly = true;
            this.clmToolName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolName.Width = 80;
            // 
            // clmCategory
            // 
            this.clmCategory.HeaderText = "||工具カテゴリ大分類||";
            this.clmCategory.MinimumWidth = 80;
            this.clmCategory.Name = "clmCategory";
            this.clmCategory.ReadOnly = true;
            this.clmCategory.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCategory.Width = 80;
            // 
            // clmSubcategory
            // 
            this.clmSubcategory.HeaderText = "||工具カテゴリ小分類||";
            this.clmSubcategory.MinimumWidth = 80;
            this.clmSubcategory.Name = "clmSubcategory";
            this.clmSubcategory.ReadOnly = true;
            this.clmSubcategory.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmSubcategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmSubcategory.Width = 80;
            // 
            // clmEdgeCount
            // 
            this.clmEdgeCount.HeaderText = "||刃数||";
            this.clmEdgeCount.MinimumWidth = 80;
            this.clmEdgeCount.Name = "clmEdgeCount";
            this.clmEdgeCount.ReadOnly = true;
            this.clmEdgeCount.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmEdgeCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmEdgeCount.Width = 80;
            // 
            // clmToolDia
            // 
            this.clmToolDia.HeaderText = "||工具直径[mm]||";
            this.clmToolDia.MinimumWidth = 80;
            this.clmToolDia.Name = "clmToolDia";
            this.clmToolDia.ReadOnly = true;
            this.clmToolDia.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolDia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolDia.Width = 80;
            // 
            // clmToolLength
            // 
            this.clmToolLength.HeaderText = "||工具長[mm]||";
            this.clmToolLength.MinimumWidth = 80;
            this.clmToolLength.Name = "clmToolLength";
            this.clmToolLength.ReadOnly = true;
            this.clmToolLength.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolLength.Width = 80;
            // 
            // clmChipMaker
            // 
            this.clmChipMaker.HeaderText = "||工具メーカー名||";
            this.clmChipMaker.MinimumWidth = 80;
            this.clmChipMaker.Name = "clmChipMaker";
            this.clmChipMaker.ReadOnly = true;
            this.clmChipMaker.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmChipMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmChipMaker.Width = 80;
            // 
            // clmChipModel
            // 
            this.clmChipModel.HeaderText = "||工具型番||";
            this.clmChipModel.MinimumWidth = 80;
            this.clmChipModel.Name = "clmChipModel";
            this.clmChipModel.ReadOnly = true;
            this.clmChipModel.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmChipModel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmChipModel.Width = 80;
            // 
            // clmSubstrate
            // 
            this.clmSubstrate.HeaderText = "||工具材質||";
            this.clmSubstrate.MinimumWidth = 80;
            this.clmSubstrate.Name = "clmSubstrate";
            this.clmSubstrate.ReadOnly = true;
            this.clmSubstrate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmSubstrate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmSubstrate.Width = 80;
            // 
            // clmProcessType
            // 
            this.clmProcessType.HeaderText = "||仕上/中仕上/荒||";
            this.clmProcessType.MinimumWidth = 80;
            this.clmProcessType.Name = "clmProcessType";
            this.clmProcessType.ReadOnly = true;
            this.clmProcessType.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmProcessType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmProcessType.Width = 80;
            // 
            // clmEdgeR
            // 
            this.clmEdgeR.HeaderText = "||刃先R[mm]||";
            this.clmEdgeR.MinimumWidth = 80;
            this.clmEdgeR.Name = "clmEdgeR";
            this.clmEdgeR.ReadOnly = true;
            this.clmEdgeR.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmEdgeR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmEdgeR.Width = 80;
            // 
            // clmTipType
            // 
            this.clmTipType.HeaderText = "||ソリッド/チップ交換式/先端交換式||";
            this.clmTipType.MinimumWidth = 80;
            this.clmTipType.Name = "clmTipType";
            this.clmTipType.ReadOnly = true;
            this.clmTipType.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmTipType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmTipType.Width = 80;
            // 
            // clmAngle
            // 
            this.clmAngle.HeaderText = "||アングルヘッド有無||";
            this.clmAngle.MinimumWidth = 80;
            this.clmAngle.Name = "clmAngle";
            this.clmAngle.ReadOnly = true;
            this.clmAngle.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmAngle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmAngle.Width = 80;
            // 
            // clmLD
            // 
            this.clmLD.HeaderText = "||L(セット長)/D(工具径)||";
            this.clmLD.MinimumWidth = 80;
            this.clmLD.Name = "clmLD";
            this.clmLD.ReadOnly = true;
            this.clmLD.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmLD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLD.Width = 80;
            // 
            // clmLifeTimeMin
            // 
            this.clmLifeTimeMin.HeaderText = "||設定寿命[分]||";
            this.clmLifeTimeMin.MinimumWidth = 80;
            this.clmLifeTimeMin.Name = "clmLifeTimeMin";
            this.clmLifeTimeMin.ReadOnly = true;
            this.clmLifeTimeMin.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmLifeTimeMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLifeTimeMin.Width = 80;
            // 
            // clmLifeTimeCount
            // 
            this.clmLifeTimeCount.HeaderText = "||設定寿命[ワーク数]||";
            this.clmLifeTimeCount.MinimumWidth = 80;
            this.clmLifeTimeCount.Name = "clmLifeTimeCount";
            this.clmLifeTimeCount.ReadOnly = true;
            this.clmLifeTimeCount.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmLifeTimeCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLifeTimeCount.Width = 80;
            // 
            // clmCutterHeadMaker
            // 
            this.clmCutterHeadMaker.HeaderText = "||カッターヘッドメーカー||";
            this.clmCutterHeadMaker.MinimumWidth = 80;
            this.clmCutterHeadMaker.Name = "clmCutterHeadMaker";
            this.clmCutterHeadMaker.ReadOnly = true;
            this.clmCutterHeadMaker.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCutterHeadMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCutterHeadMaker.Width = 80;
            // 
            // clmCutterHeadModel
            // 
            this.clmCutterHeadModel.HeaderText = "||カッターヘッド型番||";
            this.clmCutterHeadModel.MinimumWidth = 80;
            this.clmCutterHeadModel.Name = "clmCutterHeadModel";
            this.clmCutterHeadModel.ReadOnly = true;
            this.clmCutterHeadModel.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCutterHeadModel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCutterHeadModel.Width = 80;
            // 
            // clmHolder
            // 
            this.clmHolder.HeaderText = "||ホルダー型番||";
            this.clmHolder.MinimumWidth = 80;
            this.clmHolder.Name = "clmHolder";
            this.clmHolder.ReadOnly = true;
            this.clmHolder.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmHolder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmHolder.Width = 80;
            // 
            // clmArbor
            // 
            this.clmArbor.HeaderText = "||アーバ型番||";
            this.clmArbor.MinimumWidth = 80;
            this.clmArbor.Name = "clmArbor";
            this.clmArbor.ReadOnly = true;
            this.clmArbor.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmArbor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmArbor.Width = 80;
            // 
            // clmArborDia
            // 
            this.clmArborDia.HeaderText = "||接続径アーバ径[mm]||";
            this.clmArborDia.MinimumWidth = 80;
            this.clmArborDia.Name = "clmArborDia";
            this.clmArborDia.ReadOnly = true;
            this.clmArborDia.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmArborDia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmArborDia.Width = 80;
            // 
            // clmToolSpan
            // 
            this.clmToolSpan.HeaderText = "||切削時間[min]||";
            this.clmToolSpan.MinimumWidth = 80;
            this.clmToolSpan.Name = "clmToolSpan";
            this.clmToolSpan.ReadOnly = true;
            this.clmToolSpan.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolSpan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolSpan.Width = 80;
            // 
            // clmMax
            // 
            this.clmMax.HeaderText = "||切削力最大[N]||";
            this.clmMax.MinimumWidth = 80;
            this.clmMax.Name = "clmMax";
            this.clmMax.ReadOnly = true;
            this.clmMax.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmMax.Width = 80;
            // 
            // clmAve
            // 
            this.clmAve.HeaderText = "||切削力平均[N]||";
            this.clmAve.MinimumWidth = 80;
            this.clmAve.Name = "clmAve";
            this.clmAve.ReadOnly = true;
            this.clmAve.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmAve.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmAve.Width = 80;
            // 
            // CutToolView
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.dgvSpan);
            this.Name = "CutToolView";
            ((System.ComponentModel.ISupportInitialize)(this.dgvSpan)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private EvlaTix.KMLib.Controls.KmDataGridView dgvSpan;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCategory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSubcategory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmEdgeCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolDia;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolLength;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmChipMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmChipModel;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSubstrate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmEdgeR;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmTipType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAngle;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLD;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLifeTimeMin;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLifeTimeCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterHeadMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterHeadModel;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmHolder;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmArbor;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmArborDia;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolSpan;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMax;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAve;
    }
}
