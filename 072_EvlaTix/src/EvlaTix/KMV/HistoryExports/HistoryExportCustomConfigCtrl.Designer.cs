namespace EvlaTix.KMV.HistoryExports
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;
    using Ralvero.Common;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMV.Properties;

    partial class HistoryExportCustomConfigCtrl
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用されているリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryExportCustomConfigCtrl));
            DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new DataGridViewMouseOverCellStyle();
            DataGridViewSortOption dataGridViewSortOption1 = new DataGridViewSortOption();
            DataGridViewCellStyle dataGridViewCellStyle1 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle2 = new DataGridViewCellStyle();
            DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new DataGridViewMouseOverCellStyle();
            DataGridViewSortOption dataGridViewSortOption2 = new DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.dgvData = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmOut = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.clmDataName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutPath = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmColumnNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutSpan = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmExportNow = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.dgvExportLog = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmIsManualOutput = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutputName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutputStart = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOutputEnd = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmInfo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvExportLog)).BeginInit();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnDelete);
            this.linerPanel1.Controls.Add(this.panel3);
            this.linerPanel1.Controls.Add(this.btnEdit);
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Controls.Add(this.btnAdd);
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
            this.linerPanel1.Size = new System.Drawing.Size(1099, 36);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnDelete
            // 
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnDelete, LinerPanelHorizontalDock.Left);
            this.btnDelete.Location = new System.Drawing.Point(280, 0);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(125, 36);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDelete.TabIndex = 12;
            this.btnDelete.Text = "||削除||";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnDelete, LinerPanelVerticalDock.Bottom);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // panel3
            // 
            this.linerPanel1.SetHorizontalDock(this.panel3, LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(260, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(20, 36);
            this.panel3.TabIndex = 11;
            this.linerPanel1.SetVerticalDock(this.panel3, LinerPanelVerticalDock.Bottom);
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
            this.linerPanel1.SetHorizontalDock(this.btnEdit, LinerPanelHorizontalDock.Left);
            this.btnEdit.Location = new System.Drawing.Point(135, 0);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(125, 36);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEdit.TabIndex = 9;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEdit, LinerPanelVerticalDock.Bottom);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // panel2
            // 
            this.linerPanel1.SetHorizontalDock(this.panel2, LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(125, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 36);
            this.panel2.TabIndex = 10;
            this.linerPanel1.SetVerticalDock(this.panel2, LinerPanelVerticalDock.Bottom);
            // 
            // btnAdd
            // 
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnAdd, LinerPanelHorizontalDock.Left);
            this.btnAdd.Location = new System.Drawing.Point(0, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(125, 36);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 8;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnAdd, LinerPanelVerticalDock.Bottom);
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 36);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(1099, 25);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.First;
            this.caption1.TabIndex = 3;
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
            this.clmOutPath,
            this.clmColumnNum,
            this.clmOutSpan,
            this.clmExportNow});
            this.dgvData.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvData.DoubleBuffered = true;
            this.dgvData.HideSelection = false;
            this.dgvData.Location = new System.Drawing.Point(0, 61);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvData.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvData.MultiSelect = false;
            this.dgvData.Name = "dgvData";
            this.dgvData.ReadOnlyCellSkip = false;
            this.dgvData.RowHeadersVisible = false;
            this.dgvData.RowTemplate.Height = 21;
            this.dgvData.Size = new System.Drawing.Size(1099, 269);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvData.SortOption = dataGridViewSortOption1;
            this.dgvData.TabIndex = 4;
            this.dgvData.UseEditMenu = false;
            this.dgvData.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Blue;
            this.dgvData.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvData_CellContentClick);
            this.dgvData.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvData_CellValueChanged);
            this.dgvData.DoubleClick += new System.EventHandler(this.dgvData_DoubleClick);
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
            // clmOutPath
            // 
            this.clmOutPath.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmOutPath.HeaderText = "||出力ファイル名||";
            this.clmOutPath.Name = "clmOutPath";
            this.clmOutPath.ReadOnly = true;
            this.clmOutPath.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmOutPath.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmColumnNum
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.clmColumnNum.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmColumnNum.HeaderText = "||出力列||";
            this.clmColumnNum.Name = "clmColumnNum";
            this.clmColumnNum.ReadOnly = true;
            this.clmColumnNum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmColumnNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmOutSpan
            // 
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.clmOutSpan.DefaultCellStyle = dataGridViewCellStyle2;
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
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Top;
            this.kmSplitter1.Location = new System.Drawing.Point(0, 330);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(1099, 11);
            this.kmSplitter1.TabIndex = 5;
            this.kmSplitter1.TabStop = false;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 341);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(1099, 25);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.First;
            this.caption2.TabIndex = 7;
            this.caption2.TabStop = false;
            this.caption2.Text = "||出力履歴||";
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
            this.dgvExportLog.Location = new System.Drawing.Point(0, 366);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvExportLog.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvExportLog.Name = "dgvExportLog";
            this.dgvExportLog.ReadOnlyCellSkip = false;
            this.dgvExportLog.RowHeadersVisible = false;
            this.dgvExportLog.RowTemplate.Height = 21;
            this.dgvExportLog.Size = new System.Drawing.Size(1099, 281);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvExportLog.SortOption = dataGridViewSortOption2;
            this.dgvExportLog.TabIndex = 8;
            this.dgvExportLog.UseEditMenu = false;
            this.dgvExportLog.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Blue;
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
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // HistoryExportCustomConfigCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgvExportLog);
            this.Controls.Add(this.caption2);
            this.Controls.Add(this.kmSplitter1);
            this.Controls.Add(this.dgvData);
            this.Controls.Add(this.caption1);
            this.Controls.Add(this.linerPanel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F);
            this.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            this.Name = "HistoryExportCustomConfigCtrl";
            this.Size = new System.Drawing.Size(1099, 647);
            this.linerPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvExportLog)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.Caption caption1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvData;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;
        private Ralvero.Common.UI.Caption caption2;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvExportLog;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmButton btnDelete;
        private System.Windows.Forms.Panel panel3;
        private EvlaTix.KMLib.Controls.KmButton btnEdit;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmIsManualOutput;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutputName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutputStart;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutputEnd;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmInfo;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn clmOut;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDataName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutPath;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmColumnNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmOutSpan;
        private Ralvero.Common.UI.DataGridViewButtonExColumn clmExportNow;
    }
}
