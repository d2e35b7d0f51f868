namespace EvlaTix.KMVL.ChipFragmentationPrgs.Seqs
{
    partial class ResultCtrl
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
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ResultCtrl));
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.graphRotate = new Ralvero.Common.UI.TChartEx();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lpAddPrg = new System.Windows.Forms.Panel();
            this.dgvSubPg = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmSubPg = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel7 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblPgSize = new System.Windows.Forms.Label();
            this.panel8 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panel2 = new System.Windows.Forms.Panel();
            this.dgvBasePrg = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmBasePrg = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.cboPrgName = new System.Windows.Forms.ComboBox();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.splitter = new EvlaTix.KMLib.Controls.KmSplitter();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnOutNc = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.panel9 = new System.Windows.Forms.Panel();
            this.pnlFixedCycleWarn = new Ralvero.Common.UI.PanelEx();
            this.lblFixedCycleGraphWarn = new System.Windows.Forms.Label();
            this.pnlGraph = new Ralvero.Common.UI.LinerPanel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.kmPictureBox1 = new System.Windows.Forms.PictureBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graphPoint = new Ralvero.Common.UI.TChartEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lpGraphAxis = new Ralvero.Common.UI.LinerPanel();
            this.lblFragPrgWarning = new System.Windows.Forms.Label();
            this.lblMacroWarning = new System.Windows.Forms.Label();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboAxis = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboCondition = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel5.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.lpAddPrg.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSubPg)).BeginInit();
            this.panel7.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBasePrg)).BeginInit();
            this.linerPanel6.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.panel9.SuspendLayout();
            this.pnlFixedCycleWarn.SuspendLayout();
            this.pnlGraph.SuspendLayout();
            this.panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).BeginInit();
            this.panel4.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.lpGraphAxis.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Size = new System.Drawing.Size(1320, 777);
            this.pnlMain.Controls.SetChildIndex(this.panel1, 0);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.splitter);
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Controls.Add(this.panel9);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1320, 777);
            this.panel1.TabIndex = 1;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.panel5);
            this.linerPanel2.Controls.Add(this.linerPanel3);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 430);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(1320, 292);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.graphRotate);
            this.panel5.Controls.Add(this.caption3);
            this.linerPanel2.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel5.Location = new System.Drawing.Point(660, 0);
            this.panel5.Margin = new System.Windows.Forms.Padding(0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(660, 292);
            this.panel5.TabIndex = 3;
            this.linerPanel2.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // graphRotate
            // 
            this.graphRotate.Aspect.View3D = false;
            this.graphRotate.Axes.Bottom.Automatic = false;
            this.graphRotate.Axes.Bottom.AutomaticMaximum = false;
            this.graphRotate.Axes.Bottom.AutomaticMinimum = false;
            this.graphRotate.Axes.Bottom.AxisPen.Width = 1;
            this.graphRotate.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Bottom.Labels.Font.Size = 9;
            this.graphRotate.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Bottom.Labels.Separation = 1;
            this.graphRotate.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graphRotate.Axes.Bottom.Maximum = 100D;
            this.graphRotate.Axes.Bottom.MaximumOffset = 1;
            this.graphRotate.Axes.Bottom.Minimum = 0D;
            this.graphRotate.Axes.Bottom.MinimumOffset = 1;
            this.graphRotate.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Bottom.MinorTicks.Length = 1;
            this.graphRotate.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphRotate.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Bottom.Ticks.Length = 3;
            this.graphRotate.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Bottom.Title.Font.Size = 9;
            this.graphRotate.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Depth.Automatic = false;
            this.graphRotate.Axes.Depth.AutomaticMaximum = false;
            this.graphRotate.Axes.Depth.AutomaticMinimum = false;
            this.graphRotate.Axes.Depth.AxisPen.Width = 1;
            this.graphRotate.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Depth.Labels.Font.Size = 9;
            this.graphRotate.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Depth.Labels.Separation = 1;
            this.graphRotate.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graphRotate.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graphRotate.Axes.Depth.Maximum = 100D;
            this.graphRotate.Axes.Depth.MaximumOffset = 1;
            this.graphRotate.Axes.Depth.Minimum = 0D;
            this.graphRotate.Axes.Depth.MinimumOffset = 1;
            this.graphRotate.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Depth.MinorTicks.Length = 1;
            this.graphRotate.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphRotate.Axes.Depth.RelativePosition = 1D;
            this.graphRotate.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Depth.Ticks.Length = 3;
            this.graphRotate.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Depth.Title.Font.Size = 9;
            this.graphRotate.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graphRotate.Axes.DepthTop.Automatic = false;
            this.graphRotate.Axes.DepthTop.AutomaticMaximum = false;
            this.graphRotate.Axes.DepthTop.AutomaticMinimum = false;
            this.graphRotate.Axes.DepthTop.AxisPen.Width = 1;
            this.graphRotate.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.DepthTop.Labels.Font.Size = 9;
            this.graphRotate.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graphRotate.Axes.DepthTop.Labels.Separation = 1;
            this.graphRotate.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graphRotate.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graphRotate.Axes.DepthTop.Maximum = 100D;
            this.graphRotate.Axes.DepthTop.MaximumOffset = 1;
            this.graphRotate.Axes.DepthTop.Minimum = 0D;
            this.graphRotate.Axes.DepthTop.MinimumOffset = 1;
            this.graphRotate.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.DepthTop.MinorTicks.Length = 1;
            this.graphRotate.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphRotate.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.DepthTop.Ticks.Length = 3;
            this.graphRotate.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.DepthTop.Title.Font.Size = 9;
            this.graphRotate.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Left.Automatic = false;
            this.graphRotate.Axes.Left.AutomaticMaximum = false;
            this.graphRotate.Axes.Left.AutomaticMinimum = false;
            this.graphRotate.Axes.Left.AxisPen.Width = 1;
            this.graphRotate.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Left.Labels.Font.Size = 9;
            this.graphRotate.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Left.Labels.Separation = 1;
            this.graphRotate.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graphRotate.Axes.Left.Maximum = 100D;
            this.graphRotate.Axes.Left.MaximumOffset = 1;
            this.graphRotate.Axes.Left.Minimum = 0D;
            this.graphRotate.Axes.Left.MinimumOffset = 1;
            this.graphRotate.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Left.MinorTicks.Length = 1;
            this.graphRotate.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphRotate.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Left.Ticks.Length = 3;
            this.graphRotate.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Left.Title.Font.Size = 9;
            this.graphRotate.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Right.Automatic = false;
            this.graphRotate.Axes.Right.AutomaticMaximum = false;
            this.graphRotate.Axes.Right.AutomaticMinimum = false;
            this.graphRotate.Axes.Right.AxisPen.Width = 1;
            this.graphRotate.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Right.Labels.Font.Size = 9;
            this.graphRotate.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Right.Labels.Separation = 1;
            this.graphRotate.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graphRotate.Axes.Right.Maximum = 100D;
            this.graphRotate.Axes.Right.MaximumOffset = 1;
            this.graphRotate.Axes.Right.Minimum = 0D;
            this.graphRotate.Axes.Right.MinimumOffset = 1;
            this.graphRotate.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Right.MinorTicks.Length = 1;
            this.graphRotate.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphRotate.Axes.Right.RelativePosition = 1D;
            this.graphRotate.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Right.Ticks.Length = 3;
            this.graphRotate.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Right.Title.Font.Size = 9;
            this.graphRotate.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Right.Visible = false;
            this.graphRotate.Axes.Top.Automatic = false;
            this.graphRotate.Axes.Top.AutomaticMaximum = false;
            this.graphRotate.Axes.Top.AutomaticMinimum = false;
            this.graphRotate.Axes.Top.AxisPen.Width = 1;
            this.graphRotate.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Top.Labels.Font.Size = 9;
            this.graphRotate.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Top.Labels.Separation = 1;
            this.graphRotate.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graphRotate.Axes.Top.Maximum = 100D;
            this.graphRotate.Axes.Top.MaximumOffset = 1;
            this.graphRotate.Axes.Top.Minimum = 0D;
            this.graphRotate.Axes.Top.MinimumOffset = 1;
            this.graphRotate.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Top.MinorTicks.Length = 1;
            this.graphRotate.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphRotate.Axes.Top.RelativePosition = 1D;
            this.graphRotate.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graphRotate.Axes.Top.Ticks.Length = 3;
            this.graphRotate.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Axes.Top.Title.Font.Size = 9;
            this.graphRotate.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graphRotate.Axes.Top.Visible = false;
            this.graphRotate.BackColor = System.Drawing.Color.Transparent;
            this.graphRotate.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graphRotate.CanMovePosLabelToHorizon = false;
            this.graphRotate.CanMovePosLabelToVertical = true;
            this.graphRotate.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graphRotate.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Footer.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Header.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graphRotate.Header.Lines = new string[0];
            this.graphRotate.Header.Visible = false;
            this.graphRotate.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Legend.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graphRotate.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Legend.Visible = false;
            this.graphRotate.Location = new System.Drawing.Point(0, 30);
            this.graphRotate.Name = "graphRotate";
            this.graphRotate.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graphRotate.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Panel.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graphRotate.Panel.Brush.Gradient.Visible = false;
            this.graphRotate.Panel.MarginBottom = 6D;
            this.graphRotate.Panel.MarginLeft = 6D;
            this.graphRotate.Panel.MarginRight = 6D;
            this.graphRotate.Panel.MarginTop = 12D;
            this.graphRotate.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graphRotate.Panel.Transparent = true;
            this.graphRotate.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graphRotate.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graphRotate.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graphRotate.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graphRotate.ShowPosLabel = false;
            this.graphRotate.Size = new System.Drawing.Size(660, 262);
            this.graphRotate.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.TabIndex = 1;
            this.graphRotate.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graphRotate.Walls.Back.Brush.Gradient.Visible = false;
            this.graphRotate.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphRotate.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphRotate.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graphRotate.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graphRotate.WheelZoomAllow = null;
            this.graphRotate.Zoom.Allow = false;
            this.graphRotate.Zoom.AnimatedSteps = 16;
            this.graphRotate.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graphRotate.Zoom.Brush.Visible = false;
            this.graphRotate.Zoom.History = true;
            this.graphRotate.Zoom.MinPixels = 4;
            this.graphRotate.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Margin = new System.Windows.Forms.Padding(0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(660, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Line;
            this.caption3.TabIndex = 2;
            this.caption3.TabStop = false;
            this.caption3.Text = "||刃先の経路グラフ||";
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.lpAddPrg);
            this.linerPanel3.Controls.Add(this.panel2);
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel2.SetHorizontalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(660, 292);
            this.linerPanel3.TabIndex = 3;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            this.linerPanel2.SetVerticalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpAddPrg
            // 
            this.lpAddPrg.Controls.Add(this.dgvSubPg);
            this.lpAddPrg.Controls.Add(this.panel7);
            this.linerPanel3.SetHorizontalDock(this.lpAddPrg, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lpAddPrg.Location = new System.Drawing.Point(330, 0);
            this.lpAddPrg.Margin = new System.Windows.Forms.Padding(0);
            this.lpAddPrg.Name = "lpAddPrg";
            this.lpAddPrg.Size = new System.Drawing.Size(330, 292);
            this.lpAddPrg.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.lpAddPrg, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // dgvSubPg
            // 
            this.dgvSubPg.AllowUserToAddRows = false;
            this.dgvSubPg.AllowUserToDeleteRows = false;
            this.dgvSubPg.AllowUserToResizeColumns = false;
            this.dgvSubPg.AllowUserToResizeRows = false;
            this.dgvSubPg.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvSubPg.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvSubPg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvSubPg.ColumnHeadersVisible = false;
            this.dgvSubPg.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmSubPg});
            this.dgvSubPg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvSubPg.DoubleBuffered = true;
            this.dgvSubPg.HideSelection = false;
            this.dgvSubPg.Location = new System.Drawing.Point(0, 60);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvSubPg.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvSubPg.Name = "dgvSubPg";
            this.dgvSubPg.ReadOnlyCellSkip = false;
            this.dgvSubPg.RowHeadersVisible = false;
            this.dgvSubPg.RowTemplate.Height = 21;
            this.dgvSubPg.Size = new System.Drawing.Size(330, 232);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvSubPg.SortOption = dataGridViewSortOption1;
            this.dgvSubPg.TabIndex = 1;
            this.dgvSubPg.UseEditMenu = false;
            this.dgvSubPg.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            // 
            // clmSubPg
            // 
            this.clmSubPg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmSubPg.HeaderText = "Column1";
            this.clmSubPg.Name = "clmSubPg";
            this.clmSubPg.ReadOnly = true;
            this.clmSubPg.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmSubPg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // panel7
            // 
            this.panel7.AutoSize = true;
            this.panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel7.Controls.Add(this.linerPanel4);
            this.panel7.Controls.Add(this.caption1);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Margin = new System.Windows.Forms.Padding(0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(330, 60);
            this.panel7.TabIndex = 2;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblPgSize);
            this.linerPanel4.Controls.Add(this.panel8);
            this.linerPanel4.Controls.Add(this.label3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 30);
            this.linerPanel4.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(330, 30);
            this.linerPanel4.TabIndex = 1;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblPgSize
            // 
            this.lblPgSize.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.lblPgSize, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblPgSize.Location = new System.Drawing.Point(131, 7);
            this.lblPgSize.Name = "lblPgSize";
            this.lblPgSize.Size = new System.Drawing.Size(31, 16);
            this.lblPgSize.TabIndex = 1;
            this.lblPgSize.Text = "***";
            this.linerPanel4.SetVerticalDock(this.lblPgSize, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel8
            // 
            this.linerPanel4.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(121, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(10, 30);
            this.panel8.TabIndex = 2;
            this.linerPanel4.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 7);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(121, 16);
            this.label3.TabIndex = 0;
            this.label3.Text = "||プログラムサイズ||";
            this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Margin = new System.Windows.Forms.Padding(0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(330, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Line;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||点群プログラム||";
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.dgvBasePrg);
            this.panel2.Controls.Add(this.linerPanel6);
            this.panel2.Controls.Add(this.caption2);
            this.linerPanel3.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(330, 292);
            this.panel2.TabIndex = 0;
            this.linerPanel3.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // dgvBasePrg
            // 
            this.dgvBasePrg.AllowUserToAddRows = false;
            this.dgvBasePrg.AllowUserToDeleteRows = false;
            this.dgvBasePrg.AllowUserToResizeColumns = false;
            this.dgvBasePrg.AllowUserToResizeRows = false;
            this.dgvBasePrg.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvBasePrg.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvBasePrg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvBasePrg.ColumnHeadersVisible = false;
            this.dgvBasePrg.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmBasePrg});
            this.dgvBasePrg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvBasePrg.DoubleBuffered = true;
            this.dgvBasePrg.HideSelection = false;
            this.dgvBasePrg.Location = new System.Drawing.Point(0, 60);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvBasePrg.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvBasePrg.Name = "dgvBasePrg";
            this.dgvBasePrg.ReadOnlyCellSkip = false;
            this.dgvBasePrg.RowHeadersVisible = false;
            this.dgvBasePrg.RowTemplate.Height = 21;
            this.dgvBasePrg.Size = new System.Drawing.Size(330, 232);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvBasePrg.SortOption = dataGridViewSortOption2;
            this.dgvBasePrg.TabIndex = 0;
            this.dgvBasePrg.UseEditMenu = false;
            this.dgvBasePrg.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            // 
            // clmBasePrg
            // 
            this.clmBasePrg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmBasePrg.HeaderText = "Column1";
            this.clmBasePrg.Name = "clmBasePrg";
            this.clmBasePrg.ReadOnly = true;
            this.clmBasePrg.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmBasePrg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // linerPanel6
            // 
            this.linerPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel6.Controls.Add(this.cboPrgName);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 30);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.linerPanel6.Size = new System.Drawing.Size(330, 30);
            this.linerPanel6.TabIndex = 2;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // cboPrgName
            // 
            this.cboPrgName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboPrgName.FormattingEnabled = true;
            this.linerPanel6.SetHorizontalDock(this.cboPrgName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.cboPrgName.Location = new System.Drawing.Point(3, 3);
            this.cboPrgName.Name = "cboPrgName";
            this.cboPrgName.Size = new System.Drawing.Size(324, 24);
            this.cboPrgName.TabIndex = 0;
            this.linerPanel6.SetVerticalDock(this.cboPrgName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboPrgName.SelectionChangeCommitted += new System.EventHandler(this.ctrl_change);
            this.cboPrgName.VisibleChanged += new System.EventHandler(this.ctrl_change);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(330, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Line;
            this.caption2.TabIndex = 1;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象プログラム||";
            // 
            // splitter
            // 
            this.splitter.BackColor = System.Drawing.Color.Transparent;
            this.splitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter.BackgroundImage")));
            this.splitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitter.CanExpand = true;
            this.splitter.Dock = System.Windows.Forms.DockStyle.Top;
            this.splitter.Location = new System.Drawing.Point(0, 420);
            this.splitter.MinSize = 0;
            this.splitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitter.Name = "splitter";
            this.splitter.Size = new System.Drawing.Size(1320, 10);
            this.splitter.TabIndex = 2;
            this.splitter.TabStop = false;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnOutNc);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 722);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel5.Size = new System.Drawing.Size(1320, 55);
            this.linerPanel5.TabIndex = 7;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnOutNc
            // 
            this.btnOutNc.BackColor = System.Drawing.Color.Transparent;
            this.btnOutNc.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.btnOutNc, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnOutNc.Image = null;
            this.btnOutNc.Location = new System.Drawing.Point(560, 3);
            this.btnOutNc.Name = "btnOutNc";
            this.btnOutNc.Size = new System.Drawing.Size(200, 49);
            this.btnOutNc.TabIndex = 0;
            this.btnOutNc.Text = "||NCプログラム出力||";
            this.linerPanel5.SetVerticalDock(this.btnOutNc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOutNc.Click += new System.EventHandler(this.btnOutNc_Click);
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.pnlFixedCycleWarn);
            this.panel9.Controls.Add(this.pnlGraph);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 35);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(1320, 385);
            this.panel9.TabIndex = 6;
            // 
            // pnlFixedCycleWarn
            // 
            this.pnlFixedCycleWarn.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.pnlFixedCycleWarn.AutoScrollControlIntoView = true;
            this.pnlFixedCycleWarn.BackColor = System.Drawing.Color.Transparent;
            this.pnlFixedCycleWarn.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("pnlFixedCycleWarn.BackgroundImage")));
            this.pnlFixedCycleWarn.BorderColor = System.Drawing.Color.DarkGoldenrod;
            this.pnlFixedCycleWarn.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlFixedCycleWarn.BorderWidth = 1;
            this.pnlFixedCycleWarn.Controls.Add(this.lblFixedCycleGraphWarn);
            this.pnlFixedCycleWarn.Curvature = 0;
            this.pnlFixedCycleWarn.Cutting = 0;
            this.pnlFixedCycleWarn.FillColor = System.Drawing.Color.Transparent;
            this.pnlFixedCycleWarn.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlFixedCycleWarn.FillColor2Position = 0.5F;
            this.pnlFixedCycleWarn.FillColor3 = System.Drawing.Color.Empty;
            this.pnlFixedCycleWarn.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlFixedCycleWarn.Location = new System.Drawing.Point(366, 118);
            this.pnlFixedCycleWarn.MaximumSize = new System.Drawing.Size(600, 100);
            this.pnlFixedCycleWarn.MinimumSize = new System.Drawing.Size(600, 100);
            this.pnlFixedCycleWarn.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlFixedCycleWarn.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlFixedCycleWarn.MouseWheelEnabled = true;
            this.pnlFixedCycleWarn.Name = "pnlFixedCycleWarn";
            this.pnlFixedCycleWarn.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlFixedCycleWarn.SeparatorWidth = 1;
            this.pnlFixedCycleWarn.ShowHSeparator = false;
            this.pnlFixedCycleWarn.ShowVSeparator = false;
            this.pnlFixedCycleWarn.Size = new System.Drawing.Size(600, 100);
            this.pnlFixedCycleWarn.TabIndex = 5;
            this.pnlFixedCycleWarn.UseCurvatureLeftBottom = true;
            this.pnlFixedCycleWarn.UseCurvatureLeftTop = true;
            this.pnlFixedCycleWarn.UseCurvatureRightBottom = true;
            this.pnlFixedCycleWarn.UseCurvatureRightTop = true;
            this.pnlFixedCycleWarn.UseCuttingLeftBottom = true;
            this.pnlFixedCycleWarn.UseCuttingLeftTop = true;
            this.pnlFixedCycleWarn.UseCuttingRightBottom = true;
            this.pnlFixedCycleWarn.UseCuttingRightTop = true;
            this.pnlFixedCycleWarn.Visible = false;
            // 
            // lblFixedCycleGraphWarn
            // 
            this.lblFixedCycleGraphWarn.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblFixedCycleGraphWarn.Font = new System.Drawing.Font("Meiryo UI", 14F);
            this.lblFixedCycleGraphWarn.ForeColor = System.Drawing.Color.Black;
            this.lblFixedCycleGraphWarn.Location = new System.Drawing.Point(0, 0);
            this.lblFixedCycleGraphWarn.Name = "lblFixedCycleGraphWarn";
            this.lblFixedCycleGraphWarn.Size = new System.Drawing.Size(600, 100);
            this.lblFixedCycleGraphWarn.TabIndex = 3;
            this.lblFixedCycleGraphWarn.Text = "||固定サイクルを含む行が存在する場合はグラフ表示がされません||";
            this.lblFixedCycleGraphWarn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlGraph
            // 
            this.pnlGraph.Controls.Add(this.panel3);
            this.pnlGraph.Controls.Add(this.panel6);
            this.pnlGraph.Controls.Add(this.panel4);
            this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlGraph.Header.FontSize = 0F;
            this.pnlGraph.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlGraph.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlGraph.Header.Text = "";
            this.pnlGraph.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlGraph.Header.Visible = false;
            this.pnlGraph.Header.Width = 150;
            this.pnlGraph.Location = new System.Drawing.Point(0, 0);
            this.pnlGraph.Name = "pnlGraph";
            this.pnlGraph.Size = new System.Drawing.Size(1320, 385);
            this.pnlGraph.TabIndex = 1;
            this.pnlGraph.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlGraph.UnderlineVisible = false;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.kmPictureBox1);
            this.panel3.Controls.Add(this.label4);
            this.pnlGraph.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel3.Location = new System.Drawing.Point(662, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(658, 385);
            this.panel3.TabIndex = 1;
            this.pnlGraph.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // kmPictureBox1
            // 
            this.kmPictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.kmPictureBox1.Image = EvlaTix.KMVL.Properties.Resources.PathImage;
            this.kmPictureBox1.Location = new System.Drawing.Point(0, 20);
            this.kmPictureBox1.Name = "kmPictureBox1";
            this.kmPictureBox1.Size = new System.Drawing.Size(658, 365);
            this.kmPictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.kmPictureBox1.TabIndex = 4;
            this.kmPictureBox1.TabStop = false;
            // 
            // label4
            // 
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(658, 20);
            this.label4.TabIndex = 5;
            this.label4.Text = "||刃先の経路イメージ||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel6
            // 
            this.pnlGraph.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(657, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(5, 385);
            this.panel6.TabIndex = 4;
            this.pnlGraph.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graphPoint);
            this.pnlGraph.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(657, 385);
            this.panel4.TabIndex = 2;
            this.pnlGraph.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // graphPoint
            // 
            this.graphPoint.Aspect.View3D = false;
            this.graphPoint.Axes.Bottom.Automatic = false;
            this.graphPoint.Axes.Bottom.AutomaticMaximum = false;
            this.graphPoint.Axes.Bottom.AutomaticMinimum = false;
            this.graphPoint.Axes.Bottom.AxisPen.Width = 1;
            this.graphPoint.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Bottom.Labels.Font.Size = 9;
            this.graphPoint.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Bottom.Labels.Separation = 1;
            this.graphPoint.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graphPoint.Axes.Bottom.Maximum = 100D;
            this.graphPoint.Axes.Bottom.MaximumOffset = 1;
            this.graphPoint.Axes.Bottom.Minimum = 0D;
            this.graphPoint.Axes.Bottom.MinimumOffset = 1;
            this.graphPoint.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Bottom.MinorTicks.Length = 1;
            this.graphPoint.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphPoint.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Bottom.Ticks.Length = 3;
            this.graphPoint.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Bottom.Title.Font.Size = 9;
            this.graphPoint.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Depth.Automatic = false;
            this.graphPoint.Axes.Depth.AutomaticMaximum = false;
            this.graphPoint.Axes.Depth.AutomaticMinimum = false;
            this.graphPoint.Axes.Depth.AxisPen.Width = 1;
            this.graphPoint.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Depth.Labels.Font.Size = 9;
            this.graphPoint.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Depth.Labels.Separation = 1;
            this.graphPoint.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graphPoint.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graphPoint.Axes.Depth.Maximum = 100D;
            this.graphPoint.Axes.Depth.MaximumOffset = 1;
            this.graphPoint.Axes.Depth.Minimum = 0D;
            this.graphPoint.Axes.Depth.MinimumOffset = 1;
            this.graphPoint.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Depth.MinorTicks.Length = 1;
            this.graphPoint.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphPoint.Axes.Depth.RelativePosition = 1D;
            this.graphPoint.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Depth.Ticks.Length = 3;
            this.graphPoint.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Depth.Title.Font.Size = 9;
            this.graphPoint.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graphPoint.Axes.DepthTop.Automatic = false;
            this.graphPoint.Axes.DepthTop.AutomaticMaximum = false;
            this.graphPoint.Axes.DepthTop.AutomaticMinimum = false;
            this.graphPoint.Axes.DepthTop.AxisPen.Width = 1;
            this.graphPoint.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.DepthTop.Labels.Font.Size = 9;
            this.graphPoint.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graphPoint.Axes.DepthTop.Labels.Separation = 1;
            this.graphPoint.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graphPoint.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graphPoint.Axes.DepthTop.Maximum = 100D;
            this.graphPoint.Axes.DepthTop.MaximumOffset = 1;
            this.graphPoint.Axes.DepthTop.Minimum = 0D;
            this.graphPoint.Axes.DepthTop.MinimumOffset = 1;
            this.graphPoint.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.DepthTop.MinorTicks.Length = 1;
            this.graphPoint.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphPoint.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.DepthTop.Ticks.Length = 3;
            this.graphPoint.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.DepthTop.Title.Font.Size = 9;
            this.graphPoint.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Left.Automatic = false;
            this.graphPoint.Axes.Left.AutomaticMaximum = false;
            this.graphPoint.Axes.Left.AutomaticMinimum = false;
            this.graphPoint.Axes.Left.AxisPen.Width = 1;
            this.graphPoint.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Left.Labels.Font.Size = 9;
            this.graphPoint.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Left.Labels.Separation = 1;
            this.graphPoint.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graphPoint.Axes.Left.Maximum = 100D;
            this.graphPoint.Axes.Left.MaximumOffset = 1;
            this.graphPoint.Axes.Left.Minimum = 0D;
            this.graphPoint.Axes.Left.MinimumOffset = 1;
            this.graphPoint.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Left.MinorTicks.Length = 1;
            this.graphPoint.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphPoint.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Left.Ticks.Length = 3;
            this.graphPoint.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Left.Title.Font.Size = 9;
            this.graphPoint.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Right.Automatic = false;
            this.graphPoint.Axes.Right.AutomaticMaximum = false;
            this.graphPoint.Axes.Right.AutomaticMinimum = false;
            this.graphPoint.Axes.Right.AxisPen.Width = 1;
            this.graphPoint.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Right.Labels.Font.Size = 9;
            this.graphPoint.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Right.Labels.Separation = 1;
            this.graphPoint.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graphPoint.Axes.Right.Maximum = 100D;
            this.graphPoint.Axes.Right.MaximumOffset = 1;
            this.graphPoint.Axes.Right.Minimum = 0D;
            this.graphPoint.Axes.Right.MinimumOffset = 1;
            this.graphPoint.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Right.MinorTicks.Length = 1;
            this.graphPoint.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphPoint.Axes.Right.RelativePosition = 1D;
            this.graphPoint.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Right.Ticks.Length = 3;
            this.graphPoint.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Right.Title.Font.Size = 9;
            this.graphPoint.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Right.Visible = false;
            this.graphPoint.Axes.Top.Automatic = false;
            this.graphPoint.Axes.Top.AutomaticMaximum = false;
            this.graphPoint.Axes.Top.AutomaticMinimum = false;
            this.graphPoint.Axes.Top.AxisPen.Width = 1;
            this.graphPoint.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Top.Labels.Font.Size = 9;
            this.graphPoint.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Top.Labels.Separation = 1;
            this.graphPoint.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graphPoint.Axes.Top.Maximum = 100D;
            this.graphPoint.Axes.Top.MaximumOffset = 1;
            this.graphPoint.Axes.Top.Minimum = 0D;
            this.graphPoint.Axes.Top.MinimumOffset = 1;
            this.graphPoint.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Top.MinorTicks.Length = 1;
            this.graphPoint.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graphPoint.Axes.Top.RelativePosition = 1D;
            this.graphPoint.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graphPoint.Axes.Top.Ticks.Length = 3;
            this.graphPoint.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Axes.Top.Title.Font.Size = 9;
            this.graphPoint.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graphPoint.Axes.Top.Visible = false;
            this.graphPoint.BackColor = System.Drawing.Color.Transparent;
            this.graphPoint.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graphPoint.CanMovePosLabelToHorizon = false;
            this.graphPoint.CanMovePosLabelToVertical = true;
            this.graphPoint.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graphPoint.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Footer.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Header.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graphPoint.Header.Lines = new string[0];
            this.graphPoint.Header.Visible = false;
            this.graphPoint.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Legend.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graphPoint.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Legend.Visible = false;
            this.graphPoint.Location = new System.Drawing.Point(0, 0);
            this.graphPoint.Name = "graphPoint";
            this.graphPoint.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graphPoint.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Panel.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graphPoint.Panel.Brush.Gradient.Visible = false;
            this.graphPoint.Panel.MarginBottom = 6D;
            this.graphPoint.Panel.MarginLeft = 6D;
            this.graphPoint.Panel.MarginRight = 6D;
            this.graphPoint.Panel.MarginTop = 12D;
            this.graphPoint.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graphPoint.Panel.Transparent = true;
            this.graphPoint.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graphPoint.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graphPoint.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graphPoint.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graphPoint.ShowPosLabel = false;
            this.graphPoint.Size = new System.Drawing.Size(657, 385);
            this.graphPoint.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.TabIndex = 0;
            this.graphPoint.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graphPoint.Walls.Back.Brush.Gradient.Visible = false;
            this.graphPoint.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphPoint.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphPoint.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graphPoint.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graphPoint.WheelZoomAllow = null;
            this.graphPoint.Zoom.Allow = false;
            this.graphPoint.Zoom.AnimatedSteps = 16;
            this.graphPoint.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graphPoint.Zoom.Brush.Visible = false;
            this.graphPoint.Zoom.History = true;
            this.graphPoint.Zoom.MinPixels = 4;
            this.graphPoint.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lpGraphAxis);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel1.Controls.Add(this.cboCondition);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1320, 35);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lpGraphAxis
            // 
            this.lpGraphAxis.AutoSize = true;
            this.lpGraphAxis.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lpGraphAxis.Controls.Add(this.lblFragPrgWarning);
            this.lpGraphAxis.Controls.Add(this.lblMacroWarning);
            this.lpGraphAxis.Controls.Add(this.linerPanelSeparator2);
            this.lpGraphAxis.Controls.Add(this.cboAxis);
            this.lpGraphAxis.Controls.Add(this.label2);
            this.lpGraphAxis.Header.FontSize = 0F;
            this.lpGraphAxis.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpGraphAxis.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpGraphAxis.Header.Text = "";
            this.lpGraphAxis.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpGraphAxis.Header.Visible = false;
            this.lpGraphAxis.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.lpGraphAxis, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lpGraphAxis.Location = new System.Drawing.Point(213, 0);
            this.lpGraphAxis.Name = "lpGraphAxis";
            this.lpGraphAxis.Size = new System.Drawing.Size(1112, 35);
            this.lpGraphAxis.TabIndex = 7;
            this.lpGraphAxis.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpGraphAxis.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.lpGraphAxis, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblFragPrgWarning
            // 
            this.lblFragPrgWarning.AutoSize = true;
            this.lpGraphAxis.SetHorizontalDock(this.lblFragPrgWarning, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblFragPrgWarning.Location = new System.Drawing.Point(600, 9);
            this.lblFragPrgWarning.Name = "lblFragPrgWarning";
            this.lblFragPrgWarning.Size = new System.Drawing.Size(509, 16);
            this.lblFragPrgWarning.TabIndex = 7;
            this.lblFragPrgWarning.Text = "||※グラフと点群プログラムは、各軸毎に変更対象の最初の行のみ表示されます||";
            this.lpGraphAxis.SetVerticalDock(this.lblFragPrgWarning, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblMacroWarning
            // 
            this.lblMacroWarning.AutoSize = true;
            this.lpGraphAxis.SetHorizontalDock(this.lblMacroWarning, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMacroWarning.Location = new System.Drawing.Point(218, 9);
            this.lblMacroWarning.Name = "lblMacroWarning";
            this.lblMacroWarning.Size = new System.Drawing.Size(382, 16);
            this.lblMacroWarning.TabIndex = 5;
            this.lblMacroWarning.Text = "||※各軸毎に変更対象の最初の行のみグラフ表示されます||";
            this.lpGraphAxis.SetVerticalDock(this.lblMacroWarning, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator2
            // 
            this.lpGraphAxis.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(213, 0);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator2.SeparatorWidth = 1;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(5, 35);
            this.linerPanelSeparator2.TabIndex = 6;
            this.lpGraphAxis.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboAxis
            // 
            this.cboAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboAxis.FormattingEnabled = true;
            this.lpGraphAxis.SetHorizontalDock(this.cboAxis, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboAxis.Location = new System.Drawing.Point(71, 5);
            this.cboAxis.Name = "cboAxis";
            this.cboAxis.Size = new System.Drawing.Size(142, 24);
            this.cboAxis.TabIndex = 4;
            this.lpGraphAxis.SetVerticalDock(this.cboAxis, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboAxis.SelectionChangeCommitted += new System.EventHandler(this.ctrl_change);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.lpGraphAxis.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 9);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(71, 16);
            this.label2.TabIndex = 3;
            this.label2.Text = "||対象軸||";
            this.lpGraphAxis.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(208, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 35);
            this.linerPanelSeparator1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboCondition
            // 
            this.cboCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboCondition.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboCondition, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboCondition.Location = new System.Drawing.Point(87, 5);
            this.cboCondition.Name = "cboCondition";
            this.cboCondition.Size = new System.Drawing.Size(121, 24);
            this.cboCondition.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.cboCondition, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboCondition.SelectionChangeCommitted += new System.EventHandler(this.ctrl_change);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(87, 16);
            this.label1.TabIndex = 0;
            this.label1.Text = "||表示条件||";
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // ResultCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.DetailVisible = false;
            this.Name = "ResultCtrl";
            this.Size = new System.Drawing.Size(1420, 777);
            this.Load += new System.EventHandler(this.ResultCtrl_Load);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.lpAddPrg.ResumeLayout(false);
            this.lpAddPrg.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSubPg)).EndInit();
            this.panel7.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvBasePrg)).EndInit();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.pnlFixedCycleWarn.ResumeLayout(false);
            this.pnlGraph.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).EndInit();
            this.panel4.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.lpGraphAxis.ResumeLayout(false);
            this.lpGraphAxis.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Panel lpAddPrg;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.KMLib.Controls.KmSplitter splitter;
        private Ralvero.Common.UI.LinerPanel pnlGraph;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboAxis;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private System.Windows.Forms.ComboBox cboCondition;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel6;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvSubPg;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvBasePrg;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBasePrg;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSubPg;
        private Ralvero.Common.UI.TChartEx graphRotate;
        private Ralvero.Common.UI.TChartEx graphPoint;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblPgSize;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Label lblMacroWarning;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator2;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.PrimaryButton btnOutNc;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.ComboBox cboPrgName;
        private Ralvero.Common.UI.LinerPanel lpGraphAxis;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.Caption caption3;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.PictureBox kmPictureBox1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label lblFragPrgWarning;
        private Ralvero.Common.UI.PanelEx pnlFixedCycleWarn;
        private System.Windows.Forms.Label lblFixedCycleGraphWarn;
        private System.Windows.Forms.Panel panel9;
    }
}
