namespace EvlaTix.HighSpeedSamplingPlugin.Edit.SamplingSettingPage
{
    partial class NoiseFilterForm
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(NoiseFilterForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefreshNoiseConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator3 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.numNoiseFilterSize = new Ralvero.Common.UI.NumericBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboNoiseFilterMethod = new System.Windows.Forms.ComboBox();
            this.label6 = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnDataSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.cboDisplayData = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graphAft = new Ralvero.Common.UI.TChartEx();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.panel3 = new System.Windows.Forms.Panel();
            this.graphBfo = new Ralvero.Common.UI.TChartEx();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel5.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 721);
            this.pnlMenu.Size = new System.Drawing.Size(984, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.tableLayoutPanel1);
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Controls.Add(this.panel5);
            this.pnlMain.Size = new System.Drawing.Size(984, 713);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnClose);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(764, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(218, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnClose.Location = new System.Drawing.Point(66, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(152, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 40);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(984, 40);
            this.panel1.TabIndex = 0;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnRefreshNoiseConfig);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator3);
            this.linerPanel2.Controls.Add(this.numNoiseFilterSize);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator2);
            this.linerPanel2.Controls.Add(this.cboNoiseFilterMethod);
            this.linerPanel2.Controls.Add(this.label6);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel2.Controls.Add(this.btnDataSelect);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel2.Size = new System.Drawing.Size(984, 40);
            this.linerPanel2.TabIndex = 2;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnRefreshNoiseConfig
            // 
            this.btnRefreshNoiseConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefreshNoiseConfig.BackgroundImage")));
            this.btnRefreshNoiseConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefreshNoiseConfig.BackgroundSize = 0;
            this.btnRefreshNoiseConfig.DisabledImage = null;
            this.btnRefreshNoiseConfig.EnabledImage = null;
            this.btnRefreshNoiseConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnRefreshNoiseConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnRefreshNoiseConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRefreshNoiseConfig.Location = new System.Drawing.Point(830, 3);
            this.btnRefreshNoiseConfig.Name = "btnRefreshNoiseConfig";
            this.btnRefreshNoiseConfig.Size = new System.Drawing.Size(152, 35);
            this.btnRefreshNoiseConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRefreshNoiseConfig.TabIndex = 19;
            this.btnRefreshNoiseConfig.Text = "||除去設定反映||";
            this.btnRefreshNoiseConfig.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnRefreshNoiseConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefreshNoiseConfig.Click += new System.EventHandler(this.btnRefreshNoiseConfig_Click);
            // 
            // linerPanelSeparator3
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator3.Location = new System.Drawing.Point(825, 3);
            this.linerPanelSeparator3.Name = "linerPanelSeparator3";
            this.linerPanelSeparator3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator3.SeparatorWidth = 1;
            this.linerPanelSeparator3.Size = new System.Drawing.Size(5, 34);
            this.linerPanelSeparator3.TabIndex = 18;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numNoiseFilterSize
            // 
            this.linerPanel2.SetHorizontalDock(this.numNoiseFilterSize, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numNoiseFilterSize.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numNoiseFilterSize.Location = new System.Drawing.Point(725, 9);
            this.numNoiseFilterSize.Name = "numNoiseFilterSize";
            this.numNoiseFilterSize.Size = new System.Drawing.Size(100, 23);
            this.numNoiseFilterSize.TabIndex = 17;
            this.numNoiseFilterSize.Text = "0";
            this.numNoiseFilterSize.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel2.SetVerticalDock(this.numNoiseFilterSize, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numNoiseFilterSize.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(591, 12);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(134, 16);
            this.label1.TabIndex = 16;
            this.label1.Text = "||使用するデータ数||";
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator2
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(586, 3);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator2.SeparatorWidth = 1;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(5, 34);
            this.linerPanelSeparator2.TabIndex = 15;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboNoiseFilterMethod
            // 
            this.cboNoiseFilterMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboNoiseFilterMethod.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboNoiseFilterMethod, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboNoiseFilterMethod.Location = new System.Drawing.Point(296, 8);
            this.cboNoiseFilterMethod.Name = "cboNoiseFilterMethod";
            this.cboNoiseFilterMethod.Size = new System.Drawing.Size(290, 24);
            this.cboNoiseFilterMethod.TabIndex = 14;
            this.linerPanel2.SetVerticalDock(this.cboNoiseFilterMethod, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboNoiseFilterMethod.SelectionChangeCommitted += new System.EventHandler(this.ctrl_change);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(173, 12);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(123, 16);
            this.label6.TabIndex = 13;
            this.label6.Text = "||ノイズ除去方法||";
            this.linerPanel2.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(168, 3);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 34);
            this.linerPanelSeparator1.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnDataSelect
            // 
            this.btnDataSelect.AutoSize = true;
            this.btnDataSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDataSelect.BackgroundImage")));
            this.btnDataSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDataSelect.BackgroundSize = 0;
            this.btnDataSelect.DisabledImage = null;
            this.btnDataSelect.EnabledImage = null;
            this.btnDataSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnDataSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnDataSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDataSelect.Location = new System.Drawing.Point(3, 3);
            this.btnDataSelect.Name = "btnDataSelect";
            this.btnDataSelect.Size = new System.Drawing.Size(165, 35);
            this.btnDataSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDataSelect.TabIndex = 1;
            this.btnDataSelect.Text = "||対象工程選択||";
            this.btnDataSelect.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnDataSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnDataSelect.Click += new System.EventHandler(this.btnDataSelect_Click);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.linerPanel3);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 80);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(3);
            this.panel2.Size = new System.Drawing.Size(984, 40);
            this.panel2.TabIndex = 1;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.cboDisplayData);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(3, 3);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(493, 34);
            this.linerPanel3.TabIndex = 0;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // cboDisplayData
            // 
            this.cboDisplayData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDisplayData.FormattingEnabled = true;
            this.linerPanel3.SetHorizontalDock(this.cboDisplayData, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboDisplayData.Location = new System.Drawing.Point(92, 5);
            this.cboDisplayData.Name = "cboDisplayData";
            this.cboDisplayData.Size = new System.Drawing.Size(290, 24);
            this.cboDisplayData.TabIndex = 15;
            this.linerPanel3.SetVerticalDock(this.cboDisplayData, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboDisplayData.SelectedIndexChanged += new System.EventHandler(this.cboDisplayData_SelectedIndexChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 9);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(92, 16);
            this.label2.TabIndex = 14;
            this.label2.Text = "||表示データ||";
            this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.Controls.Add(this.panel4, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.panel3, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 120);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(984, 593);
            this.tableLayoutPanel1.TabIndex = 2;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graphAft);
            this.panel4.Controls.Add(this.caption2);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(3, 299);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(978, 291);
            this.panel4.TabIndex = 1;
            // 
            // graphAft
            // 
            this.graphAft.Aspect.View3D = false;
            this.graphAft.Axes.Bottom.Automatic = false;
            this.graphAft.Axes.Bottom.AutomaticMaximum = false;
            this.graphAft.Axes.Bottom.AutomaticMinimum = false;
            this.graphAft.Axes.Bottom.AxisPen.Width = 1;
            this.graphAft.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Bottom.Labels.Font.Size = 9;
            this.graphAft.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graphAft.Axes.Bottom.Labels.Separation = 1;
            this.graphAft.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graphAft.Axes.Bottom.Maximum = 100D;
            this.graphAft.Axes.Bottom.MaximumOffset = 1;
            this.graphAft.Axes.Bottom.Minimum = 0D;
            this.graphAft.Axes.Bottom.MinimumOffset = 1;
            this.graphAft.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Bottom.MinorTicks.Length = 1;
            this.graphAft.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphAft.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Bottom.Ticks.Length = 3;
            this.graphAft.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Bottom.Title.Font.Size = 9;
            this.graphAft.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graphAft.Axes.Depth.Automatic = false;
            this.graphAft.Axes.Depth.AutomaticMaximum = false;
            this.graphAft.Axes.Depth.AutomaticMinimum = false;
            this.graphAft.Axes.Depth.AxisPen.Width = 1;
            this.graphAft.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Depth.Labels.Font.Size = 9;
            this.graphAft.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graphAft.Axes.Depth.Labels.Separation = 1;
            this.graphAft.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graphAft.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graphAft.Axes.Depth.Maximum = 100D;
            this.graphAft.Axes.Depth.MaximumOffset = 1;
            this.graphAft.Axes.Depth.Minimum = 0D;
            this.graphAft.Axes.Depth.MinimumOffset = 1;
            this.graphAft.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Depth.MinorTicks.Length = 1;
            this.graphAft.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphAft.Axes.Depth.RelativePosition = 1D;
            this.graphAft.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Depth.Ticks.Length = 3;
            this.graphAft.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Depth.Title.Font.Size = 9;
            this.graphAft.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graphAft.Axes.DepthTop.Automatic = false;
            this.graphAft.Axes.DepthTop.AutomaticMaximum = false;
            this.graphAft.Axes.DepthTop.AutomaticMinimum = false;
            this.graphAft.Axes.DepthTop.AxisPen.Width = 1;
            this.graphAft.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.DepthTop.Labels.Font.Size = 9;
            this.graphAft.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graphAft.Axes.DepthTop.Labels.Separation = 1;
            this.graphAft.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graphAft.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graphAft.Axes.DepthTop.Maximum = 100D;
            this.graphAft.Axes.DepthTop.MaximumOffset = 1;
            this.graphAft.Axes.DepthTop.Minimum = 0D;
            this.graphAft.Axes.DepthTop.MinimumOffset = 1;
            this.graphAft.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.DepthTop.MinorTicks.Length = 1;
            this.graphAft.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphAft.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.DepthTop.Ticks.Length = 3;
            this.graphAft.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.DepthTop.Title.Font.Size = 9;
            this.graphAft.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graphAft.Axes.Left.Automatic = false;
            this.graphAft.Axes.Left.AutomaticMaximum = false;
            this.graphAft.Axes.Left.AutomaticMinimum = false;
            this.graphAft.Axes.Left.AxisPen.Width = 1;
            this.graphAft.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Left.Labels.Font.Size = 9;
            this.graphAft.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graphAft.Axes.Left.Labels.Separation = 1;
            this.graphAft.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graphAft.Axes.Left.Maximum = 100D;
            this.graphAft.Axes.Left.MaximumOffset = 1;
            this.graphAft.Axes.Left.Minimum = 0D;
            this.graphAft.Axes.Left.MinimumOffset = 1;
            this.graphAft.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Left.MinorTicks.Length = 1;
            this.graphAft.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphAft.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Left.Ticks.Length = 3;
            this.graphAft.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Left.Title.Font.Size = 9;
            this.graphAft.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graphAft.Axes.Right.Automatic = false;
            this.graphAft.Axes.Right.AutomaticMaximum = false;
            this.graphAft.Axes.Right.AutomaticMinimum = false;
            this.graphAft.Axes.Right.AxisPen.Width = 1;
            this.graphAft.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Right.Labels.Font.Size = 9;
            this.graphAft.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graphAft.Axes.Right.Labels.Separation = 1;
            this.graphAft.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graphAft.Axes.Right.Maximum = 100D;
            this.graphAft.Axes.Right.MaximumOffset = 1;
            this.graphAft.Axes.Right.Minimum = 0D;
            this.graphAft.Axes.Right.MinimumOffset = 1;
            this.graphAft.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Right.MinorTicks.Length = 1;
            this.graphAft.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphAft.Axes.Right.RelativePosition = 1D;
            this.graphAft.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Right.Ticks.Length = 3;
            this.graphAft.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Right.Title.Font.Size = 9;
            this.graphAft.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graphAft.Axes.Right.Visible = false;
            this.graphAft.Axes.Top.Automatic = false;
            this.graphAft.Axes.Top.AutomaticMaximum = false;
            this.graphAft.Axes.Top.AutomaticMinimum = false;
            this.graphAft.Axes.Top.AxisPen.Width = 1;
            this.graphAft.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Top.Labels.Font.Size = 9;
            this.graphAft.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graphAft.Axes.Top.Labels.Separation = 1;
            this.graphAft.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graphAft.Axes.Top.Maximum = 100D;
            this.graphAft.Axes.Top.MaximumOffset = 1;
            this.graphAft.Axes.Top.Minimum = 0D;
            this.graphAft.Axes.Top.MinimumOffset = 1;
            this.graphAft.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Top.MinorTicks.Length = 1;
            this.graphAft.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphAft.Axes.Top.RelativePosition = 1D;
            this.graphAft.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graphAft.Axes.Top.Ticks.Length = 3;
            this.graphAft.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Axes.Top.Title.Font.Size = 9;
            this.graphAft.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graphAft.Axes.Top.Visible = false;
            this.graphAft.BackColor = System.Drawing.Color.Transparent;
            this.graphAft.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graphAft.CanMovePosLabelToHorizon = false;
            this.graphAft.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graphAft.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Footer.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Header.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graphAft.Header.Lines = new string[0];
            this.graphAft.Header.Visible = false;
            this.graphAft.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Legend.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graphAft.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Legend.Visible = false;
            this.graphAft.Location = new System.Drawing.Point(0, 20);
            this.graphAft.Name = "graphAft";
            this.graphAft.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graphAft.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Panel.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graphAft.Panel.Brush.Gradient.Visible = false;
            this.graphAft.Panel.MarginBottom = 6D;
            this.graphAft.Panel.MarginLeft = 6D;
            this.graphAft.Panel.MarginRight = 6D;
            this.graphAft.Panel.MarginTop = 12D;
            this.graphAft.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graphAft.Panel.Transparent = true;
            this.graphAft.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graphAft.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graphAft.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graphAft.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graphAft.ShowPosLabel = false;
            this.graphAft.Size = new System.Drawing.Size(978, 271);
            this.graphAft.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graphAft.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graphAft.TabIndex = 1;
            this.graphAft.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graphAft.Walls.Back.Brush.Gradient.Visible = false;
            this.graphAft.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graphAft.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphAft.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphAft.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graphAft.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graphAft.WheelZoomAllow = null;
            this.graphAft.Zoom.Allow = false;
            this.graphAft.Zoom.AnimatedSteps = 16;
            this.graphAft.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graphAft.Zoom.Brush.Visible = false;
            this.graphAft.Zoom.History = true;
            this.graphAft.Zoom.MinPixels = 4;
            this.graphAft.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graphAft.Scroll += new System.EventHandler(this.graph_Scroll);
            this.graphAft.Zoomed += new System.EventHandler(this.graph_Zoomed);
            this.graphAft.UndoneZoom += new System.EventHandler(this.graph_UndoneZoom);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(978, 20);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 2;
            this.caption2.TabStop = false;
            this.caption2.Text = "||ノイズ除去後||";
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.graphBfo);
            this.panel3.Controls.Add(this.caption1);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(3, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(978, 290);
            this.panel3.TabIndex = 0;
            // 
            // graphBfo
            // 
            this.graphBfo.Aspect.View3D = false;
            this.graphBfo.Axes.Bottom.Automatic = false;
            this.graphBfo.Axes.Bottom.AutomaticMaximum = false;
            this.graphBfo.Axes.Bottom.AutomaticMinimum = false;
            this.graphBfo.Axes.Bottom.AxisPen.Width = 1;
            this.graphBfo.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Bottom.Labels.Font.Size = 9;
            this.graphBfo.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Bottom.Labels.Separation = 1;
            this.graphBfo.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graphBfo.Axes.Bottom.Maximum = 100D;
            this.graphBfo.Axes.Bottom.MaximumOffset = 1;
            this.graphBfo.Axes.Bottom.Minimum = 0D;
            this.graphBfo.Axes.Bottom.MinimumOffset = 1;
            this.graphBfo.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Bottom.MinorTicks.Length = 1;
            this.graphBfo.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphBfo.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Bottom.Ticks.Length = 3;
            this.graphBfo.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Bottom.Title.Font.Size = 9;
            this.graphBfo.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Depth.Automatic = false;
            this.graphBfo.Axes.Depth.AutomaticMaximum = false;
            this.graphBfo.Axes.Depth.AutomaticMinimum = false;
            this.graphBfo.Axes.Depth.AxisPen.Width = 1;
            this.graphBfo.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Depth.Labels.Font.Size = 9;
            this.graphBfo.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Depth.Labels.Separation = 1;
            this.graphBfo.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graphBfo.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graphBfo.Axes.Depth.Maximum = 100D;
            this.graphBfo.Axes.Depth.MaximumOffset = 1;
            this.graphBfo.Axes.Depth.Minimum = 0D;
            this.graphBfo.Axes.Depth.MinimumOffset = 1;
            this.graphBfo.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Depth.MinorTicks.Length = 1;
            this.graphBfo.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphBfo.Axes.Depth.RelativePosition = 1D;
            this.graphBfo.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Depth.Ticks.Length = 3;
            this.graphBfo.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Depth.Title.Font.Size = 9;
            this.graphBfo.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graphBfo.Axes.DepthTop.Automatic = false;
            this.graphBfo.Axes.DepthTop.AutomaticMaximum = false;
            this.graphBfo.Axes.DepthTop.AutomaticMinimum = false;
            this.graphBfo.Axes.DepthTop.AxisPen.Width = 1;
            this.graphBfo.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.DepthTop.Labels.Font.Size = 9;
            this.graphBfo.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graphBfo.Axes.DepthTop.Labels.Separation = 1;
            this.graphBfo.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graphBfo.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graphBfo.Axes.DepthTop.Maximum = 100D;
            this.graphBfo.Axes.DepthTop.MaximumOffset = 1;
            this.graphBfo.Axes.DepthTop.Minimum = 0D;
            this.graphBfo.Axes.DepthTop.MinimumOffset = 1;
            this.graphBfo.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.DepthTop.MinorTicks.Length = 1;
            this.graphBfo.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphBfo.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.DepthTop.Ticks.Length = 3;
            this.graphBfo.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.DepthTop.Title.Font.Size = 9;
            this.graphBfo.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Left.Automatic = false;
            this.graphBfo.Axes.Left.AutomaticMaximum = false;
            this.graphBfo.Axes.Left.AutomaticMinimum = false;
            this.graphBfo.Axes.Left.AxisPen.Width = 1;
            this.graphBfo.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Left.Labels.Font.Size = 9;
            this.graphBfo.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Left.Labels.Separation = 1;
            this.graphBfo.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graphBfo.Axes.Left.Maximum = 100D;
            this.graphBfo.Axes.Left.MaximumOffset = 1;
            this.graphBfo.Axes.Left.Minimum = 0D;
            this.graphBfo.Axes.Left.MinimumOffset = 1;
            this.graphBfo.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Left.MinorTicks.Length = 1;
            this.graphBfo.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphBfo.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Left.Ticks.Length = 3;
            this.graphBfo.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Left.Title.Font.Size = 9;
            this.graphBfo.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Right.Automatic = false;
            this.graphBfo.Axes.Right.AutomaticMaximum = false;
            this.graphBfo.Axes.Right.AutomaticMinimum = false;
            this.graphBfo.Axes.Right.AxisPen.Width = 1;
            this.graphBfo.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Right.Labels.Font.Size = 9;
            this.graphBfo.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Right.Labels.Separation = 1;
            this.graphBfo.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graphBfo.Axes.Right.Maximum = 100D;
            this.graphBfo.Axes.Right.MaximumOffset = 1;
            this.graphBfo.Axes.Right.Minimum = 0D;
            this.graphBfo.Axes.Right.MinimumOffset = 1;
            this.graphBfo.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Right.MinorTicks.Length = 1;
            this.graphBfo.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphBfo.Axes.Right.RelativePosition = 1D;
            this.graphBfo.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Right.Ticks.Length = 3;
            this.graphBfo.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Right.Title.Font.Size = 9;
            this.graphBfo.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Right.Visible = false;
            this.graphBfo.Axes.Top.Automatic = false;
            this.graphBfo.Axes.Top.AutomaticMaximum = false;
            this.graphBfo.Axes.Top.AutomaticMinimum = false;
            this.graphBfo.Axes.Top.AxisPen.Width = 1;
            this.graphBfo.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Top.Labels.Font.Size = 9;
            this.graphBfo.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Top.Labels.Separation = 1;
            this.graphBfo.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graphBfo.Axes.Top.Maximum = 100D;
            this.graphBfo.Axes.Top.MaximumOffset = 1;
            this.graphBfo.Axes.Top.Minimum = 0D;
            this.graphBfo.Axes.Top.MinimumOffset = 1;
            this.graphBfo.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Top.MinorTicks.Length = 1;
            this.graphBfo.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphBfo.Axes.Top.RelativePosition = 1D;
            this.graphBfo.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graphBfo.Axes.Top.Ticks.Length = 3;
            this.graphBfo.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Axes.Top.Title.Font.Size = 9;
            this.graphBfo.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graphBfo.Axes.Top.Visible = false;
            this.graphBfo.BackColor = System.Drawing.Color.Transparent;
            this.graphBfo.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graphBfo.CanMovePosLabelToHorizon = false;
            this.graphBfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graphBfo.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Footer.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Header.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graphBfo.Header.Lines = new string[0];
            this.graphBfo.Header.Visible = false;
            this.graphBfo.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Legend.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graphBfo.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Legend.Visible = false;
            this.graphBfo.Location = new System.Drawing.Point(0, 20);
            this.graphBfo.Name = "graphBfo";
            this.graphBfo.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graphBfo.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Panel.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graphBfo.Panel.Brush.Gradient.Visible = false;
            this.graphBfo.Panel.MarginBottom = 6D;
            this.graphBfo.Panel.MarginLeft = 6D;
            this.graphBfo.Panel.MarginRight = 6D;
            this.graphBfo.Panel.MarginTop = 12D;
            this.graphBfo.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graphBfo.Panel.Transparent = true;
            this.graphBfo.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graphBfo.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graphBfo.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graphBfo.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graphBfo.ShowPosLabel = false;
            this.graphBfo.Size = new System.Drawing.Size(978, 270);
            this.graphBfo.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.TabIndex = 0;
            this.graphBfo.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graphBfo.Walls.Back.Brush.Gradient.Visible = false;
            this.graphBfo.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphBfo.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphBfo.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graphBfo.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graphBfo.WheelZoomAllow = null;
            this.graphBfo.Zoom.Allow = false;
            this.graphBfo.Zoom.AnimatedSteps = 16;
            this.graphBfo.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graphBfo.Zoom.Brush.Visible = false;
            this.graphBfo.Zoom.History = true;
            this.graphBfo.Zoom.MinPixels = 4;
            this.graphBfo.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graphBfo.Scroll += new System.EventHandler(this.graph_Scroll);
            this.graphBfo.Zoomed += new System.EventHandler(this.graph_Zoomed);
            this.graphBfo.UndoneZoom += new System.EventHandler(this.graph_UndoneZoom);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(978, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 1;
            this.caption1.TabStop = false;
            this.caption1.Text = "||ノイズ除去前||";
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.linerPanel4);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Padding = new System.Windows.Forms.Padding(3);
            this.panel5.Size = new System.Drawing.Size(984, 40);
            this.panel5.TabIndex = 3;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(3, 3);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(978, 34);
            this.linerPanel4.TabIndex = 0;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.label3.Location = new System.Drawing.Point(199, 9);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(580, 16);
            this.label3.TabIndex = 14;
            this.label3.Text = "||ノイズ除去確認の対象とする工程を選択することでノイズ除去前後の波形を確認できます||";
            this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // NoiseFilterForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(984, 761);
            this.Name = "NoiseFilterForm";
            this.Text = "||ノイズ処理確認||";
            this.Load += new System.EventHandler(this.NoiseFilterForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnClose;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private EvlaTix.KMLib.Controls.KmButton btnDataSelect;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator2;
        private System.Windows.Forms.ComboBox cboNoiseFilterMethod;
        private Ralvero.Common.UI.NumericBox numNoiseFilterSize;
        private EvlaTix.KMLib.Controls.KmButton btnRefreshNoiseConfig;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator3;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.ComboBox cboDisplayData;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.TChartEx graphAft;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.TChartEx graphBfo;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label3;
    }
}
