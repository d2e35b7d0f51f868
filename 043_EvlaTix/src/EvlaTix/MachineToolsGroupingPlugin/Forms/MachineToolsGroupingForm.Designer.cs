namespace EvlaTix.MachineToolsGroupingPlugin.Forms
{
    partial class MachineToolsGroupingForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true、破棄しない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MachineToolsGroupingForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel4 = new System.Windows.Forms.Panel();
            this.ctrlMcSelect = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.capMachineType = new Ralvero.Common.UI.Caption();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.pnlMachineType = new System.Windows.Forms.Panel();
            this.pbxMachineType = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.ctrlMachineToolTypeSelect = new EvlaTix.MachineToolsGroupingPlugin.Ctrls.MachineToolTypeSelectCtrl();
            this.ctrlMachineToolGrouping = new EvlaTix.MachineToolsGroupingPlugin.Ctrls.MachineToolGroupingCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.pnlMachineType.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pbxMachineType)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Controls.Add(this.panel4);
            this.pnlConfig.Controls.Add(this.linerPanel3);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
            this.pnlConfig.Size = new System.Drawing.Size(280, 621);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.ctrlMachineToolGrouping);
            this.pnlMain.Controls.Add(this.ctrlMachineToolTypeSelect);
            this.pnlMain.Location = new System.Drawing.Point(290, 0);
            this.pnlMain.Size = new System.Drawing.Size(974, 681);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new System.Drawing.Size(280, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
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
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new System.Drawing.Point(60, 5);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(3, 53);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(274, 5);
            this.panel4.TabIndex = 3;
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = true;
            this.ctrlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMcSelect.Location = new System.Drawing.Point(3, 58);
            this.ctrlMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = 5;
            this.ctrlMcSelect.Size = new System.Drawing.Size(274, 75);
            this.ctrlMcSelect.TabIndex = 83;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            this.ctrlMcSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // capMachineType
            // 
            this.capMachineType.CaptionBackColor = System.Drawing.Color.Empty;
            this.capMachineType.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.capMachineType, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.capMachineType.Location = new System.Drawing.Point(50, 0);
            this.capMachineType.Name = "capMachineType";
            this.capMachineType.Size = new System.Drawing.Size(224, 50);
            this.capMachineType.Style = Ralvero.Common.UI.CaptionStyle.SemiDark;
            this.capMachineType.TabIndex = 84;
            this.capMachineType.TabStop = false;
            this.capMachineType.Text = "||設備タイプ：************||";
            this.linerPanel3.SetVerticalDock(this.capMachineType, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.capMachineType);
            this.linerPanel3.Controls.Add(this.pnlMachineType);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(3, 3);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(274, 50);
            this.linerPanel3.TabIndex = 50;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // pnlMachineType
            // 
            this.pnlMachineType.BackColor = System.Drawing.SystemColors.Control;
            this.pnlMachineType.Controls.Add(this.pbxMachineType);
            this.linerPanel3.SetHorizontalDock(this.pnlMachineType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlMachineType.Location = new System.Drawing.Point(0, 0);
            this.pnlMachineType.Name = "pnlMachineType";
            this.pnlMachineType.Padding = new System.Windows.Forms.Padding(5);
            this.pnlMachineType.Size = new System.Drawing.Size(50, 50);
            this.pnlMachineType.TabIndex = 86;
            this.linerPanel3.SetVerticalDock(this.pnlMachineType, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pbxMachineType
            // 
            this.pbxMachineType.BackColor = System.Drawing.SystemColors.Control;
            this.pbxMachineType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.pbxMachineType.Cursor = System.Windows.Forms.Cursors.Default;
            this.pbxMachineType.DarkModeImageInvert = true;
            this.pbxMachineType.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pbxMachineType.Location = new System.Drawing.Point(5, 5);
            this.pbxMachineType.Name = "pbxMachineType";
            this.pbxMachineType.Size = new System.Drawing.Size(40, 40);
            this.pbxMachineType.TabIndex = 85;
            this.pbxMachineType.TabStop = false;
            // 
            // ctrlMachineToolTypeSelect
            // 
            this.ctrlMachineToolTypeSelect.AutoSize = true;
            this.ctrlMachineToolTypeSelect.BackColor = System.Drawing.Color.Transparent;
            this.ctrlMachineToolTypeSelect.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlMachineToolTypeSelect.Location = new System.Drawing.Point(0, 0);
            this.ctrlMachineToolTypeSelect.Margin = new System.Windows.Forms.Padding(32, 16, 32, 16);
            this.ctrlMachineToolTypeSelect.Name = "ctrlMachineToolTypeSelect";
            this.ctrlMachineToolTypeSelect.Size = new System.Drawing.Size(974, 681);
            this.ctrlMachineToolTypeSelect.TabIndex = 0;
            // 
            // ctrlMachineToolGrouping
            // 
            this.ctrlMachineToolGrouping.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlMachineToolGrouping.Location = new System.Drawing.Point(0, 0);
            this.ctrlMachineToolGrouping.Margin = new System.Windows.Forms.Padding(4);
            this.ctrlMachineToolGrouping.Name = "ctrlMachineToolGrouping";
            this.ctrlMachineToolGrouping.Size = new System.Drawing.Size(974, 681);
            this.ctrlMachineToolGrouping.TabIndex = 0;
            // 
            // MachineToolsGroupingForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 681);
            this.ConfigPanelWidth = 280;
            this.ConfigTitleVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "MachineToolsGroupingForm";
            this.Text = "||工作機械グルーピング||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.McMaintenanceHistoryPlanForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.pnlMachineType.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pbxMachineType)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.PrimaryButton btnUpdate;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel panel4;
        private KMV.Controls.CheckableMcSelectCtrl ctrlMcSelect;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.Caption capMachineType;
        private System.Windows.Forms.Panel pnlMachineType;
        private KMLib.Controls.KmPictureBox pbxMachineType;
        private Ctrls.MachineToolTypeSelectCtrl ctrlMachineToolTypeSelect;
        private Ctrls.MachineToolGroupingCtrl ctrlMachineToolGrouping;
    }
}
