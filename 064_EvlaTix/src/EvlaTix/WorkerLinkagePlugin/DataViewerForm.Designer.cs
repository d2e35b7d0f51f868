using Page = Ralvero.Common.UI.TChartEx;

namespace EvlaTix.WorkerLinkagePlugin
{
	partial class DataViewerForm
	{
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を、破棄しない場合は false を指定します。</param>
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
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DataViewerForm));
			this.lblPeriod = new System.Windows.Forms.Label();
			this.pnlGraph = new EvlaTix.WorkerLinkagePlugin.GraphCtrlList();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnManMachineChart = new EvlaTix.KMLib.Controls.KmButton();
			this.btnExcelOut = new EvlaTix.KMLib.Controls.KmButton();
			this.legendView = new Ralvero.Common.UI.LegendView();
			this.panel1 = new System.Windows.Forms.Panel();
			this.pnlWorkerRate = new System.Windows.Forms.Panel();
			this.pnlPieChart = new System.Windows.Forms.Panel();
			this.pnlPieChartScroll = new System.Windows.Forms.Panel();
			this.panel2 = new System.Windows.Forms.Panel();
			this.lvWorkerRate = new Ralvero.Common.UI.LegendView();
			this.label1 = new System.Windows.Forms.Label();
			this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
			this.timer = new System.Windows.Forms.Timer(this.components);
			this.pnlPeriod = new EvlaTix.KMV.Controls.CheckablePanel();
			this.pnlSelectedMcs = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl2();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.bolUseSimple = new Ralvero.Common.UI.BoolBox();
			this.pnlConfig.SuspendLayout();
			this.pnlTool.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.panel1.SuspendLayout();
			this.pnlWorkerRate.SuspendLayout();
			this.pnlPieChart.SuspendLayout();
			this.panel2.SuspendLayout();
			this.pnlPeriod.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
			this.pnlConfig.Controls.Add(this.pnlSelectedMcs);
			this.pnlConfig.Controls.Add(this.pnlPeriod);
			this.pnlConfig.Size = new System.Drawing.Size(250, 666);
			// 
			// pnlTool
			// 
			this.pnlTool.Controls.Add(this.linerPanel1);
			this.pnlTool.Size = new System.Drawing.Size(1176, 34);
			// 
			// pnlMain
			// 
			this.pnlMain.AutoScroll = true;
			this.pnlMain.Controls.Add(this.pnlGraph);
			this.pnlMain.Controls.Add(this.panel1);
			this.pnlMain.Controls.Add(this.linerPanel2);
			this.pnlMain.Controls.Add(this.kmSplitter1);
			this.pnlMain.Controls.Add(this.pnlWorkerRate);
			this.pnlMain.Size = new System.Drawing.Size(916, 696);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 734);
			this.pnlBottom.Size = new System.Drawing.Size(1176, 0);
			// 
			// lblPeriod
			// 
			this.lblPeriod.AutoSize = true;
			this.lblPeriod.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblPeriod.Location = new System.Drawing.Point(10, 32);
			this.lblPeriod.Name = "lblPeriod";
			this.lblPeriod.Size = new System.Drawing.Size(31, 15);
			this.lblPeriod.TabIndex = 4;
			this.lblPeriod.Text = "***";
			this.lblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// pnlGraph
			// 
			this.pnlGraph.AutoScroll = true;
			this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlGraph.Location = new System.Drawing.Point(0, 65);
			this.pnlGraph.Name = "pnlGraph";
			this.pnlGraph.ShowPrgNo = false;
			this.pnlGraph.Size = new System.Drawing.Size(706, 631);
			this.pnlGraph.TabIndex = 1;
			this.pnlGraph.Scroll += new System.Windows.Forms.ScrollEventHandler(this.pnlGraph_Scroll);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnManMachineChart);
			this.linerPanel1.Controls.Add(this.btnExcelOut);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(2, 2);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(1172, 30);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnManMachineChart
			// 
			this.btnManMachineChart.AutoSize = true;
			this.btnManMachineChart.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnManMachineChart.BackgroundImage")));
			this.btnManMachineChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnManMachineChart.BackgroundSize = 0;
			this.btnManMachineChart.DisabledImage = null;
			this.btnManMachineChart.EnabledImage = null;
			this.btnManMachineChart.FillColor = System.Drawing.Color.Transparent;
			this.btnManMachineChart.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel1.SetHorizontalDock(this.btnManMachineChart, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnManMachineChart.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnManMachineChart.Location = new System.Drawing.Point(219, 0);
			this.btnManMachineChart.Name = "btnManMachineChart";
			this.btnManMachineChart.Size = new System.Drawing.Size(164, 30);
			this.btnManMachineChart.Style = Ralvero.Common.UI.ButtonStyle.Button;
			this.btnManMachineChart.TabIndex = 1;
			this.btnManMachineChart.Text = "||マンマシンチャート||";
			this.btnManMachineChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnManMachineChart.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnManMachineChart, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.btnManMachineChart.Click += new System.EventHandler(this.btnManMachineChart_Click);
			// 
			// btnExcelOut
			// 
			this.btnExcelOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelOut.BackgroundImage")));
			this.btnExcelOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnExcelOut.BackgroundSize = 0;
			this.btnExcelOut.DisabledImage = null;
			this.btnExcelOut.EnabledImage = null;
			this.btnExcelOut.FillColor = System.Drawing.Color.Transparent;
			this.btnExcelOut.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel1.SetHorizontalDock(this.btnExcelOut, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnExcelOut.Image = global::EvlaTix.WorkerLinkagePlugin.Properties.Resources.Excel20;
			this.btnExcelOut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnExcelOut.Location = new System.Drawing.Point(0, 0);
			this.btnExcelOut.Name = "btnExcelOut";
			this.btnExcelOut.Size = new System.Drawing.Size(219, 30);
			this.btnExcelOut.Style = Ralvero.Common.UI.ButtonStyle.Button;
			this.btnExcelOut.TabIndex = 0;
			this.btnExcelOut.Text = "||EXCEL出力||";
			this.btnExcelOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnExcelOut.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnExcelOut, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.btnExcelOut.Click += new System.EventHandler(this.btnExcelOut_Click);
			// 
			// legendView
			// 
			this.legendView.CanContainInvisibleSeries = false;
			this.legendView.CheckVisible = false;
			this.legendView.ColorTextEnabled = false;
			this.legendView.Dock = System.Windows.Forms.DockStyle.Fill;
			this.legendView.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Horizontal;
			this.legendView.ItemHeight = 30;
			this.legendView.ItemSeparatorSize = 4;
			this.legendView.ItemWidth = 150;
			this.legendView.Location = new System.Drawing.Point(3, 3);
			this.legendView.Margin = new System.Windows.Forms.Padding(0);
			this.legendView.MarkWidth = 10;
			this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
			this.legendView.Name = "legendView";
			this.legendView.Padding = new System.Windows.Forms.Padding(3);
			this.legendView.Size = new System.Drawing.Size(700, 29);
			this.legendView.TabIndex = 1;
			this.legendView.WordWrap = false;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.legendView);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(0, 30);
			this.panel1.Name = "panel1";
			this.panel1.Padding = new System.Windows.Forms.Padding(3);
			this.panel1.Size = new System.Drawing.Size(706, 35);
			this.panel1.TabIndex = 0;
			// 
			// pnlWorkerRate
			// 
			this.pnlWorkerRate.Controls.Add(this.pnlPieChart);
			this.pnlWorkerRate.Controls.Add(this.panel2);
			this.pnlWorkerRate.Dock = System.Windows.Forms.DockStyle.Right;
			this.pnlWorkerRate.Location = new System.Drawing.Point(716, 0);
			this.pnlWorkerRate.Name = "pnlWorkerRate";
			this.pnlWorkerRate.Size = new System.Drawing.Size(200, 696);
			this.pnlWorkerRate.TabIndex = 12;
			// 
			// pnlPieChart
			// 
			this.pnlPieChart.Controls.Add(this.pnlPieChartScroll);
			this.pnlPieChart.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlPieChart.Location = new System.Drawing.Point(0, 35);
			this.pnlPieChart.Name = "pnlPieChart";
			this.pnlPieChart.Size = new System.Drawing.Size(200, 661);
			this.pnlPieChart.TabIndex = 22;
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
			// panel2
			// 
			this.panel2.Controls.Add(this.lvWorkerRate);
			this.panel2.Controls.Add(this.label1);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel2.Location = new System.Drawing.Point(0, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(200, 35);
			this.panel2.TabIndex = 23;
			// 
			// lvWorkerRate
			// 
			this.lvWorkerRate.CanContainInvisibleSeries = false;
			this.lvWorkerRate.CheckVisible = false;
			this.lvWorkerRate.ColorTextEnabled = false;
			this.lvWorkerRate.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lvWorkerRate.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lvWorkerRate.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Horizontal;
			this.lvWorkerRate.ItemHeight = 10;
			this.lvWorkerRate.ItemSeparatorSize = 4;
			this.lvWorkerRate.ItemWidth = 100;
			this.lvWorkerRate.Location = new System.Drawing.Point(0, 15);
			this.lvWorkerRate.Margin = new System.Windows.Forms.Padding(0);
			this.lvWorkerRate.MarkWidth = 10;
			this.lvWorkerRate.MinimumSize = new System.Drawing.Size(1, 1);
			this.lvWorkerRate.Name = "lvWorkerRate";
			this.lvWorkerRate.Size = new System.Drawing.Size(200, 20);
			this.lvWorkerRate.TabIndex = 22;
			this.lvWorkerRate.WordWrap = false;
			// 
			// label1
			// 
			this.label1.Dock = System.Windows.Forms.DockStyle.Top;
			this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(200, 15);
			this.label1.TabIndex = 21;
			this.label1.Text = "||滞在時間割合||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// kmSplitter1
			// 
			this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
			this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
			this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.kmSplitter1.CanExpand = true;
			this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
			this.kmSplitter1.Location = new System.Drawing.Point(706, 0);
			this.kmSplitter1.MinSize = 0;
			this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.kmSplitter1.Name = "kmSplitter1";
			this.kmSplitter1.Size = new System.Drawing.Size(10, 696);
			this.kmSplitter1.TabIndex = 0;
			this.kmSplitter1.TabStop = false;
			// 
			// timer
			// 
			this.timer.Interval = 1;
			this.timer.Tick += new System.EventHandler(this.timer_Tick);
			// 
			// pnlPeriod
			// 
			this.pnlPeriod.AutoSize = true;
			this.pnlPeriod.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlPeriod.Controls.Add(this.lblPeriod);
			this.pnlPeriod.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlPeriod.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.pnlPeriod.Location = new System.Drawing.Point(6, 6);
			this.pnlPeriod.Margin = new System.Windows.Forms.Padding(0);
			this.pnlPeriod.Name = "pnlPeriod";
			this.pnlPeriod.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.pnlPeriod.Size = new System.Drawing.Size(238, 47);
			this.pnlPeriod.TabIndex = 8;
			this.pnlPeriod.Text = "||対象日||";
			this.pnlPeriod.TitleCheckBoxVisible = false;
			this.pnlPeriod.TitleChecked = true;
			// 
			// pnlSelectedMcs
			// 
			this.pnlSelectedMcs.AutoSize = true;
			this.pnlSelectedMcs.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlSelectedMcs.CanMultiSelect = false;
			this.pnlSelectedMcs.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlSelectedMcs.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.pnlSelectedMcs.IsSelectable = false;
			this.pnlSelectedMcs.Location = new System.Drawing.Point(6, 53);
			this.pnlSelectedMcs.Margin = new System.Windows.Forms.Padding(0);
			this.pnlSelectedMcs.Name = "pnlSelectedMcs";
			this.pnlSelectedMcs.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
			this.pnlSelectedMcs.Size = new System.Drawing.Size(238, 62);
			this.pnlSelectedMcs.TabIndex = 9;
			this.pnlSelectedMcs.Text = "||表示対象||";
			this.pnlSelectedMcs.TitleCheckBoxVisible = false;
			this.pnlSelectedMcs.TitleChecked = true;
			this.pnlSelectedMcs.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.pnlSelectedMcs_CtlChange);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.bolUseSimple);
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
			this.linerPanel2.Size = new System.Drawing.Size(706, 30);
			this.linerPanel2.TabIndex = 0;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// bolUseSimple
			// 
			this.bolUseSimple.FalseText = "||詳細表示||";
			this.linerPanel2.SetHorizontalDock(this.bolUseSimple, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.bolUseSimple.IsVertical = false;
			this.bolUseSimple.Location = new System.Drawing.Point(0, 0);
			this.bolUseSimple.Margin = new System.Windows.Forms.Padding(0);
			this.bolUseSimple.Name = "bolUseSimple";
			this.bolUseSimple.ReversArrange = false;
			this.bolUseSimple.Size = new System.Drawing.Size(210, 30);
			this.bolUseSimple.Style = Ralvero.Common.UI.BoolBoxStyle.Button;
			this.bolUseSimple.TabIndex = 6;
			this.bolUseSimple.TrueText = "||簡易表示||";
			this.bolUseSimple.Value = true;
			this.linerPanel2.SetVerticalDock(this.bolUseSimple, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.bolUseSimple.ValueChanged += new System.EventHandler(this.bolUseSimple_ValueChanged);
			// 
			// DataViewerForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1176, 734);
			this.ConfigTitle = "||表示情報||";
			this.ConfigToolPanelVisible = false;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "DataViewerForm";
			this.Text = "||作業者連携データ||";
			this.Load += new System.EventHandler(this.DataViewerForm_Load);
			this.Shown += new System.EventHandler(this.DataViewerForm_Shown);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlTool.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.panel1.ResumeLayout(false);
			this.pnlWorkerRate.ResumeLayout(false);
			this.pnlPieChart.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.pnlPeriod.ResumeLayout(false);
			this.pnlPeriod.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion

		private GraphCtrlList pnlGraph;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.KmButton btnExcelOut;
		private Ralvero.Common.UI.LegendView legendView;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel pnlWorkerRate;
		private System.Windows.Forms.Panel pnlPieChart;
		private System.Windows.Forms.Panel pnlPieChartScroll;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Panel panel2;
		private Ralvero.Common.UI.LegendView lvWorkerRate;
		private System.Windows.Forms.Label lblPeriod;
		private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;
		private System.Windows.Forms.Timer timer;
		private KMV.Controls.CheckablePanel pnlPeriod;
		private KMV.Controls.CheckableMcSelectCtrl2 pnlSelectedMcs;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private Ralvero.Common.UI.BoolBox bolUseSimple;
		private KMLib.Controls.KmButton btnManMachineChart;
	}
}
