using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    // Written for the fields MeasPage.cs declares (the original Designer file is not in the tree): the message on top,
    // the four graphs (real-time, topology, compliance, coherence) in a 2 × 2 table, the buttons below, a 100 ms timer.
    partial class MeasPage
    {
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.timer = new System.Windows.Forms.Timer(this.components);
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblMessage = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new LinerPanel();
            this.linerPanel2 = new LinerPanel();
            this.linerPanel3 = new LinerPanel();
            this.btnAllReset = new KmButton();
            this.btnReMeas = new KmButton();
            this.btnSave = new KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.panel9 = new System.Windows.Forms.Panel();
            this.panel10 = new System.Windows.Forms.Panel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.gRealTimeData = new TChartEx();
            this.gTopology = new TChartEx();
            this.gCompliance = new TChartEx();
            this.gCoherence = new TChartEx();
            this.caption1 = new Caption();
            this.caption2 = new Caption();
            this.caption3 = new Caption();
            this.caption4 = new Caption();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // timer
            this.timer.Interval = 100;
            this.timer.Enabled = true;
            this.timer.Tick += new System.EventHandler(this.timer_Tick);
            // message and hint on top
            this.lblMessage.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMessage.Height = 28;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Height = 22;
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Height = 50;
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.lblMessage);
            // buttons below
            this.btnAllReset.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnAllReset.Width = 120;
            this.btnAllReset.Click += new System.EventHandler(this.btnAllReset_Click);
            this.btnReMeas.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnReMeas.Width = 120;
            this.btnReMeas.Click += new System.EventHandler(this.btnReMeas_Click);
            this.btnSave.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnSave.Width = 120;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel2.Height = 36;
            this.panel2.Controls.Add(this.btnReMeas);
            this.panel2.Controls.Add(this.btnSave);
            this.panel2.Controls.Add(this.btnAllReset);
            // graphs
            Place(this.panel7, this.caption1, this.gRealTimeData);
            Place(this.panel8, this.caption2, this.gTopology);
            Place(this.panel9, this.caption3, this.gCompliance);
            Place(this.panel10, this.caption4, this.gCoherence);
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.Controls.Add(this.panel7, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.panel8, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.panel9, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.panel10, 1, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            // pnlMain
            this.pnlMain.Controls.Add(this.tableLayoutPanel1);
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.panel1);
            // MeasPage
            this.Name = "MeasPage";
            this.Size = new System.Drawing.Size(1000, 700);
            this.Load += new System.EventHandler(this.MeasPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        static void Place(System.Windows.Forms.Panel panel, Caption caption, TChartEx graph)
        {
            caption.Dock = System.Windows.Forms.DockStyle.Top;
            graph.Dock = System.Windows.Forms.DockStyle.Fill;
            panel.Dock = System.Windows.Forms.DockStyle.Fill;
            panel.Controls.Add(graph);
            panel.Controls.Add(caption);
        }
    }
}
