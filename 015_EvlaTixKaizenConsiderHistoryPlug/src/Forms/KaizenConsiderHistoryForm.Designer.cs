namespace EvlaTix.KaizenConsiderHistoryPlugin.Forms
{
    partial class KaizenConsiderHistoryForm : EvlaTix.KMLib.Forms.MdiChildFormBase
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(KaizenConsiderHistoryForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlContent = new System.Windows.Forms.Panel();
            this.ctrlHistoryTable = new EvlaTix.KaizenConsiderHistoryPlugin.Ctrls.HistoryTableCtrl();
            this.splitterContent = new EvlaTix.KMLib.Controls.KmSplitter();
            this.ctrlHistoryGraph = new EvlaTix.KaizenConsiderHistoryPlugin.Ctrls.HistoryGraphCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel4 = new System.Windows.Forms.Panel();
            this.ctrlDateRange = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.ctrlMcSelect = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnOutputExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnColumnVisibleConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.btnReset = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.panel31 = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlContent.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.panel1);
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Controls.Add(this.panel4);
            this.pnlConfig.Controls.Add(this.ctrlDateRange);
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
            this.pnlConfig.Size = new System.Drawing.Size(280, 506);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnOutputExcel);
            this.pnlTool.Controls.Add(this.panel3);
            this.pnlTool.Controls.Add(this.btnColumnVisibleConfig);
            this.pnlTool.Size = new System.Drawing.Size(1264, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlContent);
            this.pnlMain.Location = new System.Drawing.Point(290, 38);
            this.pnlMain.Size = new System.Drawing.Size(974, 643);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel6);
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new System.Drawing.Size(280, 107);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 47);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(280, 60);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Expand);
            this.btnUpdate.Image = global::EvlaTix.KaizenConsiderHistoryPlugin.Properties.Resources.Refresh24;
            this.btnUpdate.Location = new System.Drawing.Point(60, 5);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // pnlContent
            // 
            this.pnlContent.Controls.Add(this.ctrlHistoryTable);
            this.pnlContent.Controls.Add(this.splitterContent);
            this.pnlContent.Controls.Add(this.ctrlHistoryGraph);
            this.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlContent.Location = new System.Drawing.Point(0, 0);
            this.pnlContent.Name = "pnlContent";
            this.pnlContent.Size = new System.Drawing.Size(974, 643);
            this.pnlContent.TabIndex = 3;
            // 
            // ctrlHistoryTable
            // 
            this.ctrlHistoryTable.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlHistoryTable.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlHistoryTable.Location = new System.Drawing.Point(0, 310);
            this.ctrlHistoryTable.Margin = new System.Windows.Forms.Padding(4);
            this.ctrlHistoryTable.Name = "ctrlHistoryTable";
            this.ctrlHistoryTable.Size = new System.Drawing.Size(974, 333);
            this.ctrlHistoryTable.TabIndex = 1;
            // 
            // splitterContent
            // 
            this.splitterContent.BackColor = System.Drawing.Color.Transparent;
            this.splitterContent.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitterContent.BackgroundImage")));
            this.splitterContent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitterContent.CanExpand = true;
            this.splitterContent.Dock = System.Windows.Forms.DockStyle.Top;
            this.splitterContent.Location = new System.Drawing.Point(0, 300);
            this.splitterContent.MinSize = 0;
            this.splitterContent.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitterContent.Name = "splitterContent";
            this.splitterContent.Size = new System.Drawing.Size(974, 10);
            this.splitterContent.TabIndex = 2;
            this.splitterContent.TabStop = false;
            // 
            // ctrlHistoryGraph
            // 
            this.ctrlHistoryGraph.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlHistoryGraph.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlHistoryGraph.Location = new System.Drawing.Point(0, 0);
            this.ctrlHistoryGraph.Margin = new System.Windows.Forms.Padding(4);
            this.ctrlHistoryGraph.Name = "ctrlHistoryGraph";
            this.ctrlHistoryGraph.Size = new System.Drawing.Size(974, 300);
            this.ctrlHistoryGraph.TabIndex = 0;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(3, 109);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(274, 5);
            this.panel4.TabIndex = 3;
            // 
            // ctrlDateRange
            // 
            this.ctrlDateRange.AutoSize = true;
            this.ctrlDateRange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlDateRange.CustomFormat = "";
            this.ctrlDateRange.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlDateRange.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlDateRange.Location = new System.Drawing.Point(3, 3);
            this.ctrlDateRange.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlDateRange.Max = new System.DateTime(2024, 2, 13, 0, 0, 0, 0);
            this.ctrlDateRange.Min = new System.DateTime(2019, 6, 12, 0, 0, 0, 0);
            this.ctrlDateRange.Name = "ctrlDateRange";
            this.ctrlDateRange.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlDateRange.Size = new System.Drawing.Size(274, 106);
            this.ctrlDateRange.TabIndex = 72;
            this.ctrlDateRange.Text = "||期間||";
            this.ctrlDateRange.TitleCheckBoxVisible = false;
            this.ctrlDateRange.TitleChecked = true;
            this.ctrlDateRange.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = true;
            this.ctrlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMcSelect.Location = new System.Drawing.Point(3, 114);
            this.ctrlMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = 2147483647;
            this.ctrlMcSelect.Size = new System.Drawing.Size(274, 75);
            this.ctrlMcSelect.TabIndex = 83;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            this.ctrlMcSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(3, 189);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(274, 5);
            this.panel1.TabIndex = 4;
            // 
            // btnOutputExcel
            // 
            this.btnOutputExcel.AutoSize = true;
            this.btnOutputExcel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnOutputExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutputExcel.BackgroundImage")));
            this.btnOutputExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOutputExcel.BackgroundSize = 0;
            this.btnOutputExcel.DisabledImage = null;
            this.btnOutputExcel.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnOutputExcel.EnabledImage = null;
            this.btnOutputExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnOutputExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOutputExcel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnOutputExcel.Image = global::EvlaTix.KaizenConsiderHistoryPlugin.Properties.Resources.Excel20;
            this.btnOutputExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnOutputExcel.Location = new System.Drawing.Point(119, 2);
            this.btnOutputExcel.Name = "btnOutputExcel";
            this.btnOutputExcel.Size = new System.Drawing.Size(170, 30);
            this.btnOutputExcel.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnOutputExcel.TabIndex = 4;
            this.btnOutputExcel.Text = "||検索結果EXCEL出力||";
            this.btnOutputExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOutputExcel.UseVisualStyleBackColor = true;
            this.btnOutputExcel.Click += new System.EventHandler(this.btnOutputExcel_Click);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel3.Location = new System.Drawing.Point(114, 2);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(5, 30);
            this.panel3.TabIndex = 5;
            // 
            // btnColumnVisibleConfig
            // 
            this.btnColumnVisibleConfig.AutoSize = true;
            this.btnColumnVisibleConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnColumnVisibleConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnColumnVisibleConfig.BackgroundImage")));
            this.btnColumnVisibleConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnColumnVisibleConfig.BackgroundSize = 0;
            this.btnColumnVisibleConfig.DisabledImage = null;
            this.btnColumnVisibleConfig.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnColumnVisibleConfig.EnabledImage = null;
            this.btnColumnVisibleConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnColumnVisibleConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.btnColumnVisibleConfig.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnColumnVisibleConfig.Image = global::EvlaTix.KaizenConsiderHistoryPlugin.Properties.Resources.Select20;
            this.btnColumnVisibleConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnColumnVisibleConfig.Location = new System.Drawing.Point(2, 2);
            this.btnColumnVisibleConfig.Name = "btnColumnVisibleConfig";
            this.btnColumnVisibleConfig.Size = new System.Drawing.Size(112, 30);
            this.btnColumnVisibleConfig.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnColumnVisibleConfig.TabIndex = 6;
            this.btnColumnVisibleConfig.Text = "||列表示設定||";
            this.btnColumnVisibleConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnColumnVisibleConfig.UseVisualStyleBackColor = true;
            this.btnColumnVisibleConfig.Click += new System.EventHandler(this.btnColumnVisibleConfig_Click);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.btnReset);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(280, 46);
            this.linerPanel6.TabIndex = 7;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // btnReset
            // 
            this.btnReset.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnReset.BackgroundImage")));
            this.btnReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnReset.BackgroundSize = 0;
            this.btnReset.DisabledImage = null;
            this.btnReset.EnabledImage = null;
            this.btnReset.FillColor = System.Drawing.Color.Transparent;
            this.btnReset.FillColor2 = System.Drawing.Color.Transparent;
            this.btnReset.FlatAppearance.BorderSize = 0;
            this.btnReset.Font = new System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.linerPanel6.SetHorizontalDock(this.btnReset, Ralvero.Common.UI.LinerPanelHorizontalDock.Expand);
            this.btnReset.Image = global::EvlaTix.KaizenConsiderHistoryPlugin.Properties.Resources.Cancel15;
            this.btnReset.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReset.Location = new System.Drawing.Point(75, 5);
            this.btnReset.Margin = new System.Windows.Forms.Padding(4);
            this.btnReset.Name = "btnReset";
            this.btnReset.Size = new System.Drawing.Size(130, 36);
            this.btnReset.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnReset.TabIndex = 0;
            this.btnReset.Text = "||条件クリア||";
            this.btnReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnReset.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnReset, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnReset.Click += new System.EventHandler(this.btnReset_Click);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.panel11);
            this.linerPanel5.Controls.Add(this.panel31);
            this.linerPanel5.Controls.Add(this.panel2);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 46);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(280, 1);
            this.linerPanel5.TabIndex = 6;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // panel11
            // 
            this.panel11.BackColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel11.Location = new System.Drawing.Point(10, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(260, 1);
            this.panel11.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel31
            // 
            this.linerPanel5.SetHorizontalDock(this.panel31, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel31.Location = new System.Drawing.Point(270, 0);
            this.panel31.Name = "panel31";
            this.panel31.Size = new System.Drawing.Size(10, 1);
            this.panel31.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel31, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel2
            // 
            this.linerPanel5.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 1);
            this.panel2.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // KaizenConsiderHistoryForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 681);
            this.ConfigPanelWidth = 280;
            this.ConfigTitle = "||検索条件||";
            this.ConfigToolPanelHeight = 107;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "KaizenConsiderHistoryForm";
            this.Text = "||改善検討履歴||";
            this.Load += new System.EventHandler(this.KaizenConsiderHistoryForm_Load);
            this.Shown += new System.EventHandler(this.KaizenConsiderHistoryForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlContent.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl ctrlDateRange;
        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl ctrlMcSelect;
        private System.Windows.Forms.Panel panel1;

        #region コントロール変数

        private Ralvero.Common.UI.LinerPanel linerPanel1;

        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;

        private System.Windows.Forms.Panel pnlContent;
        private EvlaTix.KaizenConsiderHistoryPlugin.Ctrls.HistoryGraphCtrl ctrlHistoryGraph;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMLib.Controls.KmSplitter splitterContent;
        private EvlaTix.KaizenConsiderHistoryPlugin.Ctrls.HistoryTableCtrl ctrlHistoryTable;
        #endregion コントロール変数

        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private EvlaTix.KMLib.Controls.KmButton btnReset;
        private System.Windows.Forms.Panel panel11;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.KmButton btnColumnVisibleConfig;
        private EvlaTix.KMLib.Controls.KmButton btnOutputExcel;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel31;
        private System.Windows.Forms.Panel panel2;
    }
}
