namespace EvlaTix.PowerTransitionPlugin
{
    partial class PowerTransitionForm
    {
        private System.ComponentModel.IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PowerTransitionForm));
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.btnExcelOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.cboAggregateType = new System.Windows.Forms.ComboBox();
            this.checkablePanel2 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.cboGroupType = new System.Windows.Forms.ComboBox();
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.btnUndoConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
            this.Graph = new Ralvero.Common.UI.TChartEx();
            this.legend = new Ralvero.Common.UI.LegendView();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblDrillDownPath = new System.Windows.Forms.Label();
            this.bolPercentage = new Ralvero.Common.UI.BoolBox();
            this.pnlCo2Emission = new EvlaTix.KMV.Controls.CheckablePanel();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.numCo2EmissionCoefficient = new Ralvero.Common.UI.NumericBox();
            this.lblCo2EmissionCoefficient = new System.Windows.Forms.Label();
            this.pnlElectricityPrice = new EvlaTix.KMV.Controls.CheckablePanel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.pnlSpace = new System.Windows.Forms.Panel();
            this.cboCurrencyType = new System.Windows.Forms.ComboBox();
            this.numElectricityPricePerUnit = new Ralvero.Common.UI.NumericBox();
            this.labelElectricityPrice = new System.Windows.Forms.Label();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.checkablePanel1.SuspendLayout();
            this.checkablePanel2.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlCo2Emission.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.pnlElectricityPrice.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlElectricityPrice);
            this.pnlConfig.Controls.Add(this.pnlCo2Emission);
            this.pnlConfig.Controls.Add(this.mcSelectCtrl);
            this.pnlConfig.Controls.Add(this.checkablePanel2);
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Size = new System.Drawing.Size(250, 445);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.outputShortcutFileCtrl);
            this.pnlTool.Controls.Add(this.btnExcelOutput);
            this.pnlTool.Size = new System.Drawing.Size(1014, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.Graph);
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Controls.Add(this.legend);
            this.pnlMain.Size = new System.Drawing.Size(754, 575);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            this.pnlConfigTool.Controls.Add(this.linerPanel10);
            this.pnlConfigTool.Size = new System.Drawing.Size(250, 100);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 613);
            this.pnlBottom.Size = new System.Drawing.Size(1014, 0);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // btnExcelOutput
            // 
            this.btnExcelOutput.AutoSize = true;
            this.btnExcelOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelOutput.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelOutput.BackgroundImage")));
            this.btnExcelOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelOutput.BackgroundSize = 0;
            this.btnExcelOutput.DisabledImage = null;
            this.btnExcelOutput.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnExcelOutput.EnabledImage = null;
            this.btnExcelOutput.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelOutput.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelOutput.Image = global::EvlaTix.PowerTransitionPlugin.Properties.Resources.Excel20;
            this.btnExcelOutput.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOutput.Location = new System.Drawing.Point(2, 2);
            this.btnExcelOutput.Name = "btnExcelOutput";
            this.btnExcelOutput.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.btnExcelOutput.Size = new System.Drawing.Size(173, 30);
            this.btnExcelOutput.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelOutput.TabIndex = 5;
            this.btnExcelOutput.Text = "||EXCEL出力||";
            this.btnExcelOutput.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnExcelOutput.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOutput.UseVisualStyleBackColor = true;
            this.btnExcelOutput.Click += new System.EventHandler(this.btnExcelOutput_Click);
            // 
            // mcSelectCtrl
            // 
            this.mcSelectCtrl.AutoSize = true;
            this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcSelectCtrl.CanMultiSelect = true;
            this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcSelectCtrl.Location = new System.Drawing.Point(6, 222);
            this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcSelectCtrl.Name = "mcSelectCtrl";
            this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcSelectCtrl.SelectedUpperLimit = 2147483647;
            this.mcSelectCtrl.Size = new System.Drawing.Size(221, 75);
            this.mcSelectCtrl.TabIndex = 2;
            this.mcSelectCtrl.Text = "||設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.cboAggregateType);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(6, 6);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(221, 55);
            this.checkablePanel1.TabIndex = 3;
            this.checkablePanel1.Text = "||集計単位||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // cboAggregateType
            // 
            this.cboAggregateType.Dock = System.Windows.Forms.DockStyle.Top;
            this.cboAggregateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboAggregateType.FormattingEnabled = true;
            this.cboAggregateType.Location = new System.Drawing.Point(10, 32);
            this.cboAggregateType.Name = "cboAggregateType";
            this.cboAggregateType.Size = new System.Drawing.Size(211, 23);
            this.cboAggregateType.TabIndex = 15;
            this.cboAggregateType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // checkablePanel2
            // 
            this.checkablePanel2.AutoSize = true;
            this.checkablePanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel2.Controls.Add(this.cboGroupType);
            this.checkablePanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel2.Location = new System.Drawing.Point(6, 167);
            this.checkablePanel2.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel2.Name = "checkablePanel2";
            this.checkablePanel2.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel2.Size = new System.Drawing.Size(221, 55);
            this.checkablePanel2.TabIndex = 4;
            this.checkablePanel2.Text = "||グループ単位||";
            this.checkablePanel2.TitleCheckBoxVisible = false;
            this.checkablePanel2.TitleChecked = true;
            // 
            // cboGroupType
            // 
            this.cboGroupType.Dock = System.Windows.Forms.DockStyle.Top;
            this.cboGroupType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGroupType.FormattingEnabled = true;
            this.cboGroupType.Location = new System.Drawing.Point(10, 32);
            this.cboGroupType.Name = "cboGroupType";
            this.cboGroupType.Size = new System.Drawing.Size(211, 23);
            this.cboGroupType.TabIndex = 15;
            this.cboGroupType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 61);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2023, 12, 21, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2021, 12, 11, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(221, 106);
            this.dateRangeCtrl.TabIndex = 5;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnRefresh);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 40);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(250, 60);
            this.linerPanel5.TabIndex = 4;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnRefresh
            // 
            this.btnRefresh.BackColor = System.Drawing.Color.Transparent;
            this.btnRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefresh.BackgroundImage")));
            this.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefresh.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefresh.Image = global::EvlaTix.PowerTransitionPlugin.Properties.Resources.Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(50, 5);
            this.btnRefresh.Margin = new System.Windows.Forms.Padding(4);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(150, 50);
            this.btnRefresh.TabIndex = 0;
            this.btnRefresh.Text = "||更新||";
            this.linerPanel5.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.btnUndoConfig);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 0);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(250, 40);
            this.linerPanel10.TabIndex = 9;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // btnUndoConfig
            // 
            this.btnUndoConfig.BackColor = System.Drawing.Color.Transparent;
            this.btnUndoConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUndoConfig.BackgroundImage")));
            this.btnUndoConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUndoConfig.BackgroundSize = 0;
            this.btnUndoConfig.DisabledImage = null;
            this.btnUndoConfig.EnabledImage = null;
            this.btnUndoConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnUndoConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel10.SetHorizontalDock(this.btnUndoConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUndoConfig.Location = new System.Drawing.Point(60, 3);
            this.btnUndoConfig.Name = "btnUndoConfig";
            this.btnUndoConfig.Size = new System.Drawing.Size(130, 35);
            this.btnUndoConfig.Style = Ralvero.Common.UI.ButtonStyle.Flat;
            this.btnUndoConfig.TabIndex = 13;
            this.btnUndoConfig.Text = "||1つ前の条件||";
            this.btnUndoConfig.UseVisualStyleBackColor = true;
            this.linerPanel10.SetVerticalDock(this.btnUndoConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUndoConfig.Click += new System.EventHandler(this.btnUndoConfig_Click);
            // 
            // outputShortcutFileCtrl
            // 
            this.outputShortcutFileCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.outputShortcutFileCtrl.FlatButtonEnabled = false;
            this.outputShortcutFileCtrl.Location = new System.Drawing.Point(175, 2);
            this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
            this.outputShortcutFileCtrl.Size = new System.Drawing.Size(40, 30);
            this.outputShortcutFileCtrl.TabIndex = 14;
            this.outputShortcutFileCtrl.TextVisible = false;
            this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_OutputShortcut);
            // 
            // Graph
            // 
            this.Graph.Aspect.View3D = false;
            this.Graph.Axes.Bottom.Automatic = false;
            this.Graph.Axes.Bottom.AutomaticMaximum = false;
            this.Graph.Axes.Bottom.AutomaticMinimum = false;
            this.Graph.Axes.Bottom.AxisPen.Width = 1;
            this.Graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Bottom.Labels.Font.Size = 9;
            this.Graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.Graph.Axes.Bottom.Labels.Separation = 1;
            this.Graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.Graph.Axes.Bottom.Maximum = 100D;
            this.Graph.Axes.Bottom.MaximumOffset = 1;
            this.Graph.Axes.Bottom.Minimum = 0D;
            this.Graph.Axes.Bottom.MinimumOffset = 1;
            this.Graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Bottom.MinorTicks.Length = 1;
            this.Graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Bottom.Ticks.Length = 3;
            this.Graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Bottom.Title.Font.Size = 9;
            this.Graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.Graph.Axes.Depth.Automatic = false;
            this.Graph.Axes.Depth.AutomaticMaximum = false;
            this.Graph.Axes.Depth.AutomaticMinimum = false;
            this.Graph.Axes.Depth.AxisPen.Width = 1;
            this.Graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Depth.Labels.Font.Size = 9;
            this.Graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.Graph.Axes.Depth.Labels.Separation = 1;
            this.Graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.Graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.Graph.Axes.Depth.Maximum = 100D;
            this.Graph.Axes.Depth.MaximumOffset = 1;
            this.Graph.Axes.Depth.Minimum = 0D;
            this.Graph.Axes.Depth.MinimumOffset = 1;
            this.Graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Depth.MinorTicks.Length = 1;
            this.Graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Graph.Axes.Depth.RelativePosition = 1D;
            this.Graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Depth.Ticks.Length = 3;
            this.Graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Depth.Title.Font.Size = 9;
            this.Graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.Graph.Axes.DepthTop.Automatic = false;
            this.Graph.Axes.DepthTop.AutomaticMaximum = false;
            this.Graph.Axes.DepthTop.AutomaticMinimum = false;
            this.Graph.Axes.DepthTop.AxisPen.Width = 1;
            this.Graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.Graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.Graph.Axes.DepthTop.Labels.Separation = 1;
            this.Graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.Graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.Graph.Axes.DepthTop.Maximum = 100D;
            this.Graph.Axes.DepthTop.MaximumOffset = 1;
            this.Graph.Axes.DepthTop.Minimum = 0D;
            this.Graph.Axes.DepthTop.MinimumOffset = 1;
            this.Graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.Graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.DepthTop.Ticks.Length = 3;
            this.Graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.DepthTop.Title.Font.Size = 9;
            this.Graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.Graph.Axes.Left.Automatic = false;
            this.Graph.Axes.Left.AutomaticMaximum = false;
            this.Graph.Axes.Left.AutomaticMinimum = false;
            this.Graph.Axes.Left.AxisPen.Width = 1;
            this.Graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Left.Labels.Font.Size = 9;
            this.Graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.Graph.Axes.Left.Labels.Separation = 1;
            this.Graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.Graph.Axes.Left.Maximum = 100D;
            this.Graph.Axes.Left.MaximumOffset = 1;
            this.Graph.Axes.Left.Minimum = 0D;
            this.Graph.Axes.Left.MinimumOffset = 1;
            this.Graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Left.MinorTicks.Length = 1;
            this.Graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Left.Ticks.Length = 3;
            this.Graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Left.Title.Font.Size = 9;
            this.Graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.Graph.Axes.Right.Automatic = false;
            this.Graph.Axes.Right.AutomaticMaximum = false;
            this.Graph.Axes.Right.AutomaticMinimum = false;
            this.Graph.Axes.Right.AxisPen.Width = 1;
            this.Graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Right.Labels.Font.Size = 9;
            this.Graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.Graph.Axes.Right.Labels.Separation = 1;
            this.Graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.Graph.Axes.Right.Maximum = 100D;
            this.Graph.Axes.Right.MaximumOffset = 1;
            this.Graph.Axes.Right.Minimum = 0D;
            this.Graph.Axes.Right.MinimumOffset = 1;
            this.Graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Right.MinorTicks.Length = 1;
            this.Graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Graph.Axes.Right.RelativePosition = 1D;
            this.Graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Right.Ticks.Length = 3;
            this.Graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Right.Title.Font.Size = 9;
            this.Graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.Graph.Axes.Right.Visible = false;
            this.Graph.Axes.Top.Automatic = false;
            this.Graph.Axes.Top.AutomaticMaximum = false;
            this.Graph.Axes.Top.AutomaticMinimum = false;
            this.Graph.Axes.Top.AxisPen.Width = 1;
            this.Graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Top.Labels.Font.Size = 9;
            this.Graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.Graph.Axes.Top.Labels.Separation = 1;
            this.Graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.Graph.Axes.Top.Maximum = 100D;
            this.Graph.Axes.Top.MaximumOffset = 1;
            this.Graph.Axes.Top.Minimum = 0D;
            this.Graph.Axes.Top.MinimumOffset = 1;
            this.Graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Top.MinorTicks.Length = 1;
            this.Graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.Graph.Axes.Top.RelativePosition = 1D;
            this.Graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.Graph.Axes.Top.Ticks.Length = 3;
            this.Graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.Graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Axes.Top.Title.Font.Size = 9;
            this.Graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.Graph.Axes.Top.Visible = false;
            this.Graph.BackColor = System.Drawing.Color.Transparent;
            this.Graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.Graph.CanMovePosLabelToHorizon = true;
            this.Graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.Graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Header.Bevel.StringColorTwo = "FF808080";
            this.Graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.Graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Header.Lines = new string[0];
            this.Graph.Header.Visible = false;
            this.Graph.Legend.Alignment = Steema.TeeChart.LegendAlignments.Bottom;
            this.Graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.Graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.Graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.Graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.Legend.Visible = false;
            this.Graph.Location = new System.Drawing.Point(0, 30);
            this.Graph.Name = "Graph";
            this.Graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.Graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.Graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.Graph.Panel.Brush.Gradient.Visible = false;
            this.Graph.Panel.MarginBottom = 6D;
            this.Graph.Panel.MarginLeft = 6D;
            this.Graph.Panel.MarginRight = 20D;
            this.Graph.Panel.MarginTop = 12D;
            this.Graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.Graph.Panel.Transparent = true;
            this.Graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.Graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.Graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.Graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.Graph.ShowPosLabel = true;
            this.Graph.Size = new System.Drawing.Size(574, 545);
            this.Graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.Graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.Graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.Graph.TabIndex = 12;
            this.Graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.Graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.Graph.Walls.Back.Brush.Gradient.Visible = false;
            this.Graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.Graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.Graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.Graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.Graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.Graph.WheelZoomAllow = null;
            this.Graph.Zoom.Animated = true;
            this.Graph.Zoom.AnimatedSteps = 6;
            this.Graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.Graph.Zoom.Brush.Visible = false;
            this.Graph.Zoom.History = true;
            this.Graph.Zoom.MinPixels = 4;
            this.Graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.Graph.MouseClick += new System.Windows.Forms.MouseEventHandler(this.Graph_MouseClick);
            // 
            // legend
            // 
            this.legend.CanContainInvisibleSeries = false;
            this.legend.CheckVisible = false;
            this.legend.ColorTextEnabled = true;
            this.legend.Dock = System.Windows.Forms.DockStyle.Right;
            this.legend.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.legend.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Vertical;
            this.legend.ItemHeight = 20;
            this.legend.ItemSeparatorSize = 4;
            this.legend.ItemWidth = 100;
            this.legend.Location = new System.Drawing.Point(574, 0);
            this.legend.Margin = new System.Windows.Forms.Padding(0);
            this.legend.MarkWidth = 12;
            this.legend.MinimumSize = new System.Drawing.Size(1, 1);
            this.legend.Name = "legend";
            this.legend.Padding = new System.Windows.Forms.Padding(4);
            this.legend.Size = new System.Drawing.Size(180, 575);
            this.legend.TabIndex = 13;
            this.legend.WordWrap = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.lblDrillDownPath);
            this.panel1.Controls.Add(this.bolPercentage);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(574, 30);
            this.panel1.TabIndex = 14;
            // 
            // lblDrillDownPath
            // 
            this.lblDrillDownPath.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblDrillDownPath.Location = new System.Drawing.Point(250, 0);
            this.lblDrillDownPath.Name = "lblDrillDownPath";
            this.lblDrillDownPath.Size = new System.Drawing.Size(324, 30);
            this.lblDrillDownPath.TabIndex = 3;
            this.lblDrillDownPath.Text = "***";
            this.lblDrillDownPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // bolPercentage
            // 
            this.bolPercentage.Dock = System.Windows.Forms.DockStyle.Left;
            this.bolPercentage.FalseText = "||積み上げ||";
            this.bolPercentage.IsVertical = false;
            this.bolPercentage.Location = new System.Drawing.Point(0, 0);
            this.bolPercentage.Name = "bolPercentage";
            this.bolPercentage.ReversArrange = true;
            this.bolPercentage.Size = new System.Drawing.Size(250, 30);
            this.bolPercentage.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
            this.bolPercentage.TabIndex = 0;
            this.bolPercentage.TrueText = "||割合||";
            this.bolPercentage.Value = false;
            this.bolPercentage.ValueChanged += new System.EventHandler(this.bolPercentage_ValueChanged);
            // 
            // pnlCo2Emission
            // 
            this.pnlCo2Emission.AutoSize = true;
            this.pnlCo2Emission.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlCo2Emission.Controls.Add(this.linerPanel6);
            this.pnlCo2Emission.Controls.Add(this.lblCo2EmissionCoefficient);
            this.pnlCo2Emission.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCo2Emission.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCo2Emission.Location = new System.Drawing.Point(6, 297);
            this.pnlCo2Emission.Margin = new System.Windows.Forms.Padding(0);
            this.pnlCo2Emission.Name = "pnlCo2Emission";
            this.pnlCo2Emission.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlCo2Emission.Size = new System.Drawing.Size(221, 77);
            this.pnlCo2Emission.TabIndex = 6;
            this.pnlCo2Emission.Text = "||CO2排出量||";
            this.pnlCo2Emission.TitleCheckBoxVisible = true;
            this.pnlCo2Emission.TitleChecked = true;
            this.pnlCo2Emission.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.label1);
            this.linerPanel6.Controls.Add(this.numCo2EmissionCoefficient);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(10, 47);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.linerPanel6.Size = new System.Drawing.Size(211, 30);
            this.linerPanel6.TabIndex = 17;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel6.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label1.Location = new System.Drawing.Point(119, 8);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(92, 15);
            this.label1.TabIndex = 16;
            this.label1.Text = "kg-CO2/kWh";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel6.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // numCo2EmissionCoefficient
            // 
            this.linerPanel6.SetHorizontalDock(this.numCo2EmissionCoefficient, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.numCo2EmissionCoefficient.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numCo2EmissionCoefficient.Location = new System.Drawing.Point(0, 4);
            this.numCo2EmissionCoefficient.Name = "numCo2EmissionCoefficient";
            this.numCo2EmissionCoefficient.Size = new System.Drawing.Size(119, 22);
            this.numCo2EmissionCoefficient.TabIndex = 14;
            this.numCo2EmissionCoefficient.Text = "0.0001";
            this.numCo2EmissionCoefficient.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numCo2EmissionCoefficient.Value = new decimal(new int[] {
            1,
            0,
            0,
            262144});
            this.linerPanel6.SetVerticalDock(this.numCo2EmissionCoefficient, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numCo2EmissionCoefficient.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // lblCo2EmissionCoefficient
            // 
            this.lblCo2EmissionCoefficient.AutoSize = true;
            this.lblCo2EmissionCoefficient.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblCo2EmissionCoefficient.Location = new System.Drawing.Point(10, 32);
            this.lblCo2EmissionCoefficient.Name = "lblCo2EmissionCoefficient";
            this.lblCo2EmissionCoefficient.Size = new System.Drawing.Size(112, 15);
            this.lblCo2EmissionCoefficient.TabIndex = 15;
            this.lblCo2EmissionCoefficient.Text = "||CO2排出係数||";
            // 
            // pnlElectricityPrice
            // 
            this.pnlElectricityPrice.AutoSize = true;
            this.pnlElectricityPrice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlElectricityPrice.Controls.Add(this.linerPanel1);
            this.pnlElectricityPrice.Controls.Add(this.labelElectricityPrice);
            this.pnlElectricityPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlElectricityPrice.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlElectricityPrice.Location = new System.Drawing.Point(6, 374);
            this.pnlElectricityPrice.Margin = new System.Windows.Forms.Padding(0);
            this.pnlElectricityPrice.Name = "pnlElectricityPrice";
            this.pnlElectricityPrice.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlElectricityPrice.Size = new System.Drawing.Size(221, 77);
            this.pnlElectricityPrice.TabIndex = 7;
            this.pnlElectricityPrice.Text = "||電気料金||";
            this.pnlElectricityPrice.TitleCheckBoxVisible = true;
            this.pnlElectricityPrice.TitleChecked = true;
            this.pnlElectricityPrice.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.pnlSpace);
            this.linerPanel1.Controls.Add(this.cboCurrencyType);
            this.linerPanel1.Controls.Add(this.numElectricityPricePerUnit);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(10, 47);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(211, 30);
            this.linerPanel1.TabIndex = 18;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // pnlSpace
            // 
            this.linerPanel1.SetHorizontalDock(this.pnlSpace, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.pnlSpace.Location = new System.Drawing.Point(118, 0);
            this.pnlSpace.Name = "pnlSpace";
            this.pnlSpace.Size = new System.Drawing.Size(4, 30);
            this.pnlSpace.TabIndex = 16;
            this.linerPanel1.SetVerticalDock(this.pnlSpace, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // cboCurrencyType
            // 
            this.cboCurrencyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboCurrencyType.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboCurrencyType, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.cboCurrencyType.Location = new System.Drawing.Point(122, 4);
            this.cboCurrencyType.Name = "cboCurrencyType";
            this.cboCurrencyType.Size = new System.Drawing.Size(89, 23);
            this.cboCurrencyType.TabIndex = 15;
            this.linerPanel1.SetVerticalDock(this.cboCurrencyType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboCurrencyType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // numElectricityPricePerUnit
            // 
            this.linerPanel1.SetHorizontalDock(this.numElectricityPricePerUnit, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.numElectricityPricePerUnit.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numElectricityPricePerUnit.Location = new System.Drawing.Point(0, 4);
            this.numElectricityPricePerUnit.Name = "numElectricityPricePerUnit";
            this.numElectricityPricePerUnit.Size = new System.Drawing.Size(118, 22);
            this.numElectricityPricePerUnit.TabIndex = 14;
            this.numElectricityPricePerUnit.Text = "0.0001";
            this.numElectricityPricePerUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numElectricityPricePerUnit.Value = new decimal(new int[] {
            1,
            0,
            0,
            262144});
            this.linerPanel1.SetVerticalDock(this.numElectricityPricePerUnit, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numElectricityPricePerUnit.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // labelElectricityPrice
            // 
            this.labelElectricityPrice.AutoSize = true;
            this.labelElectricityPrice.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelElectricityPrice.Location = new System.Drawing.Point(10, 32);
            this.labelElectricityPrice.Name = "labelElectricityPrice";
            this.labelElectricityPrice.Size = new System.Drawing.Size(164, 15);
            this.labelElectricityPrice.TabIndex = 15;
            this.labelElectricityPrice.Text = "||電気料金(1Kwh当たり)||";
            // 
            // PowerTransitionForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1014, 613);
            this.ConfigTitle = "||条件||";
            this.ConfigToolPanelHeight = 100;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "PowerTransitionForm";
            this.Text = "||消費電力推移||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.PowerTransitionForm_FormClosed);
            this.Load += new System.EventHandler(this.PowerTransitionForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.checkablePanel2.ResumeLayout(false);
            this.checkablePanel2.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel10.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.pnlCo2Emission.ResumeLayout(false);
            this.pnlCo2Emission.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.pnlElectricityPrice.ResumeLayout(false);
            this.pnlElectricityPrice.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmButton btnExcelOutput;
        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl mcSelectCtrl;
        private EvlaTix.KMV.Controls.CheckablePanel checkablePanel2;
        private System.Windows.Forms.ComboBox cboGroupType;
        private EvlaTix.KMV.Controls.CheckablePanel checkablePanel1;
        private System.Windows.Forms.ComboBox cboAggregateType;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl dateRangeCtrl;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.PrimaryButton btnRefresh;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private EvlaTix.KMLib.Controls.KmButton btnUndoConfig;
        private EvlaTix.KMLib.Controls.OutputShortcutFileCtrl outputShortcutFileCtrl;
        public Ralvero.Common.UI.TChartEx Graph;
        private Ralvero.Common.UI.LegendView legend;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.BoolBox bolPercentage;
        private System.Windows.Forms.Label lblDrillDownPath;
        private EvlaTix.KMV.Controls.CheckablePanel pnlCo2Emission;
        private System.Windows.Forms.Label lblCo2EmissionCoefficient;
        private EvlaTix.KMV.Controls.CheckablePanel pnlElectricityPrice;
        private System.Windows.Forms.Label labelElectricityPrice;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private Ralvero.Common.UI.NumericBox numCo2EmissionCoefficient;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.NumericBox numElectricityPricePerUnit;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox cboCurrencyType;
        private System.Windows.Forms.Panel pnlSpace;
    }
}
