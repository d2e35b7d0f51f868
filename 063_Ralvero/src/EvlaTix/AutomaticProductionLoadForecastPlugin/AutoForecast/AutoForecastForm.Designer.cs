namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
	partial class AutoForecastForm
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AutoForecastForm));
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.cmsMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.tsmCsvUpload = new System.Windows.Forms.ToolStripMenuItem();
			this.tsmCsvInfoEdit = new System.Windows.Forms.ToolStripMenuItem();
			this.tsmExcel = new System.Windows.Forms.ToolStripMenuItem();
			this.tsmAutoUploadConfig = new System.Windows.Forms.ToolStripMenuItem();
			this.pnlGrid = new System.Windows.Forms.Panel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.graph = new AutoForecastGraph();
			this.linerGraphToolbar = new Ralvero.Common.UI.LinerPanel();
			this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
			this.panel8 = new System.Windows.Forms.Panel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.btnAfMonth = new EvlaTix.KMLib.Controls.KmButton();
			this.lblCurMonth = new System.Windows.Forms.Label();
			this.btnBfMonth = new EvlaTix.KMLib.Controls.KmButton();
			this.panel6 = new System.Windows.Forms.Panel();
			this.btnMonthly = new EvlaTix.KMLib.Controls.KmButton();
			this.panel5 = new System.Windows.Forms.Panel();
			this.btnSingleMonth = new EvlaTix.KMLib.Controls.KmButton();
			this.panel12 = new System.Windows.Forms.Panel();
			this.btnToLoad = new EvlaTix.KMLib.Controls.KmButton();
			this.panel7 = new System.Windows.Forms.Panel();
			this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
			this.panel2 = new System.Windows.Forms.Panel();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.btnDrDown = new EvlaTix.KMLib.Controls.KmButton();
			this.panel10 = new System.Windows.Forms.Panel();
			this.btnDrUp = new EvlaTix.KMLib.Controls.KmButton();
			this.panel9 = new System.Windows.Forms.Panel();
			this.panel1 = new System.Windows.Forms.Panel();
			this.lblGraphState = new System.Windows.Forms.Label();
			this.splitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
			this.panel13 = new System.Windows.Forms.Panel();
			this.dgv = new AutoForecastGrid();
			this.lblGridSummary = new System.Windows.Forms.Label();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.lblSearchCount = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.lblCurrentSchedule = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.panel11 = new System.Windows.Forms.Panel();
			this.panel31 = new System.Windows.Forms.Panel();
			this.panel4 = new System.Windows.Forms.Panel();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.btnReset = new EvlaTix.KMLib.Controls.KmButton();
			this.pnlMcSearch = new EvlaTix.KMV.Controls.CheckablePanel();
			this.pnlMcSelect = new System.Windows.Forms.Panel();
			this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.labelSelectedMc = new System.Windows.Forms.Label();
			this.btnMenu = new EvlaTix.KMLib.Controls.KmButton();
			this.pnlConfig.SuspendLayout();
			this.pnlTool.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlConfigTool.SuspendLayout();
			this.cmsMenu.SuspendLayout();
			this.pnlGrid.SuspendLayout();
			this.panel3.SuspendLayout();
			this.linerGraphToolbar.SuspendLayout();
			this.tableLayoutPanel2.SuspendLayout();
			this.panel8.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.panel6.SuspendLayout();
			this.panel5.SuspendLayout();
			this.panel12.SuspendLayout();
			this.tableLayoutPanel1.SuspendLayout();
			this.panel2.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.panel1.SuspendLayout();
			this.panel13.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.pnlMcSearch.SuspendLayout();
			this.pnlMcSelect.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
			this.pnlConfig.Controls.Add(this.pnlMcSearch);
			this.pnlConfig.Size = new System.Drawing.Size(350, 736);
			// 
			// pnlTool
			// 
			this.pnlTool.Controls.Add(this.btnMenu);
			this.pnlTool.Size = new System.Drawing.Size(1271, 34);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.pnlGrid);
			this.pnlMain.Location = new System.Drawing.Point(360, 38);
			this.pnlMain.Size = new System.Drawing.Size(911, 873);
			// 
			// pnlConfigTool
			// 
			this.pnlConfigTool.Controls.Add(this.linerPanel6);
			this.pnlConfigTool.Controls.Add(this.linerPanel5);
			this.pnlConfigTool.Controls.Add(this.linerPanel1);
			this.pnlConfigTool.Size = new System.Drawing.Size(350, 107);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(360, 911);
			this.pnlBottom.Size = new System.Drawing.Size(911, 0);
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
			// 
			// cmsMenu
			// 
			this.cmsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
			this.tsmCsvUpload,
			this.tsmCsvInfoEdit,
			this.tsmExcel,
			this.tsmAutoUploadConfig});
			this.cmsMenu.Name = "cmsMenu";
			this.cmsMenu.Size = new System.Drawing.Size(210, 114);
			// 
			// tsmCsvUpload
			// 
			this.tsmCsvUpload.Name = "tsmCsvUpload";
			this.tsmCsvUpload.Size = new System.Drawing.Size(209, 22);
			this.tsmCsvUpload.Text = "||計画CSVアップロード||";
			this.tsmCsvUpload.Click += new System.EventHandler(this.tsmCsvUpload_Click);
			// 
			// tsmCsvInfoEdit
			// 
			this.tsmCsvInfoEdit.Name = "tsmCsvInfoEdit";
			this.tsmCsvInfoEdit.Size = new System.Drawing.Size(209, 22);
			this.tsmCsvInfoEdit.Text = "||計画CSV編集||";
			this.tsmCsvInfoEdit.Click += new System.EventHandler(this.tsmCsvInfoEdit_Click);
			// 
			// tsmExcel
			// 
			this.tsmExcel.Name = "tsmExcel";
			this.tsmExcel.Size = new System.Drawing.Size(209, 22);
			this.tsmExcel.Text = "||EXCEL出力||";
			this.tsmExcel.Click += new System.EventHandler(this.tsmExcel_Click);
			// 
			// tsmAutoUploadConfig
			// 
			this.tsmAutoUploadConfig.Name = "tsmAutoUploadConfig";
			this.tsmAutoUploadConfig.Size = new System.Drawing.Size(209, 22);
			this.tsmAutoUploadConfig.Text = "||計画自動アップロード設定||";
			this.tsmAutoUploadConfig.Click += new System.EventHandler(this.tsmAutoUploadConfig_Click);
			// 
			// pnlGrid
			// 
			this.pnlGrid.Controls.Add(this.panel3);
			this.pnlGrid.Controls.Add(this.splitter1);
			this.pnlGrid.Controls.Add(this.panel13);
			this.pnlGrid.Controls.Add(this.linerPanel4);
			this.pnlGrid.Controls.Add(this.linerPanel2);
			this.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlGrid.Location = new System.Drawing.Point(0, 0);
			this.pnlGrid.Margin = new System.Windows.Forms.Padding(4);
			this.pnlGrid.Name = "pnlGrid";
			this.pnlGrid.Size = new System.Drawing.Size(911, 873);
			this.pnlGrid.TabIndex = 3;
			// 
			// panel3
			// 
			this.panel3.Controls.Add(this.graph);
			this.panel3.Controls.Add(this.linerGraphToolbar);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel3.Location = new System.Drawing.Point(0, 59);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(911, 384);
			this.panel3.TabIndex = 7;
			// 
			// graph
			// 
			this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.graph.Location = new System.Drawing.Point(0, 93);
			this.graph.Name = "graph";
			this.graph.Size = new System.Drawing.Size(911, 291);
			this.graph.TabIndex = 5;
			// 
			// linerGraphToolbar
			// 
			this.linerGraphToolbar.BackColor = System.Drawing.SystemColors.Control;
			this.linerGraphToolbar.Controls.Add(this.tableLayoutPanel2);
			this.linerGraphToolbar.Controls.Add(this.panel12);
			this.linerGraphToolbar.Controls.Add(this.panel7);
			this.linerGraphToolbar.Controls.Add(this.tableLayoutPanel1);
			this.linerGraphToolbar.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerGraphToolbar.Header.FontSize = 0F;
			this.linerGraphToolbar.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerGraphToolbar.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerGraphToolbar.Header.Text = "";
			this.linerGraphToolbar.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerGraphToolbar.Header.Visible = false;
			this.linerGraphToolbar.Header.Width = 150;
			this.linerGraphToolbar.Location = new System.Drawing.Point(0, 0);
			this.linerGraphToolbar.Name = "linerGraphToolbar";
			this.linerGraphToolbar.Size = new System.Drawing.Size(911, 93);
			this.linerGraphToolbar.TabIndex = 9;
			this.linerGraphToolbar.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerGraphToolbar.UnderlineVisible = false;
			// 
			// tableLayoutPanel2
			// 
			this.tableLayoutPanel2.ColumnCount = 2;
			this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel2.Controls.Add(this.panel8, 0, 1);
			this.tableLayoutPanel2.Controls.Add(this.panel6, 1, 0);
			this.tableLayoutPanel2.Controls.Add(this.panel5, 0, 0);
			this.linerGraphToolbar.SetHorizontalDock(this.tableLayoutPanel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.tableLayoutPanel2.Location = new System.Drawing.Point(463, 0);
			this.tableLayoutPanel2.Name = "tableLayoutPanel2";
			this.tableLayoutPanel2.RowCount = 2;
			this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel2.Size = new System.Drawing.Size(294, 93);
			this.tableLayoutPanel2.TabIndex = 4;
			this.linerGraphToolbar.SetVerticalDock(this.tableLayoutPanel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel8
			// 
			this.panel8.Controls.Add(this.linerPanel3);
			this.panel8.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel8.Location = new System.Drawing.Point(1, 47);
			this.panel8.Margin = new System.Windows.Forms.Padding(1);
			this.panel8.Name = "panel8";
			this.panel8.Size = new System.Drawing.Size(145, 45);
			this.panel8.TabIndex = 2;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.btnAfMonth);
			this.linerPanel3.Controls.Add(this.lblCurMonth);
			this.linerPanel3.Controls.Add(this.btnBfMonth);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 0);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Padding = new System.Windows.Forms.Padding(3);
			this.linerPanel3.Size = new System.Drawing.Size(145, 45);
			this.linerPanel3.TabIndex = 0;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// btnAfMonth
			// 
			this.btnAfMonth.BackColor = System.Drawing.Color.Transparent;
			this.btnAfMonth.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAfMonth.BackgroundImage")));
			this.btnAfMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnAfMonth.BackgroundSize = 0;
			this.btnAfMonth.DisabledImage = null;
			this.btnAfMonth.EnabledImage = null;
			this.btnAfMonth.FillColor = System.Drawing.Color.Transparent;
			this.btnAfMonth.FillColor2 = System.Drawing.Color.Transparent;
			this.btnAfMonth.FlatAppearance.BorderSize = 0;
			this.btnAfMonth.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
			this.btnAfMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel3.SetHorizontalDock(this.btnAfMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnAfMonth.Image = EvlaTix.AutomaticProductionLoadForecastPlugin.Properties.Resources.right;
			this.btnAfMonth.Location = new System.Drawing.Point(116, 3);
			this.btnAfMonth.Margin = new System.Windows.Forms.Padding(0);
			this.btnAfMonth.Name = "btnAfMonth";
			this.btnAfMonth.Size = new System.Drawing.Size(26, 39);
			this.btnAfMonth.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnAfMonth.TabIndex = 2;
			this.btnAfMonth.UseVisualStyleBackColor = false;
			this.linerPanel3.SetVerticalDock(this.btnAfMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnAfMonth.Click += new System.EventHandler(this.btnAfMonth_Click);
			// 
			// lblCurMonth
			// 
			this.lblCurMonth.BackColor = System.Drawing.Color.White;
			this.lblCurMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblCurMonth.ForeColor = System.Drawing.Color.Black;
			this.linerPanel3.SetHorizontalDock(this.lblCurMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblCurMonth.Location = new System.Drawing.Point(29, 6);
			this.lblCurMonth.Margin = new System.Windows.Forms.Padding(0);
			this.lblCurMonth.Name = "lblCurMonth";
			this.lblCurMonth.Size = new System.Drawing.Size(87, 32);
			this.lblCurMonth.TabIndex = 1;
			this.lblCurMonth.Text = "YYYY/MM";
			this.lblCurMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel3.SetVerticalDock(this.lblCurMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.lblCurMonth.Click += new System.EventHandler(this.lblCurMonth_Click);
			// 
			// btnBfMonth
			// 
			this.btnBfMonth.BackColor = System.Drawing.Color.Transparent;
			this.btnBfMonth.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBfMonth.BackgroundImage")));
			this.btnBfMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnBfMonth.BackgroundSize = 0;
			this.btnBfMonth.DisabledImage = null;
			this.btnBfMonth.EnabledImage = null;
			this.btnBfMonth.FillColor = System.Drawing.Color.Transparent;
			this.btnBfMonth.FillColor2 = System.Drawing.Color.Transparent;
			this.btnBfMonth.FlatAppearance.BorderSize = 0;
			this.btnBfMonth.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
			this.btnBfMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel3.SetHorizontalDock(this.btnBfMonth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnBfMonth.Image = EvlaTix.AutomaticProductionLoadForecastPlugin.Properties.Resources.left;
			this.btnBfMonth.Location = new System.Drawing.Point(3, 3);
			this.btnBfMonth.Margin = new System.Windows.Forms.Padding(0);
			this.btnBfMonth.Name = "btnBfMonth";
			this.btnBfMonth.Size = new System.Drawing.Size(26, 39);
			this.btnBfMonth.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnBfMonth.TabIndex = 0;
			this.btnBfMonth.UseVisualStyleBackColor = false;
			this.linerPanel3.SetVerticalDock(this.btnBfMonth, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnBfMonth.Click += new System.EventHandler(this.btnBfMonth_Click);
			// 
			// panel6
			// 
			this.panel6.Controls.Add(this.btnMonthly);
			this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel6.Location = new System.Drawing.Point(148, 1);
			this.panel6.Margin = new System.Windows.Forms.Padding(1);
			this.panel6.Name = "panel6";
			this.panel6.Padding = new System.Windows.Forms.Padding(5);
			this.panel6.Size = new System.Drawing.Size(145, 44);
			this.panel6.TabIndex = 1;
			// 
			// btnMonthly
			// 
			this.btnMonthly.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMonthly.BackgroundImage")));
			this.btnMonthly.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMonthly.BackgroundSize = 0;
			this.btnMonthly.DisabledImage = null;
			this.btnMonthly.Dock = System.Windows.Forms.DockStyle.Fill;
			this.btnMonthly.EnabledImage = null;
			this.btnMonthly.FillColor = System.Drawing.Color.Transparent;
			this.btnMonthly.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMonthly.Location = new System.Drawing.Point(5, 5);
			this.btnMonthly.Name = "btnMonthly";
			this.btnMonthly.Size = new System.Drawing.Size(135, 34);
			this.btnMonthly.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnMonthly.TabIndex = 1;
			this.btnMonthly.Text = "||月推移||";
			this.btnMonthly.UseVisualStyleBackColor = true;
			this.btnMonthly.Click += new System.EventHandler(this.btnMonthly_Click);
			// 
			// panel5
			// 
			this.panel5.Controls.Add(this.btnSingleMonth);
			this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel5.Location = new System.Drawing.Point(1, 1);
			this.panel5.Margin = new System.Windows.Forms.Padding(1);
			this.panel5.Name = "panel5";
			this.panel5.Padding = new System.Windows.Forms.Padding(5);
			this.panel5.Size = new System.Drawing.Size(145, 44);
			this.panel5.TabIndex = 0;
			// 
			// btnSingleMonth
			// 
			this.btnSingleMonth.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSingleMonth.BackgroundImage")));
			this.btnSingleMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSingleMonth.BackgroundSize = 0;
			this.btnSingleMonth.DisabledImage = null;
			this.btnSingleMonth.Dock = System.Windows.Forms.DockStyle.Fill;
			this.btnSingleMonth.EnabledImage = null;
			this.btnSingleMonth.FillColor = System.Drawing.Color.Transparent;
			this.btnSingleMonth.FillColor2 = System.Drawing.Color.Transparent;
			this.btnSingleMonth.Location = new System.Drawing.Point(5, 5);
			this.btnSingleMonth.Name = "btnSingleMonth";
			this.btnSingleMonth.Size = new System.Drawing.Size(135, 34);
			this.btnSingleMonth.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnSingleMonth.TabIndex = 0;
			this.btnSingleMonth.Text = "||単月表示||";
			this.btnSingleMonth.UseVisualStyleBackColor = true;
			this.btnSingleMonth.Click += new System.EventHandler(this.btnSingleMonth_Click);
			// 
			// panel12
			// 
			this.panel12.Controls.Add(this.btnToLoad);
			this.linerGraphToolbar.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.panel12.Location = new System.Drawing.Point(757, 0);
			this.panel12.Name = "panel12";
			this.panel12.Padding = new System.Windows.Forms.Padding(5, 10, 5, 10);
			this.panel12.Size = new System.Drawing.Size(154, 93);
			this.panel12.TabIndex = 0;
			this.linerGraphToolbar.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnToLoad
			// 
			this.btnToLoad.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToLoad.BackgroundImage")));
			this.btnToLoad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnToLoad.BackgroundSize = 0;
			this.btnToLoad.DisabledImage = null;
			this.btnToLoad.Dock = System.Windows.Forms.DockStyle.Fill;
			this.btnToLoad.EnabledImage = null;
			this.btnToLoad.FillColor = System.Drawing.Color.Transparent;
			this.btnToLoad.FillColor2 = System.Drawing.Color.Transparent;
			this.btnToLoad.Location = new System.Drawing.Point(5, 10);
			this.btnToLoad.Name = "btnToLoad";
			this.btnToLoad.Size = new System.Drawing.Size(144, 73);
			this.btnToLoad.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnToLoad.TabIndex = 0;
			this.btnToLoad.Text = "||設備生産負荷\r\n検討に移動\r\n||";
			this.btnToLoad.UseVisualStyleBackColor = true;
			this.btnToLoad.Click += new System.EventHandler(this.btnToLoad_Click);
			// 
			// panel7
			// 
			this.linerGraphToolbar.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel7.Location = new System.Drawing.Point(453, 0);
			this.panel7.Name = "panel7";
			this.panel7.Size = new System.Drawing.Size(10, 93);
			this.panel7.TabIndex = 5;
			this.linerGraphToolbar.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// tableLayoutPanel1
			// 
			this.tableLayoutPanel1.ColumnCount = 1;
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel1.Controls.Add(this.panel2, 0, 1);
			this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 0);
			this.linerGraphToolbar.SetHorizontalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
			this.tableLayoutPanel1.Name = "tableLayoutPanel1";
			this.tableLayoutPanel1.RowCount = 2;
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
			this.tableLayoutPanel1.Size = new System.Drawing.Size(453, 93);
			this.tableLayoutPanel1.TabIndex = 3;
			this.linerGraphToolbar.SetVerticalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.linerPanel7);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel2.Location = new System.Drawing.Point(1, 47);
			this.panel2.Margin = new System.Windows.Forms.Padding(1);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(451, 45);
			this.panel2.TabIndex = 1;
			// 
			// linerPanel7
			// 
			this.linerPanel7.Controls.Add(this.btnDrDown);
			this.linerPanel7.Controls.Add(this.panel10);
			this.linerPanel7.Controls.Add(this.btnDrUp);
			this.linerPanel7.Controls.Add(this.panel9);
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Left;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point(0, 0);
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Size = new System.Drawing.Size(258, 45);
			this.linerPanel7.TabIndex = 0;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// btnDrDown
			// 
			this.btnDrDown.BackColor = System.Drawing.Color.Transparent;
			this.btnDrDown.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDrDown.BackgroundImage")));
			this.btnDrDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnDrDown.BackgroundSize = 0;
			this.btnDrDown.DisabledImage = null;
			this.btnDrDown.EnabledImage = null;
			this.btnDrDown.FillColor = System.Drawing.Color.Transparent;
			this.btnDrDown.FillColor2 = System.Drawing.Color.Transparent;
			this.btnDrDown.FlatAppearance.BorderSize = 0;
			this.btnDrDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
			this.btnDrDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel7.SetHorizontalDock(this.btnDrDown, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnDrDown.Image = EvlaTix.AutomaticProductionLoadForecastPlugin.Properties.Resources.down;
			this.btnDrDown.Location = new System.Drawing.Point(65, 0);
			this.btnDrDown.Name = "btnDrDown";
			this.btnDrDown.Size = new System.Drawing.Size(45, 45);
			this.btnDrDown.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnDrDown.TabIndex = 3;
			this.btnDrDown.UseVisualStyleBackColor = false;
			this.linerPanel7.SetVerticalDock(this.btnDrDown, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnDrDown.Click += new System.EventHandler(this.btnDrDown_Click);
			// 
			// panel10
			// 
			this.linerPanel7.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel10.Location = new System.Drawing.Point(55, 0);
			this.panel10.Name = "panel10";
			this.panel10.Size = new System.Drawing.Size(10, 45);
			this.panel10.TabIndex = 5;
			this.linerPanel7.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnDrUp
			// 
			this.btnDrUp.BackColor = System.Drawing.Color.Transparent;
			this.btnDrUp.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDrUp.BackgroundImage")));
			this.btnDrUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnDrUp.BackgroundSize = 0;
			this.btnDrUp.DisabledImage = null;
			this.btnDrUp.EnabledImage = null;
			this.btnDrUp.FillColor = System.Drawing.Color.Transparent;
			this.btnDrUp.FillColor2 = System.Drawing.Color.Transparent;
			this.btnDrUp.FlatAppearance.BorderSize = 0;
			this.btnDrUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
			this.btnDrUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel7.SetHorizontalDock(this.btnDrUp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnDrUp.Image = EvlaTix.AutomaticProductionLoadForecastPlugin.Properties.Resources.up;
			this.btnDrUp.Location = new System.Drawing.Point(10, 0);
			this.btnDrUp.Name = "btnDrUp";
			this.btnDrUp.Size = new System.Drawing.Size(45, 45);
			this.btnDrUp.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnDrUp.TabIndex = 1;
			this.btnDrUp.UseVisualStyleBackColor = false;
			this.linerPanel7.SetVerticalDock(this.btnDrUp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnDrUp.Click += new System.EventHandler(this.btnDrUp_Click);
			// 
			// panel9
			// 
			this.linerPanel7.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel9.Location = new System.Drawing.Point(0, 0);
			this.panel9.Name = "panel9";
			this.panel9.Size = new System.Drawing.Size(10, 45);
			this.panel9.TabIndex = 4;
			this.linerPanel7.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.lblGraphState);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel1.Location = new System.Drawing.Point(3, 3);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(447, 40);
			this.panel1.TabIndex = 0;
			// 
			// lblGraphState
			// 
			this.lblGraphState.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lblGraphState.Location = new System.Drawing.Point(0, 0);
			this.lblGraphState.Name = "lblGraphState";
			this.lblGraphState.Size = new System.Drawing.Size(447, 40);
			this.lblGraphState.TabIndex = 2;
			this.lblGraphState.Text = "***";
			this.lblGraphState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// splitter1
			// 
			this.splitter1.BackColor = System.Drawing.Color.Transparent;
			this.splitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter1.BackgroundImage")));
			this.splitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.splitter1.CanExpand = true;
			this.splitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.splitter1.Location = new System.Drawing.Point(0, 443);
			this.splitter1.MinSize = 0;
			this.splitter1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.splitter1.Name = "splitter1";
			this.splitter1.Size = new System.Drawing.Size(911, 10);
			this.splitter1.TabIndex = 6;
			this.splitter1.TabStop = false;
			// 
			// panel13
			// 
			this.panel13.Controls.Add(this.dgv);
			this.panel13.Controls.Add(this.lblGridSummary);
			this.panel13.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel13.Location = new System.Drawing.Point(0, 453);
			this.panel13.Name = "panel13";
			this.panel13.Size = new System.Drawing.Size(911, 420);
			this.panel13.TabIndex = 9;
			// 
			// dgv
			// 
			this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgv.Location = new System.Drawing.Point(0, 25);
			this.dgv.Name = "dgv";
			this.dgv.Size = new System.Drawing.Size(911, 395);
			this.dgv.TabIndex = 7;
			// 
			// lblGridSummary
			// 
			this.lblGridSummary.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblGridSummary.Location = new System.Drawing.Point(0, 0);
			this.lblGridSummary.Name = "lblGridSummary";
			this.lblGridSummary.Size = new System.Drawing.Size(911, 25);
			this.lblGridSummary.TabIndex = 8;
			this.lblGridSummary.Text = "||月毎の生産計画数量[台]||";
			this.lblGridSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// linerPanel4
			// 
			this.linerPanel4.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.linerPanel4.Controls.Add(this.lblSearchCount);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 25);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Padding = new System.Windows.Forms.Padding(2);
			this.linerPanel4.Size = new System.Drawing.Size(911, 34);
			this.linerPanel4.TabIndex = 4;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			this.linerPanel4.Visible = false;
			// 
			// lblSearchCount
			// 
			this.lblSearchCount.AutoSize = true;
			this.lblSearchCount.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.lblSearchCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblSearchCount.Location = new System.Drawing.Point(909, 9);
			this.lblSearchCount.Name = "lblSearchCount";
			this.lblSearchCount.Size = new System.Drawing.Size(0, 16);
			this.lblSearchCount.TabIndex = 2;
			this.lblSearchCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel4.SetVerticalDock(this.lblSearchCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.lblCurrentSchedule);
			this.linerPanel2.Controls.Add(this.label1);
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
			this.linerPanel2.Size = new System.Drawing.Size(911, 25);
			this.linerPanel2.TabIndex = 8;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// lblCurrentSchedule
			// 
			this.linerPanel2.SetHorizontalDock(this.lblCurrentSchedule, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblCurrentSchedule.Location = new System.Drawing.Point(0, 0);
			this.lblCurrentSchedule.Name = "lblCurrentSchedule";
			this.lblCurrentSchedule.Size = new System.Drawing.Size(901, 25);
			this.lblCurrentSchedule.TabIndex = 0;
			this.lblCurrentSchedule.Text = "**";
			this.lblCurrentSchedule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.SetVerticalDock(this.lblCurrentSchedule, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// label1
			// 
			this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.label1.Location = new System.Drawing.Point(901, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(10, 25);
			this.label1.TabIndex = 2;
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
			this.linerPanel1.Size = new System.Drawing.Size(350, 60);
			this.linerPanel1.TabIndex = 4;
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
			this.btnUpdate.Location = new System.Drawing.Point(95, 5);
			this.btnUpdate.Margin = new System.Windows.Forms.Padding(4);
			this.btnUpdate.Name = "btnUpdate";
			this.btnUpdate.Size = new System.Drawing.Size(160, 50);
			this.btnUpdate.TabIndex = 2;
			this.btnUpdate.Text = "||更新||";
			this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add(this.panel11);
			this.linerPanel5.Controls.Add(this.panel31);
			this.linerPanel5.Controls.Add(this.panel4);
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
			this.linerPanel5.Size = new System.Drawing.Size(350, 1);
			this.linerPanel5.TabIndex = 5;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// panel11
			// 
			this.panel11.BackColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.panel11.Location = new System.Drawing.Point(10, 0);
			this.panel11.Name = "panel11";
			this.panel11.Size = new System.Drawing.Size(330, 1);
			this.panel11.TabIndex = 0;
			this.linerPanel5.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel31
			// 
			this.linerPanel5.SetHorizontalDock(this.panel31, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.panel31.Location = new System.Drawing.Point(340, 0);
			this.panel31.Name = "panel31";
			this.panel31.Size = new System.Drawing.Size(10, 1);
			this.panel31.TabIndex = 0;
			this.linerPanel5.SetVerticalDock(this.panel31, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panel4
			// 
			this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel4.Location = new System.Drawing.Point(0, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(10, 1);
			this.panel4.TabIndex = 0;
			this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
			this.linerPanel6.Size = new System.Drawing.Size(350, 46);
			this.linerPanel6.TabIndex = 6;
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
			this.linerPanel6.SetHorizontalDock(this.btnReset, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnReset.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnReset.Location = new System.Drawing.Point(110, 5);
			this.btnReset.Margin = new System.Windows.Forms.Padding(4);
			this.btnReset.Name = "btnReset";
			this.btnReset.Size = new System.Drawing.Size(130, 36);
			this.btnReset.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnReset.TabIndex = 0;
			this.btnReset.Text = "||条件クリア||";
			this.btnReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnReset.UseVisualStyleBackColor = true;
			this.linerPanel6.SetVerticalDock(this.btnReset, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnReset.Click += new System.EventHandler(this.btnReset_Click);
			// 
			// pnlMcSearch
			// 
			this.pnlMcSearch.AutoSize = true;
			this.pnlMcSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
			this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMcSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.pnlMcSearch.Location = new System.Drawing.Point(6, 6);
			this.pnlMcSearch.Margin = new System.Windows.Forms.Padding(0);
			this.pnlMcSearch.Name = "pnlMcSearch";
			this.pnlMcSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.pnlMcSearch.Size = new System.Drawing.Size(338, 92);
			this.pnlMcSearch.TabIndex = 79;
			this.pnlMcSearch.Text = "||会社・工場||";
			this.pnlMcSearch.TitleCheckBoxVisible = false;
			this.pnlMcSearch.TitleChecked = true;
			// 
			// pnlMcSelect
			// 
			this.pnlMcSelect.Controls.Add(this.btnMcSelect);
			this.pnlMcSelect.Controls.Add(this.labelSelectedMc);
			this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMcSelect.Location = new System.Drawing.Point(10, 32);
			this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
			this.pnlMcSelect.Name = "pnlMcSelect";
			this.pnlMcSelect.Size = new System.Drawing.Size(328, 60);
			this.pnlMcSelect.TabIndex = 3;
			this.pnlMcSelect.Visible = false;
			// 
			// btnMcSelect
			// 
			this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
			this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMcSelect.BackgroundSize = 0;
			this.btnMcSelect.DisabledImage = null;
			this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnMcSelect.EnabledImage = null;
			this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMcSelect.FlatAppearance.BorderSize = 0;
			this.btnMcSelect.Location = new System.Drawing.Point(168, 30);
			this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
			this.btnMcSelect.Name = "btnMcSelect";
			this.btnMcSelect.Size = new System.Drawing.Size(160, 30);
			this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnMcSelect.TabIndex = 0;
			this.btnMcSelect.Text = "||会社・工場選択||";
			this.btnMcSelect.UseVisualStyleBackColor = true;
			this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
			// 
			// labelSelectedMc
			// 
			this.labelSelectedMc.Dock = System.Windows.Forms.DockStyle.Top;
			this.labelSelectedMc.Location = new System.Drawing.Point(0, 0);
			this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
			this.labelSelectedMc.Name = "labelSelectedMc";
			this.labelSelectedMc.Size = new System.Drawing.Size(328, 30);
			this.labelSelectedMc.TabIndex = 3;
			this.labelSelectedMc.Text = "||選択会社・工場\r\n||";
			this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.labelSelectedMc.DoubleClick += new System.EventHandler(this.labelSelectedMc_DoubleClick);
			// 
			// btnMenu
			// 
			this.btnMenu.AutoSize = true;
			this.btnMenu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.btnMenu.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMenu.BackgroundImage")));
			this.btnMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMenu.BackgroundSize = 0;
			this.btnMenu.DisabledImage = null;
			this.btnMenu.Dock = System.Windows.Forms.DockStyle.Left;
			this.btnMenu.EnabledImage = null;
			this.btnMenu.FillColor = System.Drawing.Color.Transparent;
			this.btnMenu.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnMenu.Location = new System.Drawing.Point(2, 2);
			this.btnMenu.MinimumSize = new System.Drawing.Size(150, 0);
			this.btnMenu.Name = "btnMenu";
			this.btnMenu.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
			this.btnMenu.Size = new System.Drawing.Size(150, 30);
			this.btnMenu.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnMenu.TabIndex = 9;
			this.btnMenu.Text = "||各種操作||";
			this.btnMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnMenu.UseVisualStyleBackColor = true;
			this.btnMenu.Click += new System.EventHandler(this.btnMenu_Click);
			// 
			// AutoForecastForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1271, 911);
			this.ConfigPanelWidth = 350;
			this.ConfigTitle = "||検索条件||";
			this.ConfigToolPanelHeight = 107;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "AutoForecastForm";
			this.Text = "||自動生産負荷予想||";
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form_FormClosed);
			this.Load += new System.EventHandler(this.AutoForecastForm_Load);
			this.Controls.SetChildIndex(this.pnlBottom, 0);
			this.Controls.SetChildIndex(this.pnlMain, 0);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlTool.ResumeLayout(false);
			this.pnlTool.PerformLayout();
			this.pnlMain.ResumeLayout(false);
			this.pnlConfigTool.ResumeLayout(false);
			this.cmsMenu.ResumeLayout(false);
			this.pnlGrid.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			this.linerGraphToolbar.ResumeLayout(false);
			this.tableLayoutPanel2.ResumeLayout(false);
			this.panel8.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.panel6.ResumeLayout(false);
			this.panel5.ResumeLayout(false);
			this.panel12.ResumeLayout(false);
			this.tableLayoutPanel1.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.linerPanel7.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.panel13.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel4.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel5.ResumeLayout(false);
			this.linerPanel6.ResumeLayout(false);
			this.pnlMcSearch.ResumeLayout(false);
			this.pnlMcSearch.PerformLayout();
			this.pnlMcSelect.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion

		private Ralvero.Common.UI.Editor editor;
		private System.Windows.Forms.ContextMenuStrip cmsMenu;
		private System.Windows.Forms.ToolStripMenuItem tsmExcel;
		private System.Windows.Forms.Panel pnlGrid;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private System.Windows.Forms.Label lblSearchCount;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
		private Ralvero.Common.UI.LinerPanel linerPanel5;
		private System.Windows.Forms.Panel panel11;
		private System.Windows.Forms.Panel panel31;
		private System.Windows.Forms.Panel panel4;
		private Ralvero.Common.UI.LinerPanel linerPanel6;
		private EvlaTix.KMLib.Controls.KmButton btnReset;
		private EvlaTix.KMV.Controls.CheckablePanel pnlMcSearch;
		private System.Windows.Forms.Panel pnlMcSelect;
		private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
		private System.Windows.Forms.Label labelSelectedMc;
		private AutoForecastGraph graph;
		private EvlaTix.KMLib.Controls.KmSplitter splitter1;
		private AutoForecastGrid dgv;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.Label lblCurrentSchedule;
		private System.Windows.Forms.Label label1;
		private Ralvero.Common.UI.LinerPanel linerGraphToolbar;
		private System.Windows.Forms.Label lblGraphState;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
		private System.Windows.Forms.Panel panel8;
		private System.Windows.Forms.Panel panel6;
		private System.Windows.Forms.Panel panel5;
		private System.Windows.Forms.Panel panel7;
		private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel panel1;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private EvlaTix.KMLib.Controls.KmButton btnAfMonth;
		private System.Windows.Forms.Label lblCurMonth;
		private EvlaTix.KMLib.Controls.KmButton btnBfMonth;
		private EvlaTix.KMLib.Controls.KmButton btnMonthly;
		private EvlaTix.KMLib.Controls.KmButton btnSingleMonth;
		private Ralvero.Common.UI.LinerPanel linerPanel7;
		private EvlaTix.KMLib.Controls.KmButton btnDrDown;
		private System.Windows.Forms.Panel panel10;
		private EvlaTix.KMLib.Controls.KmButton btnDrUp;
		private System.Windows.Forms.Panel panel9;
		private System.Windows.Forms.Panel panel12;
		private EvlaTix.KMLib.Controls.KmButton btnToLoad;
		private System.Windows.Forms.Panel panel13;
		private System.Windows.Forms.Label lblGridSummary;
		private System.Windows.Forms.ToolStripMenuItem tsmCsvUpload;
		private System.Windows.Forms.ToolStripMenuItem tsmCsvInfoEdit;
		private EvlaTix.KMLib.Controls.KmButton btnMenu;
		private System.Windows.Forms.ToolStripMenuItem tsmAutoUploadConfig;
	}
}
