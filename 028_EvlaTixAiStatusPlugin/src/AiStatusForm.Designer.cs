namespace EvlaTix.AiStatusPlugin {
    partial class AiStatusForm {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナ生成のコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AiStatusForm));
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.accuracyPieGraph = new Ralvero.Common.UI.TChartEx();
            this.accuracyPieLegend = new Ralvero.Common.UI.LegendView();
            this.label3 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.runPieGraph = new Ralvero.Common.UI.TChartEx();
            this.runPieLegend = new Ralvero.Common.UI.LegendView();
            this.label4 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.lblCount = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMachineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPrgName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colToolNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colToolName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLogNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAiName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colHistoryCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOkRate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOkRateTrend = new Ralvero.Common.UI.DataGridViewLineChartColumn();
            this.panel6 = new System.Windows.Forms.Panel();
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.rdoMonthly = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoWeekly = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoDaily = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.btnClmVisibleSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.btnExcelOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.ctlSelectLine = new EvlaTix.KMV.Controls.CheckableItemSelectCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.checkablePanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Controls.Add(this.ctlSelectLine);
            this.pnlConfig.Size = new System.Drawing.Size(250, 543);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnExcelOutput);
            this.pnlTool.Controls.Add(this.btnClmVisibleSelect);
            this.pnlTool.Size = new System.Drawing.Size(1187, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Controls.Add(this.panel6);
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Size = new System.Drawing.Size(927, 633);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 671);
            this.pnlBottom.Size = new System.Drawing.Size(1187, 0);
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
            this.linerPanel5.Location = new System.Drawing.Point(0, 0);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(250, 60);
            this.linerPanel5.TabIndex = 3;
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
            this.btnRefresh.Image = global::EvlaTix.AiStatusPlugin.Properties.Resources.Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(50, 5);
            this.btnRefresh.Margin = new System.Windows.Forms.Padding(4);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(150, 50);
            this.btnRefresh.TabIndex = 0;
            this.btnRefresh.Text = "||更新||";
            this.linerPanel5.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 98);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2024, 11, 29, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 11, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(238, 106);
            this.dateRangeCtrl.TabIndex = 2;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel5);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.panel2);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(927, 168);
            this.panel1.TabIndex = 0;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.accuracyPieGraph);
            this.panel5.Controls.Add(this.accuracyPieLegend);
            this.panel5.Controls.Add(this.label3);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel5.Location = new System.Drawing.Point(400, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(200, 168);
            this.panel5.TabIndex = 3;
            // 
            // accuracyPieGraph
            // 
            this.accuracyPieGraph.Aspect.View3D = false;
            this.accuracyPieGraph.Axes.Bottom.Automatic = false;
            this.accuracyPieGraph.Axes.Bottom.AutomaticMaximum = false;
            this.accuracyPieGraph.Axes.Bottom.AutomaticMinimum = false;
            this.accuracyPieGraph.Axes.Bottom.AxisPen.Width = 1;
            this.accuracyPieGraph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Bottom.Labels.Font.Size = 9;
            this.accuracyPieGraph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Bottom.Labels.Separation = 1;
            this.accuracyPieGraph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.accuracyPieGraph.Axes.Bottom.Maximum = 100;
            this.accuracyPieGraph.Axes.Bottom.MaximumOffset = 1;
            this.accuracyPieGraph.Axes.Bottom.Minimum = 0;
            this.accuracyPieGraph.Axes.Bottom.MinimumOffset = 1;
            this.accuracyPieGraph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Bottom.MinorTicks.Length = 1;
            this.accuracyPieGraph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.accuracyPieGraph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Bottom.Ticks.Length = 3;
            this.accuracyPieGraph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Bottom.Title.Font.Size = 9;
            this.accuracyPieGraph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Depth.Automatic = false;
            this.accuracyPieGraph.Axes.Depth.AutomaticMaximum = false;
            this.accuracyPieGraph.Axes.Depth.AutomaticMinimum = false;
            this.accuracyPieGraph.Axes.Depth.AxisPen.Width = 1;
            this.accuracyPieGraph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Depth.Labels.Font.Size = 9;
            this.accuracyPieGraph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Depth.Labels.Separation = 1;
            this.accuracyPieGraph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.accuracyPieGraph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.accuracyPieGraph.Axes.Depth.Maximum = 100;
            this.accuracyPieGraph.Axes.Depth.MaximumOffset = 1;
            this.accuracyPieGraph.Axes.Depth.Minimum = 0;
            this.accuracyPieGraph.Axes.Depth.MinimumOffset = 1;
            this.accuracyPieGraph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Depth.MinorTicks.Length = 1;
            this.accuracyPieGraph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.accuracyPieGraph.Axes.Depth.RelativePosition = 1;
            this.accuracyPieGraph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Depth.Ticks.Length = 3;
            this.accuracyPieGraph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Depth.Title.Font.Size = 9;
            this.accuracyPieGraph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.DepthTop.Automatic = false;
            this.accuracyPieGraph.Axes.DepthTop.AutomaticMaximum = false;
            this.accuracyPieGraph.Axes.DepthTop.AutomaticMinimum = false;
            this.accuracyPieGraph.Axes.DepthTop.AxisPen.Width = 1;
            this.accuracyPieGraph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.DepthTop.Labels.Font.Size = 9;
            this.accuracyPieGraph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.DepthTop.Labels.Separation = 1;
            this.accuracyPieGraph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.accuracyPieGraph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.accuracyPieGraph.Axes.DepthTop.Maximum = 100;
            this.accuracyPieGraph.Axes.DepthTop.MaximumOffset = 1;
            this.accuracyPieGraph.Axes.DepthTop.Minimum = 0;
            this.accuracyPieGraph.Axes.DepthTop.MinimumOffset = 1;
            this.accuracyPieGraph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.DepthTop.MinorTicks.Length = 1;
            this.accuracyPieGraph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.accuracyPieGraph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.DepthTop.Ticks.Length = 3;
            this.accuracyPieGraph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.DepthTop.Title.Font.Size = 9;
            this.accuracyPieGraph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Left.Automatic = false;
            this.accuracyPieGraph.Axes.Left.AutomaticMaximum = false;
            this.accuracyPieGraph.Axes.Left.AutomaticMinimum = false;
            this.accuracyPieGraph.Axes.Left.AxisPen.Width = 1;
            this.accuracyPieGraph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Left.Labels.Font.Size = 9;
            this.accuracyPieGraph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Left.Labels.Separation = 1;
            this.accuracyPieGraph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.accuracyPieGraph.Axes.Left.Maximum = 100;
            this.accuracyPieGraph.Axes.Left.MaximumOffset = 1;
            this.accuracyPieGraph.Axes.Left.Minimum = 0;
            this.accuracyPieGraph.Axes.Left.MinimumOffset = 1;
            this.accuracyPieGraph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Left.MinorTicks.Length = 1;
            this.accuracyPieGraph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.accuracyPieGraph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Left.Ticks.Length = 3;
            this.accuracyPieGraph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Left.Title.Font.Size = 9;
            this.accuracyPieGraph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Right.Automatic = false;
            this.accuracyPieGraph.Axes.Right.AutomaticMaximum = false;
            this.accuracyPieGraph.Axes.Right.AutomaticMinimum = false;
            this.accuracyPieGraph.Axes.Right.AxisPen.Width = 1;
            this.accuracyPieGraph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Right.Labels.Font.Size = 9;
            this.accuracyPieGraph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Right.Labels.Separation = 1;
            this.accuracyPieGraph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.accuracyPieGraph.Axes.Right.Maximum = 100;
            this.accuracyPieGraph.Axes.Right.MaximumOffset = 1;
            this.accuracyPieGraph.Axes.Right.Minimum = 0;
            this.accuracyPieGraph.Axes.Right.MinimumOffset = 1;
            this.accuracyPieGraph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Right.MinorTicks.Length = 1;
            this.accuracyPieGraph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.accuracyPieGraph.Axes.Right.RelativePosition = 1;
            this.accuracyPieGraph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Right.Ticks.Length = 3;
            this.accuracyPieGraph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Right.Title.Font.Size = 9;
            this.accuracyPieGraph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Right.Visible = false;
            this.accuracyPieGraph.Axes.Top.Automatic = false;
            this.accuracyPieGraph.Axes.Top.AutomaticMaximum = false;
            this.accuracyPieGraph.Axes.Top.AutomaticMinimum = false;
            this.accuracyPieGraph.Axes.Top.AxisPen.Width = 1;
            this.accuracyPieGraph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Top.Labels.Font.Size = 9;
            this.accuracyPieGraph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Top.Labels.Separation = 1;
            this.accuracyPieGraph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.accuracyPieGraph.Axes.Top.Maximum = 100;
            this.accuracyPieGraph.Axes.Top.MaximumOffset = 1;
            this.accuracyPieGraph.Axes.Top.Minimum = 0;
            this.accuracyPieGraph.Axes.Top.MinimumOffset = 1;
            this.accuracyPieGraph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Top.MinorTicks.Length = 1;
            this.accuracyPieGraph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.accuracyPieGraph.Axes.Top.RelativePosition = 1;
            this.accuracyPieGraph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Axes.Top.Ticks.Length = 3;
            this.accuracyPieGraph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Axes.Top.Title.Font.Size = 9;
            this.accuracyPieGraph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.accuracyPieGraph.Axes.Top.Visible = false;
            this.accuracyPieGraph.BackColor = System.Drawing.Color.Transparent;
            this.accuracyPieGraph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.Rectangle;
            this.accuracyPieGraph.CanMovePosLabelToHorizon = false;
            this.accuracyPieGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.accuracyPieGraph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Footer.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Header.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.accuracyPieGraph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Header.Lines = new string[0];
            this.accuracyPieGraph.Header.Visible = false;
            this.accuracyPieGraph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Legend.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.accuracyPieGraph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.Legend.Visible = false;
            this.accuracyPieGraph.Location = new System.Drawing.Point(0, 50);
            this.accuracyPieGraph.Name = "accuracyPieGraph";
            this.accuracyPieGraph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.accuracyPieGraph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Panel.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.accuracyPieGraph.Panel.Brush.Gradient.Visible = false;
            this.accuracyPieGraph.Panel.MarginBottom = 6D;
            this.accuracyPieGraph.Panel.MarginLeft = 6D;
            this.accuracyPieGraph.Panel.MarginRight = 6D;
            this.accuracyPieGraph.Panel.MarginTop = 12D;
            this.accuracyPieGraph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.accuracyPieGraph.Panel.Transparent = true;
            this.accuracyPieGraph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.accuracyPieGraph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.accuracyPieGraph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.accuracyPieGraph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.accuracyPieGraph.ShowPosLabel = false;
            this.accuracyPieGraph.Size = new System.Drawing.Size(200, 118);
            this.accuracyPieGraph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.accuracyPieGraph.TabIndex = 1;
            this.accuracyPieGraph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.accuracyPieGraph.Walls.Back.Brush.Gradient.Visible = false;
            this.accuracyPieGraph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.accuracyPieGraph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.accuracyPieGraph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.accuracyPieGraph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.accuracyPieGraph.WheelZoomAllow = default(bool?);
            this.accuracyPieGraph.Zoom.Allow = false;
            this.accuracyPieGraph.Zoom.AnimatedSteps = 16;
            this.accuracyPieGraph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.accuracyPieGraph.Zoom.Brush.Visible = false;
            this.accuracyPieGraph.Zoom.History = true;
            this.accuracyPieGraph.Zoom.MinPixels = 4;
            this.accuracyPieGraph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // accuracyPieLegend
            // 
            this.accuracyPieLegend.CanContainInvisibleSeries = false;
            this.accuracyPieLegend.CheckVisible = false;
            this.accuracyPieLegend.ColorTextEnabled = false;
            this.accuracyPieLegend.Dock = System.Windows.Forms.DockStyle.Top;
            this.accuracyPieLegend.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.accuracyPieLegend.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Middle;
            this.accuracyPieLegend.ItemHeight = 15;
            this.accuracyPieLegend.ItemSeparatorSize = 4;
            this.accuracyPieLegend.ItemWidth = 100;
            this.accuracyPieLegend.Location = new System.Drawing.Point(0, 30);
            this.accuracyPieLegend.Margin = new System.Windows.Forms.Padding(0);
            this.accuracyPieLegend.MarkWidth = 10;
            this.accuracyPieLegend.MinimumSize = new System.Drawing.Size(1, 1);
            this.accuracyPieLegend.Name = "accuracyPieLegend";
            this.accuracyPieLegend.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.accuracyPieLegend.Size = new System.Drawing.Size(200, 20);
            this.accuracyPieLegend.TabIndex = 3;
            this.accuracyPieLegend.WordWrap = false;
            // 
            // label3
            // 
            this.label3.Dock = System.Windows.Forms.DockStyle.Top;
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(200, 30);
            this.label3.TabIndex = 0;
            this.label3.Text = "||精度まとめ||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.runPieGraph);
            this.panel3.Controls.Add(this.runPieLegend);
            this.panel3.Controls.Add(this.label4);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel3.Location = new System.Drawing.Point(200, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(200, 168);
            this.panel3.TabIndex = 2;
            // 
            // runPieGraph
            // 
            this.runPieGraph.Aspect.View3D = false;
            this.runPieGraph.Axes.Bottom.Automatic = false;
            this.runPieGraph.Axes.Bottom.AutomaticMaximum = false;
            this.runPieGraph.Axes.Bottom.AutomaticMinimum = false;
            this.runPieGraph.Axes.Bottom.AxisPen.Width = 1;
            this.runPieGraph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Bottom.Labels.Font.Size = 9;
            this.runPieGraph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Bottom.Labels.Separation = 1;
            this.runPieGraph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.runPieGraph.Axes.Bottom.Maximum = 100;
            this.runPieGraph.Axes.Bottom.MaximumOffset = 1;
            this.runPieGraph.Axes.Bottom.Minimum = 0;
            this.runPieGraph.Axes.Bottom.MinimumOffset = 1;
            this.runPieGraph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Bottom.MinorTicks.Length = 1;
            this.runPieGraph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.runPieGraph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Bottom.Ticks.Length = 3;
            this.runPieGraph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Bottom.Title.Font.Size = 9;
            this.runPieGraph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Depth.Automatic = false;
            this.runPieGraph.Axes.Depth.AutomaticMaximum = false;
            this.runPieGraph.Axes.Depth.AutomaticMinimum = false;
            this.runPieGraph.Axes.Depth.AxisPen.Width = 1;
            this.runPieGraph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Depth.Labels.Font.Size = 9;
            this.runPieGraph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Depth.Labels.Separation = 1;
            this.runPieGraph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.runPieGraph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.runPieGraph.Axes.Depth.Maximum = 100;
            this.runPieGraph.Axes.Depth.MaximumOffset = 1;
            this.runPieGraph.Axes.Depth.Minimum = 0;
            this.runPieGraph.Axes.Depth.MinimumOffset = 1;
            this.runPieGraph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Depth.MinorTicks.Length = 1;
            this.runPieGraph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.runPieGraph.Axes.Depth.RelativePosition = 1;
            this.runPieGraph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Depth.Ticks.Length = 3;
            this.runPieGraph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Depth.Title.Font.Size = 9;
            this.runPieGraph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.DepthTop.Automatic = false;
            this.runPieGraph.Axes.DepthTop.AutomaticMaximum = false;
            this.runPieGraph.Axes.DepthTop.AutomaticMinimum = false;
            this.runPieGraph.Axes.DepthTop.AxisPen.Width = 1;
            this.runPieGraph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.DepthTop.Labels.Font.Size = 9;
            this.runPieGraph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.DepthTop.Labels.Separation = 1;
            this.runPieGraph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.runPieGraph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.runPieGraph.Axes.DepthTop.Maximum = 100;
            this.runPieGraph.Axes.DepthTop.MaximumOffset = 1;
            this.runPieGraph.Axes.DepthTop.Minimum = 0;
            this.runPieGraph.Axes.DepthTop.MinimumOffset = 1;
            this.runPieGraph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.DepthTop.MinorTicks.Length = 1;
            this.runPieGraph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.runPieGraph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.DepthTop.Ticks.Length = 3;
            this.runPieGraph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.DepthTop.Title.Font.Size = 9;
            this.runPieGraph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Left.Automatic = false;
            this.runPieGraph.Axes.Left.AutomaticMaximum = false;
            this.runPieGraph.Axes.Left.AutomaticMinimum = false;
            this.runPieGraph.Axes.Left.AxisPen.Width = 1;
            this.runPieGraph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Left.Labels.Font.Size = 9;
            this.runPieGraph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Left.Labels.Separation = 1;
            this.runPieGraph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.runPieGraph.Axes.Left.Maximum = 100;
            this.runPieGraph.Axes.Left.MaximumOffset = 1;
            this.runPieGraph.Axes.Left.Minimum = 0;
            this.runPieGraph.Axes.Left.MinimumOffset = 1;
            this.runPieGraph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Left.MinorTicks.Length = 1;
            this.runPieGraph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.runPieGraph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Left.Ticks.Length = 3;
            this.runPieGraph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Left.Title.Font.Size = 9;
            this.runPieGraph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Right.Automatic = false;
            this.runPieGraph.Axes.Right.AutomaticMaximum = false;
            this.runPieGraph.Axes.Right.AutomaticMinimum = false;
            this.runPieGraph.Axes.Right.AxisPen.Width = 1;
            this.runPieGraph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Right.Labels.Font.Size = 9;
            this.runPieGraph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Right.Labels.Separation = 1;
            this.runPieGraph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.runPieGraph.Axes.Right.Maximum = 100;
            this.runPieGraph.Axes.Right.MaximumOffset = 1;
            this.runPieGraph.Axes.Right.Minimum = 0;
            this.runPieGraph.Axes.Right.MinimumOffset = 1;
            this.runPieGraph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Right.MinorTicks.Length = 1;
            this.runPieGraph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.runPieGraph.Axes.Right.RelativePosition = 1;
            this.runPieGraph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Right.Ticks.Length = 3;
            this.runPieGraph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Right.Title.Font.Size = 9;
            this.runPieGraph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Right.Visible = false;
            this.runPieGraph.Axes.Top.Automatic = false;
            this.runPieGraph.Axes.Top.AutomaticMaximum = false;
            this.runPieGraph.Axes.Top.AutomaticMinimum = false;
            this.runPieGraph.Axes.Top.AxisPen.Width = 1;
            this.runPieGraph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Top.Labels.Font.Size = 9;
            this.runPieGraph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Top.Labels.Separation = 1;
            this.runPieGraph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.runPieGraph.Axes.Top.Maximum = 100;
            this.runPieGraph.Axes.Top.MaximumOffset = 1;
            this.runPieGraph.Axes.Top.Minimum = 0;
            this.runPieGraph.Axes.Top.MinimumOffset = 1;
            this.runPieGraph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Top.MinorTicks.Length = 1;
            this.runPieGraph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.runPieGraph.Axes.Top.RelativePosition = 1;
            this.runPieGraph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.runPieGraph.Axes.Top.Ticks.Length = 3;
            this.runPieGraph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Axes.Top.Title.Font.Size = 9;
            this.runPieGraph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.runPieGraph.Axes.Top.Visible = false;
            this.runPieGraph.BackColor = System.Drawing.Color.Transparent;
            this.runPieGraph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.Rectangle;
            this.runPieGraph.CanMovePosLabelToHorizon = false;
            this.runPieGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.runPieGraph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Footer.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Header.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.runPieGraph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Header.Lines = new string[0];
            this.runPieGraph.Header.Visible = false;
            this.runPieGraph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Legend.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.runPieGraph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.Legend.Visible = false;
            this.runPieGraph.Location = new System.Drawing.Point(0, 50);
            this.runPieGraph.Name = "runPieGraph";
            this.runPieGraph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.runPieGraph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Panel.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.runPieGraph.Panel.Brush.Gradient.Visible = false;
            this.runPieGraph.Panel.MarginBottom = 6D;
            this.runPieGraph.Panel.MarginLeft = 6D;
            this.runPieGraph.Panel.MarginRight = 6D;
            this.runPieGraph.Panel.MarginTop = 12D;
            this.runPieGraph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.runPieGraph.Panel.Transparent = true;
            this.runPieGraph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.runPieGraph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.runPieGraph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.runPieGraph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.runPieGraph.ShowPosLabel = false;
            this.runPieGraph.Size = new System.Drawing.Size(200, 118);
            this.runPieGraph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.runPieGraph.TabIndex = 1;
            this.runPieGraph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.runPieGraph.Walls.Back.Brush.Gradient.Visible = false;
            this.runPieGraph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.runPieGraph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.runPieGraph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.runPieGraph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.runPieGraph.WheelZoomAllow = default(bool?);
            this.runPieGraph.Zoom.Allow = false;
            this.runPieGraph.Zoom.AnimatedSteps = 16;
            this.runPieGraph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.runPieGraph.Zoom.Brush.Visible = false;
            this.runPieGraph.Zoom.History = true;
            this.runPieGraph.Zoom.MinPixels = 4;
            this.runPieGraph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // runPieLegend
            // 
            this.runPieLegend.CanContainInvisibleSeries = false;
            this.runPieLegend.CheckVisible = false;
            this.runPieLegend.ColorTextEnabled = false;
            this.runPieLegend.Dock = System.Windows.Forms.DockStyle.Top;
            this.runPieLegend.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.runPieLegend.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Middle;
            this.runPieLegend.ItemHeight = 15;
            this.runPieLegend.ItemSeparatorSize = 4;
            this.runPieLegend.ItemWidth = 100;
            this.runPieLegend.Location = new System.Drawing.Point(0, 30);
            this.runPieLegend.Margin = new System.Windows.Forms.Padding(0);
            this.runPieLegend.MarkWidth = 10;
            this.runPieLegend.MinimumSize = new System.Drawing.Size(1, 1);
            this.runPieLegend.Name = "runPieLegend";
            this.runPieLegend.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.runPieLegend.Size = new System.Drawing.Size(200, 20);
            this.runPieLegend.TabIndex = 2;
            this.runPieLegend.WordWrap = false;
            // 
            // label4
            // 
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(200, 30);
            this.label4.TabIndex = 0;
            this.label4.Text = "||AI動作状況まとめ||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Controls.Add(this.label1);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(200, 168);
            this.panel2.TabIndex = 1;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.lblCount);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 30);
            this.panel4.Name = "panel4";
            this.panel4.Padding = new System.Windows.Forms.Padding(12);
            this.panel4.Size = new System.Drawing.Size(200, 138);
            this.panel4.TabIndex = 2;
            // 
            // lblCount
            // 
            this.lblCount.BackColor = System.Drawing.SystemColors.ControlLight;
            this.lblCount.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblCount.Font = new System.Drawing.Font("MS UI Gothic", 36F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCount.Location = new System.Drawing.Point(12, 12);
            this.lblCount.Name = "lblCount";
            this.lblCount.Size = new System.Drawing.Size(176, 114);
            this.lblCount.TabIndex = 1;
            this.lblCount.Text = "***";
            this.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(200, 30);
            this.label1.TabIndex = 0;
            this.label1.Text = "||使用中のAI数||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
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
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colCountry,
            this.colCompany,
            this.colFactory,
            this.colBuilding,
            this.colLineName,
            this.colMachineName,
            this.colPrgName,
            this.colProcessName,
            this.colToolNo,
            this.colToolName,
            this.colLogNo,
            this.colAiName,
            this.colHistoryCount,
            this.colOkRate,
            this.colOkRateTrend});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 169);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 100;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(927, 464);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 1;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Border;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            // 
            // colCountry
            // 
            this.colCountry.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colCountry.HeaderText = "||国名||";
            this.colCountry.MinimumWidth = 100;
            this.colCountry.Name = "colCountry";
            this.colCountry.ReadOnly = true;
            this.colCountry.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colCompany
            // 
            this.colCompany.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colCompany.HeaderText = "||社名||";
            this.colCompany.MinimumWidth = 100;
            this.colCompany.Name = "colCompany";
            this.colCompany.ReadOnly = true;
            this.colCompany.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colFactory
            // 
            this.colFactory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colFactory.HeaderText = "||工場名||";
            this.colFactory.MinimumWidth = 100;
            this.colFactory.Name = "colFactory";
            this.colFactory.ReadOnly = true;
            this.colFactory.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colBuilding
            // 
            this.colBuilding.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colBuilding.HeaderText = "||建屋名||";
            this.colBuilding.MinimumWidth = 100;
            this.colBuilding.Name = "colBuilding";
            this.colBuilding.ReadOnly = true;
            this.colBuilding.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colLineName
            // 
            this.colLineName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colLineName.HeaderText = "||ライン名||";
            this.colLineName.MinimumWidth = 100;
            this.colLineName.Name = "colLineName";
            this.colLineName.ReadOnly = true;
            this.colLineName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colMachineName
            // 
            this.colMachineName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colMachineName.HeaderText = "||設備名||";
            this.colMachineName.MinimumWidth = 100;
            this.colMachineName.Name = "colMachineName";
            this.colMachineName.ReadOnly = true;
            this.colMachineName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colPrgName
            // 
            this.colPrgName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colPrgName.HeaderText = "||メインプログラム||";
            this.colPrgName.MinimumWidth = 100;
            this.colPrgName.Name = "colPrgName";
            this.colPrgName.ReadOnly = true;
            this.colPrgName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colProcessName
            // 
            this.colProcessName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colProcessName.HeaderText = "||工程名||";
            this.colProcessName.MinimumWidth = 100;
            this.colProcessName.Name = "colProcessName";
            this.colProcessName.ReadOnly = true;
            this.colProcessName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colToolNo
            // 
            this.colToolNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colToolNo.HeaderText = "||工具番号||";
            this.colToolNo.MinimumWidth = 100;
            this.colToolNo.Name = "colToolNo";
            this.colToolNo.ReadOnly = true;
            this.colToolNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colToolName
            // 
            this.colToolName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colToolName.HeaderText = "||工具名||";
            this.colToolName.MinimumWidth = 100;
            this.colToolName.Name = "colToolName";
            this.colToolName.ReadOnly = true;
            this.colToolName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colLogNo
            // 
            this.colLogNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colLogNo.HeaderText = "||ログNo.||";
            this.colLogNo.MinimumWidth = 100;
            this.colLogNo.Name = "colLogNo";
            this.colLogNo.ReadOnly = true;
            this.colLogNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colAiName
            // 
            this.colAiName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colAiName.HeaderText = "||AI学習結果名||";
            this.colAiName.MinimumWidth = 100;
            this.colAiName.Name = "colAiName";
            this.colAiName.ReadOnly = true;
            this.colAiName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colHistoryCount
            // 
            this.colHistoryCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colHistoryCount.HeaderText = "||AI異常検知履歴数||";
            this.colHistoryCount.MinimumWidth = 100;
            this.colHistoryCount.Name = "colHistoryCount";
            this.colHistoryCount.ReadOnly = true;
            this.colHistoryCount.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colOkRate
            // 
            this.colOkRate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            this.colOkRate.HeaderText = "||OK判定率[%]||";
            this.colOkRate.MinimumWidth = 100;
            this.colOkRate.Name = "colOkRate";
            this.colOkRate.ReadOnly = true;
            this.colOkRate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colOkRateTrend
            // 
            this.colOkRateTrend.HeaderText = "||OK判定率推移||";
            this.colOkRateTrend.Name = "colOkRateTrend";
            this.colOkRateTrend.ReadOnly = true;
            this.colOkRateTrend.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colOkRateTrend.Width = 300;
            // 
            // panel6
            // 
            this.panel6.BackColor = System.Drawing.SystemColors.ControlDark;
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 168);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(927, 1);
            this.panel6.TabIndex = 2;
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.rdoMonthly);
            this.checkablePanel1.Controls.Add(this.rdoWeekly);
            this.checkablePanel1.Controls.Add(this.rdoDaily);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(6, 204);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(238, 89);
            this.checkablePanel1.TabIndex = 3;
            this.checkablePanel1.Text = "||OK判定率推移||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // rdoMonthly
            // 
            this.rdoMonthly.AutoSize = true;
            this.rdoMonthly.Dock = System.Windows.Forms.DockStyle.Top;
            this.rdoMonthly.Location = new System.Drawing.Point(10, 70);
            this.rdoMonthly.Name = "rdoMonthly";
            this.rdoMonthly.Size = new System.Drawing.Size(228, 19);
            this.rdoMonthly.TabIndex = 17;
            this.rdoMonthly.Text = "||月毎||";
            this.rdoMonthly.UseVisualStyleBackColor = true;
            this.rdoMonthly.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // rdoWeekly
            // 
            this.rdoWeekly.AutoSize = true;
            this.rdoWeekly.Checked = true;
            this.rdoWeekly.Dock = System.Windows.Forms.DockStyle.Top;
            this.rdoWeekly.Location = new System.Drawing.Point(10, 51);
            this.rdoWeekly.Name = "rdoWeekly";
            this.rdoWeekly.Size = new System.Drawing.Size(228, 19);
            this.rdoWeekly.TabIndex = 16;
            this.rdoWeekly.TabStop = true;
            this.rdoWeekly.Text = "||週毎||";
            this.rdoWeekly.UseVisualStyleBackColor = true;
            this.rdoWeekly.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // rdoDaily
            // 
            this.rdoDaily.AutoSize = true;
            this.rdoDaily.Dock = System.Windows.Forms.DockStyle.Top;
            this.rdoDaily.Location = new System.Drawing.Point(10, 32);
            this.rdoDaily.Name = "rdoDaily";
            this.rdoDaily.Size = new System.Drawing.Size(228, 19);
            this.rdoDaily.TabIndex = 15;
            this.rdoDaily.Text = "||日毎||";
            this.rdoDaily.UseVisualStyleBackColor = true;
            this.rdoDaily.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // btnClmVisibleSelect
            // 
            this.btnClmVisibleSelect.AutoSize = true;
            this.btnClmVisibleSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnClmVisibleSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleSelect.BackgroundImage")));
            this.btnClmVisibleSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClmVisibleSelect.BackgroundSize = 0;
            this.btnClmVisibleSelect.DisabledImage = null;
            this.btnClmVisibleSelect.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnClmVisibleSelect.EnabledImage = null;
            this.btnClmVisibleSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnClmVisibleSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClmVisibleSelect.FlatAppearance.BorderSize = 0;
            this.btnClmVisibleSelect.Image = global::EvlaTix.AiStatusPlugin.Properties.Resources.Select20;
            this.btnClmVisibleSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClmVisibleSelect.Location = new System.Drawing.Point(2, 2);
            this.btnClmVisibleSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnClmVisibleSelect.Name = "btnClmVisibleSelect";
            this.btnClmVisibleSelect.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnClmVisibleSelect.Size = new System.Drawing.Size(153, 30);
            this.btnClmVisibleSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClmVisibleSelect.TabIndex = 2;
            this.btnClmVisibleSelect.Text = "||列表示設定||";
            this.btnClmVisibleSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClmVisibleSelect.UseVisualStyleBackColor = true;
            this.btnClmVisibleSelect.Click += new System.EventHandler(this.btnClmVisibleSelect_Click);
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
            this.btnExcelOutput.FlatAppearance.BorderSize = 0;
            this.btnExcelOutput.Image = global::EvlaTix.AiStatusPlugin.Properties.Resources.Excel20;
            this.btnExcelOutput.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOutput.Location = new System.Drawing.Point(155, 2);
            this.btnExcelOutput.Margin = new System.Windows.Forms.Padding(4);
            this.btnExcelOutput.Name = "btnExcelOutput";
            this.btnExcelOutput.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcelOutput.Size = new System.Drawing.Size(153, 30);
            this.btnExcelOutput.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelOutput.TabIndex = 3;
            this.btnExcelOutput.Text = "||EXCEL出力||";
            this.btnExcelOutput.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOutput.UseVisualStyleBackColor = true;
            this.btnExcelOutput.Click += new System.EventHandler(this.btnExcelOutput_Click);
            // 
            // ctlSelectLine
            // 
            this.ctlSelectLine.AutoSize = true;
            this.ctlSelectLine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctlSelectLine.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctlSelectLine.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctlSelectLine.Location = new System.Drawing.Point(6, 6);
            this.ctlSelectLine.Margin = new System.Windows.Forms.Padding(0);
            this.ctlSelectLine.Name = "ctlSelectLine";
            this.ctlSelectLine.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctlSelectLine.Size = new System.Drawing.Size(238, 92);
            this.ctlSelectLine.TabIndex = 4;
            this.ctlSelectLine.Text = "||対象ライン||";
            this.ctlSelectLine.TitleCheckBoxVisible = false;
            this.ctlSelectLine.TitleChecked = true;
            this.ctlSelectLine.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // AiStatusForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1187, 671);
            this.ConfigTitle = "||条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "AiStatusForm";
            this.Text = "||異常検知AI適用状況||";
            this.Load += new System.EventHandler(this.AiStatusForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.PrimaryButton btnRefresh;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl dateRangeCtrl;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label lblCount;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.TChartEx accuracyPieGraph;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.TChartEx runPieGraph;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LegendView runPieLegend;
        private Ralvero.Common.UI.LegendView accuracyPieLegend;
        private EvlaTix.KMV.Controls.CheckablePanel checkablePanel1;
        private EvlaTix.KMLib.Controls.KmRadioButton rdoMonthly;
        private EvlaTix.KMLib.Controls.KmRadioButton rdoWeekly;
        private EvlaTix.KMLib.Controls.KmRadioButton rdoDaily;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmButton btnClmVisibleSelect;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn colBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colMachineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPrgName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colProcessName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colToolNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colToolName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLogNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colAiName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colHistoryCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn colOkRate;
        private Ralvero.Common.UI.DataGridViewLineChartColumn colOkRateTrend;
        private EvlaTix.KMLib.Controls.KmButton btnExcelOutput;
        private EvlaTix.KMV.Controls.CheckableItemSelectCtrl ctlSelectLine;
    }
}
