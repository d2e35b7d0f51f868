namespace EvlaTix.KMVL.Ctrls
{
    partial class PrgSpanSelectCtrl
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
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.graph = new EvlaTix.KMLib.CutResults.CutGraph();
            this.kmSplitter2 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel5 = new System.Windows.Forms.Panel();
            this.ctrlPrg = new EvlaTix.KMLib.Controls.PrgCodeViewCtrl();
            this.panel1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1065, 778);
            this.panel1.TabIndex = 0;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panel4);
            this.panel3.Controls.Add(this.kmSplitter2);
            this.panel3.Controls.Add(this.panel5);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1065, 778);
            this.panel3.TabIndex = 1;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.graph);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1065, 357);
            this.panel4.TabIndex = 1;
            // 
            // graph
            // 
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.EnableErrGraph = false;
            this.graph.EnableTimeChartGraph = true;
            this.graph.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.graph.GraphConfigEnabled = true;
            this.graph.GraphLengthUnit = default(GalleVio.Enums.LengthUnitType);
            this.graph.IsMultiEqualize = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.MaxLineEnabled = true;
            this.graph.MaxValue = 0D;
            this.graph.Name = "graph";
            this.graph.SeriesSettingConfigButtonVisible = true;
            this.graph.Size = new System.Drawing.Size(1065, 357);
            this.graph.TabIndex = 0;
            this.graph.ToolNo = -1;
            this.graph.GraphClick += new System.EventHandler<EvlaTix.KMLib.CutResults.DateTimeEventArg>(this.graph_GraphClick);
            // 
            // kmSplitter2
            // 
            this.kmSplitter2.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter2.CanExpand = false;
            this.kmSplitter2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter2.Location = new System.Drawing.Point(0, 357);
            this.kmSplitter2.MinSize = 0;
            this.kmSplitter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter2.Name = "kmSplitter2";
            this.kmSplitter2.Size = new System.Drawing.Size(1065, 10);
            this.kmSplitter2.TabIndex = 0;
            this.kmSplitter2.TabStop = false;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.ctrlPrg);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel5.Location = new System.Drawing.Point(0, 367);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1065, 411);
            this.panel5.TabIndex = 2;
            // 
            // ctrlPrg
            // 
            this.ctrlPrg.CodeSelectEnabled = true;
            this.ctrlPrg.DisableOffsetRangeSelect = true;
            this.ctrlPrg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlPrg.EnableMultiSelect = false;
            this.ctrlPrg.EnableSkipSelect = false;
            this.ctrlPrg.GetSpanVisibleFunc = null;
            this.ctrlPrg.Location = new System.Drawing.Point(0, 0);
            this.ctrlPrg.Name = "ctrlPrg";
            this.ctrlPrg.PgComboEnabled = true;
            this.ctrlPrg.SelectionChangedDisable = false;
            this.ctrlPrg.SeparatorColor = System.Drawing.SystemColors.Control;
            this.ctrlPrg.SeparatorWidth = 3;
            this.ctrlPrg.Size = new System.Drawing.Size(1065, 411);
            this.ctrlPrg.TabIndex = 0;
            this.ctrlPrg.SelectionChange += new System.EventHandler(this.ctrlPrg_SelectionChange);
            this.ctrlPrg.HighLightChange += new System.EventHandler(this.ctrlPrg_HighLightChange);
            // 
            // PrgSpanSelectCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "PrgSpanSelectCtrl";
            this.Size = new System.Drawing.Size(1065, 778);
            this.Load += new System.EventHandler(this.ConditionCtrl_Load);
            this.panel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter2;
        private System.Windows.Forms.Panel panel5;
        private EvlaTix.KMLib.Controls.PrgCodeViewCtrl ctrlPrg;
        private EvlaTix.KMLib.CutResults.CutGraph graph;
    }
}
