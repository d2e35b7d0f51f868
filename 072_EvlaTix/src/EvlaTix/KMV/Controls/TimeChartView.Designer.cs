namespace EvlaTix.KMV.Controls
{
    public partial class TimeChartView
    {
        /// <summary>
        ///  必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        #region Component Designer generated code

        /// <summary>
        /// InitializeComponent
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TimeChartView));
            this.panel3 = new System.Windows.Forms.Panel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.graphScrollHoriz = new Ralvero.Common.UI.DoubleScrollBar();
            this.graphScroll = new Ralvero.Common.UI.DoubleScrollBar();
            this.panel7 = new System.Windows.Forms.Panel();
            this.operationTypeLegend = new EvlaTix.KMLib.Controls.OperationTypeLegend();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnGraphZoomOut = new EvlaTix.KMLib.Controls.KmButton();
            this.btnGraphZoomIn = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnBandEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.btnDateSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.panel6 = new System.Windows.Forms.Panel();
            this.lpPrgNo = new Ralvero.Common.UI.LinerPanel();
            this.cboPrgNo = new System.Windows.Forms.ComboBox();
            this.lblPrgNo = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lpUseSimple = new Ralvero.Common.UI.LinerPanel();
            this.bolUseSimple = new Ralvero.Common.UI.BoolBox();
            this.pnlSubGraphOuter = new System.Windows.Forms.Panel();
            this.pnlSubGraph = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.btnSubGraphZoomOut = new EvlaTix.KMLib.Controls.KmButton();
            this.btnSubGraphZoomIn = new EvlaTix.KMLib.Controls.KmButton();
            this.subGraph = new Ralvero.Common.UI.TChartEx();
            this.cntMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmTimeChart = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmOutputCutResult = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmOutputSensorDataExcel = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmOutputImage = new System.Windows.Forms.ToolStripMenuItem();
            this.pnlConcurrentStop = new System.Windows.Forms.Panel();
            this.pnlPieChart = new System.Windows.Forms.Panel();
            this.pnlPieChartScroll = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.splConcurrentStop = new EvlaTix.KMLib.Controls.KmSplitter();
            this.subGraphSplitter = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel3.SuspendLayout();
            this.panel7.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel5.SuspendLayout();
            this.lpPrgNo.SuspendLayout();
            this.lpUseSimple.SuspendLayout();
            this.pnlSubGraphOuter.SuspendLayout();
            this.pnlSubGraph.SuspendLayout();
            this.panel4.SuspendLayout();
            this.cntMenu.SuspendLayout();
            this.pnlConcurrentStop.SuspendLayout();
            this.pnlPieChart.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.graph);
            this.panel3.Controls.Add(this.graphScrollHoriz);
            this.panel3.Controls.Add(this.graphScroll);
            this.panel3.Controls.Add(this.panel7);
            this.panel3.Controls.Add(this.panel5);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 38);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1072, 334);
            this.panel3.TabIndex = 8;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 62);
            this.graph.Name = "graph";
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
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
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.graph.ShowPosLabel = true;
            this.graph.Size = new System.Drawing.Size(1055, 255);
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.TabIndex = 4;
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.Scroll += new System.EventHandler(this.graph_Scroll);
            this.graph.MouseClick += new System.Windows.Forms.MouseEventHandler(this.graph_MouseClick);
            this.graph.MouseUp += new System.Windows.Forms.MouseEventHandler(this.graph_MouseUp);
            this.graph.SizeChanged += new System.EventHandler(this.graph_SizeChanged);
            // 
            // graphScrollHoriz
            // 
            this.graphScrollHoriz.AutoVisible = true;
            this.graphScrollHoriz.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.graphScrollHoriz.LargeChange = 10D;
            this.graphScrollHoriz.Location = new System.Drawing.Point(0, 317);
            this.graphScrollHoriz.Margin = new System.Windows.Forms.Padding(4);
            this.graphScrollHoriz.Maximum = 100D;
            this.graphScrollHoriz.Minimum = 0D;
            this.graphScrollHoriz.Name = "graphScrollHoriz";
            this.graphScrollHoriz.Size = new System.Drawing.Size(1055, 17);
            this.graphScrollHoriz.SmallChange = 1D;
            this.graphScrollHoriz.TabIndex = 12;
            this.graphScrollHoriz.Value = 0D;
            // 
            // graphScroll
            // 
            this.graphScroll.AutoVisible = true;
            this.graphScroll.Dock = System.Windows.Forms.DockStyle.Right;
            this.graphScroll.IsVertical = true;
            this.graphScroll.LargeChange = 10D;
            this.graphScroll.Location = new System.Drawing.Point(1055, 62);
            this.graphScroll.Margin = new System.Windows.Forms.Padding(4);
            this.graphScroll.Maximum = 100D;
            this.graphScroll.Minimum = 0D;
            this.graphScroll.Name = "graphScroll";
            this.graphScroll.Padding = new System.Windows.Forms.Padding(0, 0, 0, 15);
            this.graphScroll.Size = new System.Drawing.Size(17, 272);
            this.graphScroll.SmallChange = 1D;
            this.graphScroll.TabIndex = 11;
            this.graphScroll.Value = 0D;
            this.graphScroll.Scroll += new System.EventHandler(this.graphScroll_Scroll);
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.operationTypeLegend);
            this.panel7.Controls.Add(this.panel2);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 30);
            this.panel7.Name = "panel7";
            this.panel7.Padding = new System.Windows.Forms.Padding(1);
            this.panel7.Size = new System.Drawing.Size(1072, 32);
            this.panel7.TabIndex = 10;
            // 
            // operationTypeLegend
            // 
            this.operationTypeLegend.Dock = System.Windows.Forms.DockStyle.Fill;
            this.operationTypeLegend.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.operationTypeLegend.IsPrgExecOnly = false;
            this.operationTypeLegend.Location = new System.Drawing.Point(73, 1);
            this.operationTypeLegend.MachineImageVisible = false;
            this.operationTypeLegend.MajorType = GalleVio.MachineMajorType.Exavator;
            this.operationTypeLegend.Margin = new System.Windows.Forms.Padding(4);
            this.operationTypeLegend.Name = "operationTypeLegend";
            this.operationTypeLegend.Size = new System.Drawing.Size(998, 30);
            this.operationTypeLegend.TabIndex = 8;
            // 
            // panel2
            // 
            this.panel2.AutoSize = true;
            this.panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel2.Controls.Add(this.btnGraphZoomOut);
            this.panel2.Controls.Add(this.btnGraphZoomIn);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel2.Location = new System.Drawing.Point(1, 1);
            this.panel2.MinimumSize = new System.Drawing.Size(0, 28);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(72, 30);
            this.panel2.TabIndex = 7;
            // 
            // btnGraphZoomOut
            // 
            this.btnGraphZoomOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomOut.BackgroundImage")));
            this.btnGraphZoomOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnGraphZoomOut.BackgroundSize = 0;
            this.btnGraphZoomOut.DisabledImage = null;
            this.btnGraphZoomOut.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnGraphZoomOut.EnabledImage = null;
            this.btnGraphZoomOut.FillColor = System.Drawing.Color.Transparent;
            this.btnGraphZoomOut.FillColor2 = System.Drawing.Color.Transparent;
            this.btnGraphZoomOut.FlatAppearance.BorderSize = 0;
            this.btnGraphZoomOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnGraphZoomOut.Image = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomOut.Image")));
            this.btnGraphZoomOut.Location = new System.Drawing.Point(36, 0);
            this.btnGraphZoomOut.Name = "btnGraphZoomOut";
            this.btnGraphZoomOut.Size = new System.Drawing.Size(36, 30);
            this.btnGraphZoomOut.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnGraphZoomOut.TabIndex = 1;
            this.btnGraphZoomOut.UseVisualStyleBackColor = true;
            this.btnGraphZoomOut.Click += new System.EventHandler(this.btnGraphZoomOut_Click);
            // 
            // btnGraphZoomIn
            // 
            this.btnGraphZoomIn.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomIn.BackgroundImage")));
            this.btnGraphZoomIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnGraphZoomIn.BackgroundSize = 0;
            this.btnGraphZoomIn.DisabledImage = null;
            this.btnGraphZoomIn.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnGraphZoomIn.EnabledImage = null;
            this.btnGraphZoomIn.FillColor = System.Drawing.Color.Transparent;
            this.btnGraphZoomIn.FillColor2 = System.Drawing.Color.Transparent;
            this.btnGraphZoomIn.FlatAppearance.BorderSize = 0;
            this.btnGraphZoomIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnGraphZoomIn.Image = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomIn.Image")));
            this.btnGraphZoomIn.Location = new System.Drawing.Point(0, 0);
            this.btnGraphZoomIn.Name = "btnGraphZoomIn";
            this.btnGraphZoomIn.Size = new System.Drawing.Size(36, 30);
            this.btnGraphZoomIn.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnGraphZoomIn.TabIndex = 0;
            this.btnGraphZoomIn.UseVisualStyleBackColor = true;
            this.btnGraphZoomIn.Click += new System.EventHandler(this.btnGraphZoomIn_Click);
            // 
            // panel5
            // 
            this.panel5.AutoSize = true;
            this.panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel5.Controls.Add(this.btnBandEdit);
            this.panel5.Controls.Add(this.btnDateSelect);
            this.panel5.Controls.Add(this.panel6);
            this.panel5.Controls.Add(this.lpPrgNo);
            this.panel5.Controls.Add(this.lpUseSimple);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Header.FontSize = 0F;
            this.panel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel5.Header.Text = "";
            this.panel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel5.Header.Visible = false;
            this.panel5.Header.Width = 150;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1072, 30);
            this.panel5.TabIndex = 10;
            this.panel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel5.UnderlineVisible = false;
            // 
            // btnBandEdit
            // 
            this.btnBandEdit.AutoSize = true;
            this.btnBandEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnBandEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBandEdit.BackgroundImage")));
            this.btnBandEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnBandEdit.BackgroundSize = 0;
            this.btnBandEdit.DisabledImage = null;
            this.btnBandEdit.EnabledImage = null;
            this.btnBandEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnBandEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.panel5.SetHorizontalDock(this.btnBandEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnBandEdit.Location = new System.Drawing.Point(839, 1);
            this.btnBandEdit.Margin = new System.Windows.Forms.Padding(0);
            this.btnBandEdit.Name = "btnBandEdit";
            this.btnBandEdit.Padding = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.btnBandEdit.Size = new System.Drawing.Size(130, 29);
            this.btnBandEdit.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnBandEdit.TabIndex = 25;
            this.btnBandEdit.Text = "||時間帯設定||";
            this.btnBandEdit.UseVisualStyleBackColor = true;
            this.panel5.SetVerticalDock(this.btnBandEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnBandEdit.Click += new System.EventHandler(this.btnBandEdit_Click);
            // 
            // btnDateSelect
            // 
            this.btnDateSelect.AutoSize = true;
            this.btnDateSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnDateSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDateSelect.BackgroundImage")));
            this.btnDateSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDateSelect.BackgroundSize = 0;
            this.btnDateSelect.DisabledImage = null;
            this.btnDateSelect.EnabledImage = null;
            this.btnDateSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnDateSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.panel5.SetHorizontalDock(this.btnDateSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnDateSelect.Location = new System.Drawing.Point(709, 1);
            this.btnDateSelect.Margin = new System.Windows.Forms.Padding(0);
            this.btnDateSelect.Name = "btnDateSelect";
            this.btnDateSelect.Padding = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.btnDateSelect.Size = new System.Drawing.Size(130, 29);
            this.btnDateSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDateSelect.TabIndex = 23;
            this.btnDateSelect.Text = "||表示日選択||";
            this.btnDateSelect.UseVisualStyleBackColor = true;
            this.panel5.SetVerticalDock(this.btnDateSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDateSelect.Click += new System.EventHandler(this.btnDateSelect_Click);
            // 
            // panel6
            // 
            this.panel5.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel6.Location = new System.Drawing.Point(679, 10);
            this.panel6.Margin = new System.Windows.Forms.Padding(0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(30, 10);
            this.panel6.TabIndex = 24;
            this.panel5.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpPrgNo
            // 
            this.lpPrgNo.AutoSize = true;
            this.lpPrgNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lpPrgNo.Controls.Add(this.cboPrgNo);
            this.lpPrgNo.Controls.Add(this.lblPrgNo);
            this.lpPrgNo.Controls.Add(this.panel1);
            this.lpPrgNo.Header.FontSize = 0F;
            this.lpPrgNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpPrgNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpPrgNo.Header.Text = "";
            this.lpPrgNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpPrgNo.Header.Visible = false;
            this.lpPrgNo.Header.Width = 150;
            this.panel5.SetHorizontalDock(this.lpPrgNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lpPrgNo.Location = new System.Drawing.Point(240, 2);
            this.lpPrgNo.Margin = new System.Windows.Forms.Padding(0);
            this.lpPrgNo.Name = "lpPrgNo";
            this.lpPrgNo.Size = new System.Drawing.Size(439, 27);
            this.lpPrgNo.TabIndex = 22;
            this.lpPrgNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpPrgNo.UnderlineVisible = false;
            this.panel5.SetVerticalDock(this.lpPrgNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboPrgNo
            // 
            this.cboPrgNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboPrgNo.FormattingEnabled = true;
            this.lpPrgNo.SetHorizontalDock(this.cboPrgNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.cboPrgNo.Location = new System.Drawing.Point(172, 0);
            this.cboPrgNo.Margin = new System.Windows.Forms.Padding(0);
            this.cboPrgNo.Name = "cboPrgNo";
            this.cboPrgNo.Size = new System.Drawing.Size(267, 27);
            this.cboPrgNo.TabIndex = 22;
            this.lpPrgNo.SetVerticalDock(this.cboPrgNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.cboPrgNo.SelectedIndexChanged += new System.EventHandler(this.cboPrgNo_SelectedIndexChanged);
            // 
            // lblPrgNo
            // 
            this.lblPrgNo.AutoSize = true;
            this.lpPrgNo.SetHorizontalDock(this.lblPrgNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblPrgNo.Location = new System.Drawing.Point(30, 4);
            this.lblPrgNo.Margin = new System.Windows.Forms.Padding(0);
            this.lblPrgNo.Name = "lblPrgNo";
            this.lblPrgNo.Size = new System.Drawing.Size(142, 19);
            this.lblPrgNo.TabIndex = 20;
            this.lblPrgNo.Text = "||表示対象工程名||";
            this.lblPrgNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpPrgNo.SetVerticalDock(this.lblPrgNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel1
            // 
            this.lpPrgNo.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(0, 8);
            this.panel1.Margin = new System.Windows.Forms.Padding(0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(30, 10);
            this.panel1.TabIndex = 23;
            this.lpPrgNo.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpUseSimple
            // 
            this.lpUseSimple.AutoSize = true;
            this.lpUseSimple.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lpUseSimple.Controls.Add(this.bolUseSimple);
            this.lpUseSimple.Header.FontSize = 0F;
            this.lpUseSimple.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpUseSimple.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpUseSimple.Header.Text = "";
            this.lpUseSimple.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpUseSimple.Header.Visible = false;
            this.lpUseSimple.Header.Width = 150;
            this.panel5.SetHorizontalDock(this.lpUseSimple, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lpUseSimple.Location = new System.Drawing.Point(0, 2);
            this.lpUseSimple.Margin = new System.Windows.Forms.Padding(0);
            this.lpUseSimple.Name = "lpUseSimple";
            this.lpUseSimple.Padding = new System.Windows.Forms.Padding(1);
            this.lpUseSimple.Size = new System.Drawing.Size(240, 26);
            this.lpUseSimple.TabIndex = 12;
            this.lpUseSimple.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpUseSimple.UnderlineVisible = false;
            this.panel5.SetVerticalDock(this.lpUseSimple, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // bolUseSimple
            // 
            this.bolUseSimple.AutoSize = true;
            this.bolUseSimple.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bolUseSimple.FalseText = "||詳細表示||";
            this.lpUseSimple.SetHorizontalDock(this.bolUseSimple, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.bolUseSimple.IsVertical = false;
            this.bolUseSimple.Location = new System.Drawing.Point(1, 2);
            this.bolUseSimple.Margin = new System.Windows.Forms.Padding(0);
            this.bolUseSimple.Name = "bolUseSimple";
            this.bolUseSimple.ReversArrange = false;
            this.bolUseSimple.Size = new System.Drawing.Size(238, 23);
            this.bolUseSimple.Style = Ralvero.Common.UI.BoolBoxStyle.SwitchColor;
            this.bolUseSimple.TabIndex = 5;
            this.bolUseSimple.TrueText = "||簡易表示||";
            this.bolUseSimple.Value = true;
            this.lpUseSimple.SetVerticalDock(this.bolUseSimple, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolUseSimple.ValueChanged += new System.EventHandler(this.bolUseSimple_ValueChanged);
            // 
            // pnlSubGraphOuter
            // 
            this.pnlSubGraphOuter.Controls.Add(this.pnlSubGraph);
            this.pnlSubGraphOuter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlSubGraphOuter.Location = new System.Drawing.Point(0, 380);
            this.pnlSubGraphOuter.Name = "pnlSubGraphOuter";
            this.pnlSubGraphOuter.Size = new System.Drawing.Size(1280, 140);
            this.pnlSubGraphOuter.TabIndex = 9;
            // 
            // pnlSubGraph
            // 
            this.pnlSubGraph.Controls.Add(this.panel4);
            this.pnlSubGraph.Controls.Add(this.subGraph);
            this.pnlSubGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlSubGraph.Location = new System.Drawing.Point(0, 0);
            this.pnlSubGraph.Name = "pnlSubGraph";
            this.pnlSubGraph.Size = new System.Drawing.Size(1280, 140);
            this.pnlSubGraph.TabIndex = 10;
            // 
            // panel4
            // 
            this.panel4.AutoSize = true;
            this.panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel4.Controls.Add(this.btnSubGraphZoomOut);
            this.panel4.Controls.Add(this.btnSubGraphZoomIn);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.MinimumSize = new System.Drawing.Size(0, 28);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(72, 28);
            this.panel4.TabIndex = 8;
            // 
            // btnSubGraphZoomOut
            // 
            this.btnSubGraphZoomOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSubGraphZoomOut.BackgroundImage")));
            this.btnSubGraphZoomOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSubGraphZoomOut.BackgroundSize = 0;
            this.btnSubGraphZoomOut.DisabledImage = null;
            this.btnSubGraphZoomOut.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnSubGraphZoomOut.EnabledImage = null;
            this.btnSubGraphZoomOut.FillColor = System.Drawing.Color.Transparent;
            this.btnSubGraphZoomOut.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSubGraphZoomOut.FlatAppearance.BorderSize = 0;
            this.btnSubGraphZoomOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSubGraphZoomOut.Image = ((System.Drawing.Image)(resources.GetObject("btnSubGraphZoomOut.Image")));
            this.btnSubGraphZoomOut.Location = new System.Drawing.Point(36, 0);
            this.btnSubGraphZoomOut.Name = "btnSubGraphZoomOut";
            this.btnSubGraphZoomOut.Size = new System.Drawing.Size(36, 28);
            this.btnSubGraphZoomOut.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSubGraphZoomOut.TabIndex = 1;
            this.btnSubGraphZoomOut.UseVisualStyleBackColor = true;
            this.btnSubGraphZoomOut.Click += new System.EventHandler(this.btnSubGraphZoomOut_Click);
            // 
            // btnSubGraphZoomIn
            // 
            this.btnSubGraphZoomIn.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSubGraphZoomIn.BackgroundImage")));
            this.btnSubGraphZoomIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSubGraphZoomIn.BackgroundSize = 0;
            this.btnSubGraphZoomIn.DisabledImage = null;
            this.btnSubGraphZoomIn.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnSubGraphZoomIn.EnabledImage = null;
            this.btnSubGraphZoomIn.FillColor = System.Drawing.Color.Transparent;
            this.btnSubGraphZoomIn.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSubGraphZoomIn.FlatAppearance.BorderSize = 0;
            this.btnSubGraphZoomIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSubGraphZoomIn.Image = ((System.Drawing.Image)(resources.GetObject("btnSubGraphZoomIn.Image")));
            this.btnSubGraphZoomIn.Location = new System.Drawing.Point(0, 0);
            this.btnSubGraphZoomIn.Name = "btnSubGraphZoomIn";
            this.btnSubGraphZoomIn.Size = new System.Drawing.Size(36, 28);
            this.btnSubGraphZoomIn.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSubGraphZoomIn.TabIndex = 0;
            this.btnSubGraphZoomIn.UseVisualStyleBackColor = true;
            this.btnSubGraphZoomIn.Click += new System.EventHandler(this.btnSubGraphZoomIn_Click);
            // 
            // subGraph
            // 
            this.subGraph.Aspect.View3D = false;
            this.subGraph.Axes.Bottom.Automatic = false;
            this.subGraph.Axes.Bottom.AutomaticMaximum = false;
            this.subGraph.Axes.Bottom.AutomaticMinimum = false;
            this.subGraph.Axes.Bottom.AxisPen.Width = 1;
            this.subGraph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Bottom.Labels.Font.Size = 9;
            this.subGraph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.subGraph.Axes.Bottom.Labels.Separation = 1;
            this.subGraph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.subGraph.Axes.Bottom.Maximum = 100D;
            this.subGraph.Axes.Bottom.MaximumOffset = 1;
            this.subGraph.Axes.Bottom.Minimum = 0D;
            this.subGraph.Axes.Bottom.MinimumOffset = 1;
            this.subGraph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Bottom.MinorTicks.Length = 1;
            this.subGraph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.subGraph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Bottom.Ticks.Length = 3;
            this.subGraph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Bottom.Title.Font.Size = 9;
            this.subGraph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.subGraph.Axes.Depth.Automatic = false;
            this.subGraph.Axes.Depth.AutomaticMaximum = false;
            this.subGraph.Axes.Depth.AutomaticMinimum = false;
            this.subGraph.Axes.Depth.AxisPen.Width = 1;
            this.subGraph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Depth.Labels.Font.Size = 9;
            this.subGraph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.subGraph.Axes.Depth.Labels.Separation = 1;
            this.subGraph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.subGraph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.subGraph.Axes.Depth.Maximum = 100D;
            this.subGraph.Axes.Depth.MaximumOffset = 1;
            this.subGraph.Axes.Depth.Minimum = 0D;
            this.subGraph.Axes.Depth.MinimumOffset = 1;
            this.subGraph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Depth.MinorTicks.Length = 1;
            this.subGraph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.subGraph.Axes.Depth.RelativePosition = 1D;
            this.subGraph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Depth.Ticks.Length = 3;
            this.subGraph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Depth.Title.Font.Size = 9;
            this.subGraph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.subGraph.Axes.DepthTop.Automatic = false;
            this.subGraph.Axes.DepthTop.AutomaticMaximum = false;
            this.subGraph.Axes.DepthTop.AutomaticMinimum = false;
            this.subGraph.Axes.DepthTop.AxisPen.Width = 1;
            this.subGraph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.DepthTop.Labels.Font.Size = 9;
            this.subGraph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.subGraph.Axes.DepthTop.Labels.Separation = 1;
            this.subGraph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.subGraph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.subGraph.Axes.DepthTop.Maximum = 100D;
            this.subGraph.Axes.DepthTop.MaximumOffset = 1;
            this.subGraph.Axes.DepthTop.Minimum = 0D;
            this.subGraph.Axes.DepthTop.MinimumOffset = 1;
            this.subGraph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.DepthTop.MinorTicks.Length = 1;
            this.subGraph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.subGraph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.DepthTop.Ticks.Length = 3;
            this.subGraph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.DepthTop.Title.Font.Size = 9;
            this.subGraph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.subGraph.Axes.Left.Automatic = false;
            this.subGraph.Axes.Left.AutomaticMaximum = false;
            this.subGraph.Axes.Left.AutomaticMinimum = false;
            this.subGraph.Axes.Left.AxisPen.Width = 1;
            this.subGraph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Left.Labels.Font.Size = 9;
            this.subGraph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.subGraph.Axes.Left.Labels.Separation = 1;
            this.subGraph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.subGraph.Axes.Left.Maximum = 100D;
            this.subGraph.Axes.Left.MaximumOffset = 1;
            this.subGraph.Axes.Left.Minimum = 0D;
            this.subGraph.Axes.Left.MinimumOffset = 1;
            this.subGraph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Left.MinorTicks.Length = 1;
            this.subGraph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.subGraph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Left.Ticks.Length = 3;
            this.subGraph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Left.Title.Font.Size = 9;
            this.subGraph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.subGraph.Axes.Right.Automatic = false;
            this.subGraph.Axes.Right.AutomaticMaximum = false;
            this.subGraph.Axes.Right.AutomaticMinimum = false;
            this.subGraph.Axes.Right.AxisPen.Width = 1;
            this.subGraph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Right.Labels.Font.Size = 9;
            this.subGraph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.subGraph.Axes.Right.Labels.Separation = 1;
            this.subGraph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.subGraph.Axes.Right.Maximum = 100D;
            this.subGraph.Axes.Right.MaximumOffset = 1;
            this.subGraph.Axes.Right.Minimum = 0D;
            this.subGraph.Axes.Right.MinimumOffset = 1;
            this.subGraph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Right.MinorTicks.Length = 1;
            this.subGraph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.subGraph.Axes.Right.RelativePosition = 1D;
            this.subGraph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Right.Ticks.Length = 3;
            this.subGraph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Right.Title.Font.Size = 9;
            this.subGraph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.subGraph.Axes.Right.Visible = false;
            this.subGraph.Axes.Top.Automatic = false;
            this.subGraph.Axes.Top.AutomaticMaximum = false;
            this.subGraph.Axes.Top.AutomaticMinimum = false;
            this.subGraph.Axes.Top.AxisPen.Width = 1;
            this.subGraph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Top.Labels.Font.Size = 9;
            this.subGraph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.subGraph.Axes.Top.Labels.Separation = 1;
            this.subGraph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.subGraph.Axes.Top.Maximum = 100D;
            this.subGraph.Axes.Top.MaximumOffset = 1;
            this.subGraph.Axes.Top.Minimum = 0D;
            this.subGraph.Axes.Top.MinimumOffset = 1;
            this.subGraph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Top.MinorTicks.Length = 1;
            this.subGraph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.subGraph.Axes.Top.RelativePosition = 1D;
            this.subGraph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.subGraph.Axes.Top.Ticks.Length = 3;
            this.subGraph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Axes.Top.Title.Font.Size = 9;
            this.subGraph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.subGraph.Axes.Top.Visible = false;
            this.subGraph.BackColor = System.Drawing.Color.Transparent;
            this.subGraph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.subGraph.CanMovePosLabelToHorizon = false;
            this.subGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.subGraph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Footer.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Header.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.subGraph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Header.Lines = new string[0];
            this.subGraph.Header.Visible = false;
            this.subGraph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Legend.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.subGraph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.Legend.Visible = false;
            this.subGraph.Location = new System.Drawing.Point(0, 0);
            this.subGraph.Name = "subGraph";
            this.subGraph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.subGraph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Panel.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.subGraph.Panel.Brush.Gradient.Visible = false;
            this.subGraph.Panel.MarginBottom = 6D;
            this.subGraph.Panel.MarginLeft = 6D;
            this.subGraph.Panel.MarginRight = 6D;
            this.subGraph.Panel.MarginTop = 12D;
            this.subGraph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.subGraph.Panel.Transparent = true;
            this.subGraph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.subGraph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.subGraph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.subGraph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.subGraph.ShowPosLabel = true;
            this.subGraph.Size = new System.Drawing.Size(1280, 140);
            this.subGraph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.subGraph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.subGraph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.subGraph.TabIndex = 6;
            this.subGraph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.subGraph.Walls.Back.Brush.Gradient.Visible = false;
            this.subGraph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.subGraph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.subGraph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.subGraph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.subGraph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.subGraph.WheelZoomAllow = null;
            this.subGraph.Zoom.Allow = false;
            this.subGraph.Zoom.AnimatedSteps = 16;
            this.subGraph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.subGraph.Zoom.Brush.Visible = false;
            this.subGraph.Zoom.History = true;
            this.subGraph.Zoom.MinPixels = 4;
            this.subGraph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.subGraph.GetAxisLabel += new Steema.TeeChart.GetAxisLabelEventHandler(this.subGraph_GetAxisLabel);
            this.subGraph.MouseClick += new System.Windows.Forms.MouseEventHandler(this.subGraph_MouseClick);
            // 
            // cntMenu
            // 
            this.cntMenu.Font = new System.Drawing.Font("Meiryo UI", 12F);
            this.cntMenu.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.cntMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmTimeChart,
            this.tsmOutputCutResult,
            this.tsmOutputSensorDataExcel,
            this.tsmOutputImage});
            this.cntMenu.Name = "cntMenu";
            this.cntMenu.Size = new System.Drawing.Size(314, 108);
            // 
            // tsmTimeChart
            // 
            this.tsmTimeChart.Image = global::EvlaTix.KMV.Properties.Resources.Excel;
            this.tsmTimeChart.Name = "tsmTimeChart";
            this.tsmTimeChart.Size = new System.Drawing.Size(313, 26);
            this.tsmTimeChart.Text = "||タイムチャート出力||";
            this.tsmTimeChart.Click += new System.EventHandler(this.tsmTimeChart_Click);
            // 
            // tsmOutputCutResult
            // 
            this.tsmOutputCutResult.Image = global::EvlaTix.KMV.Properties.Resources.Excel;
            this.tsmOutputCutResult.Name = "tsmOutputCutResult";
            this.tsmOutputCutResult.Size = new System.Drawing.Size(313, 26);
            this.tsmOutputCutResult.Text = "||測定データEXCEL一括出力||";
            this.tsmOutputCutResult.Click += new System.EventHandler(this.tsmOutputCutResult_Click);
            // 
            // tsmOutputSensorDataExcel
            // 
            this.tsmOutputSensorDataExcel.Image = global::EvlaTix.KMV.Properties.Resources.Excel;
            this.tsmOutputSensorDataExcel.Name = "tsmOutputSensorDataExcel";
            this.tsmOutputSensorDataExcel.Size = new System.Drawing.Size(313, 26);
            this.tsmOutputSensorDataExcel.Text = "||センサーデータEXCEL一括出力||";
            this.tsmOutputSensorDataExcel.Click += new System.EventHandler(this.tsmOutputSensorDataExcel_Click);
            // 
            // tsmOutputImage
            // 
            this.tsmOutputImage.Image = global::EvlaTix.KMV.Properties.Resources.TimeChartFile;
            this.tsmOutputImage.Name = "tsmOutputImage";
            this.tsmOutputImage.Size = new System.Drawing.Size(313, 26);
            this.tsmOutputImage.Text = "||画像出力||";
            this.tsmOutputImage.Click += new System.EventHandler(this.tsmOutputImage_Click);
            // 
            // pnlConcurrentStop
            // 
            this.pnlConcurrentStop.Controls.Add(this.pnlPieChart);
            this.pnlConcurrentStop.Controls.Add(this.label1);
            this.pnlConcurrentStop.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlConcurrentStop.Location = new System.Drawing.Point(1080, 38);
            this.pnlConcurrentStop.Name = "pnlConcurrentStop";
            this.pnlConcurrentStop.Size = new System.Drawing.Size(200, 334);
            this.pnlConcurrentStop.TabIndex = 11;
            this.pnlConcurrentStop.Visible = false;
            // 
            // pnlPieChart
            // 
            this.pnlPieChart.Controls.Add(this.pnlPieChartScroll);
            this.pnlPieChart.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlPieChart.Location = new System.Drawing.Point(0, 65);
            this.pnlPieChart.Name = "pnlPieChart";
            this.pnlPieChart.Size = new System.Drawing.Size(200, 269);
            this.pnlPieChart.TabIndex = 22;
            this.pnlPieChart.SizeChanged += new System.EventHandler(this.pnlPieChart_SizeChanged);
            // 
            // pnlPieChartScroll
            // 
            this.pnlPieChartScroll.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlPieChartScroll.Location = new System.Drawing.Point(0, 0);
            this.pnlPieChartScroll.Name = "pnlPieChartScroll";
            this.pnlPieChartScroll.Size = new System.Drawing.Size(200, 310);
            this.pnlPieChartScroll.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(200, 65);
            this.label1.TabIndex = 21;
            this.label1.Text = "||日毎\r\n同時停止台数||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // splConcurrentStop
            // 
            this.splConcurrentStop.BackColor = System.Drawing.Color.Transparent;
            this.splConcurrentStop.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splConcurrentStop.BackgroundImage")));
            this.splConcurrentStop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splConcurrentStop.CanExpand = true;
            this.splConcurrentStop.Dock = System.Windows.Forms.DockStyle.Right;
            this.splConcurrentStop.Location = new System.Drawing.Point(1072, 38);
            this.splConcurrentStop.MinSize = 0;
            this.splConcurrentStop.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splConcurrentStop.Name = "splConcurrentStop";
            this.splConcurrentStop.Size = new System.Drawing.Size(8, 334);
            this.splConcurrentStop.TabIndex = 23;
            this.splConcurrentStop.TabStop = false;
            // 
            // subGraphSplitter
            // 
            this.subGraphSplitter.BackColor = System.Drawing.Color.Transparent;
            this.subGraphSplitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("subGraphSplitter.BackgroundImage")));
            this.subGraphSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.subGraphSplitter.CanExpand = true;
            this.subGraphSplitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.subGraphSplitter.Location = new System.Drawing.Point(0, 372);
            this.subGraphSplitter.MinSize = 0;
            this.subGraphSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.subGraphSplitter.Name = "subGraphSplitter";
            this.subGraphSplitter.Size = new System.Drawing.Size(1280, 8);
            this.subGraphSplitter.TabIndex = 9;
            this.subGraphSplitter.TabStop = false;
            // 
            // TimeChartView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel3);
            this.Controls.Add(this.splConcurrentStop);
            this.Controls.Add(this.pnlConcurrentStop);
            this.Controls.Add(this.subGraphSplitter);
            this.Controls.Add(this.pnlSubGraphOuter);
            this.Font = new System.Drawing.Font("Meiryo UI", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "TimeChartView";
            this.SizeChanged += new System.EventHandler(this.TimeChartView_SizeChanged);
            this.Controls.SetChildIndex(this.pnlSubGraphOuter, 0);
            this.Controls.SetChildIndex(this.subGraphSplitter, 0);
            this.Controls.SetChildIndex(this.pnlConcurrentStop, 0);
            this.Controls.SetChildIndex(this.splConcurrentStop, 0);
            this.Controls.SetChildIndex(this.panel3, 0);
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.lpPrgNo.ResumeLayout(false);
            this.lpPrgNo.PerformLayout();
            this.lpUseSimple.ResumeLayout(false);
            this.lpUseSimple.PerformLayout();
            this.pnlSubGraphOuter.ResumeLayout(false);
            this.pnlSubGraph.ResumeLayout(false);
            this.pnlSubGraph.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.cntMenu.ResumeLayout(false);
            this.pnlConcurrentStop.ResumeLayout(false);
            this.pnlPieChart.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

    }
}
