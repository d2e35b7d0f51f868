namespace EvlaTix.VibrationStabilityLimitLine.Forms
{
    using EvlaTix.KMLib.Controls;
    partial class DataListForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用されているリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if(disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナーのサポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DataListForm));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle3 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption5 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnLimitLineView = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnResultView = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnNewMeas = new EvlaTix.KMLib.Controls.KmButton();
            this.ctrlMcSelect = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Size = new System.Drawing.Size(250, 382);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel1);
            this.pnlTool.Size = new System.Drawing.Size(1042, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Size = new System.Drawing.Size(782, 412);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 450);
            this.pnlBottom.Size = new System.Drawing.Size(1042, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnLimitLineView);
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Controls.Add(this.btnResultView);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.btnNewMeas);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(2, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1038, 30);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnLimitLineView
            // 
            this.btnLimitLineView.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnLimitLineView.BackgroundImage")));
            this.btnLimitLineView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnLimitLineView.BackgroundSize = 0;
            this.btnLimitLineView.DisabledImage = null;
            this.btnLimitLineView.EnabledImage = null;
            this.btnLimitLineView.FillColor = System.Drawing.Color.Transparent;
            this.btnLimitLineView.FillColor2 = System.Drawing.Color.Transparent;
            this.btnLimitLineView.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnLimitLineView, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnLimitLineView.Location = new System.Drawing.Point(360, 0);
            this.btnLimitLineView.Name = "btnLimitLineView";
            this.btnLimitLineView.Size = new System.Drawing.Size(170, 30);
            this.btnLimitLineView.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnLimitLineView.TabIndex = 4;
            this.btnLimitLineView.Text = "||安定限界線表示||";
            this.btnLimitLineView.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnLimitLineView, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnLimitLineView.Click += new System.EventHandler(this.btnLimitLineView_Click);
            // 
            // panel2
            // 
            this.panel2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(350, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 30);
            this.panel2.TabIndex = 3;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnResultView
            // 
            this.btnResultView.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnResultView.BackgroundImage")));
            this.btnResultView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnResultView.BackgroundSize = 0;
            this.btnResultView.DisabledImage = null;
            this.btnResultView.EnabledImage = null;
            this.btnResultView.FillColor = System.Drawing.Color.Transparent;
            this.btnResultView.FillColor2 = System.Drawing.Color.Transparent;
            this.btnResultView.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnResultView, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnResultView.Location = new System.Drawing.Point(180, 0);
            this.btnResultView.Name = "btnResultView";
            this.btnResultView.Size = new System.Drawing.Size(170, 30);
            this.btnResultView.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnResultView.TabIndex = 2;
            this.btnResultView.Text = "||測定結果表示||";
            this.btnResultView.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnResultView, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnResultView.Click += new System.EventHandler(this.btnResultView_Click);
            // 
            // panel1
            // 
            this.panel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(170, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 30);
            this.panel1.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnNewMeas
            // 
            this.btnNewMeas.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNewMeas.BackgroundImage")));
            this.btnNewMeas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNewMeas.BackgroundSize = 0;
            this.btnNewMeas.DisabledImage = null;
            this.btnNewMeas.EnabledImage = null;
            this.btnNewMeas.FillColor = System.Drawing.Color.Transparent;
            this.btnNewMeas.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNewMeas.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnNewMeas, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnNewMeas.Location = new System.Drawing.Point(0, 0);
            this.btnNewMeas.Name = "btnNewMeas";
            this.btnNewMeas.Size = new System.Drawing.Size(170, 30);
            this.btnNewMeas.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNewMeas.TabIndex = 0;
            this.btnNewMeas.Text = "||新規測定||";
            this.btnNewMeas.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnNewMeas, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnNewMeas.Click += new System.EventHandler(this.btnNewMeas_Click);
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = true;
            this.ctrlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMcSelect.Location = new System.Drawing.Point(6, 6);
            this.ctrlMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = 2147483647;
            this.ctrlMcSelect.Size = new System.Drawing.Size(238, 75);
            this.ctrlMcSelect.TabIndex = 86;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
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
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle5;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle3.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.All;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle3;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 25;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(782, 412);
            dataGridViewSortOption5.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption5;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Default;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // DataListForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1042, 450);
            this.ConfigTitle = "||対象設備||";
            this.ConfigToolPanelVisible = false;
            this.Name = "DataListForm";
            this.Text = "DataListForm";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.DataListForm_FormClosed);
            this.Load += new System.EventHandler(this.DataListForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private global::Ralvero.Common.UI.LinerPanel linerPanel1;
        private KmButton btnLimitLineView;
        private System.Windows.Forms.Panel panel2;
        private KmButton btnResultView;
        private System.Windows.Forms.Panel panel1;
        private KmButton btnNewMeas;
        private global::EvlaTix.KMV.Controls.CheckableMcSelectCtrl ctrlMcSelect;
        private global::Ralvero.Common.UI.Editor editor;
        private KmDataGridView dgv;
    }
}
