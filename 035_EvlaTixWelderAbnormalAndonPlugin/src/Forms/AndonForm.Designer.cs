namespace EvlaTix.WelderAbnormalAndonPlugin.Forms
{
    partial class AndonForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AndonForm));
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.pnlMcSelect = new System.Windows.Forms.Panel();
			this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.lblSelectedMcs = new System.Windows.Forms.Label();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.label2 = new System.Windows.Forms.Label();
			this.numDisplayDaySpan = new Ralvero.Common.UI.NumericBox();
			this.label1 = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.lblEndDate = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.lblStartDate = new System.Windows.Forms.Label();
			this.panel1 = new System.Windows.Forms.Panel();
			this.btnSwitchCtrl = new EvlaTix.KMLib.Controls.KmButton();
			this.panel5 = new System.Windows.Forms.Panel();
			this.chkAutoRefresh = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.panel3 = new System.Windows.Forms.Panel();
			this.panel2 = new System.Windows.Forms.Panel();
			this.btnAndonConfig = new EvlaTix.KMLib.Controls.KmButton();
			this.panelEx2 = new Ralvero.Common.UI.PanelEx();
			this.capSlideShow = new Ralvero.Common.UI.Caption();
			this.lpSlideShow = new Ralvero.Common.UI.LinerPanel();
			this.btnSlideShowPlay = new EvlaTix.KMLib.Controls.KmButton();
			this.label4 = new System.Windows.Forms.Label();
			this.numSlideShowInterval = new Ralvero.Common.UI.NumericBox();
			this.panel4 = new System.Windows.Forms.Panel();
			this.pnlSlideShow = new System.Windows.Forms.Panel();
			this.timer = new System.Windows.Forms.Timer(this.components);
			this.btnDataRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
			this.panelEx1 = new Ralvero.Common.UI.PanelEx();
			this.ctrlDashboard = new EvlaTix.WelderAbnormalAndonPlugin.Controls.ValueGraphsCtrl();
			this.ctrlMcStatus = new EvlaTix.WelderAbnormalAndonPlugin.Controls.McStatusListCtrl();
			this.pnlConfig.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlMcSelect.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.panel1.SuspendLayout();
			this.lpSlideShow.SuspendLayout();
			this.pnlSlideShow.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
			this.pnlConfig.Controls.Add(this.pnlSlideShow);
			this.pnlConfig.Controls.Add(this.panel1);
			this.pnlConfig.Controls.Add(this.panelEx2);
			this.pnlConfig.Controls.Add(this.linerPanel2);
			this.pnlConfig.Controls.Add(this.linerPanel1);
			this.pnlConfig.Controls.Add(this.caption2);
			this.pnlConfig.Controls.Add(this.pnlMcSelect);
			this.pnlConfig.Controls.Add(this.caption1);
			this.pnlConfig.Location = new System.Drawing.Point(0, 0);
			this.pnlConfig.Size = new System.Drawing.Size(250, 739);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.ctrlDashboard);
			this.pnlMain.Controls.Add(this.ctrlMcStatus);
			this.pnlMain.Location = new System.Drawing.Point(260, 0);
			this.pnlMain.Size = new System.Drawing.Size(1027, 739);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 739);
			this.pnlBottom.Size = new System.Drawing.Size(1287, 0);
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(6, 6);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(238, 30);
			this.caption1.Style = default(Ralvero.Common.UI.CaptionStyle);
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||対象設備||";
			// 
			// pnlMcSelect
			// 
			this.pnlMcSelect.Controls.Add(this.btnMcSelect);
			this.pnlMcSelect.Controls.Add(this.lblSelectedMcs);
			this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMcSelect.Location = new System.Drawing.Point(6, 36);
			this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
			this.pnlMcSelect.Name = "pnlMcSelect";
			this.pnlMcSelect.Size = new System.Drawing.Size(238, 96);
			this.pnlMcSelect.TabIndex = 4;
			// 
			// btnMcSelect
			// 
			this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
			this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMcSelect.BackgroundSize = Ralvero.Common.UI.EnlargeSize.Normal;
			this.btnMcSelect.DisabledImage = null;
			this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnMcSelect.EnabledImage = null;
			this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMcSelect.FlatAppearance.BorderSize = 0;
			this.btnMcSelect.Location = new System.Drawing.Point(78, 66);
			this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
			this.btnMcSelect.Name = "btnMcSelect";
			this.btnMcSelect.Size = new System.Drawing.Size(160, 30);
			this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnMcSelect.TabIndex = 0;
			this.btnMcSelect.Text = "||設備選択||";
			this.btnMcSelect.UseVisualStyleBackColor = true;
			this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
			// 
			// lblSelectedMcs
			// 
			this.lblSelectedMcs.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblSelectedMcs.Location = new System.Drawing.Point(0, 0);
			this.lblSelectedMcs.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
			this.lblSelectedMcs.Name = "lblSelectedMcs";
			this.lblSelectedMcs.Size = new System.Drawing.Size(238, 66);
			this.lblSelectedMcs.TabIndex = 3;
			this.lblSelectedMcs.Text = "||選択設備名||";
			this.lblSelectedMcs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lblSelectedMcs.DoubleClick += new System.EventHandler(this.lblSelectedMcs_DoubleClick);
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(6, 132);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(238, 30);
			this.caption2.Style = default(Ralvero.Common.UI.CaptionStyle);
			this.caption2.TabIndex = 5;
			this.caption2.TabStop = false;
			this.caption2.Text = "||集計期間設定||";
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.label2);
			this.linerPanel1.Controls.Add(this.numDisplayDaySpan);
			this.linerPanel1.Controls.Add(this.label1);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			// 
			// 
			// 
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(6, 162);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(238, 35);
			this.linerPanel1.TabIndex = 6;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label2.Location = new System.Drawing.Point(101, 10);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(22, 15);
			this.label2.TabIndex = 2;
			this.label2.Text = "||日||";
			this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// numDisplayDaySpan
			// 
			this.numDisplayDaySpan.CanInputText = false;
			this.linerPanel1.SetHorizontalDock(this.numDisplayDaySpan, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numDisplayDaySpan.Location = new System.Drawing.Point(37, 6);
			this.numDisplayDaySpan.Name = "numDisplayDaySpan";
			this.numDisplayDaySpan.RangeLabel = null;
			this.numDisplayDaySpan.Size = new System.Drawing.Size(64, 22);
			this.numDisplayDaySpan.TabIndex = 1;
			this.numDisplayDaySpan.Text = "0";
			this.numDisplayDaySpan.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel1.SetVerticalDock(this.numDisplayDaySpan, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.numDisplayDaySpan.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label1.Location = new System.Drawing.Point(0, 10);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(37, 15);
			this.label1.TabIndex = 0;
			this.label1.Text = "||最新||";
			this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.lblEndDate);
			this.linerPanel2.Controls.Add(this.label3);
			this.linerPanel2.Controls.Add(this.lblStartDate);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			// 
			// 
			// 
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(6, 197);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(238, 25);
			this.linerPanel2.TabIndex = 7;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// lblEndDate
			// 
			this.lblEndDate.AutoSize = true;
			this.linerPanel2.SetHorizontalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblEndDate.Location = new System.Drawing.Point(102, 5);
			this.lblEndDate.Name = "lblEndDate";
			this.lblEndDate.Size = new System.Drawing.Size(87, 15);
			this.lblEndDate.TabIndex = 3;
			this.lblEndDate.Text = "2021/02/02";
			this.linerPanel2.SetVerticalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// label3
			// 
			this.label3.AutoSize = true;
			this.linerPanel2.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label3.Location = new System.Drawing.Point(87, 5);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(15, 15);
			this.label3.TabIndex = 2;
			this.label3.Text = "-";
			this.linerPanel2.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// lblStartDate
			// 
			this.lblStartDate.AutoSize = true;
			this.linerPanel2.SetHorizontalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblStartDate.Location = new System.Drawing.Point(0, 5);
			this.lblStartDate.Name = "lblStartDate";
			this.lblStartDate.Size = new System.Drawing.Size(87, 15);
			this.lblStartDate.TabIndex = 1;
			this.lblStartDate.Text = "2021/01/01";
			this.linerPanel2.SetVerticalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// panel1
			// 
			this.panel1.AutoSize = true;
			this.panel1.Controls.Add(this.btnSwitchCtrl);
			this.panel1.Controls.Add(this.panel5);
			this.panel1.Controls.Add(this.chkAutoRefresh);
			this.panel1.Controls.Add(this.panelEx1);
			this.panel1.Controls.Add(this.panel3);
			this.panel1.Controls.Add(this.btnDataRefresh);
			this.panel1.Controls.Add(this.panel2);
			this.panel1.Controls.Add(this.btnAndonConfig);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(6, 232);
			this.panel1.Name = "panel1";
			this.panel1.Padding = new System.Windows.Forms.Padding(3);
			this.panel1.Size = new System.Drawing.Size(238, 219);
			this.panel1.TabIndex = 9;
			// 
			// btnSwitchCtrl
			// 
			this.btnSwitchCtrl.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSwitchCtrl.BackgroundImage")));
			this.btnSwitchCtrl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSwitchCtrl.BackgroundSize = Ralvero.Common.UI.EnlargeSize.Normal;
			this.btnSwitchCtrl.DisabledImage = null;
			this.btnSwitchCtrl.Dock = System.Windows.Forms.DockStyle.Top;
			this.btnSwitchCtrl.EnabledImage = null;
			this.btnSwitchCtrl.FillColor = System.Drawing.Color.Transparent;
			this.btnSwitchCtrl.FillColor2 = System.Drawing.Color.Transparent;
			this.btnSwitchCtrl.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.btnSwitchCtrl.Location = new System.Drawing.Point(3, 179);
			this.btnSwitchCtrl.Name = "btnSwitchCtrl";
			this.btnSwitchCtrl.Size = new System.Drawing.Size(232, 37);
			this.btnSwitchCtrl.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnSwitchCtrl.TabIndex = 5;
			this.btnSwitchCtrl.Text = "***";
			this.btnSwitchCtrl.UseVisualStyleBackColor = true;
			this.btnSwitchCtrl.Click += new System.EventHandler(this.btnSwitchCtrl_Click);
			// 
			// panel5
			// 
			this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel5.Location = new System.Drawing.Point(3, 169);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(232, 10);
			this.panel5.TabIndex = 6;
			// 
			// chkAutoRefresh
			// 
			this.chkAutoRefresh.AutoSize = true;
			this.chkAutoRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAutoRefresh.BackgroundImage")));
			this.chkAutoRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkAutoRefresh.Dock = System.Windows.Forms.DockStyle.Top;
			this.chkAutoRefresh.FillColor = System.Drawing.Color.Transparent;
			this.chkAutoRefresh.FillColor2 = System.Drawing.Color.Transparent;
			this.chkAutoRefresh.Location = new System.Drawing.Point(3, 150);
			this.chkAutoRefresh.Name = "chkAutoRefresh";
			this.chkAutoRefresh.PressColorRate = 80;
			this.chkAutoRefresh.Size = new System.Drawing.Size(232, 19);
			this.chkAutoRefresh.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.chkAutoRefresh.TabIndex = 4;
			this.chkAutoRefresh.Text = "||表示自動更新(1回/時)||";
			this.chkAutoRefresh.UseVisualStyleBackColor = true;
			this.chkAutoRefresh.CheckedChanged += new System.EventHandler(this.ctrl_change);
			// 
			// panel3
			// 
			this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel3.Location = new System.Drawing.Point(3, 100);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(232, 10);
			this.panel3.TabIndex = 3;
			// 
			// panel2
			// 
			this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel2.Location = new System.Drawing.Point(3, 40);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(232, 10);
			this.panel2.TabIndex = 2;
			// 
			// btnAndonConfig
			// 
			this.btnAndonConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAndonConfig.BackgroundImage")));
			this.btnAndonConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnAndonConfig.BackgroundSize = Ralvero.Common.UI.EnlargeSize.Normal;
			this.btnAndonConfig.DisabledImage = null;
			this.btnAndonConfig.Dock = System.Windows.Forms.DockStyle.Top;
			this.btnAndonConfig.EnabledImage = null;
			this.btnAndonConfig.FillColor = System.Drawing.Color.Transparent;
			this.btnAndonConfig.FillColor2 = System.Drawing.Color.Transparent;
			this.btnAndonConfig.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.btnAndonConfig.Location = new System.Drawing.Point(3, 3);
			this.btnAndonConfig.Name = "btnAndonConfig";
			this.btnAndonConfig.Size = new System.Drawing.Size(232, 37);
			this.btnAndonConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnAndonConfig.TabIndex = 0;
			this.btnAndonConfig.Text = "||判定設定||";
			this.btnAndonConfig.UseVisualStyleBackColor = true;
			this.btnAndonConfig.Click += new System.EventHandler(this.btnAndonConfig_Click);
			// 
			// panelEx2
			// 
			this.panelEx2.AutoScrollControlIntoView = true;
			this.panelEx2.BackColor = System.Drawing.Color.Transparent;
			this.panelEx2.BorderColor = System.Drawing.Color.Black;
			this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx2.BorderWidth = 0;
			this.panelEx2.Curvature = 0;
			this.panelEx2.Cutting = 0;
			this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx2.FillColor = System.Drawing.Color.Transparent;
			this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx2.FillColor2Position = 0.5F;
			this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx2.Location = new System.Drawing.Point(6, 222);
			this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx2.MouseWheelEnabled = true;
			this.panelEx2.Name = "panelEx2";
			this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx2.SeparatorWidth = 1;
			this.panelEx2.ShowHSeparator = true;
			this.panelEx2.ShowVSeparator = false;
			this.panelEx2.Size = new System.Drawing.Size(238, 10);
			this.panelEx2.TabIndex = 10;
			this.panelEx2.UseCurvatureLeftBottom = true;
			this.panelEx2.UseCurvatureLeftTop = true;
			this.panelEx2.UseCurvatureRightBottom = true;
			this.panelEx2.UseCurvatureRightTop = true;
			this.panelEx2.UseCuttingLeftBottom = true;
			this.panelEx2.UseCuttingLeftTop = true;
			this.panelEx2.UseCuttingRightBottom = true;
			this.panelEx2.UseCuttingRightTop = true;
			// 
			// capSlideShow
			// 
			this.capSlideShow.CaptionBackColor = System.Drawing.Color.Empty;
			this.capSlideShow.Dock = System.Windows.Forms.DockStyle.Top;
			this.capSlideShow.Location = new System.Drawing.Point(0, 0);
			this.capSlideShow.Name = "capSlideShow";
			this.capSlideShow.Size = new System.Drawing.Size(238, 30);
			this.capSlideShow.Style = default(Ralvero.Common.UI.CaptionStyle);
			this.capSlideShow.TabIndex = 11;
			this.capSlideShow.TabStop = false;
			this.capSlideShow.Text = "||スライドショー||";
			// 
			// lpSlideShow
			// 
			this.lpSlideShow.Controls.Add(this.btnSlideShowPlay);
			this.lpSlideShow.Controls.Add(this.label4);
			this.lpSlideShow.Controls.Add(this.numSlideShowInterval);
			this.lpSlideShow.Controls.Add(this.panel4);
			this.lpSlideShow.Dock = System.Windows.Forms.DockStyle.Top;
			// 
			// 
			// 
			this.lpSlideShow.Header.FontSize = 0F;
			this.lpSlideShow.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lpSlideShow.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.lpSlideShow.Header.Text = "";
			this.lpSlideShow.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lpSlideShow.Header.Visible = false;
			this.lpSlideShow.Header.Width = 150;
			this.lpSlideShow.Location = new System.Drawing.Point(0, 30);
			this.lpSlideShow.Name = "lpSlideShow";
			this.lpSlideShow.Padding = new System.Windows.Forms.Padding(3);
			this.lpSlideShow.Size = new System.Drawing.Size(238, 51);
			this.lpSlideShow.TabIndex = 12;
			this.lpSlideShow.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.lpSlideShow.UnderlineVisible = false;
			// 
			// btnSlideShowPlay
			// 
			this.btnSlideShowPlay.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSlideShowPlay.BackgroundImage")));
			this.btnSlideShowPlay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSlideShowPlay.BackgroundSize = Ralvero.Common.UI.EnlargeSize.Normal;
			this.btnSlideShowPlay.DisabledImage = null;
			this.btnSlideShowPlay.EnabledImage = null;
			this.btnSlideShowPlay.FillColor = System.Drawing.Color.Transparent;
			this.btnSlideShowPlay.FillColor2 = System.Drawing.Color.Transparent;
			this.lpSlideShow.SetHorizontalDock(this.btnSlideShowPlay, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnSlideShowPlay.Location = new System.Drawing.Point(190, 3);
			this.btnSlideShowPlay.Name = "btnSlideShowPlay";
			this.btnSlideShowPlay.Size = new System.Drawing.Size(45, 45);
			this.btnSlideShowPlay.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnSlideShowPlay.TabIndex = 2;
			this.btnSlideShowPlay.UseVisualStyleBackColor = true;
			this.lpSlideShow.SetVerticalDock(this.btnSlideShowPlay, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			this.btnSlideShowPlay.Click += new System.EventHandler(this.btnSlideShowPlay_Click);
			// 
			// label4
			// 
			this.label4.AutoSize = true;
			this.lpSlideShow.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label4.Location = new System.Drawing.Point(80, 18);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(37, 15);
			this.label4.TabIndex = 1;
			this.label4.Text = "||秒毎||";
			this.lpSlideShow.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// numSlideShowInterval
			// 
			this.numSlideShowInterval.CanInputText = false;
			this.lpSlideShow.SetHorizontalDock(this.numSlideShowInterval, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numSlideShowInterval.Location = new System.Drawing.Point(13, 14);
			this.numSlideShowInterval.Name = "numSlideShowInterval";
			this.numSlideShowInterval.RangeLabel = null;
			this.numSlideShowInterval.Size = new System.Drawing.Size(67, 22);
			this.numSlideShowInterval.TabIndex = 0;
			this.numSlideShowInterval.Text = "0";
			this.numSlideShowInterval.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.lpSlideShow.SetVerticalDock(this.numSlideShowInterval, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.numSlideShowInterval.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel4
			// 
			this.lpSlideShow.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel4.Location = new System.Drawing.Point(3, 3);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(10, 45);
			this.panel4.TabIndex = 3;
			this.lpSlideShow.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// pnlSlideShow
			// 
			this.pnlSlideShow.AutoSize = true;
			this.pnlSlideShow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlSlideShow.Controls.Add(this.lpSlideShow);
			this.pnlSlideShow.Controls.Add(this.capSlideShow);
			this.pnlSlideShow.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlSlideShow.Location = new System.Drawing.Point(6, 451);
			this.pnlSlideShow.Name = "pnlSlideShow";
			this.pnlSlideShow.Size = new System.Drawing.Size(238, 81);
			this.pnlSlideShow.TabIndex = 13;
			// 
			// timer
			// 
			this.timer.Interval = 1000;
			this.timer.Tick += new System.EventHandler(this.timer_Tick);
			// 
			// btnDataRefresh
			// 
			this.btnDataRefresh.BackColor = System.Drawing.Color.Transparent;
			this.btnDataRefresh.Dock = System.Windows.Forms.DockStyle.Top;
			this.btnDataRefresh.Font = new System.Drawing.Font("Meiryo UI", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.btnDataRefresh.Image = null;
			this.btnDataRefresh.Location = new System.Drawing.Point(3, 50);
			this.btnDataRefresh.Name = "btnDataRefresh";
			this.btnDataRefresh.Size = new System.Drawing.Size(232, 50);
			this.btnDataRefresh.TabIndex = 14;
			this.btnDataRefresh.Text = "||表示更新||";
			this.btnDataRefresh.Click += new System.EventHandler(this.btnDataRefresh_Click);
			// 
			// panelEx1
			// 
			this.panelEx1.AutoScrollControlIntoView = true;
			this.panelEx1.BackColor = System.Drawing.Color.Transparent;
			this.panelEx1.BorderColor = System.Drawing.Color.Black;
			this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx1.BorderWidth = 0;
			this.panelEx1.Curvature = 0;
			this.panelEx1.Cutting = 0;
			this.panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx1.FillColor = System.Drawing.Color.Transparent;
			this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx1.FillColor2Position = 0.5F;
			this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx1.Location = new System.Drawing.Point(3, 110);
			this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseWheelEnabled = true;
			this.panelEx1.Name = "panelEx1";
			this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx1.SeparatorWidth = 1;
			this.panelEx1.ShowHSeparator = true;
			this.panelEx1.ShowVSeparator = false;
			this.panelEx1.Size = new System.Drawing.Size(232, 40);
			this.panelEx1.TabIndex = 14;
			this.panelEx1.UseCurvatureLeftBottom = true;
			this.panelEx1.UseCurvatureLeftTop = true;
			this.panelEx1.UseCurvatureRightBottom = true;
			this.panelEx1.UseCurvatureRightTop = true;
			this.panelEx1.UseCuttingLeftBottom = true;
			this.panelEx1.UseCuttingLeftTop = true;
			this.panelEx1.UseCuttingRightBottom = true;
			this.panelEx1.UseCuttingRightTop = true;
			// 
			// ctrlDashboard
			// 
			this.ctrlDashboard.DisplayMc = null;
			this.ctrlDashboard.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctrlDashboard.LastUpdateDate = new System.DateTime(((long)(0)));
			this.ctrlDashboard.Location = new System.Drawing.Point(0, 0);
			this.ctrlDashboard.Margin = new System.Windows.Forms.Padding(4);
			this.ctrlDashboard.Name = "ctrlDashboard";
			this.ctrlDashboard.Size = new System.Drawing.Size(1027, 739);
			this.ctrlDashboard.TabIndex = 0;
			this.ctrlDashboard.DisplayMcChange += new System.EventHandler<EvlaTix.WelderAbnormalAndonPlugin.Controls.McChangeEventArgs>(this.ctrlDashboard_DisplayMcChange);
			this.ctrlDashboard.GraphValueChange += new System.EventHandler<EvlaTix.WelderAbnormalAndonPlugin.Controls.GraphValueChangeEventArgs>(this.ctrlDashboard_GraphValueChange);
			// 
			// ctrlMcStatus
			// 
			this.ctrlMcStatus.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctrlMcStatus.Location = new System.Drawing.Point(0, 0);
			this.ctrlMcStatus.Name = "ctrlMcStatus";
			this.ctrlMcStatus.Size = new System.Drawing.Size(1027, 739);
			this.ctrlMcStatus.TabIndex = 1;
			this.ctrlMcStatus.McStatusValueChange += new System.EventHandler<EvlaTix.WelderAbnormalAndonPlugin.Controls.McStatusValueChangeEventArgs>(this.ctrlMcStatus_McStatusValueChange);
			// 
			// AndonForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1287, 739);
			this.ConfigTitleVisible = false;
			this.ConfigToolPanelVisible = false;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "AndonForm";
			this.Text = "||溶接ロボット予知保全ダッシュボード||";
			this.ToolPanelVisible = false;
			this.Load += new System.EventHandler(this.AndonForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlMain.ResumeLayout(false);
			this.pnlMcSelect.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel2.PerformLayout();
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.lpSlideShow.ResumeLayout(false);
			this.lpSlideShow.PerformLayout();
			this.pnlSlideShow.ResumeLayout(false);
			this.ResumeLayout(false);

        }

        #endregion
        private Controls.ValueGraphsCtrl ctrlDashboard;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel pnlMcSelect;
        private KMLib.Controls.KmButton btnMcSelect;
        private System.Windows.Forms.Label lblSelectedMcs;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblEndDate;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label lblStartDate;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.NumericBox numDisplayDaySpan;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Panel panel1;
        private KMLib.Controls.KmButton btnSwitchCtrl;
        private KMLib.Controls.KmCheckBox chkAutoRefresh;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel2;
        private KMLib.Controls.KmButton btnAndonConfig;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private Ralvero.Common.UI.LinerPanel lpSlideShow;
        private KMLib.Controls.KmButton btnSlideShowPlay;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.NumericBox numSlideShowInterval;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel pnlSlideShow;
        private Ralvero.Common.UI.Caption capSlideShow;
        private Controls.McStatusListCtrl ctrlMcStatus;
        private System.Windows.Forms.Timer timer;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private KMLib.Controls.PrimaryButton btnDataRefresh;
    }
}
