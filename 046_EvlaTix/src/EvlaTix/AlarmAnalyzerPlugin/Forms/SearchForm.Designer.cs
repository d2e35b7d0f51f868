namespace EvlaTix.AlarmAnalyzerPlugin.Forms
{
    partial class SearchForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SearchForm));
            this.btnClmVisibleSw = new EvlaTix.KMLib.Controls.KmButton();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlGrid = new System.Windows.Forms.Panel();
            this.pnlGraph = new System.Windows.Forms.Panel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.pnlLegend = new System.Windows.Forms.Panel();
            this.legendView = new Ralvero.Common.UI.LegendView();
            this.pnlLegendOrder = new Ralvero.Common.UI.LinerPanel();
            this.boolLegendOrder = new Ralvero.Common.UI.BoolBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblMcName = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboGraphAggType = new System.Windows.Forms.ComboBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.splitter = new EvlaTix.KMLib.Controls.KmSplitter();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMachineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAllIncreaseRate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAllCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAllTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.panel31 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.btnOutToExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlMcSearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlMcSelect = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.labelSelectedMc = new System.Windows.Forms.Label();
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.pnlMainProgram = new System.Windows.Forms.Panel();
            this.pnlAlarmNo = new System.Windows.Forms.Panel();
            this.pnlAlarmNoSearch = new System.Windows.Forms.Panel();
            this.btnAlarmNo = new EvlaTix.KMLib.Controls.KmButton();
            this.lblSelectedAlarmNo = new System.Windows.Forms.Label();
            this.panel16 = new System.Windows.Forms.Panel();
            this.panelEx6 = new Ralvero.Common.UI.PanelEx();
            this.chkAlarmNo = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlAlarmContent = new System.Windows.Forms.Panel();
            this.pnlAlarmContentSearch = new System.Windows.Forms.Panel();
            this.btnAlarmContent = new EvlaTix.KMLib.Controls.KmButton();
            this.lblSelectedAlarmContent = new System.Windows.Forms.Label();
            this.panel20 = new System.Windows.Forms.Panel();
            this.panelEx9 = new Ralvero.Common.UI.PanelEx();
            this.chkAlarmContent = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.pnlGrid.SuspendLayout();
            this.pnlGraph.SuspendLayout();
            this.pnlLegend.SuspendLayout();
            this.pnlLegendOrder.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.pnlMcSearch.SuspendLayout();
            this.pnlMcSelect.SuspendLayout();
            this.pnlAlarmNo.SuspendLayout();
            this.pnlAlarmNoSearch.SuspendLayout();
            this.panel16.SuspendLayout();
            this.pnlAlarmContent.SuspendLayout();
            this.pnlAlarmContentSearch.SuspendLayout();
            this.panel20.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlAlarmContent);
            this.pnlConfig.Controls.Add(this.pnlAlarmNo);
            this.pnlConfig.Controls.Add(this.pnlMcSearch);
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Size = new System.Drawing.Size(350, 763);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnOutToExcel);
            this.pnlTool.Controls.Add(this.btnClmVisibleSw);
            this.pnlTool.Size = new System.Drawing.Size(1184, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlGrid);
            this.pnlMain.Location = new System.Drawing.Point(360, 38);
            this.pnlMain.Size = new System.Drawing.Size(824, 873);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new System.Drawing.Size(350, 80);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 911);
            this.pnlBottom.Size = new System.Drawing.Size(1184, 0);
            // 
            // btnClmVisibleSw
            // 
            this.btnClmVisibleSw.AutoSize = true;
            this.btnClmVisibleSw.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnClmVisibleSw.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleSw.BackgroundImage")));
            this.btnClmVisibleSw.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClmVisibleSw.BackgroundSize = 0;
            this.btnClmVisibleSw.DisabledImage = null;
            this.btnClmVisibleSw.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnClmVisibleSw.EnabledImage = null;
            this.btnClmVisibleSw.FillColor = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FlatAppearance.BorderSize = 0;
            this.btnClmVisibleSw.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClmVisibleSw.Location = new System.Drawing.Point(2, 2);
            this.btnClmVisibleSw.Margin = new System.Windows.Forms.Padding(4);
            this.btnClmVisibleSw.Name = "btnClmVisibleSw";
            this.btnClmVisibleSw.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnClmVisibleSw.Size = new System.Drawing.Size(133, 30);
            this.btnClmVisibleSw.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClmVisibleSw.TabIndex = 1;
            this.btnClmVisibleSw.Text = "||列表示設定||";
            this.btnClmVisibleSw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClmVisibleSw.UseVisualStyleBackColor = true;
            this.btnClmVisibleSw.Click += new System.EventHandler(this.btnClmVisibleSw_Click);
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
            this.btnUpdate.Location = new System.Drawing.Point(95, 15);
            this.btnUpdate.Margin = new System.Windows.Forms.Padding(4);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 2;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // pnlGrid
            // 
            this.pnlGrid.Controls.Add(this.pnlGraph);
            this.pnlGrid.Controls.Add(this.splitter);
            this.pnlGrid.Controls.Add(this.dgv);
            this.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGrid.Location = new System.Drawing.Point(0, 0);
            this.pnlGrid.Margin = new System.Windows.Forms.Padding(4);
            this.pnlGrid.Name = "pnlGrid";
            this.pnlGrid.Size = new System.Drawing.Size(824, 873);
            this.pnlGrid.TabIndex = 2;
            // 
            // pnlGraph
            // 
            this.pnlGraph.Controls.Add(this.graph);
            this.pnlGraph.Controls.Add(this.pnlLegend);
            this.pnlGraph.Controls.Add(this.linerPanel2);
            this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGraph.Location = new System.Drawing.Point(0, 0);
            this.pnlGraph.Name = "pnlGraph";
            this.pnlGraph.Size = new System.Drawing.Size(824, 335);
            this.pnlGraph.TabIndex = 0;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 100D;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0D;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100D;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0D;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Depth.RelativePosition = 1D;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100D;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0D;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100D;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0D;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100D;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0D;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Right.RelativePosition = 1D;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100D;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0D;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Top.RelativePosition = 1D;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 40);
            this.graph.Name = "graph";
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graph.ShowPosLabel = false;
            this.graph.Size = new System.Drawing.Size(424, 295);
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.TabIndex = 1;
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.WheelZoomAllow = null;
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graph.ClickSeries += new Steema.TeeChart.TChart.SeriesEventHandler(this.graph_ClickedSeries);
            this.graph.SizeChanged += new System.EventHandler(this.graph_SizeChanged);
            // 
            // pnlLegend
            // 
            this.pnlLegend.Controls.Add(this.legendView);
            this.pnlLegend.Controls.Add(this.pnlLegendOrder);
            this.pnlLegend.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlLegend.Location = new System.Drawing.Point(424, 40);
            this.pnlLegend.Name = "pnlLegend";
            this.pnlLegend.Size = new System.Drawing.Size(400, 295);
            this.pnlLegend.TabIndex = 3;
            // 
            // legendView
            // 
            this.legendView.CanContainInvisibleSeries = false;
            this.legendView.CheckVisible = false;
            this.legendView.ColorTextEnabled = false;
            this.legendView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.legendView.HighlightForeColor = System.Drawing.Color.Transparent;
            this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Vertical;
            this.legendView.ItemHeight = 30;
            this.legendView.ItemSeparatorSize = 4;
            this.legendView.ItemWidth = 100;
            this.legendView.Location = new System.Drawing.Point(0, 38);
            this.legendView.Margin = new System.Windows.Forms.Padding(0);
            this.legendView.MarkWidth = 20;
            this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
            this.legendView.Name = "legendView";
            this.legendView.Size = new System.Drawing.Size(400, 257);
            this.legendView.TabIndex = 2;
            this.legendView.WordWrap = false;
            this.legendView.ItemClick += new System.EventHandler<Ralvero.Common.UI.LegendViewItemClickEventArgs>(this.legendView_ItemClick);
            // 
            // pnlLegendOrder
            // 
            this.pnlLegendOrder.Controls.Add(this.boolLegendOrder);
            this.pnlLegendOrder.Controls.Add(this.label2);
            this.pnlLegendOrder.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLegendOrder.Header.FontSize = 0F;
            this.pnlLegendOrder.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlLegendOrder.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlLegendOrder.Header.Text = "";
            this.pnlLegendOrder.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlLegendOrder.Header.Visible = false;
            this.pnlLegendOrder.Header.Width = 150;
            this.pnlLegendOrder.Location = new System.Drawing.Point(0, 0);
            this.pnlLegendOrder.Name = "pnlLegendOrder";
            this.pnlLegendOrder.Size = new System.Drawing.Size(400, 38);
            this.pnlLegendOrder.TabIndex = 4;
            this.pnlLegendOrder.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlLegendOrder.UnderlineVisible = false;
            // 
            // boolLegendOrder
            // 
            this.boolLegendOrder.AutoSize = true;
            this.boolLegendOrder.FalseText = "||総発生回数||";
            this.pnlLegendOrder.SetHorizontalDock(this.boolLegendOrder, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.boolLegendOrder.IsVertical = false;
            this.boolLegendOrder.Location = new System.Drawing.Point(55, 0);
            this.boolLegendOrder.Name = "boolLegendOrder";
            this.boolLegendOrder.ReversArrange = false;
            this.boolLegendOrder.Size = new System.Drawing.Size(226, 38);
            this.boolLegendOrder.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.boolLegendOrder.TabIndex = 3;
            this.boolLegendOrder.TrueText = "||アラームNo.||";
            this.boolLegendOrder.Value = true;
            this.pnlLegendOrder.SetVerticalDock(this.boolLegendOrder, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.boolLegendOrder.ValueChanged += new System.EventHandler(this.Ctrl_CtlChangeThenDraw);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.pnlLegendOrder.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 11);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(55, 16);
            this.label2.TabIndex = 4;
            this.label2.Text = "||表示順||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlLegendOrder.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblMcName);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel2.Controls.Add(this.cboGraphAggType);
            this.linerPanel2.Controls.Add(this.panel1);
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
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel2.Size = new System.Drawing.Size(824, 40);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblMcName
            // 
            this.lblMcName.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcName.Location = new System.Drawing.Point(287, 12);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.Size = new System.Drawing.Size(65, 16);
            this.lblMcName.TabIndex = 3;
            this.lblMcName.Text = "mcName";
            this.linerPanel2.SetVerticalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(282, 3);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 34);
            this.linerPanelSeparator1.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboGraphAggType
            // 
            this.cboGraphAggType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGraphAggType.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboGraphAggType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboGraphAggType.Location = new System.Drawing.Point(134, 8);
            this.cboGraphAggType.Name = "cboGraphAggType";
            this.cboGraphAggType.Size = new System.Drawing.Size(148, 24);
            this.cboGraphAggType.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.cboGraphAggType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboGraphAggType.SelectionChangeCommitted += new System.EventHandler(this.Ctrl_CtlChangeThenDraw);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(124, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 34);
            this.panel1.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(3, 12);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(121, 16);
            this.label1.TabIndex = 0;
            this.label1.Text = "||グラフ集計単位||";
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // splitter
            // 
            this.splitter.BackColor = System.Drawing.Color.Transparent;
            this.splitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter.BackgroundImage")));
            this.splitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitter.CanExpand = true;
            this.splitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.splitter.Location = new System.Drawing.Point(0, 335);
            this.splitter.MinSize = 0;
            this.splitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitter.Name = "splitter";
            this.splitter.Size = new System.Drawing.Size(824, 10);
            this.splitter.TabIndex = 0;
            this.splitter.TabStop = false;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(255, 224, 192);
            this.dgv.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeight = 30;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.dgv.ColumnHeadersVisible = false;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmCountry,
            this.clmCompany,
            this.clmFactory,
            this.clmBuilding,
            this.clmLineName,
            this.clmMachineName,
            this.clmAllIncreaseRate,
            this.clmAllCount,
            this.clmAllTime});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 345);
            this.dgv.Margin = new System.Windows.Forms.Padding(4);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = true;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.RowTemplate.ReadOnly = true;
            this.dgv.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(824, 528);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.TabStop = false;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Analysis;
            this.dgv.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellClick);
            this.dgv.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgv_CellFormatting);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            this.dgv.SortCompare += new System.Windows.Forms.DataGridViewSortCompareEventHandler(this.dgv_SortCompare);
            // 
            // clmCountry
            // 
            this.clmCountry.Frozen = true;
            this.clmCountry.HeaderText = "||国名||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.ReadOnly = true;
            // 
            // clmCompany
            // 
            this.clmCompany.Frozen = true;
            this.clmCompany.HeaderText = "||社名||";
            this.clmCompany.Name = "clmCompany";
            this.clmCompany.ReadOnly = true;
            // 
            // clmFactory
            // 
            this.clmFactory.Frozen = true;
            this.clmFactory.HeaderText = "||工場||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            // 
            // clmBuilding
            // 
            this.clmBuilding.Frozen = true;
            this.clmBuilding.HeaderText = "||建屋名||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            // 
            // clmLineName
            // 
            this.clmLineName.Frozen = true;
            this.clmLineName.HeaderText = "||ライン名||";
            this.clmLineName.Name = "clmLineName";
            this.clmLineName.ReadOnly = true;
            // 
            // clmMachineName
            // 
            this.clmMachineName.Frozen = true;
            this.clmMachineName.HeaderText = "||設備名||";
            this.clmMachineName.Name = "clmMachineName";
            this.clmMachineName.ReadOnly = true;
            // 
            // clmAllIncreaseRate
            // 
            this.clmAllIncreaseRate.Frozen = true;
            this.clmAllIncreaseRate.HeaderText = "||発生回数増加率[%]||";
            this.clmAllIncreaseRate.MinimumWidth = 115;
            this.clmAllIncreaseRate.Name = "clmAllIncreaseRate";
            this.clmAllIncreaseRate.Width = 115;
            // 
            // clmAllCount
            // 
            this.clmAllCount.Frozen = true;
            this.clmAllCount.HeaderText = "||合計[回数]||";
            this.clmAllCount.MinimumWidth = 115;
            this.clmAllCount.Name = "clmAllCount";
            this.clmAllCount.Width = 115;
            // 
            // clmAllTime
            // 
            this.clmAllTime.Frozen = true;
            this.clmAllTime.HeaderText = "||合計[時間]||";
            this.clmAllTime.MinimumWidth = 115;
            this.clmAllTime.Name = "clmAllTime";
            this.clmAllTime.Width = 115;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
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
            this.linerPanel1.Size = new System.Drawing.Size(350, 80);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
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
            this.linerPanel5.Location = new System.Drawing.Point(0, 79);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(350, 1);
            this.linerPanel5.TabIndex = 4;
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
            // btnOutToExcel
            // 
            this.btnOutToExcel.AutoSize = true;
            this.btnOutToExcel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnOutToExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.BackgroundImage")));
            this.btnOutToExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOutToExcel.BackgroundSize = 0;
            this.btnOutToExcel.DisabledImage = null;
            this.btnOutToExcel.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnOutToExcel.EnabledImage = null;
            this.btnOutToExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FlatAppearance.BorderSize = 0;
            this.btnOutToExcel.Image = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.Image")));
            this.btnOutToExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOutToExcel.Location = new System.Drawing.Point(135, 2);
            this.btnOutToExcel.Margin = new System.Windows.Forms.Padding(4);
            this.btnOutToExcel.Name = "btnOutToExcel";
            this.btnOutToExcel.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnOutToExcel.Size = new System.Drawing.Size(153, 30);
            this.btnOutToExcel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOutToExcel.TabIndex = 2;
            this.btnOutToExcel.Text = "||EXCEL出力||";
            this.btnOutToExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOutToExcel.UseVisualStyleBackColor = true;
            this.btnOutToExcel.Click += new System.EventHandler(this.btnOutToExcel_Click);
            // 
            // pnlMcSearch
            // 
            this.pnlMcSearch.AutoSize = true;
            this.pnlMcSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
            this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMcSearch.Location = new System.Drawing.Point(6, 112);
            this.pnlMcSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMcSearch.Name = "pnlMcSearch";
            this.pnlMcSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMcSearch.Size = new System.Drawing.Size(338, 92);
            this.pnlMcSearch.TabIndex = 78;
            this.pnlMcSearch.Text = "||設備||";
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
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMcSelect.TabIndex = 0;
            this.btnMcSelect.Text = "||設備選択||";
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
            this.labelSelectedMc.Text = "||選択設備数||";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 6);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2025, 10, 17, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 12, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(338, 106);
            this.dateRangeCtrl.TabIndex = 71;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.Ctrl_CtlChange);
            // 
            // pnlMainProgram
            // 
            this.pnlMainProgram.AutoSize = true;
            this.pnlMainProgram.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMainProgram.Location = new System.Drawing.Point(6, 204);
            this.pnlMainProgram.Name = "pnlMainProgram";
            this.pnlMainProgram.Size = new System.Drawing.Size(338, 0);
            this.pnlMainProgram.TabIndex = 48;
            // 
            // pnlAlarmNo
            // 
            this.pnlAlarmNo.AutoSize = true;
            this.pnlAlarmNo.Controls.Add(this.pnlAlarmNoSearch);
            this.pnlAlarmNo.Controls.Add(this.panel16);
            this.pnlAlarmNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmNo.Location = new System.Drawing.Point(6, 204);
            this.pnlAlarmNo.Name = "pnlAlarmNo";
            this.pnlAlarmNo.Size = new System.Drawing.Size(338, 92);
            this.pnlAlarmNo.TabIndex = 79;
            // 
            // pnlAlarmNoSearch
            // 
            this.pnlAlarmNoSearch.Controls.Add(this.btnAlarmNo);
            this.pnlAlarmNoSearch.Controls.Add(this.lblSelectedAlarmNo);
            this.pnlAlarmNoSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmNoSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlAlarmNoSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlAlarmNoSearch.Name = "pnlAlarmNoSearch";
            this.pnlAlarmNoSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlAlarmNoSearch.Size = new System.Drawing.Size(338, 60);
            this.pnlAlarmNoSearch.TabIndex = 6;
            this.pnlAlarmNoSearch.Visible = false;
            // 
            // btnAlarmNo
            // 
            this.btnAlarmNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAlarmNo.BackgroundImage")));
            this.btnAlarmNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAlarmNo.BackgroundSize = 0;
            this.btnAlarmNo.DisabledImage = null;
            this.btnAlarmNo.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnAlarmNo.EnabledImage = null;
            this.btnAlarmNo.FillColor = System.Drawing.Color.Transparent;
            this.btnAlarmNo.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAlarmNo.FlatAppearance.BorderSize = 0;
            this.btnAlarmNo.Location = new System.Drawing.Point(178, 30);
            this.btnAlarmNo.Margin = new System.Windows.Forms.Padding(4);
            this.btnAlarmNo.Name = "btnAlarmNo";
            this.btnAlarmNo.Size = new System.Drawing.Size(160, 30);
            this.btnAlarmNo.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAlarmNo.TabIndex = 2;
            this.btnAlarmNo.Text = "||アラームNo入力||";
            this.btnAlarmNo.UseVisualStyleBackColor = true;
            this.btnAlarmNo.Click += new System.EventHandler(this.btnAlarmNo_Click);
            // 
            // lblSelectedAlarmNo
            // 
            this.lblSelectedAlarmNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedAlarmNo.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedAlarmNo.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedAlarmNo.Name = "lblSelectedAlarmNo";
            this.lblSelectedAlarmNo.Size = new System.Drawing.Size(328, 30);
            this.lblSelectedAlarmNo.TabIndex = 6;
            this.lblSelectedAlarmNo.Text = "||検索アラームNo||";
            this.lblSelectedAlarmNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel16
            // 
            this.panel16.Controls.Add(this.panelEx6);
            this.panel16.Controls.Add(this.chkAlarmNo);
            this.panel16.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel16.Location = new System.Drawing.Point(0, 0);
            this.panel16.Margin = new System.Windows.Forms.Padding(4);
            this.panel16.Name = "panel16";
            this.panel16.Size = new System.Drawing.Size(338, 32);
            this.panel16.TabIndex = 5;
            // 
            // panelEx6
            // 
            this.panelEx6.AutoScrollControlIntoView = true;
            this.panelEx6.BackColor = System.Drawing.Color.Transparent;
            this.panelEx6.BorderColor = System.Drawing.Color.Black;
            this.panelEx6.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx6.BorderWidth = 0;
            this.panelEx6.Curvature = 0;
            this.panelEx6.Cutting = 0;
            this.panelEx6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx6.FillColor = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2Position = 0.5F;
            this.panelEx6.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx6.Location = new System.Drawing.Point(89, 0);
            this.panelEx6.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx6.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseWheelEnabled = true;
            this.panelEx6.Name = "panelEx6";
            this.panelEx6.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx6.SeparatorWidth = 1;
            this.panelEx6.ShowHSeparator = true;
            this.panelEx6.ShowVSeparator = false;
            this.panelEx6.Size = new System.Drawing.Size(249, 32);
            this.panelEx6.TabIndex = 5;
            this.panelEx6.UseCurvatureLeftBottom = true;
            this.panelEx6.UseCurvatureLeftTop = true;
            this.panelEx6.UseCurvatureRightBottom = true;
            this.panelEx6.UseCurvatureRightTop = true;
            this.panelEx6.UseCuttingLeftBottom = true;
            this.panelEx6.UseCuttingLeftTop = true;
            this.panelEx6.UseCuttingRightBottom = true;
            this.panelEx6.UseCuttingRightTop = true;
            // 
            // chkAlarmNo
            // 
            this.chkAlarmNo.AutoSize = true;
            this.chkAlarmNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAlarmNo.BackgroundImage")));
            this.chkAlarmNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAlarmNo.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkAlarmNo.FillColor = System.Drawing.Color.Transparent;
            this.chkAlarmNo.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAlarmNo.Location = new System.Drawing.Point(0, 0);
            this.chkAlarmNo.Margin = new System.Windows.Forms.Padding(4);
            this.chkAlarmNo.Name = "chkAlarmNo";
            this.chkAlarmNo.PressColorRate = 80;
            this.chkAlarmNo.Size = new System.Drawing.Size(89, 32);
            this.chkAlarmNo.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkAlarmNo.TabIndex = 0;
            this.chkAlarmNo.Text = "||アラームNo||";
            this.chkAlarmNo.UseVisualStyleBackColor = true;
            this.chkAlarmNo.CheckedChanged += new System.EventHandler(this.Ctrl_CtlChange);
            // 
            // pnlAlarmContent
            // 
            this.pnlAlarmContent.AutoSize = true;
            this.pnlAlarmContent.Controls.Add(this.pnlAlarmContentSearch);
            this.pnlAlarmContent.Controls.Add(this.panel20);
            this.pnlAlarmContent.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmContent.Location = new System.Drawing.Point(6, 296);
            this.pnlAlarmContent.Name = "pnlAlarmContent";
            this.pnlAlarmContent.Size = new System.Drawing.Size(338, 92);
            this.pnlAlarmContent.TabIndex = 80;
            // 
            // pnlAlarmContentSearch
            // 
            this.pnlAlarmContentSearch.Controls.Add(this.btnAlarmContent);
            this.pnlAlarmContentSearch.Controls.Add(this.lblSelectedAlarmContent);
            this.pnlAlarmContentSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmContentSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlAlarmContentSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlAlarmContentSearch.Name = "pnlAlarmContentSearch";
            this.pnlAlarmContentSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlAlarmContentSearch.Size = new System.Drawing.Size(338, 60);
            this.pnlAlarmContentSearch.TabIndex = 6;
            this.pnlAlarmContentSearch.Visible = false;
            // 
            // btnAlarmContent
            // 
            this.btnAlarmContent.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAlarmContent.BackgroundImage")));
            this.btnAlarmContent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAlarmContent.BackgroundSize = 0;
            this.btnAlarmContent.DisabledImage = null;
            this.btnAlarmContent.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnAlarmContent.EnabledImage = null;
            this.btnAlarmContent.FillColor = System.Drawing.Color.Transparent;
            this.btnAlarmContent.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAlarmContent.FlatAppearance.BorderSize = 0;
            this.btnAlarmContent.Location = new System.Drawing.Point(178, 30);
            this.btnAlarmContent.Margin = new System.Windows.Forms.Padding(4);
            this.btnAlarmContent.Name = "btnAlarmContent";
            this.btnAlarmContent.Size = new System.Drawing.Size(160, 30);
            this.btnAlarmContent.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAlarmContent.TabIndex = 2;
            this.btnAlarmContent.Text = "||アラーム内容入力||";
            this.btnAlarmContent.UseVisualStyleBackColor = true;
            this.btnAlarmContent.Click += new System.EventHandler(this.btnAlarmContent_Click);
            // 
            // lblSelectedAlarmContent
            // 
            this.lblSelectedAlarmContent.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedAlarmContent.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedAlarmContent.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedAlarmContent.Name = "lblSelectedAlarmContent";
            this.lblSelectedAlarmContent.Size = new System.Drawing.Size(328, 30);
            this.lblSelectedAlarmContent.TabIndex = 6;
            this.lblSelectedAlarmContent.Text = "||検索アラーム内容||";
            this.lblSelectedAlarmContent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel20
            // 
            this.panel20.Controls.Add(this.panelEx9);
            this.panel20.Controls.Add(this.chkAlarmContent);
            this.panel20.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel20.Location = new System.Drawing.Point(0, 0);
            this.panel20.Margin = new System.Windows.Forms.Padding(4);
            this.panel20.Name = "panel20";
            this.panel20.Size = new System.Drawing.Size(338, 32);
            this.panel20.TabIndex = 5;
            // 
            // panelEx9
            // 
            this.panelEx9.AutoScrollControlIntoView = true;
            this.panelEx9.BackColor = System.Drawing.Color.Transparent;
            this.panelEx9.BorderColor = System.Drawing.Color.Black;
            this.panelEx9.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx9.BorderWidth = 0;
            this.panelEx9.Curvature = 0;
            this.panelEx9.Cutting = 0;
            this.panelEx9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx9.FillColor = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2Position = 0.5F;
            this.panelEx9.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx9.Location = new System.Drawing.Point(101, 0);
            this.panelEx9.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx9.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseWheelEnabled = true;
            this.panelEx9.Name = "panelEx9";
            this.panelEx9.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx9.SeparatorWidth = 1;
            this.panelEx9.ShowHSeparator = true;
            this.panelEx9.ShowVSeparator = false;
            this.panelEx9.Size = new System.Drawing.Size(237, 32);
            this.panelEx9.TabIndex = 5;
            this.panelEx9.UseCurvatureLeftBottom = true;
            this.panelEx9.UseCurvatureLeftTop = true;
            this.panelEx9.UseCurvatureRightBottom = true;
            this.panelEx9.UseCurvatureRightTop = true;
            this.panelEx9.UseCuttingLeftBottom = true;
            this.panelEx9.UseCuttingLeftTop = true;
            this.panelEx9.UseCuttingRightBottom = true;
            this.panelEx9.UseCuttingRightTop = true;
            // 
            // chkAlarmContent
            // 
            this.chkAlarmContent.AutoSize = true;
            this.chkAlarmContent.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAlarmContent.BackgroundImage")));
            this.chkAlarmContent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAlarmContent.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkAlarmContent.FillColor = System.Drawing.Color.Transparent;
            this.chkAlarmContent.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAlarmContent.Location = new System.Drawing.Point(0, 0);
            this.chkAlarmContent.Margin = new System.Windows.Forms.Padding(4);
            this.chkAlarmContent.Name = "chkAlarmContent";
            this.chkAlarmContent.PressColorRate = 80;
            this.chkAlarmContent.Size = new System.Drawing.Size(101, 32);
            this.chkAlarmContent.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkAlarmContent.TabIndex = 0;
            this.chkAlarmContent.Text = "||アラーム内容||";
            this.chkAlarmContent.UseVisualStyleBackColor = true;
            this.chkAlarmContent.CheckedChanged += new System.EventHandler(this.Ctrl_CtlChange);
            // 
            // SearchForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(1184, 911);
            this.ConfigPanelWidth = 350;
            this.ConfigTitle = "||検索条件||";
            this.ConfigToolPanelHeight = 80;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(4);
            this.Name = "SearchForm";
            this.Text = "||アラーム分析||";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.SearchForm_FormClosed);
            this.Load += new System.EventHandler(this.SearchForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.pnlGrid.ResumeLayout(false);
            this.pnlGraph.ResumeLayout(false);
            this.pnlLegend.ResumeLayout(false);
            this.pnlLegendOrder.ResumeLayout(false);
            this.pnlLegendOrder.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSearch.PerformLayout();
            this.pnlMcSelect.ResumeLayout(false);
            this.pnlAlarmNo.ResumeLayout(false);
            this.pnlAlarmNoSearch.ResumeLayout(false);
            this.panel16.ResumeLayout(false);
            this.panel16.PerformLayout();
            this.pnlAlarmContent.ResumeLayout(false);
            this.pnlAlarmContentSearch.ResumeLayout(false);
            this.panel20.ResumeLayout(false);
            this.panel20.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private EvlaTix.KMLib.Controls.KmButton btnClmVisibleSw;
        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
        private System.Windows.Forms.Panel pnlGrid;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel pnlMcSelect;
        private System.Windows.Forms.Label labelSelectedMc;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
        private EvlaTix.KMLib.Controls.KmSplitter splitter;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.Panel panel31;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMLib.Controls.KmButton btnOutToExcel;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl dateRangeCtrl;
        private EvlaTix.KMV.Controls.CheckablePanel pnlMcSearch;
        private System.Windows.Forms.Panel pnlMainProgram;
        private System.Windows.Forms.Panel pnlGraph;
        private Ralvero.Common.UI.TChartEx graph;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.ComboBox cboGraphAggType;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMachineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAllIncreaseRate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAllCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAllTime;
        private System.Windows.Forms.Label lblMcName;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private Ralvero.Common.UI.LegendView legendView;
        private System.Windows.Forms.Panel pnlLegend;
        private Ralvero.Common.UI.BoolBox boolLegendOrder;
        private Ralvero.Common.UI.LinerPanel pnlLegendOrder;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel pnlAlarmNo;
        private System.Windows.Forms.Panel pnlAlarmNoSearch;
        private EvlaTix.KMLib.Controls.KmButton btnAlarmNo;
        private System.Windows.Forms.Label lblSelectedAlarmNo;
        private System.Windows.Forms.Panel panel16;
        private Ralvero.Common.UI.PanelEx panelEx6;
        private EvlaTix.KMLib.Controls.KmCheckBox chkAlarmNo;
        private System.Windows.Forms.Panel pnlAlarmContent;
        private System.Windows.Forms.Panel pnlAlarmContentSearch;
        private EvlaTix.KMLib.Controls.KmButton btnAlarmContent;
        private System.Windows.Forms.Label lblSelectedAlarmContent;
        private System.Windows.Forms.Panel panel20;
        private Ralvero.Common.UI.PanelEx panelEx9;
        private EvlaTix.KMLib.Controls.KmCheckBox chkAlarmContent;
    }
}
