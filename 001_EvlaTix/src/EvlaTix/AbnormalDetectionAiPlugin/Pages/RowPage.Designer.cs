namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	partial class RowPage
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RowPage));
			this.label2 = new System.Windows.Forms.Label();
			this.panel5 = new System.Windows.Forms.Panel();
			this.splitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.cboTrendType = new System.Windows.Forms.ComboBox();
			this.lblTrendType = new System.Windows.Forms.Label();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.label20 = new System.Windows.Forms.Label();
			this.label21 = new System.Windows.Forms.Label();
			this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
			this.ngGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
			this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
			this.okGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
			this.prg = new EvlaTix.KMLib.Controls.PrgCodeViewCtrl();
			this.lblName = new System.Windows.Forms.Label();
			this.panel1 = new System.Windows.Forms.Panel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.blnPrgSpansUse = new Ralvero.Common.UI.BoolBox();
			this.pnlPrgSpans = new System.Windows.Forms.Panel();
			this.pnlMain.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel13.SuspendLayout();
			this.panel1.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.pnlPrgSpans.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.pnlPrgSpans);
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Controls.Add(this.panel3);
			this.pnlMain.Controls.Add(this.label2);
			this.pnlMain.Controls.Add(this.panel5);
			this.pnlMain.Size = new System.Drawing.Size(1200, 900);
			this.pnlMain.TabIndex = 1;
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label2.Location = new System.Drawing.Point(0, 20);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(1200, 30);
			this.label2.TabIndex = 4;
			this.label2.Text = "||異常判定を行うプログラム行範囲を指定してください。||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// panel5
			// 
			this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel5.Location = new System.Drawing.Point(0, 0);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(1200, 20);
			this.panel5.TabIndex = 10;
			// 
			// splitter1
			// 
			this.splitter1.BackColor = System.Drawing.Color.Transparent;
			this.splitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter1.BackgroundImage")));
			this.splitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.splitter1.CanExpand = true;
			this.splitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.splitter1.Location = new System.Drawing.Point(0, 279);
			this.splitter1.MinSize = 0;
			this.splitter1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.splitter1.Name = "splitter1";
			this.splitter1.Size = new System.Drawing.Size(1200, 10);
			this.splitter1.TabIndex = 15;
			this.splitter1.TabStop = false;
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.cboTrendType);
			this.linerPanel2.Controls.Add(this.lblTrendType);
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
			this.linerPanel2.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
			this.linerPanel2.Size = new System.Drawing.Size(1200, 41);
			this.linerPanel2.TabIndex = 16;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// cboTrendType
			// 
			this.cboTrendType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTrendType.FormattingEnabled = true;
			this.linerPanel2.SetHorizontalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.cboTrendType.Location = new System.Drawing.Point(108, 8);
			this.cboTrendType.Name = "cboTrendType";
			this.cboTrendType.Size = new System.Drawing.Size(350, 24);
			this.cboTrendType.TabIndex = 2;
			this.linerPanel2.SetVerticalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboTrendType.SelectedIndexChanged += new System.EventHandler(this.cboTrendType_SelectedIndexChanged);
			// 
			// lblTrendType
			// 
			this.lblTrendType.AutoSize = true;
			this.linerPanel2.SetHorizontalDock(this.lblTrendType, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.lblTrendType.Location = new System.Drawing.Point(3, 12);
			this.lblTrendType.Name = "lblTrendType";
			this.lblTrendType.Size = new System.Drawing.Size(105, 16);
			this.lblTrendType.TabIndex = 1;
			this.lblTrendType.Text = "||グラフ表示値||";
			this.lblTrendType.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel2.SetVerticalDock(this.lblTrendType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.label20);
			this.linerPanel3.Controls.Add(this.label21);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 41);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(1200, 36);
			this.linerPanel3.TabIndex = 17;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// label20
			// 
			this.label20.BackColor = System.Drawing.SystemColors.ControlDark;
			this.label20.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.label20, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label20.Location = new System.Drawing.Point(600, 0);
			this.label20.Name = "label20";
			this.label20.Size = new System.Drawing.Size(600, 36);
			this.label20.TabIndex = 1;
			this.label20.Text = "||異常||";
			this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel3.SetVerticalDock(this.label20, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// label21
			// 
			this.label21.BackColor = System.Drawing.SystemColors.ControlDark;
			this.label21.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.label21, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label21.Location = new System.Drawing.Point(0, 0);
			this.label21.Name = "label21";
			this.label21.Size = new System.Drawing.Size(600, 36);
			this.label21.TabIndex = 2;
			this.label21.Text = "||正常||";
			this.label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel3.SetVerticalDock(this.label21, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel13
			// 
			this.linerPanel13.Controls.Add(this.ngGraph);
			this.linerPanel13.Controls.Add(this.linerPanelSeparator1);
			this.linerPanel13.Controls.Add(this.okGraph);
			this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel13.Header.FontSize = 0F;
			this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel13.Header.Text = "";
			this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.Header.Visible = false;
			this.linerPanel13.Header.Width = 150;
			this.linerPanel13.Location = new System.Drawing.Point(0, 77);
			this.linerPanel13.Name = "linerPanel13";
			this.linerPanel13.Size = new System.Drawing.Size(1200, 202);
			this.linerPanel13.TabIndex = 18;
			this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel13.UnderlineVisible = false;
			// 
			// ngGraph
			// 
			this.ngGraph.CanLineSelect = false;
			this.ngGraph.CanMultiSelect = false;
			this.ngGraph.HeaderText = "";
			this.linerPanel13.SetHorizontalDock(this.ngGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.ngGraph.Location = new System.Drawing.Point(604, 0);
			this.ngGraph.Margin = new System.Windows.Forms.Padding(243, 65, 243, 65);
			this.ngGraph.Name = "ngGraph";
			this.ngGraph.SelectedItem = null;
			this.ngGraph.Size = new System.Drawing.Size(596, 202);
			this.ngGraph.TabIndex = 4;
			this.linerPanel13.SetVerticalDock(this.ngGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.ngGraph.XAxisTypeAuto = true;
			this.ngGraph.ScaleChanged += new System.EventHandler(this.ngGraph_ScaleChanged);
			// 
			// linerPanelSeparator1
			// 
			this.linerPanel13.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.linerPanelSeparator1.Location = new System.Drawing.Point(595, 0);
			this.linerPanelSeparator1.Name = "linerPanelSeparator1";
			this.linerPanelSeparator1.Padding = new System.Windows.Forms.Padding(2);
			this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanelSeparator1.SeparatorWidth = 1;
			this.linerPanelSeparator1.Size = new System.Drawing.Size(9, 202);
			this.linerPanelSeparator1.TabIndex = 2;
			this.linerPanel13.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// okGraph
			// 
			this.okGraph.CanLineSelect = false;
			this.okGraph.CanMultiSelect = false;
			this.okGraph.HeaderText = "";
			this.linerPanel13.SetHorizontalDock(this.okGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.okGraph.Location = new System.Drawing.Point(0, 0);
			this.okGraph.Margin = new System.Windows.Forms.Padding(243, 65, 243, 65);
			this.okGraph.Name = "okGraph";
			this.okGraph.SelectedItem = null;
			this.okGraph.Size = new System.Drawing.Size(595, 202);
			this.okGraph.TabIndex = 3;
			this.linerPanel13.SetVerticalDock(this.okGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.okGraph.XAxisTypeAuto = true;
			this.okGraph.ScaleChanged += new System.EventHandler(this.okGraph_ScaleChanged);
			// 
			// prg
			// 
			this.prg.CodeSelectEnabled = true;
			this.prg.DisableOffsetRangeSelect = false;
			this.prg.Dock = System.Windows.Forms.DockStyle.Fill;
			this.prg.EnableMultiSelect = true;
			this.prg.EnableSkipSelect = false;
			this.prg.GetSpanVisibleFunc = null;
			this.prg.Location = new System.Drawing.Point(0, 20);
			this.prg.Name = "prg";
			this.prg.PgComboEnabled = false;
			this.prg.SelectionChangedDisable = false;
			this.prg.SeparatorColor = System.Drawing.SystemColors.Control;
			this.prg.SeparatorWidth = 3;
			this.prg.Size = new System.Drawing.Size(1200, 480);
			this.prg.TabIndex = 5;
			this.prg.SelectionChange += new System.EventHandler(this.prg_SelectionChange);
			this.prg.HighLightChange += new System.EventHandler(this.prg_HighLightChange);
			// 
			// lblName
			// 
			this.lblName.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblName.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblName.Location = new System.Drawing.Point(0, 0);
			this.lblName.Name = "lblName";
			this.lblName.Size = new System.Drawing.Size(1200, 20);
			this.lblName.TabIndex = 19;
			this.lblName.Text = "***";
			this.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.prg);
			this.panel1.Controls.Add(this.lblName);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel1.Location = new System.Drawing.Point(0, 289);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(1200, 500);
			this.panel1.TabIndex = 20;
			// 
			// panel3
			// 
			this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel3.Location = new System.Drawing.Point(0, 50);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(1200, 20);
			this.panel3.TabIndex = 21;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.blnPrgSpansUse);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 70);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
			this.linerPanel1.Size = new System.Drawing.Size(1200, 41);
			this.linerPanel1.TabIndex = 17;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// blnPrgSpansUse
			// 
			this.blnPrgSpansUse.FalseText = "||全ての行を使用する||";
			this.linerPanel1.SetHorizontalDock(this.blnPrgSpansUse, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.blnPrgSpansUse.IsVertical = false;
			this.blnPrgSpansUse.Location = new System.Drawing.Point(3, 0);
			this.blnPrgSpansUse.Name = "blnPrgSpansUse";
			this.blnPrgSpansUse.ReversArrange = false;
			this.blnPrgSpansUse.Size = new System.Drawing.Size(1194, 41);
			this.blnPrgSpansUse.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
			this.blnPrgSpansUse.TabIndex = 0;
			this.blnPrgSpansUse.TrueText = "||行範囲を指定する||";
			this.blnPrgSpansUse.Value = true;
			this.linerPanel1.SetVerticalDock(this.blnPrgSpansUse, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.blnPrgSpansUse.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// pnlPrgSpans
			// 
			this.pnlPrgSpans.Controls.Add(this.linerPanel13);
			this.pnlPrgSpans.Controls.Add(this.linerPanel3);
			this.pnlPrgSpans.Controls.Add(this.linerPanel2);
			this.pnlPrgSpans.Controls.Add(this.splitter1);
			this.pnlPrgSpans.Controls.Add(this.panel1);
			this.pnlPrgSpans.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlPrgSpans.Location = new System.Drawing.Point(0, 111);
			this.pnlPrgSpans.Name = "pnlPrgSpans";
			this.pnlPrgSpans.Size = new System.Drawing.Size(1200, 789);
			this.pnlPrgSpans.TabIndex = 20;
			// 
			// RowPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "RowPage";
			this.Size = new System.Drawing.Size(1300, 900);
			this.Load += new System.EventHandler(this.RowPage_Load);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel2.PerformLayout();
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel13.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.pnlPrgSpans.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Panel panel5;
		private EvlaTix.KMLib.Controls.KmSplitter splitter1;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.ComboBox cboTrendType;
		private System.Windows.Forms.Label lblTrendType;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private System.Windows.Forms.Label label20;
		private System.Windows.Forms.Label label21;
		private Ralvero.Common.UI.LinerPanel linerPanel13;
		private EvlaTix.AbnormalDetectionAiPlugin.TrendGraph ngGraph;
		private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
		private EvlaTix.AbnormalDetectionAiPlugin.TrendGraph okGraph;
		private EvlaTix.KMLib.Controls.PrgCodeViewCtrl prg;
		private System.Windows.Forms.Label lblName;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel panel3;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private Ralvero.Common.UI.BoolBox blnPrgSpansUse;
		private System.Windows.Forms.Panel pnlPrgSpans;
	}
}
