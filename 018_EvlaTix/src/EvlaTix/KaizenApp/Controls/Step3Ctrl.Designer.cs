namespace EvlaTix.KaizenApp.Controls
{
  partial class Step3Ctrl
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
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Step3Ctrl));
      System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
      Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
      Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
      this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
      this.pnlDataMain = new System.Windows.Forms.Panel();
      this.splitter = new EvlaTix.KMLib.Controls.KmSplitter();
      this.pnlGraph = new System.Windows.Forms.Panel();
      this.Graph = new Ralvero.Common.UI.TChartEx();
      this.legendView = new Ralvero.Common.UI.LegendView();
      this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
      this.clmItem = new System.Windows.Forms.DataGridViewTextBoxColumn();
      this.clmValue = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
      this.clmValue2 = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
      this.clmValue3 = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
      this.clmValue4 = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
      this.pnlRightTop = new System.Windows.Forms.Panel();
      this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
      this.label1 = new System.Windows.Forms.Label();
      this.pnlLeftTop = new System.Windows.Forms.Panel();
      this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
      this.lblLeftHeader2 = new System.Windows.Forms.Label();
      this.tblMenu = new System.Windows.Forms.TableLayoutPanel();
      this.panel2 = new System.Windows.Forms.Panel();
      this.elementHost2 = new Ralvero.Common.UI.ElementHostEx();
      this.menuButtonsImproveStopTime = new EvlaTix.KMLib.MenuButtonsPanel();
      this.panel1 = new System.Windows.Forms.Panel();
      this.elementHost1 = new Ralvero.Common.UI.ElementHostEx();
      this.menuButtonsImproveLoad = new EvlaTix.KMLib.MenuButtonsPanel();
      this.tableLayoutPanel2.SuspendLayout();
      this.pnlDataMain.SuspendLayout();
      this.pnlGraph.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
      this.pnlRightTop.SuspendLayout();
      this.linerPanel2.SuspendLayout();
      this.pnlLeftTop.SuspendLayout();
      this.linerPanel1.SuspendLayout();
      this.tblMenu.SuspendLayout();
      this.panel2.SuspendLayout();
      this.panel1.SuspendLayout();
      this.SuspendLayout();
      // 
      // tableLayoutPanel2
      // 
      this.tableLayoutPanel2.ColumnCount = 2;
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 450F));
      this.tableLayoutPanel2.Controls.Add(this.pnlDataMain, 0, 1);
      this.tableLayoutPanel2.Controls.Add(this.pnlRightTop, 1, 0);
      this.tableLayoutPanel2.Controls.Add(this.pnlLeftTop, 0, 0);
      this.tableLayoutPanel2.Controls.Add(this.tblMenu, 1, 1);
      this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.tableLayoutPanel2.Location = new System.Drawing.Point(0, 0);
      this.tableLayoutPanel2.Name = "tableLayoutPanel2";
      this.tableLayoutPanel2.RowCount = 2;
      this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.tableLayoutPanel2.Size = new System.Drawing.Size(949, 551);
      this.tableLayoutPanel2.TabIndex = 4;
      // 
      // pnlDataMain
      // 
      this.pnlDataMain.Controls.Add(this.splitter);
      this.pnlDataMain.Controls.Add(this.pnlGraph);
      this.pnlDataMain.Controls.Add(this.dgv);
      this.pnlDataMain.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pnlDataMain.Location = new System.Drawing.Point(3, 92);
      this.pnlDataMain.Name = "pnlDataMain";
      this.pnlDataMain.Size = new System.Drawing.Size(493, 456);
      this.pnlDataMain.TabIndex = 4;
      // 
      // splitter
      // 
      this.splitter.BackColor = System.Drawing.Color.Transparent;
      this.splitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter.BackgroundImage")));
      this.splitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
      this.splitter.CanExpand = true;
      this.splitter.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.splitter.Location = new System.Drawing.Point(0, 235);
      this.splitter.MinSize = 0;
      this.splitter.MouseOverBackColor = System.Drawing.Color.Empty;
      this.splitter.Name = "splitter";
      this.splitter.Size = new System.Drawing.Size(493, 10);
      this.splitter.TabIndex = 6;
      this.splitter.TabStop = false;
      // 
      // pnlGraph
      // 
      this.pnlGraph.Controls.Add(this.Graph);
      this.pnlGraph.Controls.Add(this.legendView);
      this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.pnlGraph.Location = new System.Drawing.Point(0, 245);
      this.pnlGraph.Name = "pnlGraph";
      this.pnlGraph.Size = new System.Drawing.Size(493, 211);
      this.pnlGraph.TabIndex = 5;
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
      this.Graph.CanMovePosLabelToHorizon = false;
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
      this.Graph.Location = new System.Drawing.Point(0, 0);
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
      this.Graph.Panel.MarginRight = 6D;
      this.Graph.Panel.MarginTop = 12D;
      this.Graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
      this.Graph.Panel.Transparent = true;
      this.Graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
      this.Graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
      this.Graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
      this.Graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
      this.Graph.ShowPosLabel = false;
      this.Graph.Size = new System.Drawing.Size(393, 211);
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
      this.Graph.TabIndex = 0;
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
      this.Graph.Zoom.Allow = false;
      this.Graph.Zoom.AnimatedSteps = 16;
      this.Graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
      this.Graph.Zoom.Brush.Visible = false;
      this.Graph.Zoom.History = true;
      this.Graph.Zoom.MinPixels = 4;
      this.Graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
      this.Graph.ClickSeries += new Steema.TeeChart.TChart.SeriesEventHandler(this.Graph_ClickSeries);
      // 
      // legendView
      // 
      this.legendView.CanContainInvisibleSeries = false;
      this.legendView.CheckVisible = false;
      this.legendView.ColorTextEnabled = false;
      this.legendView.Dock = System.Windows.Forms.DockStyle.Right;
      this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Center;
      this.legendView.ItemHeight = 30;
      this.legendView.ItemSeparatorSize = 4;
      this.legendView.ItemWidth = 100;
      this.legendView.Location = new System.Drawing.Point(393, 0);
      this.legendView.Margin = new System.Windows.Forms.Padding(0);
      this.legendView.MarkWidth = 20;
      this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
      this.legendView.Name = "legendView";
      this.legendView.Size = new System.Drawing.Size(100, 211);
      this.legendView.TabIndex = 4;
      this.legendView.WordWrap = false;
      this.legendView.ItemClick += new System.EventHandler<Ralvero.Common.UI.LegendViewItemClickEventArgs>(this.legendView_ItemClick);
      // 
      // dgv
      // 
      this.dgv.AllowUserToAddRows = false;
      this.dgv.AllowUserToDeleteRows = false;
      this.dgv.AllowUserToResizeRows = false;
      this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
      this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
      this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
      this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
      this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
        this.clmItem,
        this.clmValue,
        this.clmValue2,
        this.clmValue3,
        this.clmValue4});
      dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
      dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
      dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
      dataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Transparent;
      dataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Transparent;
      dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
      this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
      this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
      this.dgv.DoubleBuffered = true;
      this.dgv.HideSelection = true;
      this.dgv.Location = new System.Drawing.Point(0, 0);
      dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
      dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
      dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
      this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
      this.dgv.MultiSelect = false;
      this.dgv.Name = "dgv";
      this.dgv.ReadOnly = true;
      this.dgv.ReadOnlyCellSkip = false;
      this.dgv.RowHeadersVisible = false;
      this.dgv.RowTemplate.Height = 21;
      this.dgv.Size = new System.Drawing.Size(493, 456);
      dataGridViewSortOption1.ValueEmptyIsLast = false;
      this.dgv.SortOption = dataGridViewSortOption1;
      this.dgv.TabIndex = 0;
      this.dgv.UseEditMenu = false;
      this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
      // 
      // clmItem
      // 
      this.clmItem.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
      this.clmItem.HeaderText = "";
      this.clmItem.Name = "clmItem";
      this.clmItem.ReadOnly = true;
      // 
      // clmValue
      // 
      this.clmValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
      this.clmValue.FillWeight = 50F;
      this.clmValue.HeaderText = "";
      this.clmValue.Name = "clmValue";
      this.clmValue.ReadOnly = true;
      // 
      // clmValue2
      // 
      this.clmValue2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
      this.clmValue2.FillWeight = 50F;
      this.clmValue2.HeaderText = "Column1";
      this.clmValue2.Name = "clmValue2";
      this.clmValue2.ReadOnly = true;
      // 
      // clmValue3
      // 
      this.clmValue3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
      this.clmValue3.FillWeight = 50F;
      this.clmValue3.HeaderText = "Column1";
      this.clmValue3.Name = "clmValue3";
      this.clmValue3.ReadOnly = true;
      // 
      // clmValue4
      // 
      this.clmValue4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
      this.clmValue4.FillWeight = 50F;
      this.clmValue4.HeaderText = "Column1";
      this.clmValue4.Name = "clmValue4";
      this.clmValue4.ReadOnly = true;
      // 
      // pnlRightTop
      // 
      this.pnlRightTop.AutoSize = true;
      this.pnlRightTop.Controls.Add(this.linerPanel2);
      this.pnlRightTop.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlRightTop.Location = new System.Drawing.Point(502, 3);
      this.pnlRightTop.Name = "pnlRightTop";
      this.pnlRightTop.Size = new System.Drawing.Size(444, 83);
      this.pnlRightTop.TabIndex = 5;
      // 
      // linerPanel2
      // 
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
      this.linerPanel2.Size = new System.Drawing.Size(444, 83);
      this.linerPanel2.TabIndex = 5;
      this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel2.UnderlineVisible = false;
      // 
      // label1
      // 
      this.label1.AutoSize = true;
      this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
      this.label1.Location = new System.Drawing.Point(118, 23);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(208, 36);
      this.label1.TabIndex = 3;
      this.label1.Text = "||改善可能な対処方法\r\n\r\n下記から改善方法をご確認いただけます。||";
      this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // pnlLeftTop
      // 
      this.pnlLeftTop.AutoSize = true;
      this.pnlLeftTop.Controls.Add(this.linerPanel1);
      this.pnlLeftTop.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pnlLeftTop.Location = new System.Drawing.Point(3, 3);
      this.pnlLeftTop.Name = "pnlLeftTop";
      this.pnlLeftTop.Size = new System.Drawing.Size(493, 83);
      this.pnlLeftTop.TabIndex = 4;
      // 
      // linerPanel1
      // 
      this.linerPanel1.Controls.Add(this.lblLeftHeader2);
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
      this.linerPanel1.Size = new System.Drawing.Size(493, 83);
      this.linerPanel1.TabIndex = 4;
      this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel1.UnderlineVisible = false;
      // 
      // lblLeftHeader2
      // 
      this.lblLeftHeader2.AutoSize = true;
      this.linerPanel1.SetHorizontalDock(this.lblLeftHeader2, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
      this.lblLeftHeader2.Location = new System.Drawing.Point(144, 23);
      this.lblLeftHeader2.Name = "lblLeftHeader2";
      this.lblLeftHeader2.Size = new System.Drawing.Size(204, 36);
      this.lblLeftHeader2.TabIndex = 3;
      this.lblLeftHeader2.Text = "||前STEPの選択\r\n\r\n前回STEPで選択したデータを表示します||";
      this.lblLeftHeader2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      this.linerPanel1.SetVerticalDock(this.lblLeftHeader2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
      // 
      // tblMenu
      // 
      this.tblMenu.ColumnCount = 2;
      this.tblMenu.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.tblMenu.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.tblMenu.Controls.Add(this.panel2, 1, 0);
      this.tblMenu.Controls.Add(this.panel1, 0, 0);
      this.tblMenu.Dock = System.Windows.Forms.DockStyle.Fill;
      this.tblMenu.Location = new System.Drawing.Point(502, 92);
      this.tblMenu.Name = "tblMenu";
      this.tblMenu.RowCount = 1;
      this.tblMenu.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tblMenu.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.tblMenu.Size = new System.Drawing.Size(444, 456);
      this.tblMenu.TabIndex = 0;
      // 
      // panel2
      // 
      this.panel2.Controls.Add(this.elementHost2);
      this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel2.Location = new System.Drawing.Point(225, 3);
      this.panel2.Name = "panel2";
      this.panel2.Size = new System.Drawing.Size(216, 450);
      this.panel2.TabIndex = 2;
      // 
      // elementHost2
      // 
      this.elementHost2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.elementHost2.Location = new System.Drawing.Point(0, 0);
      this.elementHost2.Name = "elementHost2";
      this.elementHost2.Size = new System.Drawing.Size(216, 450);
      this.elementHost2.TabIndex = 4;
      this.elementHost2.Text = "elementHost2";
      this.elementHost2.Child = this.menuButtonsImproveStopTime;
      // 
      // panel1
      // 
      this.panel1.Controls.Add(this.elementHost1);
      this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel1.Location = new System.Drawing.Point(3, 3);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(216, 450);
      this.panel1.TabIndex = 1;
      // 
      // elementHost1
      // 
      this.elementHost1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.elementHost1.Location = new System.Drawing.Point(0, 0);
      this.elementHost1.Name = "elementHost1";
      this.elementHost1.Size = new System.Drawing.Size(216, 450);
      this.elementHost1.TabIndex = 3;
      this.elementHost1.Text = "elementHost1";
      this.elementHost1.Child = this.menuButtonsImproveLoad;
      // 
      // Step3Ctrl
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.Controls.Add(this.tableLayoutPanel2);
      this.Name = "Step3Ctrl";
      this.Size = new System.Drawing.Size(949, 551);
      this.tableLayoutPanel2.ResumeLayout(false);
      this.tableLayoutPanel2.PerformLayout();
      this.pnlDataMain.ResumeLayout(false);
      this.pnlGraph.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
      this.pnlRightTop.ResumeLayout(false);
      this.linerPanel2.ResumeLayout(false);
      this.linerPanel2.PerformLayout();
      this.pnlLeftTop.ResumeLayout(false);
      this.linerPanel1.ResumeLayout(false);
      this.linerPanel1.PerformLayout();
      this.tblMenu.ResumeLayout(false);
      this.panel2.ResumeLayout(false);
      this.panel1.ResumeLayout(false);
      this.ResumeLayout(false);
    }

    private System.Windows.Forms.TableLayoutPanel tblMenu;
    private EvlaTix.KMLib.Controls.KmDataGridView dgv;
    private System.Windows.Forms.Panel panel2;
    private System.Windows.Forms.Panel panel1;
    private System.Windows.Forms.Label lblLeftHeader2;
    private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
    private System.Windows.Forms.Panel pnlLeftTop;
    private System.Windows.Forms.Panel pnlRightTop;
    private Ralvero.Common.UI.ElementHostEx elementHost1;
    private EvlaTix.KMLib.MenuButtonsPanel menuButtonsImproveLoad;
    private Ralvero.Common.UI.ElementHostEx elementHost2;
    private EvlaTix.KMLib.MenuButtonsPanel menuButtonsImproveStopTime;
    private Ralvero.Common.UI.LinerPanel linerPanel2;
    private System.Windows.Forms.Label label1;
    private Ralvero.Common.UI.LinerPanel linerPanel1;
    private System.Windows.Forms.DataGridViewTextBoxColumn clmItem;
    private Ralvero.Common.UI.DataGridViewHBarChartColumn clmValue;
    private Ralvero.Common.UI.DataGridViewHBarChartColumn clmValue2;
    private Ralvero.Common.UI.DataGridViewHBarChartColumn clmValue3;
    private Ralvero.Common.UI.DataGridViewHBarChartColumn clmValue4;
    private System.Windows.Forms.Panel pnlDataMain;
    private System.Windows.Forms.Panel pnlGraph;
    private Ralvero.Common.UI.TChartEx Graph;
    private EvlaTix.KMLib.Controls.KmSplitter splitter;
    private Ralvero.Common.UI.LegendView legendView;
  }
}
