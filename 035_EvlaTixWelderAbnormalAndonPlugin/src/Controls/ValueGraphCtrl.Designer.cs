namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
    partial class ValueGraphCtrl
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
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graph1 = new Ralvero.Common.UI.TChartEx();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.graphStatus = new Ralvero.Common.UI.TChartEx();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lpAndon = new Ralvero.Common.UI.LinerPanel();
            this.cboGraphValue = new System.Windows.Forms.ComboBox();
            this.lblValueAxis = new System.Windows.Forms.Label();
            this.sepAndon1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.lblStatus = new System.Windows.Forms.Label();
            this.sepAndon2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.lblValueName = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.lpAndon.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.panel2);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(512, 327);
            this.panel1.TabIndex = 0;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graph1);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 45);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(512, 202);
            this.panel4.TabIndex = 2;
            // 
            // graph1
            // 
            this.graph1.Aspect.View3D = false;
            this.graph1.Axes.Bottom.Automatic = false;
            this.graph1.Axes.Bottom.AutomaticMaximum = false;
            this.graph1.Axes.Bottom.AutomaticMinimum = false;
            this.graph1.Axes.Bottom.AxisPen.Width = 1;
            this.graph1.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Bottom.Labels.Font.Size = 9;
            this.graph1.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph1.Axes.Bottom.Labels.Separation = 1;
            this.graph1.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph1.Axes.Bottom.Maximum = 100;
            this.graph1.Axes.Bottom.MaximumOffset = 1;
            this.graph1.Axes.Bottom.Minimum = 0;
            this.graph1.Axes.Bottom.MinimumOffset = 1;
            this.graph1.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Bottom.MinorTicks.Length = 1;
            this.graph1.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph1.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Bottom.Ticks.Length = 3;
            this.graph1.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Bottom.Title.Font.Size = 9;
            this.graph1.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph1.Axes.Depth.Automatic = false;
            this.graph1.Axes.Depth.AutomaticMaximum = false;
            this.graph1.Axes.Depth.AutomaticMinimum = false;
            this.graph1.Axes.Depth.AxisPen.Width = 1;
            this.graph1.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Depth.Labels.Font.Size = 9;
            this.graph1.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph1.Axes.Depth.Labels.Separation = 1;
            this.graph1.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph1.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph1.Axes.Depth.Maximum = 100;
            this.graph1.Axes.Depth.MaximumOffset = 1;
            this.graph1.Axes.Depth.Minimum = 0;
            this.graph1.Axes.Depth.MinimumOffset = 1;
            this.graph1.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Depth.MinorTicks.Length = 1;
            this.graph1.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph1.Axes.Depth.RelativePosition = 1;
            this.graph1.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Depth.Ticks.Length = 3;
            this.graph1.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Depth.Title.Font.Size = 9;
            this.graph1.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph1.Axes.DepthTop.Automatic = false;
            this.graph1.Axes.DepthTop.AutomaticMaximum = false;
            this.graph1.Axes.DepthTop.AutomaticMinimum = false;
            this.graph1.Axes.DepthTop.AxisPen.Width = 1;
            this.graph1.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph1.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph1.Axes.DepthTop.Labels.Separation = 1;
            this.graph1.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph1.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph1.Axes.DepthTop.Maximum = 100;
            this.graph1.Axes.DepthTop.MaximumOffset = 1;
            this.graph1.Axes.DepthTop.Minimum = 0;
            this.graph1.Axes.DepthTop.MinimumOffset = 1;
            this.graph1.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph1.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph1.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.DepthTop.Ticks.Length = 3;
            this.graph1.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.DepthTop.Title.Font.Size = 9;
            this.graph1.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph1.Axes.Left.Automatic = false;
            this.graph1.Axes.Left.AutomaticMaximum = false;
            this.graph1.Axes.Left.AutomaticMinimum = false;
            this.graph1.Axes.Left.AxisPen.Width = 1;
            this.graph1.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Left.Labels.Font.Size = 9;
            this.graph1.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph1.Axes.Left.Labels.Separation = 1;
            this.graph1.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph1.Axes.Left.Maximum = 100;
            this.graph1.Axes.Left.MaximumOffset = 1;
            this.graph1.Axes.Left.Minimum = 0;
            this.graph1.Axes.Left.MinimumOffset = 1;
            this.graph1.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Left.MinorTicks.Length = 1;
            this.graph1.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph1.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Left.Ticks.Length = 3;
            this.graph1.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Left.Title.Font.Size = 9;
            this.graph1.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph1.Axes.Right.Automatic = false;
            this.graph1.Axes.Right.AutomaticMaximum = false;
            this.graph1.Axes.Right.AutomaticMinimum = false;
            this.graph1.Axes.Right.AxisPen.Width = 1;
            this.graph1.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Right.Labels.Font.Size = 9;
            this.graph1.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph1.Axes.Right.Labels.Separation = 1;
            this.graph1.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph1.Axes.Right.Maximum = 100;
            this.graph1.Axes.Right.MaximumOffset = 1;
            this.graph1.Axes.Right.Minimum = 0;
            this.graph1.Axes.Right.MinimumOffset = 1;
            this.graph1.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Right.MinorTicks.Length = 1;
            this.graph1.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph1.Axes.Right.RelativePosition = 1;
            this.graph1.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Right.Ticks.Length = 3;
            this.graph1.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Right.Title.Font.Size = 9;
            this.graph1.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph1.Axes.Right.Visible = false;
            this.graph1.Axes.Top.Automatic = false;
            this.graph1.Axes.Top.AutomaticMaximum = false;
            this.graph1.Axes.Top.AutomaticMinimum = false;
            this.graph1.Axes.Top.AxisPen.Width = 1;
            this.graph1.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Top.Labels.Font.Size = 9;
            this.graph1.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph1.Axes.Top.Labels.Separation = 1;
            this.graph1.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph1.Axes.Top.Maximum = 100;
            this.graph1.Axes.Top.MaximumOffset = 1;
            this.graph1.Axes.Top.Minimum = 0;
            this.graph1.Axes.Top.MinimumOffset = 1;
            this.graph1.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Top.MinorTicks.Length = 1;
            this.graph1.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph1.Axes.Top.RelativePosition = 1;
            this.graph1.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph1.Axes.Top.Ticks.Length = 3;
            this.graph1.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph1.Axes.Top.Title.Font.Size = 9;
            this.graph1.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph1.Axes.Top.Visible = false;
            this.graph1.BackColor = System.Drawing.Color.Transparent;
            this.graph1.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graph1.CanMovePosLabelToHorizon = false;
            this.graph1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph1.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph1.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Header.Bevel.StringColorTwo = "FF808080";
            this.graph1.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph1.Header.Lines = new string[0];
            this.graph1.Header.Visible = false;
            this.graph1.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph1.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph1.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph1.Legend.Visible = false;
            this.graph1.Location = new System.Drawing.Point(0, 0);
            this.graph1.Name = "graph1";
            this.graph1.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph1.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph1.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.graph1.Panel.Brush.Gradient.Visible = false;
            this.graph1.Panel.MarginBottom = 6;
            this.graph1.Panel.MarginLeft = 6;
            this.graph1.Panel.MarginRight = 6;
            this.graph1.Panel.MarginTop = 12;
            this.graph1.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph1.Panel.Transparent = true;
            this.graph1.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph1.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph1.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph1.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.graph1.ShowPosLabel = true;
            this.graph1.Size = new System.Drawing.Size(512, 202);
            this.graph1.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph1.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph1.TabIndex = 0;
            this.graph1.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph1.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph1.Walls.Back.Brush.Gradient.Visible = false;
            this.graph1.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph1.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph1.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph1.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph1.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph1.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph1.Zoom.Allow = false;
            this.graph1.Zoom.AnimatedSteps = 16;
            this.graph1.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph1.Zoom.Brush.Visible = false;
            this.graph1.Zoom.History = true;
            this.graph1.Zoom.MinPixels = 4;
            this.graph1.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graph1.ClickSeries += new Steema.TeeChart.TChart.SeriesEventHandler(this.graph1_ClickSeries);
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.linerPanel2);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 247);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(512, 80);
            this.panel3.TabIndex = 1;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.graphStatus);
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
            this.linerPanel2.Size = new System.Drawing.Size(512, 80);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // graphStatus
            // 
            this.graphStatus.Aspect.View3D = false;
            this.graphStatus.Axes.Bottom.AxisPen.Width = 1;
            this.graphStatus.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Bottom.Labels.Font.Size = 9;
            this.graphStatus.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Bottom.Labels.Separation = 1;
            this.graphStatus.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graphStatus.Axes.Bottom.MaximumOffset = 1;
            this.graphStatus.Axes.Bottom.MinimumOffset = 1;
            this.graphStatus.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Bottom.MinorTicks.Length = 1;
            this.graphStatus.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphStatus.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Bottom.Ticks.Length = 3;
            this.graphStatus.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Bottom.Title.Font.Size = 9;
            this.graphStatus.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Depth.Automatic = false;
            this.graphStatus.Axes.Depth.AutomaticMaximum = false;
            this.graphStatus.Axes.Depth.AutomaticMinimum = false;
            this.graphStatus.Axes.Depth.AxisPen.Width = 1;
            this.graphStatus.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Depth.Labels.Font.Size = 9;
            this.graphStatus.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Depth.Labels.Separation = 1;
            this.graphStatus.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graphStatus.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graphStatus.Axes.Depth.Maximum = 100;
            this.graphStatus.Axes.Depth.MaximumOffset = 1;
            this.graphStatus.Axes.Depth.Minimum = 0;
            this.graphStatus.Axes.Depth.MinimumOffset = 1;
            this.graphStatus.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Depth.MinorTicks.Length = 1;
            this.graphStatus.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphStatus.Axes.Depth.RelativePosition = 1;
            this.graphStatus.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Depth.Ticks.Length = 3;
            this.graphStatus.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Depth.Title.Font.Size = 9;
            this.graphStatus.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graphStatus.Axes.DepthTop.Automatic = false;
            this.graphStatus.Axes.DepthTop.AutomaticMaximum = false;
            this.graphStatus.Axes.DepthTop.AutomaticMinimum = false;
            this.graphStatus.Axes.DepthTop.AxisPen.Width = 1;
            this.graphStatus.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.DepthTop.Labels.Font.Size = 9;
            this.graphStatus.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graphStatus.Axes.DepthTop.Labels.Separation = 1;
            this.graphStatus.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graphStatus.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graphStatus.Axes.DepthTop.Maximum = 100;
            this.graphStatus.Axes.DepthTop.MaximumOffset = 1;
            this.graphStatus.Axes.DepthTop.Minimum = 0;
            this.graphStatus.Axes.DepthTop.MinimumOffset = 1;
            this.graphStatus.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.DepthTop.MinorTicks.Length = 1;
            this.graphStatus.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphStatus.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.DepthTop.Ticks.Length = 3;
            this.graphStatus.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.DepthTop.Title.Font.Size = 9;
            this.graphStatus.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Left.AxisPen.Width = 1;
            this.graphStatus.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Left.Labels.Font.Size = 9;
            this.graphStatus.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Left.Labels.Separation = 1;
            this.graphStatus.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graphStatus.Axes.Left.MaximumOffset = 1;
            this.graphStatus.Axes.Left.MinimumOffset = 1;
            this.graphStatus.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Left.MinorTicks.Length = 1;
            this.graphStatus.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphStatus.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Left.Ticks.Length = 3;
            this.graphStatus.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Left.Title.Font.Size = 9;
            this.graphStatus.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Left.Visible = false;
            this.graphStatus.Axes.Right.Automatic = false;
            this.graphStatus.Axes.Right.AutomaticMaximum = false;
            this.graphStatus.Axes.Right.AutomaticMinimum = false;
            this.graphStatus.Axes.Right.AxisPen.Width = 1;
            this.graphStatus.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Right.Labels.Font.Size = 9;
            this.graphStatus.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Right.Labels.Separation = 1;
            this.graphStatus.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graphStatus.Axes.Right.Maximum = 100;
            this.graphStatus.Axes.Right.MaximumOffset = 1;
            this.graphStatus.Axes.Right.Minimum = 0;
            this.graphStatus.Axes.Right.MinimumOffset = 1;
            this.graphStatus.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Right.MinorTicks.Length = 1;
            this.graphStatus.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphStatus.Axes.Right.RelativePosition = 1;
            this.graphStatus.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Right.Ticks.Length = 3;
            this.graphStatus.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Right.Title.Font.Size = 9;
            this.graphStatus.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Right.Visible = false;
            this.graphStatus.Axes.Top.Automatic = false;
            this.graphStatus.Axes.Top.AutomaticMaximum = false;
            this.graphStatus.Axes.Top.AutomaticMinimum = false;
            this.graphStatus.Axes.Top.AxisPen.Width = 1;
            this.graphStatus.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Top.Labels.Font.Size = 9;
            this.graphStatus.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Top.Labels.Separation = 1;
            this.graphStatus.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graphStatus.Axes.Top.Maximum = 100;
            this.graphStatus.Axes.Top.MaximumOffset = 1;
            this.graphStatus.Axes.Top.Minimum = 0;
            this.graphStatus.Axes.Top.MinimumOffset = 1;
            this.graphStatus.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Top.MinorTicks.Length = 1;
            this.graphStatus.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphStatus.Axes.Top.RelativePosition = 1;
            this.graphStatus.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graphStatus.Axes.Top.Ticks.Length = 3;
            this.graphStatus.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Axes.Top.Title.Font.Size = 9;
            this.graphStatus.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graphStatus.Axes.Top.Visible = false;
            this.graphStatus.BackColor = System.Drawing.Color.Transparent;
            this.graphStatus.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graphStatus.CanMovePosLabelToHorizon = false;
            this.graphStatus.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Footer.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Header.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graphStatus.Header.Lines = new string[0];
            this.graphStatus.Header.Visible = false;
            this.linerPanel2.SetHorizontalDock(this.graphStatus, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.graphStatus.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Legend.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graphStatus.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Legend.Visible = false;
            this.graphStatus.Location = new System.Drawing.Point(3, 3);
            this.graphStatus.Name = "graphStatus";
            this.graphStatus.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graphStatus.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Panel.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.graphStatus.Panel.Brush.Gradient.Visible = false;
            this.graphStatus.Panel.MarginBottom = 6;
            this.graphStatus.Panel.MarginLeft = 6;
            this.graphStatus.Panel.MarginRight = 6;
            this.graphStatus.Panel.MarginTop = 12;
            this.graphStatus.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graphStatus.Panel.Transparent = true;
            this.graphStatus.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graphStatus.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graphStatus.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graphStatus.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.graphStatus.ShowPosLabel = false;
            this.graphStatus.Size = new System.Drawing.Size(506, 74);
            this.graphStatus.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.graphStatus, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.graphStatus.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graphStatus.Walls.Back.Brush.Gradient.Visible = false;
            this.graphStatus.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graphStatus.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graphStatus.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graphStatus.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graphStatus.Zoom.Allow = false;
            this.graphStatus.Zoom.AnimatedSteps = 16;
            this.graphStatus.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graphStatus.Zoom.Brush.Visible = false;
            this.graphStatus.Zoom.History = true;
            this.graphStatus.Zoom.MinPixels = 4;
            this.graphStatus.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graphStatus.GetAxisLabel += new Steema.TeeChart.GetAxisLabelEventHandler(this.graphStatus_GetAxisLabel);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lpAndon);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(512, 45);
            this.panel2.TabIndex = 0;
            // 
            // lpAndon
            // 
            this.lpAndon.Controls.Add(this.cboGraphValue);
            this.lpAndon.Controls.Add(this.lblValueAxis);
            this.lpAndon.Controls.Add(this.sepAndon1);
            this.lpAndon.Controls.Add(this.lblStatus);
            this.lpAndon.Controls.Add(this.sepAndon2);
            this.lpAndon.Controls.Add(this.lblValueName);
            this.lpAndon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lpAndon.Header.FontSize = 0F;
            this.lpAndon.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpAndon.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpAndon.Header.Text = "";
            this.lpAndon.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpAndon.Header.Visible = false;
            this.lpAndon.Header.Width = 150;
            this.lpAndon.Location = new System.Drawing.Point(0, 0);
            this.lpAndon.Name = "lpAndon";
            this.lpAndon.Padding = new System.Windows.Forms.Padding(3);
            this.lpAndon.Size = new System.Drawing.Size(512, 45);
            this.lpAndon.TabIndex = 0;
            this.lpAndon.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpAndon.UnderlineVisible = false;
            // 
            // cboGraphValue
            // 
            this.cboGraphValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGraphValue.FormattingEnabled = true;
            this.lpAndon.SetHorizontalDock(this.cboGraphValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboGraphValue.Location = new System.Drawing.Point(119, 12);
            this.cboGraphValue.Name = "cboGraphValue";
            this.cboGraphValue.Size = new System.Drawing.Size(174, 20);
            this.cboGraphValue.TabIndex = 2;
            this.lpAndon.SetVerticalDock(this.cboGraphValue, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboGraphValue.SelectionChangeCommitted += new System.EventHandler(this.cboGraphValue_SelectionChangeCommitted);
            // 
            // lblValueAxis
            // 
            this.lblValueAxis.AutoSize = true;
            this.lpAndon.SetHorizontalDock(this.lblValueAxis, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblValueAxis.Location = new System.Drawing.Point(108, 16);
            this.lblValueAxis.Name = "lblValueAxis";
            this.lblValueAxis.Size = new System.Drawing.Size(11, 12);
            this.lblValueAxis.TabIndex = 1;
            this.lblValueAxis.Text = "*";
            this.lpAndon.SetVerticalDock(this.lblValueAxis, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // sepAndon1
            // 
            this.lpAndon.SetHorizontalDock(this.sepAndon1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.sepAndon1.Location = new System.Drawing.Point(98, 3);
            this.sepAndon1.Name = "sepAndon1";
            this.sepAndon1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.sepAndon1.SeparatorWidth = 1;
            this.sepAndon1.Size = new System.Drawing.Size(10, 39);
            this.sepAndon1.TabIndex = 3;
            this.lpAndon.SetVerticalDock(this.sepAndon1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblStatus
            // 
            this.lblStatus.AutoSize = true;
            this.lblStatus.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpAndon.SetHorizontalDock(this.lblStatus, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblStatus.Location = new System.Drawing.Point(32, 9);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(66, 27);
            this.lblStatus.TabIndex = 0;
            this.lblStatus.Text = "||注意||";
            this.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpAndon.SetVerticalDock(this.lblStatus, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // sepAndon2
            // 
            this.lpAndon.SetHorizontalDock(this.sepAndon2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.sepAndon2.Location = new System.Drawing.Point(29, 3);
            this.sepAndon2.Name = "sepAndon2";
            this.sepAndon2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.sepAndon2.SeparatorWidth = 1;
            this.sepAndon2.Size = new System.Drawing.Size(3, 39);
            this.sepAndon2.TabIndex = 4;
            this.lpAndon.SetVerticalDock(this.sepAndon2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblValueName
            // 
            this.lblValueName.AutoSize = true;
            this.lblValueName.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpAndon.SetHorizontalDock(this.lblValueName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblValueName.Location = new System.Drawing.Point(3, 9);
            this.lblValueName.Name = "lblValueName";
            this.lblValueName.Size = new System.Drawing.Size(26, 27);
            this.lblValueName.TabIndex = 0;
            this.lblValueName.Text = "*";
            this.lblValueName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpAndon.SetVerticalDock(this.lblValueName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // ValueGraphCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Name = "ValueGraphCtrl";
            this.Size = new System.Drawing.Size(512, 327);
            this.panel1.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.lpAndon.ResumeLayout(false);
            this.lpAndon.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel lpAndon;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label lblValueAxis;
        private System.Windows.Forms.ComboBox cboGraphValue;
        private System.Windows.Forms.Label lblValueName;
        private Ralvero.Common.UI.TChartEx graph1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.TChartEx graphStatus;
        private System.Windows.Forms.Label lblStatus;
        private Ralvero.Common.UI.LinerPanelSeparator sepAndon1;
        private Ralvero.Common.UI.LinerPanelSeparator sepAndon2;
    }
}
