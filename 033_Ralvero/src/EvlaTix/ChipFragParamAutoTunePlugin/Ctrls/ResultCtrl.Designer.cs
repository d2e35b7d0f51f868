namespace EvlaTix.ChipFragParamAutoTunePlugin.Ctrls
{
    partial class ResultCtrl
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
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.kmPictureBox1 = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.dgvBasePrg = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmBasePrg = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlPrgNo = new Ralvero.Common.UI.LinerPanel();
            this.lblPrgNo = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.panel6 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnOutNc = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).BeginInit();
            this.linerPanel3.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBasePrg)).BeginInit();
            this.pnlPrgNo.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Size = new System.Drawing.Size(1320, 777);
            this.pnlMain.Controls.SetChildIndex(this.panel1, 0);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.panel6);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1320, 777);
            this.panel1.TabIndex = 1;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.panel5);
            this.linerPanel2.Controls.Add(this.linerPanel3);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 100);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(1320, 522);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.panel4);
            this.panel5.Controls.Add(this.label1);
            this.linerPanel2.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel5.Location = new System.Drawing.Point(660, 0);
            this.panel5.Margin = new System.Windows.Forms.Padding(0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(660, 522);
            this.panel5.TabIndex = 3;
            this.linerPanel2.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.kmPictureBox1);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 60);
            this.panel4.Name = "panel4";
            this.panel4.Padding = new System.Windows.Forms.Padding(30);
            this.panel4.Size = new System.Drawing.Size(660, 462);
            this.panel4.TabIndex = 9;
            // 
            // kmPictureBox1
            // 
            this.kmPictureBox1.DarkModeImageInvert = true;
            this.kmPictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.kmPictureBox1.Image = Properties.Resources.AutoTuneImage;
            this.kmPictureBox1.Location = new System.Drawing.Point(30, 30);
            this.kmPictureBox1.Name = "kmPictureBox1";
            this.kmPictureBox1.Size = new System.Drawing.Size(600, 402);
            this.kmPictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.kmPictureBox1.TabIndex = 0;
            this.kmPictureBox1.TabStop = false;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(660, 60);
            this.label1.TabIndex = 7;
            this.label1.Text = "||本機能では、対象のパス内を往復しながら振幅倍率を調整します。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.panel2);
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel2.SetHorizontalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(660, 522);
            this.linerPanel3.TabIndex = 3;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            this.linerPanel2.SetVerticalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.dgvBasePrg);
            this.panel2.Controls.Add(this.pnlPrgNo);
            this.panel2.Controls.Add(this.caption2);
            this.linerPanel3.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(660, 522);
            this.panel2.TabIndex = 0;
            this.linerPanel3.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // dgvBasePrg
            // 
            this.dgvBasePrg.AllowUserToAddRows = false;
            this.dgvBasePrg.AllowUserToDeleteRows = false;
            this.dgvBasePrg.AllowUserToResizeColumns = false;
            this.dgvBasePrg.AllowUserToResizeRows = false;
            this.dgvBasePrg.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvBasePrg.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvBasePrg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvBasePrg.ColumnHeadersVisible = false;
            this.dgvBasePrg.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmBasePrg});
            this.dgvBasePrg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvBasePrg.DoubleBuffered = true;
            this.dgvBasePrg.HideSelection = false;
            this.dgvBasePrg.Location = new System.Drawing.Point(0, 60);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvBasePrg.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvBasePrg.Name = "dgvBasePrg";
            this.dgvBasePrg.ReadOnlyCellSkip = false;
            this.dgvBasePrg.RowHeadersVisible = false;
            this.dgvBasePrg.RowTemplate.Height = 21;
            this.dgvBasePrg.Size = new System.Drawing.Size(660, 462);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvBasePrg.SortOption = dataGridViewSortOption1;
            this.dgvBasePrg.TabIndex = 0;
            this.dgvBasePrg.UseEditMenu = false;
            this.dgvBasePrg.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
            // 
            // clmBasePrg
            // 
            this.clmBasePrg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmBasePrg.HeaderText = "Column1";
            this.clmBasePrg.Name = "clmBasePrg";
            this.clmBasePrg.ReadOnly = true;
            this.clmBasePrg.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmBasePrg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // pnlPrgNo
            // 
            this.pnlPrgNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPrgNo.BackColor = System.Drawing.Color.Black;
            this.pnlPrgNo.Controls.Add(this.lblPrgNo);
            this.pnlPrgNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPrgNo.ForeColor = System.Drawing.SystemColors.HighlightText;
            this.pnlPrgNo.Header.FontSize = 0F;
            this.pnlPrgNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlPrgNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlPrgNo.Header.Text = "";
            this.pnlPrgNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPrgNo.Header.Visible = false;
            this.pnlPrgNo.Header.Width = 150;
            this.pnlPrgNo.Location = new System.Drawing.Point(0, 30);
            this.pnlPrgNo.Name = "pnlPrgNo";
            this.pnlPrgNo.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.pnlPrgNo.Size = new System.Drawing.Size(660, 30);
            this.pnlPrgNo.TabIndex = 3;
            this.pnlPrgNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPrgNo.UnderlineVisible = false;
            // 
            // lblPrgNo
            // 
            this.lblPrgNo.AutoSize = true;
            this.pnlPrgNo.SetHorizontalDock(this.lblPrgNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblPrgNo.Location = new System.Drawing.Point(3, 7);
            this.lblPrgNo.Name = "lblPrgNo";
            this.lblPrgNo.Size = new System.Drawing.Size(50, 16);
            this.lblPrgNo.TabIndex = 1;
            this.lblPrgNo.Text = "O****";
            this.pnlPrgNo.SetVerticalDock(this.lblPrgNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(660, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Bar;
            this.caption2.TabIndex = 1;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象プログラム||";
            // 
            // panel6
            // 
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(1320, 100);
            this.panel6.TabIndex = 9;
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 622);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1320, 100);
            this.panel3.TabIndex = 8;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnOutNc);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 722);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel5.Size = new System.Drawing.Size(1320, 55);
            this.linerPanel5.TabIndex = 7;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnOutNc
            // 
            this.btnOutNc.BackColor = System.Drawing.Color.Transparent;
            this.btnOutNc.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.btnOutNc, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnOutNc.Image = null;
            this.btnOutNc.Location = new System.Drawing.Point(560, 3);
            this.btnOutNc.Name = "btnOutNc";
            this.btnOutNc.Size = new System.Drawing.Size(200, 49);
            this.btnOutNc.TabIndex = 0;
            this.btnOutNc.Text = "||NCプログラム出力||";
            this.linerPanel5.SetVerticalDock(this.btnOutNc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOutNc.Click += new System.EventHandler(this.btnOutNc_Click);
            // 
            // ResultCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.DetailVisible = false;
            this.Name = "ResultCtrl";
            this.Size = new System.Drawing.Size(1420, 777);
            this.Load += new System.EventHandler(this.ResultCtrl_Load);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).EndInit();
            this.linerPanel3.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvBasePrg)).EndInit();
            this.pnlPrgNo.ResumeLayout(false);
            this.pnlPrgNo.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel5;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvBasePrg;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBasePrg;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.PrimaryButton btnOutNc;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel6;
        private EvlaTix.KMLib.Controls.KmPictureBox kmPictureBox1;
        private Ralvero.Common.UI.LinerPanel pnlPrgNo;
        private System.Windows.Forms.Label lblPrgNo;
    }
}
