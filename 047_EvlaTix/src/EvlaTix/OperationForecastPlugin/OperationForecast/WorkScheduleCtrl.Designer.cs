#nullable disable

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    partial class WorkScheduleCtrl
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

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmContent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPartsNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPauseDetail = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDummy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblCurrentDate = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.lblCurrentDate);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(746, 84);
            this.panel1.TabIndex = 1;
            // 
            // lblCurrentDate
            // 
            this.lblCurrentDate.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblCurrentDate.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCurrentDate.Location = new System.Drawing.Point(0, 42);
            this.lblCurrentDate.Name = "lblCurrentDate";
            this.lblCurrentDate.Size = new System.Drawing.Size(746, 42);
            this.lblCurrentDate.TabIndex = 1;
            this.lblCurrentDate.Text = "***";
            this.lblCurrentDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(746, 42);
            this.label1.TabIndex = 0;
            this.label1.Text = "||スケジュールを元に1日の作業内容を表示します。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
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
            this.clmDate,
            this.clmContent,
            this.clmPartsNum,
            this.clmProcessName,
            this.clmMcName,
            this.clmPauseDetail,
            this.clmDummy});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = true;
            this.dgv.Location = new System.Drawing.Point(0, 84);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = default(Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget);
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.Size = new System.Drawing.Size(746, 554);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.WindowsXp;
            this.dgv.Scroll += new System.Windows.Forms.ScrollEventHandler(this.dgv_Scroll);
            // 
            // clmDate
            // 
            this.clmDate.HeaderText = "||日時||";
            this.clmDate.Name = "clmDate";
            this.clmDate.ReadOnly = true;
            this.clmDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmDate.Width = 120;
            // 
            // clmContent
            // 
            this.clmContent.HeaderText = "||内容||";
            this.clmContent.Name = "clmContent";
            this.clmContent.ReadOnly = true;
            this.clmContent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmContent.Width = 150;
            // 
            // clmPartsNum
            // 
            this.clmPartsNum.HeaderText = "||品番||";
            this.clmPartsNum.Name = "clmPartsNum";
            this.clmPartsNum.ReadOnly = true;
            this.clmPartsNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmPartsNum.Width = 200;
            // 
            // clmProcessName
            // 
            this.clmProcessName.HeaderText = "||工程名||";
            this.clmProcessName.Name = "clmProcessName";
            this.clmProcessName.ReadOnly = true;
            this.clmProcessName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmProcessName.Width = 200;
            // 
            // clmMcName
            // 
            this.clmMcName.HeaderText = "||設備名||";
            this.clmMcName.Name = "clmMcName";
            this.clmMcName.ReadOnly = true;
            this.clmMcName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmMcName.Width = 200;
            // 
            // clmPauseDetail
            // 
            this.clmPauseDetail.HeaderText = "||作業内容||";
            this.clmPauseDetail.Name = "clmPauseDetail";
            this.clmPauseDetail.ReadOnly = true;
            this.clmPauseDetail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmPauseDetail.Width = 150;
            // 
            // clmDummy
            // 
            this.clmDummy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmDummy.HeaderText = "";
            this.clmDummy.Name = "clmDummy";
            this.clmDummy.ReadOnly = true;
            this.clmDummy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // WorkScheduleCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.panel1);
            this.Name = "WorkScheduleCtrl";
            this.Size = new System.Drawing.Size(746, 638);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label lblCurrentDate;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmContent;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPauseDetail;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDummy;
    }
}
