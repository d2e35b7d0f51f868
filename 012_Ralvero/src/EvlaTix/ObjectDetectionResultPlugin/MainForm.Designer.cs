namespace EvlaTix.ObjectDetectionResultPlugin
{
	internal partial class MainForm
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
			this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
			this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
			this.dateTimePicker = new System.Windows.Forms.DateTimePicker();
			this.checkablePanel2 = new EvlaTix.KMV.Controls.CheckablePanel();
			this.cboGraphType = new System.Windows.Forms.ComboBox();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.chkAutoUpdate = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.btnNextDay = new EvlaTix.KMLib.Controls.KmButton();
			this.btnPrevDay = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.btnExcelSave = new EvlaTix.KMLib.Controls.KmButton();
			this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.countLegend = new Ralvero.Common.UI.LegendView();
			this.panel2 = new System.Windows.Forms.Panel();
			this.btnGraphZoomOut = new EvlaTix.KMLib.Controls.KmButton();
			this.btnGraphZoomIn = new EvlaTix.KMLib.Controls.KmButton();
			this.pnlAreas = new System.Windows.Forms.Panel();
			this.timeScrollBar = new Ralvero.Common.UI.DoubleScrollBar();
			this.bigGraph = new EvlaTix.ObjectDetectionResultPlugin.GraphView();
			this.pnlBigGraph = new System.Windows.Forms.Panel();
			this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.btnBigGraphExit = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.tmrAutoUpdate = new System.Windows.Forms.Timer(this.components);
			this.pnlConfig.SuspendLayout();
			this.pnlTool.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlConfigTool.SuspendLayout();
			this.checkablePanel1.SuspendLayout();
			this.checkablePanel2.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.panel3.SuspendLayout();
			this.pnlBigGraph.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.Controls.Add(this.checkablePanel2);
			this.pnlConfig.Controls.Add(this.checkablePanel1);
			this.pnlConfig.Controls.Add(this.mcSelectCtrl);
			this.pnlConfig.Location = new System.Drawing.Point(0, 0);
			this.pnlConfig.Size = new System.Drawing.Size(270, 663);
			// 
			// pnlTool
			// 
			this.pnlTool.Controls.Add(this.outputShortcutFileCtrl);
			this.pnlTool.Controls.Add(this.btnExcelSave);
			this.pnlTool.Size = new System.Drawing.Size(1184, 34);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.pnlBigGraph);
			this.pnlMain.Controls.Add(this.pnlAreas);
			this.pnlMain.Controls.Add(this.timeScrollBar);
			this.pnlMain.Controls.Add(this.linerPanel2);
			this.pnlMain.Location = new System.Drawing.Point(280, 38);
			this.pnlMain.Size = new System.Drawing.Size(904, 823);
			// 
			// pnlConfigTool
			// 
			this.pnlConfigTool.Controls.Add(this.linerPanel4);
			this.pnlConfigTool.Controls.Add(this.linerPanel1);
			this.pnlConfigTool.Controls.Add(this.linerPanel7);
			this.pnlConfigTool.Size = new System.Drawing.Size(270, 160);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 861);
			this.pnlBottom.Size = new System.Drawing.Size(1184, 0);
			// 
			// mcSelectCtrl
			// 
			this.mcSelectCtrl.AutoSize = true;
			this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.mcSelectCtrl.CanMcSelect = true;
			this.mcSelectCtrl.CanMultiSelect = false;
			this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.mcSelectCtrl.Location = new System.Drawing.Point(6, 6);
			this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
			this.mcSelectCtrl.Name = "mcSelectCtrl";
			this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.mcSelectCtrl.SelectedUpperLimit = 2147483647;
			this.mcSelectCtrl.Size = new System.Drawing.Size(258, 75);
			this.mcSelectCtrl.TabIndex = 0;
			this.mcSelectCtrl.Text = "||対象設備||";
			this.mcSelectCtrl.TitleCheckBoxVisible = false;
			this.mcSelectCtrl.TitleChecked = true;
			this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
			// 
			// checkablePanel1
			// 
			this.checkablePanel1.AutoSize = true;
			this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.checkablePanel1.Controls.Add(this.dateTimePicker);
			this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.checkablePanel1.Location = new System.Drawing.Point(6, 81);
			this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
			this.checkablePanel1.Name = "checkablePanel1";
			this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.checkablePanel1.Size = new System.Drawing.Size(258, 54);
			this.checkablePanel1.TabIndex = 1;
			this.checkablePanel1.Text = "||日付||";
			this.checkablePanel1.TitleCheckBoxVisible = false;
			this.checkablePanel1.TitleChecked = true;
			// 
			// dateTimePicker
			// 
			this.dateTimePicker.Dock = System.Windows.Forms.DockStyle.Top;
			this.dateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			this.dateTimePicker.Location = new System.Drawing.Point(10, 32);
			this.dateTimePicker.Name = "dateTimePicker";
			this.dateTimePicker.Size = new System.Drawing.Size(248, 22);
			this.dateTimePicker.TabIndex = 15;
			this.dateTimePicker.Validated += new System.EventHandler(this.ctl_CtlChange);
			// 
			// checkablePanel2
			// 
			this.checkablePanel2.AutoSize = true;
			this.checkablePanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.checkablePanel2.Controls.Add(this.cboGraphType);
			this.checkablePanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.checkablePanel2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.checkablePanel2.Location = new System.Drawing.Point(6, 135);
			this.checkablePanel2.Margin = new System.Windows.Forms.Padding(0);
			this.checkablePanel2.Name = "checkablePanel2";
			this.checkablePanel2.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.checkablePanel2.Size = new System.Drawing.Size(258, 55);
			this.checkablePanel2.TabIndex = 2;
			this.checkablePanel2.Text = "||グラフ種類||";
			this.checkablePanel2.TitleCheckBoxVisible = false;
			this.checkablePanel2.TitleChecked = true;
			// 
			// cboGraphType
			// 
			this.cboGraphType.Dock = System.Windows.Forms.DockStyle.Top;
			this.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboGraphType.FormattingEnabled = true;
			this.cboGraphType.Location = new System.Drawing.Point(10, 32);
			this.cboGraphType.Name = "cboGraphType";
			this.cboGraphType.Size = new System.Drawing.Size(248, 23);
			this.cboGraphType.TabIndex = 15;
			this.cboGraphType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// linerPanel7
			// 
			this.linerPanel7.Controls.Add(this.chkAutoUpdate);
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point(0, 0);
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Size = new System.Drawing.Size(270, 40);
			this.linerPanel7.TabIndex = 9;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// chkAutoUpdate
			// 
			this.chkAutoUpdate.AutoSize = true;
			this.chkAutoUpdate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAutoUpdate.BackgroundImage")));
			this.chkAutoUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkAutoUpdate.FillColor = System.Drawing.Color.Transparent;
			this.chkAutoUpdate.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel7.SetHorizontalDock(this.chkAutoUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.chkAutoUpdate.Location = new System.Drawing.Point(82, 10);
			this.chkAutoUpdate.Name = "chkAutoUpdate";
			this.chkAutoUpdate.PressColorRate = 80;
			this.chkAutoUpdate.Size = new System.Drawing.Size(106, 20);
			this.chkAutoUpdate.Style = Ralvero.Common.UI.ButtonStyle.R1;
			this.chkAutoUpdate.TabIndex = 17;
			this.chkAutoUpdate.Text = "||自動更新||";
			this.chkAutoUpdate.UseVisualStyleBackColor = true;
			this.linerPanel7.SetVerticalDock(this.chkAutoUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.chkAutoUpdate.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnUpdate);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 40);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(270, 60);
			this.linerPanel1.TabIndex = 10;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnUpdate
			// 
			this.btnUpdate.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
			this.btnUpdate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUpdate.BackgroundImage")));
			this.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnUpdate.Image = null;
			this.btnUpdate.Location = new System.Drawing.Point(55, 5);
			this.btnUpdate.Margin = new System.Windows.Forms.Padding(4);
			this.btnUpdate.Name = "btnUpdate";
			this.btnUpdate.Size = new System.Drawing.Size(160, 50);
			this.btnUpdate.TabIndex = 2;
			this.btnUpdate.Text = "||更新||";
			this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.btnNextDay);
			this.linerPanel3.Controls.Add(this.btnPrevDay);
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel4.SetHorizontalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.linerPanel3.Location = new System.Drawing.Point(15, 0);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(240, 60);
			this.linerPanel3.TabIndex = 0;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			this.linerPanel4.SetVerticalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnNextDay
			// 
			this.btnNextDay.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNextDay.BackgroundImage")));
			this.btnNextDay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnNextDay.BackgroundSize = 0;
			this.btnNextDay.DisabledImage = null;
			this.btnNextDay.EnabledImage = null;
			this.btnNextDay.FillColor = System.Drawing.Color.Transparent;
			this.btnNextDay.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel3.SetHorizontalDock(this.btnNextDay, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnNextDay.Location = new System.Drawing.Point(130, 8);
			this.btnNextDay.Name = "btnNextDay";
			this.btnNextDay.Size = new System.Drawing.Size(100, 45);
			this.btnNextDay.Style = Ralvero.Common.UI.ButtonStyle.R1;
			this.btnNextDay.TabIndex = 1;
			this.btnNextDay.Text = "||次の日へ >||";
			this.btnNextDay.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.btnNextDay, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnNextDay.Click += new System.EventHandler(this.btnNextDay_Click);
			// 
			// btnPrevDay
			// 
			this.btnPrevDay.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPrevDay.BackgroundImage")));
			this.btnPrevDay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnPrevDay.BackgroundSize = 0;
			this.btnPrevDay.DisabledImage = null;
			this.btnPrevDay.EnabledImage = null;
			this.btnPrevDay.FillColor = System.Drawing.Color.Transparent;
			this.btnPrevDay.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel3.SetHorizontalDock(this.btnPrevDay, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnPrevDay.Location = new System.Drawing.Point(10, 8);
			this.btnPrevDay.Name = "btnPrevDay";
			this.btnPrevDay.Size = new System.Drawing.Size(100, 45);
			this.btnPrevDay.Style = Ralvero.Common.UI.ButtonStyle.R1;
			this.btnPrevDay.TabIndex = 0;
			this.btnPrevDay.Text = "||< 前の日へ||";
			this.btnPrevDay.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.btnPrevDay, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnPrevDay.Click += new System.EventHandler(this.btnPrevDay_Click);
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.linerPanel3);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 100);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(270, 60);
			this.linerPanel4.TabIndex = 12;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// btnExcelSave
			// 
			this.btnExcelSave.AutoSize = true;
			this.btnExcelSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.btnExcelSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelSave.BackgroundImage")));
			this.btnExcelSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnExcelSave.BackgroundSize = 0;
			this.btnExcelSave.DisabledImage = null;
			this.btnExcelSave.Dock = System.Windows.Forms.DockStyle.Left;
			this.btnExcelSave.EnabledImage = null;
			this.btnExcelSave.FillColor = System.Drawing.Color.Transparent;
			this.btnExcelSave.FillColor2 = System.Drawing.Color.Transparent;
			this.btnExcelSave.FlatAppearance.BorderSize = 0;
			this.btnExcelSave.Image = ((System.Drawing.Image)(resources.GetObject("btnExcelSave.Image")));
			this.btnExcelSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnExcelSave.Location = new System.Drawing.Point(2, 2);
			this.btnExcelSave.Margin = new System.Windows.Forms.Padding(4);
			this.btnExcelSave.Name = "btnExcelSave";
			this.btnExcelSave.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
			this.btnExcelSave.Size = new System.Drawing.Size(153, 30);
			this.btnExcelSave.Style = Ralvero.Common.UI.ButtonStyle.R1;
			this.btnExcelSave.TabIndex = 12;
			this.btnExcelSave.Text = "||EXCEL保存||";
			this.btnExcelSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnExcelSave.UseVisualStyleBackColor = true;
			this.btnExcelSave.Click += new System.EventHandler(this.btnExcelSave_Click);
			// 
			// outputShortcutFileCtrl
			// 
			this.outputShortcutFileCtrl.Dock = System.Windows.Forms.DockStyle.Left;
			this.outputShortcutFileCtrl.FlatButtonEnabled = false;
			this.outputShortcutFileCtrl.Location = new System.Drawing.Point(155, 2);
			this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
			this.outputShortcutFileCtrl.Size = new System.Drawing.Size(40, 30);
			this.outputShortcutFileCtrl.TabIndex = 13;
			this.outputShortcutFileCtrl.TextVisible = false;
			this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_OutputShortcut);
			// 
			// linerPanel2
			// 
			this.linerPanel2.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.linerPanel2.Controls.Add(this.panel3);
			this.linerPanel2.Controls.Add(this.panel2);
			this.linerPanel2.Controls.Add(this.btnGraphZoomOut);
			this.linerPanel2.Controls.Add(this.btnGraphZoomIn);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 0);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(904, 30);
			this.linerPanel2.TabIndex = 0;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// panel3
			// 
			this.panel3.Controls.Add(this.countLegend);
			this.panel3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.panel3.Location = new System.Drawing.Point(102, 0);
			this.panel3.Name = "panel3";
			this.panel3.Padding = new System.Windows.Forms.Padding(3);
			this.panel3.Size = new System.Drawing.Size(802, 30);
			this.panel3.TabIndex = 5;
			this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// countLegend
			// 
			this.countLegend.CanContainInvisibleSeries = false;
			this.countLegend.CheckVisible = false;
			this.countLegend.ColorTextEnabled = false;
			this.countLegend.Dock = System.Windows.Forms.DockStyle.Fill;
			this.countLegend.HighlightForeColor = System.Drawing.Color.Empty;
			this.countLegend.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Default;
			this.countLegend.ItemHeight = 30;
			this.countLegend.ItemSeparatorSize = 4;
			this.countLegend.ItemWidth = 100;
			this.countLegend.Location = new System.Drawing.Point(3, 3);
			this.countLegend.Margin = new System.Windows.Forms.Padding(0);
			this.countLegend.MarkWidth = 15;
			this.countLegend.MinimumSize = new System.Drawing.Size(1, 1);
			this.countLegend.Name = "countLegend";
			this.countLegend.Size = new System.Drawing.Size(796, 24);
			this.countLegend.TabIndex = 0;
			this.countLegend.WordWrap = false;
			// 
			// panel2
			// 
			this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel2.Location = new System.Drawing.Point(72, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(30, 30);
			this.panel2.TabIndex = 4;
			this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnGraphZoomOut
			// 
			this.btnGraphZoomOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomOut.BackgroundImage")));
			this.btnGraphZoomOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnGraphZoomOut.BackgroundSize = 0;
			this.btnGraphZoomOut.DisabledImage = null;
			this.btnGraphZoomOut.EnabledImage = null;
			this.btnGraphZoomOut.FillColor = System.Drawing.Color.Transparent;
			this.btnGraphZoomOut.FillColor2 = System.Drawing.Color.Transparent;
			this.btnGraphZoomOut.FlatAppearance.BorderSize = 0;
			this.btnGraphZoomOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel2.SetHorizontalDock(this.btnGraphZoomOut, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnGraphZoomOut.Image = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomOut.Image")));
			this.btnGraphZoomOut.Location = new System.Drawing.Point(36, 0);
			this.btnGraphZoomOut.Name = "btnGraphZoomOut";
			this.btnGraphZoomOut.Size = new System.Drawing.Size(36, 30);
			this.btnGraphZoomOut.Style = Ralvero.Common.UI.ButtonStyle.R1;
			this.btnGraphZoomOut.TabIndex = 3;
			this.btnGraphZoomOut.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnGraphZoomOut, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnGraphZoomOut.Click += new System.EventHandler(this.btnGraphZoomOut_Click);
			// 
			// btnGraphZoomIn
			// 
			this.btnGraphZoomIn.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomIn.BackgroundImage")));
			this.btnGraphZoomIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnGraphZoomIn.BackgroundSize = 0;
			this.btnGraphZoomIn.DisabledImage = null;
			this.btnGraphZoomIn.EnabledImage = null;
			this.btnGraphZoomIn.FillColor = System.Drawing.Color.Transparent;
			this.btnGraphZoomIn.FillColor2 = System.Drawing.Color.Transparent;
			this.btnGraphZoomIn.FlatAppearance.BorderSize = 0;
			this.btnGraphZoomIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel2.SetHorizontalDock(this.btnGraphZoomIn, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnGraphZoomIn.Image = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomIn.Image")));
			this.btnGraphZoomIn.Location = new System.Drawing.Point(0, 0);
			this.btnGraphZoomIn.Name = "btnGraphZoomIn";
			this.btnGraphZoomIn.Size = new System.Drawing.Size(36, 30);
			this.btnGraphZoomIn.Style = Ralvero.Common.UI.ButtonStyle.R1;
			this.btnGraphZoomIn.TabIndex = 2;
			this.btnGraphZoomIn.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnGraphZoomIn, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnGraphZoomIn.Click += new System.EventHandler(this.btnGraphZoomIn_Click);
			// 
			// pnlAreas
			// 
			this.pnlAreas.AutoScroll = true;
			this.pnlAreas.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlAreas.Location = new System.Drawing.Point(0, 30);
			this.pnlAreas.Name = "pnlAreas";
			this.pnlAreas.Padding = new System.Windows.Forms.Padding(4);
			this.pnlAreas.Size = new System.Drawing.Size(904, 776);
			this.pnlAreas.TabIndex = 1;
			// 
			// timeScrollBar
			// 
			this.timeScrollBar.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.timeScrollBar.LargeChange = 10D;
			this.timeScrollBar.Location = new System.Drawing.Point(0, 806);
			this.timeScrollBar.Margin = new System.Windows.Forms.Padding(4144, 491, 4144, 491);
			this.timeScrollBar.Maximum = 100D;
			this.timeScrollBar.Minimum = 0D;
			this.timeScrollBar.Name = "timeScrollBar";
			this.timeScrollBar.Size = new System.Drawing.Size(904, 17);
			this.timeScrollBar.SmallChange = 1D;
			this.timeScrollBar.TabIndex = 0;
			this.timeScrollBar.Value = 0D;
			this.timeScrollBar.Scroll += new System.EventHandler(this.timeScrollBar_Scroll);
			// 
			// bigGraph
			// 
			this.bigGraph.AreaNo = 0;
			this.bigGraph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.bigGraph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.bigGraph.IsBigGraph = false;
			this.bigGraph.Location = new System.Drawing.Point(4, 4);
			this.bigGraph.Name = "bigGraph";
			this.bigGraph.ObjectNo = 0;
			this.bigGraph.Seq = null;
			this.bigGraph.Size = new System.Drawing.Size(896, 698);
			this.bigGraph.TabIndex = 0;
			// 
			// pnlBigGraph
			// 
			this.pnlBigGraph.AutoScroll = true;
			this.pnlBigGraph.Controls.Add(this.bigGraph);
			this.pnlBigGraph.Controls.Add(this.linerPanel8);
			this.pnlBigGraph.Controls.Add(this.linerPanel5);
			this.pnlBigGraph.Controls.Add(this.linerPanel6);
			this.pnlBigGraph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlBigGraph.Location = new System.Drawing.Point(0, 30);
			this.pnlBigGraph.Name = "pnlBigGraph";
			this.pnlBigGraph.Padding = new System.Windows.Forms.Padding(4);
			this.pnlBigGraph.Size = new System.Drawing.Size(904, 776);
			this.pnlBigGraph.TabIndex = 2;
			// 
			// linerPanel8
			// 
			this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel8.Header.FontSize = 0F;
			this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel8.Header.Text = "";
			this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel8.Header.Visible = false;
			this.linerPanel8.Header.Width = 150;
			this.linerPanel8.Location = new System.Drawing.Point(4, 702);
			this.linerPanel8.Name = "linerPanel8";
			this.linerPanel8.Size = new System.Drawing.Size(896, 10);
			this.linerPanel8.TabIndex = 3;
			this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel8.UnderlineVisible = false;
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add(this.btnBigGraphExit);
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point(4, 712);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(896, 40);
			this.linerPanel5.TabIndex = 1;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// btnBigGraphExit
			// 
			this.btnBigGraphExit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBigGraphExit.BackgroundImage")));
			this.btnBigGraphExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnBigGraphExit.BackgroundSize = 0;
			this.btnBigGraphExit.DisabledImage = null;
			this.btnBigGraphExit.EnabledImage = null;
			this.btnBigGraphExit.FillColor = System.Drawing.Color.Transparent;
			this.btnBigGraphExit.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel5.SetHorizontalDock(this.btnBigGraphExit, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnBigGraphExit.Location = new System.Drawing.Point(373, 0);
			this.btnBigGraphExit.Name = "btnBigGraphExit";
			this.btnBigGraphExit.Size = new System.Drawing.Size(150, 40);
			this.btnBigGraphExit.Style = Ralvero.Common.UI.ButtonStyle.R1;
			this.btnBigGraphExit.TabIndex = 1;
			this.btnBigGraphExit.Text = "||戻る||";
			this.btnBigGraphExit.UseVisualStyleBackColor = true;
			this.linerPanel5.SetVerticalDock(this.btnBigGraphExit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnBigGraphExit.Click += new System.EventHandler(this.btnBigGraphExit_Click);
			// 
			// linerPanel6
			// 
			this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel6.Header.Text = "";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = false;
			this.linerPanel6.Header.Width = 150;
			this.linerPanel6.Location = new System.Drawing.Point(4, 752);
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Size = new System.Drawing.Size(896, 20);
			this.linerPanel6.TabIndex = 2;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			// 
			// tmrAutoUpdate
			// 
			this.tmrAutoUpdate.Enabled = true;
			this.tmrAutoUpdate.Interval = 5000;
			this.tmrAutoUpdate.Tick += new System.EventHandler(this.tmrAutoUpdate_Tick);
			// 
			// MainForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1184, 861);
			this.ConfigPanelWidth = 270;
			this.ConfigTitleVisible = false;
			this.ConfigToolPanelHeight = 160;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "MainForm";
			this.Text = "||物体検出結果||";
			this.Load += new System.EventHandler(this.MainForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlTool.ResumeLayout(false);
			this.pnlTool.PerformLayout();
			this.pnlMain.ResumeLayout(false);
			this.pnlMain.PerformLayout();
			this.pnlConfigTool.ResumeLayout(false);
			this.checkablePanel1.ResumeLayout(false);
			this.checkablePanel1.PerformLayout();
			this.checkablePanel2.ResumeLayout(false);
			this.checkablePanel2.PerformLayout();
			this.linerPanel7.ResumeLayout(false);
			this.linerPanel7.PerformLayout();
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			this.pnlBigGraph.ResumeLayout(false);
			this.linerPanel5.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
		private EvlaTix.KMV.Controls.CheckablePanel checkablePanel1;
		private EvlaTix.KMV.Controls.CheckableMcSelectCtrl mcSelectCtrl;
		private EvlaTix.KMV.Controls.CheckablePanel checkablePanel2;
		private System.Windows.Forms.DateTimePicker dateTimePicker;
		private System.Windows.Forms.ComboBox cboGraphType;
		private Ralvero.Common.UI.LinerPanel linerPanel7;
		private KMLib.Controls.KmCheckBox chkAutoUpdate;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private KMLib.Controls.PrimaryButton btnUpdate;
		private KMLib.Controls.KmButton btnNextDay;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private KMLib.Controls.KmButton btnPrevDay;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private Ralvero.Common.UI.Editor editor;
		private KMLib.Controls.KmButton btnExcelSave;
		private KMLib.Controls.OutputShortcutFileCtrl outputShortcutFileCtrl;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.Panel pnlAreas;
		private Ralvero.Common.UI.DoubleScrollBar timeScrollBar;
		private Ralvero.Common.UI.LegendView countLegend;
		private KMLib.Controls.KmButton btnGraphZoomOut;
		private KMLib.Controls.KmButton btnGraphZoomIn;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel panel3;
		private GraphView bigGraph;
		private System.Windows.Forms.Panel pnlBigGraph;
		private Ralvero.Common.UI.LinerPanel linerPanel5;
		private KMLib.Controls.KmButton btnBigGraphExit;
		private Ralvero.Common.UI.LinerPanel linerPanel6;
		private Ralvero.Common.UI.LinerPanel linerPanel8;
		private System.Windows.Forms.Timer tmrAutoUpdate;
    }
}
