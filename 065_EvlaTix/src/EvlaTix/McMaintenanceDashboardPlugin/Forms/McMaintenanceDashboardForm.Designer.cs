namespace EvlaTix.McMaintenanceDashboardPlugin.Forms
{
	partial class McMaintenanceDashboardForm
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

		#region Windows Form Designer generated code

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McMaintenanceDashboardForm));
			this.ctvMc = new EvlaTix.KMLib.Controls.SelectMcView();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
			this.pnlContent = new System.Windows.Forms.Panel();
			this.ctrlGraphTableView = new EvlaTix.McMaintenanceDashboardPlugin.Ctrls.DashBoardGraphTableViewCtrl();
			this.pnlHeader = new Ralvero.Common.UI.LinerPanel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.btnGraphVisible = new EvlaTix.KMLib.Controls.KmButton();
			this.panel1 = new System.Windows.Forms.Panel();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.panel4 = new System.Windows.Forms.Panel();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.cboFromYears = new System.Windows.Forms.ComboBox();
			this.panel2 = new System.Windows.Forms.Panel();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.lblToYear = new System.Windows.Forms.Label();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.kmPictureBox1 = new EvlaTix.KMLib.Controls.KmPictureBox();
			this.pnlConfig.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlConfigTool.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.pnlContent.SuspendLayout();
			this.pnlHeader.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.panel2.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).BeginInit();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
			this.pnlConfig.Controls.Add(this.ctvMc);
			this.pnlConfig.Controls.Add(this.panel4);
			this.pnlConfig.Controls.Add(this.caption1);
			this.pnlConfig.Controls.Add(this.panel2);
			this.pnlConfig.Controls.Add(this.caption2);
			this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
			this.pnlConfig.Size = new System.Drawing.Size(280, 591);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.pnlContent);
			this.pnlMain.Controls.Add(this.pnlHeader);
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
			// ctvMc
			// 
			this.ctvMc.AllExpandEnabled = true;
			this.ctvMc.AllSelectEnabled = true;
			this.ctvMc.BackColor = System.Drawing.SystemColors.ControlLight;
			this.ctvMc.BranchVisible = true;
			this.ctvMc.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctvMc.Items = null;
			this.ctvMc.Location = new System.Drawing.Point(3, 122);
			this.ctvMc.MajorSelectVisible = false;
			this.ctvMc.MultiSelect = true;
			this.ctvMc.Name = "ctvMc";
			this.ctvMc.SelectedCountVisible = true;
			this.ctvMc.SelectedUpperLimit = int.MaxValue;
			this.ctvMc.Size = new System.Drawing.Size(274, 466);
			this.ctvMc.SortOrder = System.Windows.Forms.SortOrder.None;
			this.ctvMc.TabIndex = 0;
			this.ctvMc.TreeBackColor = System.Drawing.SystemColors.Window;
			this.ctvMc.TreeBorderStyle = System.Windows.Forms.BorderStyle.None;
			this.ctvMc.TreeForeColor = System.Drawing.SystemColors.WindowText;
			this.ctvMc.Validated += new System.EventHandler(this.ctrl_Change);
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
			// pnlContent
			// 
			this.pnlContent.Controls.Add(this.ctrlGraphTableView);
			this.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlContent.Location = new System.Drawing.Point(0, 38);
			this.pnlContent.Name = "pnlContent";
			this.pnlContent.Size = new System.Drawing.Size(974, 643);
			this.pnlContent.TabIndex = 3;
			// 
			// ctrlGraphTableView
			// 
			this.ctrlGraphTableView.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctrlGraphTableView.Location = new System.Drawing.Point(0, 0);
			this.ctrlGraphTableView.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
			this.ctrlGraphTableView.Name = "ctrlGraphTableView";
			this.ctrlGraphTableView.Size = new System.Drawing.Size(974, 643);
			this.ctrlGraphTableView.TabIndex = 0;
			// 
			// pnlHeader
			// 
			this.pnlHeader.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.pnlHeader.Controls.Add(this.panel3);
			this.pnlHeader.Controls.Add(this.btnGraphVisible);
			this.pnlHeader.Controls.Add(this.panel1);
			this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlHeader.Header.FontSize = 0F;
			this.pnlHeader.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlHeader.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlHeader.Header.Text = "";
			this.pnlHeader.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlHeader.Header.Visible = false;
			this.pnlHeader.Header.Width = 150;
			this.pnlHeader.Location = new System.Drawing.Point(0, 0);
			this.pnlHeader.Name = "pnlHeader";
			this.pnlHeader.Padding = new System.Windows.Forms.Padding(3);
			this.pnlHeader.Size = new System.Drawing.Size(974, 38);
			this.pnlHeader.TabIndex = 1;
			this.pnlHeader.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlHeader.UnderlineVisible = false;
			// 
			// panel3
			// 
			this.pnlHeader.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel3.Location = new System.Drawing.Point(131, 3);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(3, 32);
			this.panel3.TabIndex = 4;
			this.pnlHeader.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnGraphVisible
			// 
			this.btnGraphVisible.AutoSize = true;
			this.btnGraphVisible.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphVisible.BackgroundImage")));
			this.btnGraphVisible.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnGraphVisible.BackgroundSize = 0;
			this.btnGraphVisible.DisabledImage = null;
			this.btnGraphVisible.EnabledImage = null;
			this.btnGraphVisible.FillColor = System.Drawing.Color.Transparent;
			this.btnGraphVisible.FillColor2 = System.Drawing.Color.Transparent;
			this.btnGraphVisible.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.pnlHeader.SetHorizontalDock(this.btnGraphVisible, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnGraphVisible.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.btnGraphVisible.Location = new System.Drawing.Point(6, 3);
			this.btnGraphVisible.Name = "btnGraphVisible";
			this.btnGraphVisible.Size = new System.Drawing.Size(125, 32);
			this.btnGraphVisible.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnGraphVisible.TabIndex = 3;
			this.btnGraphVisible.Text = "||グラフ表示切替||";
			this.btnGraphVisible.UseVisualStyleBackColor = true;
			this.pnlHeader.SetVerticalDock(this.btnGraphVisible, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnGraphVisible.Click += new System.EventHandler(this.btnGraphVisible_Click);
			// 
			// panel1
			// 
			this.pnlHeader.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel1.Location = new System.Drawing.Point(3, 3);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(3, 32);
			this.panel1.TabIndex = 1;
			this.pnlHeader.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.ForeColor = System.Drawing.Color.White;
			this.caption1.Location = new System.Drawing.Point(3, 97);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(274, 20);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption1.TabIndex = 1;
			this.caption1.TabStop = false;
			this.caption1.Text = "||設備一覧||";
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
			this.panel4.Location = new System.Drawing.Point(3, 117);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(274, 5);
			this.panel4.TabIndex = 3;
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.ForeColor = System.Drawing.Color.White;
			this.caption2.Location = new System.Drawing.Point(3, 3);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(274, 20);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption2.TabIndex = 2;
			this.caption2.TabStop = false;
			this.caption2.Text = "||対象期間||";
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.cboFromYears);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(8, 2);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(266, 33);
			this.linerPanel2.TabIndex = 0;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// cboFromYears
			// 
			this.cboFromYears.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboFromYears.FormattingEnabled = true;
			this.linerPanel2.SetHorizontalDock(this.cboFromYears, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.cboFromYears.Location = new System.Drawing.Point(0, 5);
			this.cboFromYears.Name = "cboFromYears";
			this.cboFromYears.Size = new System.Drawing.Size(266, 23);
			this.cboFromYears.TabIndex = 0;
			this.linerPanel2.SetVerticalDock(this.cboFromYears, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboFromYears.SelectedValueChanged += new System.EventHandler(this.ctrl_Change);
			this.cboFromYears.Validated += new System.EventHandler(this.ctrl_Change);
			// 
			// panel2
			// 
			this.panel2.AutoSize = true;
			this.panel2.Controls.Add(this.linerPanel4);
			this.panel2.Controls.Add(this.linerPanel3);
			this.panel2.Controls.Add(this.linerPanel2);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel2.Location = new System.Drawing.Point(3, 23);
			this.panel2.Name = "panel2";
			this.panel2.Padding = new System.Windows.Forms.Padding(8, 2, 0, 0);
			this.panel2.Size = new System.Drawing.Size(274, 74);
			this.panel2.TabIndex = 0;
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.lblToYear);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(8, 49);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(266, 25);
			this.linerPanel4.TabIndex = 1;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// lblToYear
			// 
			this.lblToYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.linerPanel4.SetHorizontalDock(this.lblToYear, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblToYear.Location = new System.Drawing.Point(0, 0);
			this.lblToYear.Name = "lblToYear";
			this.lblToYear.Size = new System.Drawing.Size(266, 25);
			this.lblToYear.TabIndex = 0;
			this.lblToYear.Text = "******";
			this.lblToYear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.SetVerticalDock(this.lblToYear, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.kmPictureBox1);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(8, 35);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(266, 14);
			this.linerPanel3.TabIndex = 1;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// kmPictureBox1
			// 
			this.kmPictureBox1.DarkModeImageInvert = true;
			this.linerPanel3.SetHorizontalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.kmPictureBox1.Image = global::EvlaTix.McMaintenanceDashboardPlugin.Properties.Resources.ArrowBottom14B;
			this.kmPictureBox1.Location = new System.Drawing.Point(126, 0);
			this.kmPictureBox1.Name = "kmPictureBox1";
			this.kmPictureBox1.Size = new System.Drawing.Size(14, 14);
			this.kmPictureBox1.TabIndex = 0;
			this.kmPictureBox1.TabStop = false;
			this.linerPanel3.SetVerticalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// McMaintenanceDashboardForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1264, 681);
			this.ConfigPanelWidth = 280;
			this.ConfigTitle = "||検索条件||";
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "McMaintenanceDashboardForm";
			this.Text = "||保全ダッシュボード||";
			this.ToolPanelVisible = false;
			this.Load += new System.EventHandler(this.McMaintenanceDashboardForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlMain.ResumeLayout(false);
			this.pnlConfigTool.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.pnlContent.ResumeLayout(false);
			this.pnlHeader.ResumeLayout(false);
			this.pnlHeader.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).EndInit();
			this.ResumeLayout(false);

		}

		#endregion

		private EvlaTix.KMLib.Controls.SelectMcView ctvMc;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
		private System.Windows.Forms.Panel pnlContent;
		private Ralvero.Common.UI.LinerPanel pnlHeader;
		private System.Windows.Forms.Panel panel1;
		private EvlaTix.KMLib.Controls.KmButton btnGraphVisible;
		private System.Windows.Forms.Panel panel3;
		private Ralvero.Common.UI.Caption caption1;
		private Ralvero.Common.UI.Editor editor;
		private System.Windows.Forms.Panel panel4;
		private EvlaTix.McMaintenanceDashboardPlugin.Ctrls.DashBoardGraphTableViewCtrl ctrlGraphTableView;
		private Ralvero.Common.UI.Caption caption2;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.Panel panel2;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private EvlaTix.KMLib.Controls.KmPictureBox kmPictureBox1;
		private System.Windows.Forms.Label lblToYear;
		private System.Windows.Forms.ComboBox cboFromYears;
	}
}
