namespace EvlaTix.KMV.HistoryDataSearches
{
    partial class EnergyForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EnergyForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSumEnergy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmNetWorkEnergy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStagnationInWorkEnergy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStagnationEnergy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnClose);
            this.pnlMenu.Location = new System.Drawing.Point(0, 421);
            this.pnlMenu.Size = new System.Drawing.Size(1084, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Size = new System.Drawing.Size(1084, 413);
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClose.Image = global::EvlaTix.KMV.Properties.Resources.Cancel15;
            this.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClose.Location = new System.Drawing.Point(932, 2);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(150, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnClose.TabIndex = 3;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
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
            this.clmName,
            this.clmSumEnergy,
            this.clmNetWorkEnergy,
            this.clmStagnationInWorkEnergy,
            this.clmStagnationEnergy});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = true;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(1084, 413);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            // 
            // clmName
            // 
            this.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmName.HeaderText = "||名称||";
            this.clmName.Name = "clmName";
            this.clmName.ReadOnly = true;
            this.clmName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmSumEnergy
            // 
            this.clmSumEnergy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmSumEnergy.HeaderText = "||合計消費電力量[kWh]||";
            this.clmSumEnergy.Name = "clmSumEnergy";
            this.clmSumEnergy.ReadOnly = true;
            this.clmSumEnergy.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmSumEnergy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmNetWorkEnergy
            // 
            this.clmNetWorkEnergy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmNetWorkEnergy.HeaderText = "||正味作業消費電力量[kWh]||";
            this.clmNetWorkEnergy.Name = "clmNetWorkEnergy";
            this.clmNetWorkEnergy.ReadOnly = true;
            this.clmNetWorkEnergy.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmNetWorkEnergy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStagnationInWorkEnergy
            // 
            this.clmStagnationInWorkEnergy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmStagnationInWorkEnergy.HeaderText = "||作業中停滞消費電力量[kWh]||";
            this.clmStagnationInWorkEnergy.Name = "clmStagnationInWorkEnergy";
            this.clmStagnationInWorkEnergy.ReadOnly = true;
            this.clmStagnationInWorkEnergy.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStagnationInWorkEnergy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStagnationEnergy
            // 
            this.clmStagnationEnergy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmStagnationEnergy.HeaderText = "||停滞消費電力量[kWh]||";
            this.clmStagnationEnergy.Name = "clmStagnationEnergy";
            this.clmStagnationEnergy.ReadOnly = true;
            this.clmStagnationEnergy.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStagnationEnergy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // EnergyForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1084, 461);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "EnergyForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "||電力量||";
            this.Load += new System.EventHandler(this.EnergyForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);
        }

        private EvlaTix.KMLib.Controls.KmButton btnClose;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSumEnergy;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmNetWorkEnergy;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStagnationInWorkEnergy;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStagnationEnergy;
    }
}
