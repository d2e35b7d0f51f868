namespace EvlaTix.KMV.HistoryDataSearches
{
    partial class McIndicatorListForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McIndicatorListForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblIndicatorCount = new System.Windows.Forms.Label();
            this.clmChk = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.clmIndicatorName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmTargetData = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPartsNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMainNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 521);
            this.pnlMenu.Size = new System.Drawing.Size(984, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Size = new System.Drawing.Size(984, 513);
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
            this.btnOk.Location = new System.Drawing.Point(682, 2);
            this.btnOk.Margin = new System.Windows.Forms.Padding(4);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(150, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnOk.TabIndex = 2;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(832, 2);
            this.btnCancel.Margin = new System.Windows.Forms.Padding(4);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(150, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmChk,
            this.clmIndicatorName,
            this.clmMcName,
            this.clmTargetData,
            this.clmPartsNo,
            this.clmPartsName,
            this.clmProcessName,
            this.clmMainNo});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 35);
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
            this.dgv.RowTemplate.Height = 25;
            this.dgv.Size = new System.Drawing.Size(984, 478);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.panel1.Size = new System.Drawing.Size(984, 35);
            this.panel1.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblIndicatorCount);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(3, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(978, 35);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblIndicatorCount
            // 
            this.lblIndicatorCount.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lblIndicatorCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblIndicatorCount.Location = new System.Drawing.Point(0, 9);
            this.lblIndicatorCount.Name = "lblIndicatorCount";
            this.lblIndicatorCount.Size = new System.Drawing.Size(31, 16);
            this.lblIndicatorCount.TabIndex = 0;
            this.lblIndicatorCount.Text = "***";
            this.linerPanel1.SetVerticalDock(this.lblIndicatorCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // clmChk
            // 
            this.clmChk.Frozen = true;
            this.clmChk.HeaderText = "";
            this.clmChk.IsSwitchOnlyByGlyph = false;
            this.clmChk.MinimumWidth = 50;
            this.clmChk.Name = "clmChk";
            this.clmChk.Width = 80;
            // 
            // clmIndicatorName
            // 
            this.clmIndicatorName.HeaderText = "||管理指標名||";
            this.clmIndicatorName.Name = "clmIndicatorName";
            this.clmIndicatorName.ReadOnly = true;
            this.clmIndicatorName.Width = 178;
            // 
            // clmMcName
            // 
            this.clmMcName.HeaderText = "||設備名||";
            this.clmMcName.Name = "clmMcName";
            this.clmMcName.ReadOnly = true;
            this.clmMcName.Width = 178;
            // 
            // clmTargetData
            // 
            this.clmTargetData.HeaderText = "||対象データ||";
            this.clmTargetData.Name = "clmTargetData";
            this.clmTargetData.ReadOnly = true;
            this.clmTargetData.Width = 110;
            // 
            // clmPartsNo
            // 
            this.clmPartsNo.HeaderText = "||品番||";
            this.clmPartsNo.Name = "clmPartsNo";
            this.clmPartsNo.ReadOnly = true;
            this.clmPartsNo.Width = 179;
            // 
            // clmPartsName
            // 
            this.clmPartsName.HeaderText = "||品名||";
            this.clmPartsName.Name = "clmPartsName";
            this.clmPartsName.ReadOnly = true;
            this.clmPartsName.Width = 178;
            // 
            // clmProcessName
            // 
            this.clmProcessName.HeaderText = "||工程名||";
            this.clmProcessName.Name = "clmProcessName";
            this.clmProcessName.ReadOnly = true;
            this.clmProcessName.Width = 178;
            // 
            // clmMainNo
            // 
            this.clmMainNo.HeaderText = "||メインプログラム名||";
            this.clmMainNo.Name = "clmMainNo";
            // 
            // McIndicatorListForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(984, 561);
            this.Name = "McIndicatorListForm";
            this.Text = "||管理指標一覧||";
            this.Load += new System.EventHandler(this.McIndicatorListForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);
        }

        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblIndicatorCount;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn clmChk;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmIndicatorName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmTargetData;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMainNo;
    }
}
