/*
 * Shows the selected machine's alarm history from the last seven days in a read-only grid, and
 * opens a time chart when a row is double-clicked. The base class's Draw calls DrawInner, which
 * clears the grid and runs the search off the UI thread. It then fills one row per result and
 * stores the result in the row's Tag. The double-click handler reads that Tag back, so the two
 * methods share the row data.
 */
using AzureDb = GalleVio.AzureDb;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace EvlaTix.AndonPlugin.Controls
{
    internal class AlarmView : AndonViewBase
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private KmDataGridView dgvHistory;
        private DataGridViewTextBoxColumn colBeginDate;
        private DataGridViewTextBoxColumn colEndDate;
        private DataGridViewTextBoxColumn colContent;
        private DataGridViewTextBoxColumn colNo;
        private DataGridViewTextBoxColumn colPartsName;
        private DataGridViewTextBoxColumn colPartsNum;
        private DataGridViewTextBoxColumn colProcessName;
        private DataGridViewTextBoxColumn colMainProgramNo;
        private DataGridViewTextBoxColumn colWorkId;

        public AlarmView()
        {
            this.InitializeComponent();

            // Returns in the designer before Gui.Init and the resource lookups run, so the
            // designer only gets the layout from InitializeComponent.
            if (Program.IsDesignMode) return;

            Gui.Init(this);

            // Replaces the placeholder headers set by InitializeComponent with resource strings 1
            // to 9 from the "AlarmView" group. String 10 is used for the tab caption.
            this.colBeginDate.HeaderText = ResStr(1);
            this.colEndDate.HeaderText = ResStr(2);
            this.colContent.HeaderText = ResStr(3);
            this.colNo.HeaderText = ResStr(4);
            this.colPartsName.HeaderText = ResStr(5);
            this.colPartsNum.HeaderText = ResStr(6);
            this.colProcessName.HeaderText = ResStr(7);
            this.colMainProgramNo.HeaderText = ResStr(8);
            this.colWorkId.HeaderText = ResStr(9);
        }

        /// <summary>
        /// The tab caption, hidden from designer serialization so the resource lookup is not
        /// written into the generated code.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => ResStr(10);

        protected override TimeSpan RefreshInterval
        {
            // Overrides the base 5-second interval, so an unchanged machine state is searched
            // again only after ten minutes.
            get { return TimeSpan.FromMinutes(10); } // 10分おき
        }

        protected override async Task DrawInner()
        {
            // Empties the grid before the await, so old rows are not left showing while the search
            // runs.
            this.dgvHistory.RowCount = 0;

            var condition = new AzureDb.SearchConditions.AlarmSearchCondition();
            // Both bounds are midnights. If run at 14:00 on day D, FromDate is D−7 00:00 and
            // ToDate is D 00:00.
            condition.FromDate = DateTime.Now.AddDays(-7).Date; // アンドンは7日間で十分
            condition.ToDate = DateTime.Now.Date;
            condition.SortColumn = "AlarmEndDate"; // 終了日順
            
            condition.McIdFilterEnabled = true;
            condition.SelectedMcIdList = new System.Collections.Generic.List<string>{ Andon.SelectedMc.Info.McId };

            condition.AlarmNoFilterEnabled = false;
            condition.AlarmContentFilterEnabled = false;

            // Task.Run keeps the search off the UI thread. The await resumes on the WinForms
            // context, so the grid writes below run on the UI thread.
            var searchResult = await Task.Run(() => Program.Viewer.Service.SearchDwhAlarm(condition, 20, 0));
            // Rows must exist before Rows[i] and the cell indexers below can be used.
            this.dgvHistory.RowCount = searchResult.ResultList.Count;

            searchResult.ResultList.ForEach((i, result) =>
            {
                // Kept so the double-click handler can recover this result.
                this.dgvHistory.Rows[i].Tag = result;
                // Date and time are split by a newline. The column's wrap mode and the 50-pixel
                // row height let both lines show.
                this.dgvHistory[this.colBeginDate, i].Value = result.AlarmStartDate.ToYYYYMMDD() + "\n" + result.AlarmStartDate.ToHHMMSS();
                this.dgvHistory[this.colEndDate, i].Value = result.AlarmEndDate.ToYYYYMMDD() + "\n" + result.AlarmEndDate.ToHHMMSS();
                this.dgvHistory[this.colContent, i].Value = result.AlarmContent;
                this.dgvHistory[this.colNo, i].Value = result.AlarmNo;
                this.dgvHistory[this.colPartsName, i].Value = result.PartsName;
                this.dgvHistory[this.colPartsNum, i].Value = result.PartsNum;
                this.dgvHistory[this.colProcessName, i].Value = result.ProcessName;
                this.dgvHistory[this.colMainProgramNo, i].Value = result.MainPrgNo;
                this.dgvHistory[this.colWorkId, i].Value = result.WorkId;
            });
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("AlarmView", no);

        private void dgvHistory_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Stops when ContainsCell rejects the clicked coordinates, before Rows[e.RowIndex] is
            // read.
            if (this.dgvHistory.ContainsCell(e.ColumnIndex, e.RowIndex).Not()) return;
            var data = this.dgvHistory.Rows[e.RowIndex].TagOrDefault<AzureDb.Plugin.IAlarm>();
            // Passes only the date parts of the alarm's start and end, so the chart covers whole
            // days.
            this.Andon.ShowTimeChart(this.Andon.SelectedMc.Info, data.AlarmStartDate.Date, data.AlarmEndDate.Date);
        }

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
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            this.dgvHistory = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colBeginDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEndDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colContent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPartsNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMainProgramNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colWorkId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dgvHistory)).BeginInit();
            this.SuspendLayout();
            // 
            // dgvHistory
            // 
            this.dgvHistory.AllowUserToAddRows = false;
            this.dgvHistory.AllowUserToDeleteRows = false;
            this.dgvHistory.AllowUserToResizeColumns = false;
            this.dgvHistory.AllowUserToResizeRows = false;
            this.dgvHistory.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvHistory.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvHistory.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvHistory.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colBeginDate,
            this.colEndDate,
            this.colContent,
            this.colNo,
            this.colPartsName,
            this.colPartsNum,
            this.colProcessName,
            this.colMainProgramNo,
            this.colWorkId});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvHistory.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvHistory.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvHistory.DoubleBuffered = true;
            this.dgvHistory.EnableHeadersVisualStyles = false;
            this.dgvHistory.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvHistory.HideSelection = true;
            this.dgvHistory.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvHistory.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvHistory.Name = "dgvHistory";
            this.dgvHistory.ReadOnlyCellSkip = false;
            this.dgvHistory.RowHeadersVisible = false;
            this.dgvHistory.RowTemplate.Height = 50;
            this.dgvHistory.ShowCellErrors = false;
            this.dgvHistory.ShowEditingIcon = false;
            this.dgvHistory.ShowRowErrors = false;
            this.dgvHistory.Size = new System.Drawing.Size(757, 575);
            this.dgvHistory.TabIndex = 2;
            this.dgvHistory.UseEditMenu = false;
            this.dgvHistory.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.OfficeXP;
            this.dgvHistory.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgvHistory_CellMouseDoubleClick);
            // 
            // colBeginDate
            // 
            this.colBeginDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colBeginDate.FillWeight = 26.9618F;
            this.colBeginDate.HeaderText = "||アラーム開始||";
            this.colBeginDate.MinimumWidth = 90;
            this.colBeginDate.Name = "colBeginDate";
            this.colBeginDate.ReadOnly = true;
            this.colBeginDate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colBeginDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colEndDate
            // 
            this.colEndDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colEndDate.FillWeight = 26.9618F;
            this.colEndDate.HeaderText = "||アラーム終了||";
            this.colEndDate.MinimumWidth = 90;
            this.colEndDate.Name = "colEndDate";
            this.colEndDate.ReadOnly = true;
            this.colEndDate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colEndDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colContent
            // 
            this.colContent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colContent.FillWeight = 60F;
            this.colContent.HeaderText = "||アラーム内容||";
            this.colContent.MinimumWidth = 250;
            this.colContent.Name = "colContent";
            this.colContent.ReadOnly = true;
            this.colContent.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colContent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colNo
            // 
            this.colNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colNo.FillWeight = 20F;
            this.colNo.HeaderText = "||アラームNo.||";
            this.colNo.MinimumWidth = 60;
            this.colNo.Name = "colNo";
            this.colNo.ReadOnly = true;
            this.colNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colPartsName
            // 
            this.colPartsName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colPartsName.FillWeight = 18.87326F;
            this.colPartsName.HeaderText = "||品名||";
            this.colPartsName.MinimumWidth = 100;
            this.colPartsName.Name = "colPartsName";
            this.colPartsName.ReadOnly = true;
            this.colPartsName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colPartsName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colPartsNum
            // 
            this.colPartsNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colPartsNum.FillWeight = 18.87326F;
            this.colPartsNum.HeaderText = "||品番||";
            this.colPartsNum.MinimumWidth = 100;
            this.colPartsNum.Name = "colPartsNum";
            this.colPartsNum.ReadOnly = true;
            this.colPartsNum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colPartsNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colProcessName
            // 
            this.colProcessName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colProcessName.FillWeight = 18.87326F;
            this.colProcessName.HeaderText = "||工程名||";
            this.colProcessName.MinimumWidth = 100;
            this.colProcessName.Name = "colProcessName";
            this.colProcessName.ReadOnly = true;
            this.colProcessName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colProcessName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colMainProgramNo
            // 
            this.colMainProgramNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colMainProgramNo.FillWeight = 18.87326F;
            this.colMainProgramNo.HeaderText = "||メインプログラムNo||";
            this.colMainProgramNo.MinimumWidth = 100;
            this.colMainProgramNo.Name = "colMainProgramNo";
            this.colMainProgramNo.ReadOnly = true;
            this.colMainProgramNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colMainProgramNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colWorkId
            // 
            this.colWorkId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colWorkId.FillWeight = 18.87326F;
            this.colWorkId.HeaderText = "||ワークID||";
            this.colWorkId.MinimumWidth = 100;
            this.colWorkId.Name = "colWorkId";
            this.colWorkId.ReadOnly = true;
            this.colWorkId.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colWorkId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // AlarmView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgvHistory);
            this.Size = new System.Drawing.Size(757, 575);
            ((System.ComponentModel.ISupportInitialize)(this.dgvHistory)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
