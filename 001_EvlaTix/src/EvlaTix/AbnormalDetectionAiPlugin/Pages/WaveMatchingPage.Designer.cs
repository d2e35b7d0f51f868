namespace EvlaTix.AbnormalDetectionAiPlugin.Pages {
	partial class WaveMatchingPage {
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(WaveMatchingPage));
			this.panel1 = new System.Windows.Forms.Panel();
			this.pnlTrendType = new System.Windows.Forms.Panel();
			this.panelEx1 = new Ralvero.Common.UI.PanelEx();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.cboTrendType = new System.Windows.Forms.ComboBox();
			this.label1 = new System.Windows.Forms.Label();
			this.pnlEnabled = new System.Windows.Forms.Panel();
			this.panelEx3 = new Ralvero.Common.UI.PanelEx();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.blnEnabled = new Ralvero.Common.UI.BoolBox();
			this.label4 = new System.Windows.Forms.Label();
			this.panel3 = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.panel5 = new System.Windows.Forms.Panel();
			this.pnlEdit = new Ralvero.Common.UI.LinerPanel();
			this.label3 = new System.Windows.Forms.Label();
			this.graph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.legendView = new Ralvero.Common.UI.LegendView();
			this.lblDate = new System.Windows.Forms.Label();
			this.panelEx2 = new Ralvero.Common.UI.PanelEx();
			this.panel6 = new System.Windows.Forms.Panel();
			this.pnlGraph = new System.Windows.Forms.Panel();
			this.pnlCalcResult = new System.Windows.Forms.Panel();
			this.calcMatchGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
			this.calcValueGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.calcLegendView = new Ralvero.Common.UI.LegendView();
			this.cboCalcResultIndex = new System.Windows.Forms.ComboBox();
			this.label6 = new System.Windows.Forms.Label();
			this.panel4 = new System.Windows.Forms.Panel();
			this.pnlMatchThreshold = new System.Windows.Forms.Panel();
			this.panelEx5 = new Ralvero.Common.UI.PanelEx();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.chkIsLight = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.panel2 = new System.Windows.Forms.Panel();
			this.btnMatchThresholdCalc = new EvlaTix.KMLib.Controls.KmButton();
			this.numMatchThreshold = new Ralvero.Common.UI.NumericBox();
			this.label5 = new System.Windows.Forms.Label();
			this.panel8 = new System.Windows.Forms.Panel();
			this.cboDataAmp = new System.Windows.Forms.ComboBox();
			this.label9 = new System.Windows.Forms.Label();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.panel10 = new System.Windows.Forms.Panel();
			this.panel11 = new System.Windows.Forms.Panel();
			this.pnlMain.SuspendLayout();
			this.panel1.SuspendLayout();
			this.pnlTrendType.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.pnlEnabled.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.pnlEdit.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.panel6.SuspendLayout();
			this.pnlGraph.SuspendLayout();
			this.pnlCalcResult.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.panel4.SuspendLayout();
			this.pnlMatchThreshold.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.panel10.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.AutoScroll = true;
			this.pnlMain.Controls.Add(this.pnlCalcResult);
			this.pnlMain.Controls.Add(this.linerPanel5);
			this.pnlMain.Controls.Add(this.pnlGraph);
			this.pnlMain.Controls.Add(this.pnlEdit);
			this.pnlMain.Size = new System.Drawing.Size(1200, 1500);
			this.pnlMain.TabIndex = 1;
			// 
			// panel1
			// 
			this.panel1.AutoSize = true;
			this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel1.Controls.Add(this.pnlTrendType);
			this.panel1.Controls.Add(this.pnlEnabled);
			this.panel1.Controls.Add(this.panel3);
			this.panel1.Controls.Add(this.label2);
			this.panel1.Controls.Add(this.panel5);
			this.pnlEdit.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.panel1.Location = new System.Drawing.Point(250, 0);
			this.panel1.MaximumSize = new System.Drawing.Size(700, 0);
			this.panel1.MinimumSize = new System.Drawing.Size(700, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(700, 265);
			this.panel1.TabIndex = 0;
			this.pnlEdit.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnlTrendType
			// 
			this.pnlTrendType.AutoSize = true;
			this.pnlTrendType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlTrendType.Controls.Add(this.panelEx1);
			this.pnlTrendType.Controls.Add(this.linerPanel2);
			this.pnlTrendType.Controls.Add(this.label1);
			this.pnlTrendType.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlTrendType.Location = new System.Drawing.Point(0, 166);
			this.pnlTrendType.Name = "pnlTrendType";
			this.pnlTrendType.Size = new System.Drawing.Size(700, 96);
			this.pnlTrendType.TabIndex = 22;
			// 
			// panelEx1
			// 
			this.panelEx1.AutoScrollControlIntoView = true;
			this.panelEx1.BackColor = System.Drawing.Color.Transparent;
			this.panelEx1.BorderColor = System.Drawing.Color.Black;
			this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx1.BorderWidth = 0;
			this.panelEx1.Curvature = 0;
			this.panelEx1.Cutting = 0;
			this.panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx1.FillColor = System.Drawing.Color.Transparent;
			this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx1.FillColor2Position = 0.5F;
			this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx1.Location = new System.Drawing.Point(0, 56);
			this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseWheelEnabled = true;
			this.panelEx1.Name = "panelEx1";
			this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx1.SeparatorWidth = 1;
			this.panelEx1.ShowHSeparator = true;
			this.panelEx1.ShowVSeparator = false;
			this.panelEx1.Size = new System.Drawing.Size(700, 40);
			this.panelEx1.TabIndex = 18;
			this.panelEx1.UseCurvatureLeftBottom = true;
			this.panelEx1.UseCurvatureLeftTop = true;
			this.panelEx1.UseCurvatureRightBottom = true;
			this.panelEx1.UseCurvatureRightTop = true;
			this.panelEx1.UseCuttingLeftBottom = true;
			this.panelEx1.UseCuttingLeftTop = true;
			this.panelEx1.UseCuttingRightBottom = true;
			this.panelEx1.UseCuttingRightTop = true;
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.cboTrendType);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 16);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(700, 40);
			this.linerPanel2.TabIndex = 17;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// cboTrendType
			// 
			this.cboTrendType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTrendType.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.cboTrendType.FormattingEnabled = true;
			this.linerPanel2.SetHorizontalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.cboTrendType.Location = new System.Drawing.Point(0, 6);
			this.cboTrendType.Name = "cboTrendType";
			this.cboTrendType.Size = new System.Drawing.Size(700, 29);
			this.cboTrendType.TabIndex = 0;
			this.linerPanel2.SetVerticalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboTrendType.SelectedIndexChanged += new System.EventHandler(this.cboTrendType_SelectedIndexChanged);
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Dock = System.Windows.Forms.DockStyle.Top;
			this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(124, 16);
			this.label1.TabIndex = 16;
			this.label1.Text = "||対象データ項目||";
			// 
			// pnlEnabled
			// 
			this.pnlEnabled.AutoSize = true;
			this.pnlEnabled.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlEnabled.Controls.Add(this.panelEx3);
			this.pnlEnabled.Controls.Add(this.linerPanel3);
			this.pnlEnabled.Controls.Add(this.label4);
			this.pnlEnabled.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlEnabled.Location = new System.Drawing.Point(0, 70);
			this.pnlEnabled.Name = "pnlEnabled";
			this.pnlEnabled.Size = new System.Drawing.Size(700, 96);
			this.pnlEnabled.TabIndex = 21;
			// 
			// panelEx3
			// 
			this.panelEx3.AutoScrollControlIntoView = true;
			this.panelEx3.BackColor = System.Drawing.Color.Transparent;
			this.panelEx3.BorderColor = System.Drawing.Color.Black;
			this.panelEx3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx3.BorderWidth = 0;
			this.panelEx3.Curvature = 0;
			this.panelEx3.Cutting = 0;
			this.panelEx3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx3.FillColor = System.Drawing.Color.Transparent;
			this.panelEx3.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx3.FillColor2Position = 0.5F;
			this.panelEx3.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx3.Location = new System.Drawing.Point(0, 56);
			this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx3.MouseWheelEnabled = true;
			this.panelEx3.Name = "panelEx3";
			this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx3.SeparatorWidth = 1;
			this.panelEx3.ShowHSeparator = true;
			this.panelEx3.ShowVSeparator = false;
			this.panelEx3.Size = new System.Drawing.Size(700, 40);
			this.panelEx3.TabIndex = 18;
			this.panelEx3.UseCurvatureLeftBottom = true;
			this.panelEx3.UseCurvatureLeftTop = true;
			this.panelEx3.UseCurvatureRightBottom = true;
			this.panelEx3.UseCurvatureRightTop = true;
			this.panelEx3.UseCuttingLeftBottom = true;
			this.panelEx3.UseCuttingLeftTop = true;
			this.panelEx3.UseCuttingRightBottom = true;
			this.panelEx3.UseCuttingRightTop = true;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.blnEnabled);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 16);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(700, 40);
			this.linerPanel3.TabIndex = 17;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// blnEnabled
			// 
			this.blnEnabled.FalseText = "||行わない||";
			this.blnEnabled.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.blnEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.blnEnabled.IsVertical = false;
			this.blnEnabled.Location = new System.Drawing.Point(0, 0);
			this.blnEnabled.Name = "blnEnabled";
			this.blnEnabled.ReversArrange = false;
			this.blnEnabled.Size = new System.Drawing.Size(700, 40);
			this.blnEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
			this.blnEnabled.TabIndex = 19;
			this.blnEnabled.TrueText = "||行う||";
			this.blnEnabled.Value = true;
			this.linerPanel3.SetVerticalDock(this.blnEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.blnEnabled.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// label4
			// 
			this.label4.AutoSize = true;
			this.label4.Dock = System.Windows.Forms.DockStyle.Top;
			this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label4.Location = new System.Drawing.Point(0, 0);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(99, 16);
			this.label4.TabIndex = 16;
			this.label4.Text = "||波形合わせ||";
			// 
			// panel3
			// 
			this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel3.Location = new System.Drawing.Point(0, 50);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(700, 20);
			this.panel3.TabIndex = 4;
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label2.Location = new System.Drawing.Point(0, 20);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(700, 30);
			this.label2.TabIndex = 3;
			this.label2.Text = "||波形合わせの設定を行ってください。||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// panel5
			// 
			this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel5.Location = new System.Drawing.Point(0, 0);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(700, 20);
			this.panel5.TabIndex = 9;
			// 
			// pnlEdit
			// 
			this.pnlEdit.AutoSize = true;
			this.pnlEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlEdit.Controls.Add(this.panel1);
			this.pnlEdit.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlEdit.Header.FontSize = 0F;
			this.pnlEdit.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlEdit.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlEdit.Header.Text = "";
			this.pnlEdit.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlEdit.Header.Visible = false;
			this.pnlEdit.Header.Width = 150;
			this.pnlEdit.Location = new System.Drawing.Point(0, 0);
			this.pnlEdit.Name = "pnlEdit";
			this.pnlEdit.Size = new System.Drawing.Size(1200, 265);
			this.pnlEdit.TabIndex = 2;
			this.pnlEdit.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlEdit.UnderlineVisible = false;
			// 
			// label3
			// 
			this.label3.AutoSize = true;
			this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label3.Location = new System.Drawing.Point(0, 12);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(119, 16);
			this.label3.TabIndex = 17;
			this.label3.Text = "||波形範囲選択||";
			this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// graph
			// 
			this.graph.CanLineSelect = false;
			this.graph.CanMultiSelect = false;
			this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.graph.HeaderText = "";
			this.graph.Location = new System.Drawing.Point(0, 0);
			this.graph.Margin = new System.Windows.Forms.Padding(21, 12, 21, 12);
			this.graph.Name = "graph";
			this.graph.SelectedItem = null;
			this.graph.Size = new System.Drawing.Size(1200, 300);
			this.graph.TabIndex = 18;
			this.graph.XAxisTypeAuto = true;
			this.graph.VBandDragged += new System.EventHandler(this.graph_VBandDragged);
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.legendView);
			this.linerPanel4.Controls.Add(this.lblDate);
			this.linerPanel4.Controls.Add(this.label3);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 0);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(1200, 40);
			this.linerPanel4.TabIndex = 19;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// legendView
			// 
			this.legendView.CanContainInvisibleSeries = false;
			this.legendView.CheckVisible = false;
			this.legendView.ColorTextEnabled = false;
			this.legendView.HighlightForeColor = System.Drawing.Color.Empty;
			this.linerPanel4.SetHorizontalDock(this.legendView, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Left;
			this.legendView.ItemHeight = 30;
			this.legendView.ItemSeparatorSize = 4;
			this.legendView.ItemWidth = 100;
			this.legendView.Location = new System.Drawing.Point(660, 5);
			this.legendView.Margin = new System.Windows.Forms.Padding(0);
			this.legendView.MarkWidth = 20;
			this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
			this.legendView.Name = "legendView";
			this.legendView.Size = new System.Drawing.Size(300, 30);
			this.legendView.TabIndex = 19;
			this.linerPanel4.SetVerticalDock(this.legendView, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.legendView.WordWrap = false;
			// 
			// lblDate
			// 
			this.lblDate.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.lblDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblDate.Location = new System.Drawing.Point(960, 0);
			this.lblDate.Name = "lblDate";
			this.lblDate.Size = new System.Drawing.Size(240, 40);
			this.lblDate.TabIndex = 18;
			this.lblDate.Text = "***";
			this.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel4.SetVerticalDock(this.lblDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// panelEx2
			// 
			this.panelEx2.AutoScrollControlIntoView = true;
			this.panelEx2.BackColor = System.Drawing.Color.Transparent;
			this.panelEx2.BorderColor = System.Drawing.Color.Black;
			this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx2.BorderWidth = 0;
			this.panelEx2.Curvature = 0;
			this.panelEx2.Cutting = 0;
			this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx2.FillColor = System.Drawing.Color.Transparent;
			this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx2.FillColor2Position = 0.5F;
			this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx2.Location = new System.Drawing.Point(0, 340);
			this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx2.MouseWheelEnabled = true;
			this.panelEx2.Name = "panelEx2";
			this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx2.SeparatorWidth = 1;
			this.panelEx2.ShowHSeparator = true;
			this.panelEx2.ShowVSeparator = false;
			this.panelEx2.Size = new System.Drawing.Size(1200, 40);
			this.panelEx2.TabIndex = 20;
			this.panelEx2.UseCurvatureLeftBottom = true;
			this.panelEx2.UseCurvatureLeftTop = true;
			this.panelEx2.UseCurvatureRightBottom = true;
			this.panelEx2.UseCurvatureRightTop = true;
			this.panelEx2.UseCuttingLeftBottom = true;
			this.panelEx2.UseCuttingLeftTop = true;
			this.panelEx2.UseCuttingRightBottom = true;
			this.panelEx2.UseCuttingRightTop = true;
			// 
			// panel6
			// 
			this.panel6.Controls.Add(this.graph);
			this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel6.Location = new System.Drawing.Point(0, 40);
			this.panel6.Name = "panel6";
			this.panel6.Size = new System.Drawing.Size(1200, 300);
			this.panel6.TabIndex = 22;
			// 
			// pnlGraph
			// 
			this.pnlGraph.AutoSize = true;
			this.pnlGraph.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlGraph.Controls.Add(this.panelEx2);
			this.pnlGraph.Controls.Add(this.panel6);
			this.pnlGraph.Controls.Add(this.linerPanel4);
			this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlGraph.Location = new System.Drawing.Point(0, 265);
			this.pnlGraph.Name = "pnlGraph";
			this.pnlGraph.Size = new System.Drawing.Size(1200, 380);
			this.pnlGraph.TabIndex = 19;
			// 
			// pnlCalcResult
			// 
			this.pnlCalcResult.AutoSize = true;
			this.pnlCalcResult.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlCalcResult.BackColor = System.Drawing.SystemColors.ControlLight;
			this.pnlCalcResult.Controls.Add(this.calcMatchGraph);
			this.pnlCalcResult.Controls.Add(this.calcValueGraph);
			this.pnlCalcResult.Controls.Add(this.linerPanel1);
			this.pnlCalcResult.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlCalcResult.Location = new System.Drawing.Point(0, 748);
			this.pnlCalcResult.Name = "pnlCalcResult";
			this.pnlCalcResult.Size = new System.Drawing.Size(1200, 540);
			this.pnlCalcResult.TabIndex = 22;
			// 
			// calcMatchGraph
			// 
			this.calcMatchGraph.CanLineSelect = false;
			this.calcMatchGraph.CanMultiSelect = false;
			this.calcMatchGraph.Dock = System.Windows.Forms.DockStyle.Top;
			this.calcMatchGraph.HeaderText = "";
			this.calcMatchGraph.Location = new System.Drawing.Point(0, 290);
			this.calcMatchGraph.Margin = new System.Windows.Forms.Padding(48, 21, 48, 21);
			this.calcMatchGraph.Name = "calcMatchGraph";
			this.calcMatchGraph.SelectedItem = null;
			this.calcMatchGraph.Size = new System.Drawing.Size(1200, 250);
			this.calcMatchGraph.TabIndex = 25;
			this.calcMatchGraph.XAxisTypeAuto = true;
			this.calcMatchGraph.ScaleChanged += new System.EventHandler(this.calcMatchGraph_ScaleChanged);
			// 
			// calcValueGraph
			// 
			this.calcValueGraph.CanLineSelect = false;
			this.calcValueGraph.CanMultiSelect = false;
			this.calcValueGraph.Dock = System.Windows.Forms.DockStyle.Top;
			this.calcValueGraph.HeaderText = "";
			this.calcValueGraph.Location = new System.Drawing.Point(0, 40);
			this.calcValueGraph.Margin = new System.Windows.Forms.Padding(32, 16, 32, 16);
			this.calcValueGraph.Name = "calcValueGraph";
			this.calcValueGraph.SelectedItem = null;
			this.calcValueGraph.Size = new System.Drawing.Size(1200, 250);
			this.calcValueGraph.TabIndex = 24;
			this.calcValueGraph.XAxisTypeAuto = true;
			this.calcValueGraph.ScaleChanged += new System.EventHandler(this.calcValueGraph_ScaleChanged);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.calcLegendView);
			this.linerPanel1.Controls.Add(this.cboCalcResultIndex);
			this.linerPanel1.Controls.Add(this.label6);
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
			this.linerPanel1.Size = new System.Drawing.Size(1200, 40);
			this.linerPanel1.TabIndex = 23;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// calcLegendView
			// 
			this.calcLegendView.CanContainInvisibleSeries = false;
			this.calcLegendView.CheckVisible = false;
			this.calcLegendView.ColorTextEnabled = false;
			this.calcLegendView.HighlightForeColor = System.Drawing.Color.Empty;
			this.linerPanel1.SetHorizontalDock(this.calcLegendView, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.calcLegendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Left;
			this.calcLegendView.ItemHeight = 30;
			this.calcLegendView.ItemSeparatorSize = 4;
			this.calcLegendView.ItemWidth = 100;
			this.calcLegendView.Location = new System.Drawing.Point(810, 5);
			this.calcLegendView.Margin = new System.Windows.Forms.Padding(0);
			this.calcLegendView.MarkWidth = 20;
			this.calcLegendView.MinimumSize = new System.Drawing.Size(1, 1);
			this.calcLegendView.Name = "calcLegendView";
			this.calcLegendView.Size = new System.Drawing.Size(150, 30);
			this.calcLegendView.TabIndex = 19;
			this.linerPanel1.SetVerticalDock(this.calcLegendView, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.calcLegendView.WordWrap = false;
			// 
			// cboCalcResultIndex
			// 
			this.cboCalcResultIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboCalcResultIndex.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.cboCalcResultIndex.FormattingEnabled = true;
			this.linerPanel1.SetHorizontalDock(this.cboCalcResultIndex, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.cboCalcResultIndex.Location = new System.Drawing.Point(960, 6);
			this.cboCalcResultIndex.Name = "cboCalcResultIndex";
			this.cboCalcResultIndex.Size = new System.Drawing.Size(240, 29);
			this.cboCalcResultIndex.TabIndex = 20;
			this.linerPanel1.SetVerticalDock(this.cboCalcResultIndex, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboCalcResultIndex.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// label6
			// 
			this.label6.AutoSize = true;
			this.label6.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label6.Location = new System.Drawing.Point(0, 12);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(119, 16);
			this.label6.TabIndex = 17;
			this.label6.Text = "||類似度計算結果||";
			this.linerPanel1.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// panel4
			// 
			this.panel4.AutoSize = true;
			this.panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel4.Controls.Add(this.pnlMatchThreshold);
			this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.panel4.Location = new System.Drawing.Point(175, 0);
			this.panel4.MaximumSize = new System.Drawing.Size(850, 0);
			this.panel4.MinimumSize = new System.Drawing.Size(850, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(850, 103);
			this.panel4.TabIndex = 0;
			this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnlMatchThreshold
			// 
			this.pnlMatchThreshold.AutoSize = true;
			this.pnlMatchThreshold.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlMatchThreshold.Controls.Add(this.panelEx5);
			this.pnlMatchThreshold.Controls.Add(this.linerPanel6);
			this.pnlMatchThreshold.Controls.Add(this.panel10);
			this.pnlMatchThreshold.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMatchThreshold.Location = new System.Drawing.Point(0, 0);
			this.pnlMatchThreshold.Name = "pnlMatchThreshold";
			this.pnlMatchThreshold.Size = new System.Drawing.Size(850, 100);
			this.pnlMatchThreshold.TabIndex = 21;
			// 
			// panelEx5
			// 
			this.panelEx5.AutoScrollControlIntoView = true;
			this.panelEx5.BackColor = System.Drawing.Color.Transparent;
			this.panelEx5.BorderColor = System.Drawing.Color.Black;
			this.panelEx5.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx5.BorderWidth = 0;
			this.panelEx5.Curvature = 0;
			this.panelEx5.Cutting = 0;
			this.panelEx5.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx5.FillColor = System.Drawing.Color.Transparent;
			this.panelEx5.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx5.FillColor2Position = 0.5F;
			this.panelEx5.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx5.Location = new System.Drawing.Point(0, 60);
			this.panelEx5.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx5.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx5.MouseWheelEnabled = true;
			this.panelEx5.Name = "panelEx5";
			this.panelEx5.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx5.SeparatorWidth = 1;
			this.panelEx5.ShowHSeparator = true;
			this.panelEx5.ShowVSeparator = false;
			this.panelEx5.Size = new System.Drawing.Size(850, 40);
			this.panelEx5.TabIndex = 18;
			this.panelEx5.UseCurvatureLeftBottom = true;
			this.panelEx5.UseCurvatureLeftTop = true;
			this.panelEx5.UseCurvatureRightBottom = true;
			this.panelEx5.UseCurvatureRightTop = true;
			this.panelEx5.UseCuttingLeftBottom = true;
			this.panelEx5.UseCuttingLeftTop = true;
			this.panelEx5.UseCuttingRightBottom = true;
			this.panelEx5.UseCuttingRightTop = true;
			// 
			// linerPanel6
			// 
			this.linerPanel6.Controls.Add(this.chkIsLight);
			this.linerPanel6.Controls.Add(this.panel2);
			this.linerPanel6.Controls.Add(this.btnMatchThresholdCalc);
			this.linerPanel6.Controls.Add(this.numMatchThreshold);
			this.linerPanel6.Controls.Add(this.panel8);
			this.linerPanel6.Controls.Add(this.cboDataAmp);
			this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel6.Header.Text = "";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = false;
			this.linerPanel6.Header.Width = 150;
			this.linerPanel6.Location = new System.Drawing.Point(0, 20);
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Size = new System.Drawing.Size(850, 40);
			this.linerPanel6.TabIndex = 19;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			// 
			// chkIsLight
			// 
			this.chkIsLight.AutoSize = true;
			this.chkIsLight.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkIsLight.BackgroundImage")));
			this.chkIsLight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkIsLight.FillColor = System.Drawing.Color.Transparent;
			this.chkIsLight.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel6.SetHorizontalDock(this.chkIsLight, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.chkIsLight.Location = new System.Drawing.Point(630, 0);
			this.chkIsLight.Name = "chkIsLight";
			this.chkIsLight.PressColorRate = 80;
			this.chkIsLight.Size = new System.Drawing.Size(148, 40);
			this.chkIsLight.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.chkIsLight.TabIndex = 11;
			this.chkIsLight.Text = "||計算軽量化(推奨)||";
			this.chkIsLight.UseVisualStyleBackColor = true;
			this.linerPanel6.SetVerticalDock(this.chkIsLight, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.chkIsLight.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// panel2
			// 
			this.linerPanel6.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel2.Location = new System.Drawing.Point(610, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(20, 40);
			this.panel2.TabIndex = 10;
			this.linerPanel6.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnMatchThresholdCalc
			// 
			this.btnMatchThresholdCalc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMatchThresholdCalc.BackgroundImage")));
			this.btnMatchThresholdCalc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMatchThresholdCalc.BackgroundSize = 0;
			this.btnMatchThresholdCalc.DisabledImage = null;
			this.btnMatchThresholdCalc.EnabledImage = null;
			this.btnMatchThresholdCalc.FillColor = System.Drawing.Color.Transparent;
			this.btnMatchThresholdCalc.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMatchThresholdCalc.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel6.SetHorizontalDock(this.btnMatchThresholdCalc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnMatchThresholdCalc.Location = new System.Drawing.Point(410, 0);
			this.btnMatchThresholdCalc.Name = "btnMatchThresholdCalc";
			this.btnMatchThresholdCalc.Size = new System.Drawing.Size(200, 40);
			this.btnMatchThresholdCalc.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnMatchThresholdCalc.TabIndex = 9;
			this.btnMatchThresholdCalc.Text = "||自動計算||";
			this.btnMatchThresholdCalc.UseVisualStyleBackColor = true;
			this.linerPanel6.SetVerticalDock(this.btnMatchThresholdCalc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnMatchThresholdCalc.Click += new System.EventHandler(this.btnMatchThresholdCalc_Click);
			// 
			// numMatchThreshold
			// 
			this.numMatchThreshold.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel6.SetHorizontalDock(this.numMatchThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numMatchThreshold.Increment = new decimal(new int[] { 0, 0, 0, 0 });
			this.numMatchThreshold.Location = new System.Drawing.Point(220, 6);
			this.numMatchThreshold.Name = "numMatchThreshold";
			this.numMatchThreshold.Size = new System.Drawing.Size(190, 28);
			this.numMatchThreshold.TabIndex = 2;
			this.numMatchThreshold.Text = "0";
			this.numMatchThreshold.Value = new decimal(new int[] { 0, 0, 0, 0 });
			this.linerPanel6.SetVerticalDock(this.numMatchThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.numMatchThreshold.Validated += new System.EventHandler(this.ctl_CtlChange);
			// 
			// label5
			// 
			this.label5.AutoSize = true;
			this.label5.Dock = System.Windows.Forms.DockStyle.Left;
			this.label5.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label5.Location = new System.Drawing.Point(220, 0);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(194, 16);
			this.label5.TabIndex = 17;
			this.label5.Text = "||トリガー波形の類似度閾値||";
			this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// panel8
			// 
			this.linerPanel6.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel8.Location = new System.Drawing.Point(200, 0);
			this.panel8.Name = "panel8";
			this.panel8.Size = new System.Drawing.Size(20, 40);
			this.panel8.TabIndex = 20;
			this.linerPanel6.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// cboDataAmp
			// 
			this.cboDataAmp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboDataAmp.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.cboDataAmp.FormattingEnabled = true;
			this.linerPanel6.SetHorizontalDock(this.cboDataAmp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboDataAmp.Location = new System.Drawing.Point(0, 6);
			this.cboDataAmp.Name = "cboDataAmp";
			this.cboDataAmp.Size = new System.Drawing.Size(200, 29);
			this.cboDataAmp.TabIndex = 13;
			this.linerPanel6.SetVerticalDock(this.cboDataAmp, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboDataAmp.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// label9
			// 
			this.label9.Dock = System.Windows.Forms.DockStyle.Left;
			this.label9.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label9.Location = new System.Drawing.Point(0, 0);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(200, 20);
			this.label9.TabIndex = 16;
			this.label9.Text = "||データ増幅量||";
			this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// linerPanel5
			// 
			this.linerPanel5.AutoSize = true;
			this.linerPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel5.Controls.Add(this.panel4);
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point(0, 645);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(1200, 103);
			this.linerPanel5.TabIndex = 21;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// panel10
			// 
			this.panel10.Controls.Add(this.label5);
			this.panel10.Controls.Add(this.panel11);
			this.panel10.Controls.Add(this.label9);
			this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel10.Location = new System.Drawing.Point(0, 0);
			this.panel10.Name = "panel10";
			this.panel10.Size = new System.Drawing.Size(850, 20);
			this.panel10.TabIndex = 21;
			// 
			// panel11
			// 
			this.panel11.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel11.Location = new System.Drawing.Point(200, 0);
			this.panel11.Name = "panel11";
			this.panel11.Size = new System.Drawing.Size(20, 20);
			this.panel11.TabIndex = 21;
			// 
			// WaveMatchingPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "WaveMatchingPage";
			this.Size = new System.Drawing.Size(1300, 1500);
			this.pnlMain.ResumeLayout(false);
			this.pnlMain.PerformLayout();
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.pnlTrendType.ResumeLayout(false);
			this.pnlTrendType.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.pnlEnabled.ResumeLayout(false);
			this.pnlEnabled.PerformLayout();
			this.linerPanel3.ResumeLayout(false);
			this.pnlEdit.ResumeLayout(false);
			this.pnlEdit.PerformLayout();
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel4.PerformLayout();
			this.panel6.ResumeLayout(false);
			this.pnlGraph.ResumeLayout(false);
			this.pnlCalcResult.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.panel4.ResumeLayout(false);
			this.panel4.PerformLayout();
			this.pnlMatchThreshold.ResumeLayout(false);
			this.linerPanel6.ResumeLayout(false);
			this.linerPanel6.PerformLayout();
			this.linerPanel5.ResumeLayout(false);
			this.linerPanel5.PerformLayout();
			this.panel10.ResumeLayout(false);
			this.panel10.PerformLayout();
			this.ResumeLayout(false);
		}

		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Panel panel5;
		private Ralvero.Common.UI.LinerPanel pnlEdit;
		private System.Windows.Forms.Panel pnlEnabled;
		private Ralvero.Common.UI.PanelEx panelEx3;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private Ralvero.Common.UI.BoolBox blnEnabled;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Panel pnlTrendType;
		private Ralvero.Common.UI.PanelEx panelEx1;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.ComboBox cboTrendType;
		private System.Windows.Forms.Label label3;
		private EvlaTix.AbnormalDetectionAiPlugin.TrendGraph graph;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private Ralvero.Common.UI.LegendView legendView;
		private System.Windows.Forms.Label lblDate;
		private Ralvero.Common.UI.PanelEx panelEx2;
		private System.Windows.Forms.Panel panel6;
		private System.Windows.Forms.Panel pnlGraph;
		private System.Windows.Forms.Panel pnlCalcResult;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private Ralvero.Common.UI.LegendView calcLegendView;
		private System.Windows.Forms.ComboBox cboCalcResultIndex;
		private System.Windows.Forms.Label label6;
		private EvlaTix.AbnormalDetectionAiPlugin.TrendGraph calcValueGraph;
		private EvlaTix.AbnormalDetectionAiPlugin.TrendGraph calcMatchGraph;
		private Ralvero.Common.UI.LinerPanel linerPanel5;
		private System.Windows.Forms.Panel panel4;
		private System.Windows.Forms.Panel pnlMatchThreshold;
		private Ralvero.Common.UI.PanelEx panelEx5;
		private Ralvero.Common.UI.LinerPanel linerPanel6;
		private EvlaTix.KMLib.Controls.KmCheckBox chkIsLight;
		private System.Windows.Forms.Panel panel2;
		private EvlaTix.KMLib.Controls.KmButton btnMatchThresholdCalc;
		private Ralvero.Common.UI.NumericBox numMatchThreshold;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.ComboBox cboDataAmp;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.Panel panel8;
		private System.Windows.Forms.Panel panel10;
		private System.Windows.Forms.Panel panel11;
	}
}
