namespace EvlaTix.KMV.Controls
{
    partial class HistoryDataSearchGraph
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

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryDataSearchGraph));
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.dragMarks1 = new Steema.TeeChart.Tools.DragMarks();
            this.lpGraphConfig = new Ralvero.Common.UI.LinerPanel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator3 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.pnlBubbleSize = new Ralvero.Common.UI.LinerPanel();
            this.lblBubbleSizeName = new System.Windows.Forms.Label();
            this.lblBubbleSizeLabel = new System.Windows.Forms.Label();
            this.linerPanelSeparator4 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboDataLabel = new System.Windows.Forms.ComboBox();
            this.lblDataLabel = new System.Windows.Forms.Label();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnMultiDataY = new EvlaTix.KMLib.Controls.KmButton();
            this.cboDataY = new System.Windows.Forms.ComboBox();
            this.lblY = new System.Windows.Forms.Label();
            this.cboDataX = new System.Windows.Forms.ComboBox();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.lblX = new System.Windows.Forms.Label();
            this.cboGraphType = new System.Windows.Forms.ComboBox();
            this.label4 = new System.Windows.Forms.Label();
            this.pie1 = new Steema.TeeChart.Styles.Pie();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.lpGraphConfig.SuspendLayout();
            this.pnlBubbleSize.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1253, 312);
            this.panel1.TabIndex = 0;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.graph);
            this.panel3.Controls.Add(this.lpGraphConfig);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1253, 312);
            this.panel3.TabIndex = 1;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            // Bottom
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
            this.graph.Axes.Bottom.MaximumOffset = 1;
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
            // Depth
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
            this.graph.Axes.Depth.MaximumOffset = 1;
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
            // DepthTop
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
            this.graph.Axes.DepthTop.MaximumOffset = 1;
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
            // Left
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
            this.graph.Axes.Left.MaximumOffset = 1;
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
            // Right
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
            this.graph.Axes.Right.MaximumOffset = 1;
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
            // Top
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
            this.graph.Axes.Top.MaximumOffset = 1;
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
            this.graph.CanMovePosLabelToVertical = true;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            // Footer
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            // Header
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            // Legend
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
            this.graph.Location = new System.Drawing.Point(0, 37);
            this.graph.Name = "graph";
            // Panel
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
            this.graph.Size = new System.Drawing.Size(1253, 275);
            // SubFooter
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            // SubHeader
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.TabIndex = 0;
            this.graph.Tools.Add(this.dragMarks1);
            // Walls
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
            // Zoom
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graph.ClickSeries += new Steema.TeeChart.TChart.SeriesEventHandler(this.graph_ClickSeries);
            // 
            // lpGraphConfig
            // 
            this.lpGraphConfig.Controls.Add(this.btnEdit);
            this.lpGraphConfig.Controls.Add(this.linerPanelSeparator3);
            this.lpGraphConfig.Controls.Add(this.pnlBubbleSize);
            this.lpGraphConfig.Controls.Add(this.linerPanelSeparator4);
            this.lpGraphConfig.Controls.Add(this.cboDataLabel);
            this.lpGraphConfig.Controls.Add(this.lblDataLabel);
            this.lpGraphConfig.Controls.Add(this.linerPanelSeparator2);
            this.lpGraphConfig.Controls.Add(this.btnMultiDataY);
            this.lpGraphConfig.Controls.Add(this.cboDataY);
            this.lpGraphConfig.Controls.Add(this.lblY);
            this.lpGraphConfig.Controls.Add(this.cboDataX);
            this.lpGraphConfig.Controls.Add(this.linerPanelSeparator1);
            this.lpGraphConfig.Controls.Add(this.lblX);
            this.lpGraphConfig.Controls.Add(this.cboGraphType);
            this.lpGraphConfig.Controls.Add(this.label4);
            this.lpGraphConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpGraphConfig.Header.FontSize = 0F;
            this.lpGraphConfig.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpGraphConfig.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpGraphConfig.Header.Text = "";
            this.lpGraphConfig.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpGraphConfig.Header.Visible = false;
            this.lpGraphConfig.Header.Width = 150;
            this.lpGraphConfig.Location = new System.Drawing.Point(0, 0);
            this.lpGraphConfig.Name = "lpGraphConfig";
            this.lpGraphConfig.Padding = new System.Windows.Forms.Padding(3);
            this.lpGraphConfig.Size = new System.Drawing.Size(1253, 37);
            this.lpGraphConfig.TabIndex = 1;
            this.lpGraphConfig.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpGraphConfig.UnderlineVisible = false;
            // 
            // btnEdit
            // 
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.lpGraphConfig.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEdit.Location = new System.Drawing.Point(1108, 1);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(75, 34);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEdit.TabIndex = 8;
            this.btnEdit.Text = "||設定||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.lpGraphConfig.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // linerPanelSeparator3
            // 
            this.lpGraphConfig.SetHorizontalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator3.Location = new System.Drawing.Point(1093, 3);
            this.linerPanelSeparator3.Name = "linerPanelSeparator3";
            this.linerPanelSeparator3.SeparatorColor = System.Drawing.Color.Transparent;
            this.linerPanelSeparator3.SeparatorWidth = 1;
            this.linerPanelSeparator3.Size = new System.Drawing.Size(15, 31);
            this.linerPanelSeparator3.TabIndex = 15;
            this.lpGraphConfig.SetVerticalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlBubbleSize
            // 
            this.pnlBubbleSize.AutoSize = true;
            this.pnlBubbleSize.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlBubbleSize.Controls.Add(this.lblBubbleSizeName);
            this.pnlBubbleSize.Controls.Add(this.lblBubbleSizeLabel);
            this.pnlBubbleSize.Header.FontSize = 0F;
            this.pnlBubbleSize.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlBubbleSize.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlBubbleSize.Header.Text = "";
            this.pnlBubbleSize.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlBubbleSize.Header.Visible = false;
            this.pnlBubbleSize.Header.Width = 150;
            this.lpGraphConfig.SetHorizontalDock(this.pnlBubbleSize, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlBubbleSize.Location = new System.Drawing.Point(925, 9);
            this.pnlBubbleSize.Name = "pnlBubbleSize";
            this.pnlBubbleSize.Size = new System.Drawing.Size(168, 19);
            this.pnlBubbleSize.TabIndex = 19;
            this.pnlBubbleSize.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBubbleSize.UnderlineVisible = false;
            this.lpGraphConfig.SetVerticalDock(this.pnlBubbleSize, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblBubbleSizeName
            // 
            this.lblBubbleSizeName.AutoSize = true;
            this.pnlBubbleSize.SetHorizontalDock(this.lblBubbleSizeName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblBubbleSizeName.Location = new System.Drawing.Point(126, -1);
            this.lblBubbleSizeName.Name = "lblBubbleSizeName";
            this.lblBubbleSizeName.Size = new System.Drawing.Size(39, 20);
            this.lblBubbleSizeName.TabIndex = 18;
            this.lblBubbleSizeName.Text = "***";
            this.lblBubbleSizeName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlBubbleSize.SetVerticalDock(this.lblBubbleSizeName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblBubbleSizeLabel
            // 
            this.lblBubbleSizeLabel.AutoSize = true;
            this.pnlBubbleSize.SetHorizontalDock(this.lblBubbleSizeLabel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblBubbleSizeLabel.Location = new System.Drawing.Point(0, -1);
            this.lblBubbleSizeLabel.Name = "lblBubbleSizeLabel";
            this.lblBubbleSizeLabel.Size = new System.Drawing.Size(126, 20);
            this.lblBubbleSizeLabel.TabIndex = 16;
            this.lblBubbleSizeLabel.Text = "||バブルサイズ :||";
            this.lblBubbleSizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlBubbleSize.SetVerticalDock(this.lblBubbleSizeLabel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator4
            // 
            this.lpGraphConfig.SetHorizontalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator4.Location = new System.Drawing.Point(910, 3);
            this.linerPanelSeparator4.Name = "linerPanelSeparator4";
            this.linerPanelSeparator4.SeparatorColor = System.Drawing.Color.Transparent;
            this.linerPanelSeparator4.SeparatorWidth = 1;
            this.linerPanelSeparator4.Size = new System.Drawing.Size(15, 31);
            this.linerPanelSeparator4.TabIndex = 17;
            this.lpGraphConfig.SetVerticalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboDataLabel
            // 
            this.cboDataLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDataLabel.FormattingEnabled = true;
            this.lpGraphConfig.SetHorizontalDock(this.cboDataLabel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboDataLabel.Location = new System.Drawing.Point(719, 4);
            this.cboDataLabel.Name = "cboDataLabel";
            this.cboDataLabel.Size = new System.Drawing.Size(191, 28);
            this.cboDataLabel.TabIndex = 5;
            this.lpGraphConfig.SetVerticalDock(this.cboDataLabel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboDataLabel.SelectedIndexChanged += new System.EventHandler(this.ctl_Change);
            // 
            // lblDataLabel
            // 
            this.lblDataLabel.AutoSize = true;
            this.lpGraphConfig.SetHorizontalDock(this.lblDataLabel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblDataLabel.Location = new System.Drawing.Point(608, 8);
            this.lblDataLabel.Name = "lblDataLabel";
            this.lblDataLabel.Size = new System.Drawing.Size(111, 20);
            this.lblDataLabel.TabIndex = 4;
            this.lblDataLabel.Text = "||データラベル||";
            this.lblDataLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpGraphConfig.SetVerticalDock(this.lblDataLabel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator2
            // 
            this.lpGraphConfig.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(593, 3);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.Color.Transparent;
            this.linerPanelSeparator2.SeparatorWidth = 1;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(15, 31);
            this.linerPanelSeparator2.TabIndex = 14;
            this.lpGraphConfig.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnMultiDataY
            // 
            this.btnMultiDataY.AutoSize = true;
            this.btnMultiDataY.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMultiDataY.BackgroundImage")));
            this.btnMultiDataY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMultiDataY.BackgroundSize = 0;
            this.btnMultiDataY.DisabledImage = null;
            this.btnMultiDataY.EnabledImage = null;
            this.btnMultiDataY.FillColor = System.Drawing.Color.Transparent;
            this.btnMultiDataY.FillColor2 = System.Drawing.Color.Transparent;
            this.lpGraphConfig.SetHorizontalDock(this.btnMultiDataY, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMultiDataY.Location = new System.Drawing.Point(482, 1);
            this.btnMultiDataY.Name = "btnMultiDataY";
            this.btnMultiDataY.Size = new System.Drawing.Size(111, 34);
            this.btnMultiDataY.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMultiDataY.TabIndex = 20;
            this.btnMultiDataY.Text = "||複数選択||";
            this.btnMultiDataY.UseVisualStyleBackColor = true;
            this.lpGraphConfig.SetVerticalDock(this.btnMultiDataY, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnMultiDataY.Click += new System.EventHandler(this.btnMultiDataY_Click);
            // 
            // cboDataY
            // 
            this.cboDataY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDataY.FormattingEnabled = true;
            this.lpGraphConfig.SetHorizontalDock(this.cboDataY, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboDataY.Location = new System.Drawing.Point(361, 4);
            this.cboDataY.Name = "cboDataY";
            this.cboDataY.Size = new System.Drawing.Size(121, 28);
            this.cboDataY.TabIndex = 2;
            this.lpGraphConfig.SetVerticalDock(this.cboDataY, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboDataY.SelectedIndexChanged += new System.EventHandler(this.ctl_Change);
            // 
            // lblY
            // 
            this.lblY.AutoSize = true;
            this.lpGraphConfig.SetHorizontalDock(this.lblY, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblY.Location = new System.Drawing.Point(331, 8);
            this.lblY.Name = "lblY";
            this.lblY.Size = new System.Drawing.Size(30, 20);
            this.lblY.TabIndex = 1;
            this.lblY.Text = "VS";
            this.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpGraphConfig.SetVerticalDock(this.lblY, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // cboDataX
            // 
            this.cboDataX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDataX.FormattingEnabled = true;
            this.lpGraphConfig.SetHorizontalDock(this.cboDataX, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboDataX.Location = new System.Drawing.Point(210, 4);
            this.cboDataX.Name = "cboDataX";
            this.cboDataX.Size = new System.Drawing.Size(121, 28);
            this.cboDataX.TabIndex = 0;
            this.lpGraphConfig.SetVerticalDock(this.cboDataX, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboDataX.SelectedIndexChanged += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanelSeparator1
            // 
            this.lpGraphConfig.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(195, 3);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.Color.Transparent;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(15, 31);
            this.linerPanelSeparator1.TabIndex = 13;
            this.lpGraphConfig.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblX
            // 
            this.lblX.AutoSize = true;
            this.lpGraphConfig.SetHorizontalDock(this.lblX, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblX.Location = new System.Drawing.Point(195, 8);
            this.lblX.Name = "lblX";
            this.lblX.Size = new System.Drawing.Size(0, 20);
            this.lblX.TabIndex = 12;
            this.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpGraphConfig.SetVerticalDock(this.lblX, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // cboGraphType
            // 
            this.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGraphType.FormattingEnabled = true;
            this.lpGraphConfig.SetHorizontalDock(this.cboGraphType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboGraphType.Location = new System.Drawing.Point(74, 4);
            this.cboGraphType.Name = "cboGraphType";
            this.cboGraphType.Size = new System.Drawing.Size(121, 28);
            this.cboGraphType.TabIndex = 9;
            this.lpGraphConfig.SetVerticalDock(this.cboGraphType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboGraphType.SelectedIndexChanged += new System.EventHandler(this.ctl_Change);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.lpGraphConfig.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(3, 8);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(71, 20);
            this.label4.TabIndex = 11;
            this.label4.Text = "||グラフ||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpGraphConfig.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pie1
            // 
            this.pie1.Brush.Color = System.Drawing.Color.FromArgb(242, 192, 93);
            this.pie1.Brush.Solid = false;
            this.pie1.Brush.Style = System.Drawing.Drawing2D.HatchStyle.DiagonalCross;
            this.pie1.Circled = true;
            this.pie1.Color = System.Drawing.Color.FromArgb(68, 102, 163);
            this.pie1.LabelMember = "Labels";
            this.pie1.Marks.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.pie1.Marks.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.pie1.Marks.Bevel.StringColorOne = "FFFFFFFF";
            this.pie1.Marks.Bevel.StringColorTwo = "FF808080";
            this.pie1.Marks.Font.Name = "||ＭＳ Ｐゴシック||";
            this.pie1.Marks.MultiLine = true;
            this.pie1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.LabelPercent;
            this.pie1.Marks.Symbol.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.pie1.Marks.Symbol.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.pie1.Marks.Symbol.Bevel.StringColorOne = "FFFFFFFF";
            this.pie1.Marks.Symbol.Bevel.StringColorTwo = "FF808080";
            this.pie1.Marks.Visible = false;
            this.pie1.MarksPie.LegSize = 0;
            this.pie1.MarksPie.VertCenter = false;
            this.pie1.MultiPie = Steema.TeeChart.Styles.MultiPies.Automatic;
            this.pie1.OtherSlice.Color = System.Drawing.Color.Empty;
            this.pie1.OtherSlice.Style = Steema.TeeChart.Styles.PieOtherStyles.None;
            this.pie1.OtherSlice.Text = "";
            this.pie1.OtherSlice.Value = 0D;
            this.pie1.RotationAngle = 90;
            this.pie1.Title = "pie1";
            this.pie1.Transparency = 0;
            this.pie1.UniqueCustomRadius = true;
            this.pie1.XValues.DataMember = "||角度||";
            this.pie1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending;
            this.pie1.YValues.DataMember = "||円||";
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // HistoryDataSearchGraph
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "HistoryDataSearchGraph";
            this.Size = new System.Drawing.Size(1253, 312);
            this.panel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.lpGraphConfig.ResumeLayout(false);
            this.lpGraphConfig.PerformLayout();
            this.pnlBubbleSize.ResumeLayout(false);
            this.pnlBubbleSize.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.TChartEx graph;
        private Ralvero.Common.UI.LinerPanel lpGraphConfig;
        private System.Windows.Forms.ComboBox cboDataLabel;
        private System.Windows.Forms.Label lblDataLabel;
        private System.Windows.Forms.ComboBox cboDataY;
        private System.Windows.Forms.Label lblY;
        private System.Windows.Forms.ComboBox cboDataX;
        private Steema.TeeChart.Tools.DragMarks dragMarks1;
        private EvlaTix.KMLib.Controls.KmButton btnEdit;
        private System.Windows.Forms.ComboBox cboGraphType;
        private Steema.TeeChart.Styles.Pie pie1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label lblX;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator3;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private System.Windows.Forms.Label lblBubbleSizeLabel;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator4;
        private System.Windows.Forms.Label lblBubbleSizeName;
        private Ralvero.Common.UI.LinerPanel pnlBubbleSize;
        private EvlaTix.KMLib.Controls.KmButton btnMultiDataY;
    }
}
