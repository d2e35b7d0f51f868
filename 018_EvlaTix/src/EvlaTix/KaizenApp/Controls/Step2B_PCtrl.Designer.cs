namespace EvlaTix.KaizenApp.Controls
{
    partial class Step2B_PCtrl
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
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

        #region コンポーネント デザイナで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Step2B_PCtrl));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.lblHeader2 = new System.Windows.Forms.Label();
            this.lblHeader1 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lpAggregateSelect = new Ralvero.Common.UI.LinerPanel();
            this.btnReload = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.cboFilterType = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmProcess = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmImpPote = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmTapPote = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmEqPote = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChatterPotential = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChipFragmentPotential = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmPoteSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.linerPanel1.SuspendLayout();
            this.lpAggregateSelect.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // lblHeader2
            // 
            this.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader2.Location = new System.Drawing.Point(0, 40);
            this.lblHeader2.Name = "lblHeader2";
            this.lblHeader2.Size = new System.Drawing.Size(1000, 35);
            this.lblHeader2.TabIndex = 3;
            this.lblHeader2.Text = "||改善したい項目を選択して左下の「次へ」ボタンをクリックするか、グラフをダブルクリックすると次へ進みます。||";
            this.lblHeader2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblHeader1
            // 
            this.lblHeader1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader1.Location = new System.Drawing.Point(0, 0);
            this.lblHeader1.Name = "lblHeader1";
            this.lblHeader1.Size = new System.Drawing.Size(1000, 40);
            this.lblHeader1.TabIndex = 4;
            this.lblHeader1.Text = "***";
            this.lblHeader1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lpAggregateSelect);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 75);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1000, 40);
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lpAggregateSelect
            // 
            this.lpAggregateSelect.AutoSize = true;
            this.lpAggregateSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lpAggregateSelect.Controls.Add(this.btnReload);
            this.lpAggregateSelect.Controls.Add(this.panel5);
            this.lpAggregateSelect.Controls.Add(this.cboFilterType);
            this.lpAggregateSelect.Controls.Add(this.label1);
            this.lpAggregateSelect.Header.FontSize = 0F;
            this.lpAggregateSelect.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpAggregateSelect.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpAggregateSelect.Header.Text = "";
            this.lpAggregateSelect.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpAggregateSelect.Header.Visible = false;
            this.lpAggregateSelect.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.lpAggregateSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lpAggregateSelect.Location = new System.Drawing.Point(0, 0);
            this.lpAggregateSelect.Name = "lpAggregateSelect";
            this.lpAggregateSelect.Size = new System.Drawing.Size(348, 40);
            this.lpAggregateSelect.TabIndex = 14;
            this.lpAggregateSelect.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpAggregateSelect.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.lpAggregateSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // btnReload
            // 
            this.btnReload.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnReload.BackgroundImage")));
            this.btnReload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnReload.BackgroundSize = 0;
            this.btnReload.DisabledImage = null;
            this.btnReload.EnabledImage = null;
            this.btnReload.FillColor = System.Drawing.Color.Transparent;
            this.btnReload.FillColor2 = System.Drawing.Color.Transparent;
            this.lpAggregateSelect.SetHorizontalDock(this.btnReload, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnReload.Location = new System.Drawing.Point(255, 0);
            this.btnReload.Name = "btnReload";
            this.btnReload.Size = new System.Drawing.Size(90, 40);
            this.btnReload.Style = Ralvero.Common.UI.ButtonStyle.FillAlways;
            this.btnReload.TabIndex = 1;
            this.btnReload.Text = "||更新||";
            this.btnReload.UseVisualStyleBackColor = true;
            this.lpAggregateSelect.SetVerticalDock(this.btnReload, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnReload.Click += new System.EventHandler(this.btnReload_Click);
            // 
            // panel5
            // 
            this.lpAggregateSelect.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(245, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(10, 40);
            this.panel5.TabIndex = 10;
            this.lpAggregateSelect.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // cboFilterType
            // 
            this.cboFilterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboFilterType.FormattingEnabled = true;
            this.lpAggregateSelect.SetHorizontalDock(this.cboFilterType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboFilterType.Location = new System.Drawing.Point(65, 10);
            this.cboFilterType.Name = "cboFilterType";
            this.cboFilterType.Size = new System.Drawing.Size(180, 20);
            this.cboFilterType.TabIndex = 6;
            this.lpAggregateSelect.SetVerticalDock(this.cboFilterType, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.lpAggregateSelect.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 14);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(65, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "||集計単位||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpAggregateSelect.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.dgv);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 115);
            this.panel1.Margin = new System.Windows.Forms.Padding(0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1000, 685);
            this.panel1.TabIndex = 6;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle4.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle4;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmProcess,
            this.clmImpPote,
            this.clmTapPote,
            this.clmEqPote,
            this.clmChatterPotential,
            this.clmChipFragmentPotential,
            this.clmPoteSum});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Column;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.RowHeadersDefaultCellStyle = dataGridViewCellStyle5;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 35;
            this.dgv.Size = new System.Drawing.Size(1000, 685);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Office;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // clmProcess
            // 
            this.clmProcess.HeaderText = "***";
            this.clmProcess.Name = "clmProcess";
            this.clmProcess.ReadOnly = true;
            // 
            // clmImpPote
            // 
            this.clmImpPote.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmImpPote.HeaderText = "||工具改善ポテンシャル[min]||";
            this.clmImpPote.Name = "clmImpPote";
            this.clmImpPote.ReadOnly = true;
            // 
            // clmTapPote
            // 
            this.clmTapPote.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmTapPote.HeaderText = "||タップ早戻しポテンシャル[min]||";
            this.clmTapPote.Name = "clmTapPote";
            this.clmTapPote.ReadOnly = true;
            // 
            // clmEqPote
            // 
            this.clmEqPote.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmEqPote.HeaderText = "||切削抵抗一定化ポテンシャル[min]||";
            this.clmEqPote.Name = "clmEqPote";
            this.clmEqPote.ReadOnly = true;
            // 
            // clmChatterPotential
            // 
            this.clmChatterPotential.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmChatterPotential.HeaderText = "||びびり抑制制御ポテンシャル[min]||";
            this.clmChatterPotential.Name = "clmChatterPotential";
            this.clmChatterPotential.ReadOnly = true;
            // 
            // clmChipFragmentPotential
            // 
            this.clmChipFragmentPotential.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmChipFragmentPotential.HeaderText = "||切屑分断制御ポテンシャル[min]||";
            this.clmChipFragmentPotential.Name = "clmChipFragmentPotential";
            this.clmChipFragmentPotential.ReadOnly = true;
            // 
            // clmPoteSum
            // 
            this.clmPoteSum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmPoteSum.HeaderText = "||改善ポテンシャル[min]||";
            this.clmPoteSum.Name = "clmPoteSum";
            this.clmPoteSum.ReadOnly = true;
            // 
            // Step2B_PCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.linerPanel1);
            this.Controls.Add(this.lblHeader2);
            this.Controls.Add(this.lblHeader1);
            this.Name = "Step2B_PCtrl";
            this.Size = new System.Drawing.Size(1000, 800);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.lpAggregateSelect.ResumeLayout(false);
            this.lpAggregateSelect.PerformLayout();
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
        private System.Windows.Forms.Label lblHeader2;
        private System.Windows.Forms.Label lblHeader1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel lpAggregateSelect;
        private EvlaTix.KMLib.Controls.KmButton btnReload;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.ComboBox cboFilterType;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcess;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmImpPote;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmTapPote;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmEqPote;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChatterPotential;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChipFragmentPotential;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmPoteSum;
    }
}
