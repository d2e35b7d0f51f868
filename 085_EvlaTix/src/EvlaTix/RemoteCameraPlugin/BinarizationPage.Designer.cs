using Common = Ralvero.Common;
namespace EvlaTix.RemoteCameraPlugin
{
	partial class BinarizationPage
	{
		/// <summary> 
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(BinarizationPage));
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.lblDetail = new System.Windows.Forms.Label();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.panel1 = new System.Windows.Forms.Panel();
			this.pnlMacroValue = new System.Windows.Forms.Panel();
			this.panelEx3 = new Ralvero.Common.UI.PanelEx();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.numPixelThreshold = new Ralvero.Common.UI.NumericBox();
			this.label8 = new System.Windows.Forms.Label();
			this.panelEx1 = new Ralvero.Common.UI.PanelEx();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.imgDest = new System.Windows.Forms.PictureBox();
			this.lblPixelCount = new System.Windows.Forms.Label();
			this.label5 = new System.Windows.Forms.Label();
			this.panel2 = new System.Windows.Forms.Panel();
			this.imgSrc = new System.Windows.Forms.PictureBox();
			this.label7 = new System.Windows.Forms.Label();
			this.label4 = new System.Windows.Forms.Label();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.lblBinarizationThreshold = new System.Windows.Forms.Label();
			this.btnBinarizationThresholdCalc = new EvlaTix.KMLib.Controls.KmButton();
			this.trackBinarizationThreshold = new System.Windows.Forms.TrackBar();
			this.label2 = new System.Windows.Forms.Label();
			this.panel4 = new System.Windows.Forms.Panel();
			this.pnlMain.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.panel1.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.panel3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.imgDest)).BeginInit();
			this.panel2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.imgSrc)).BeginInit();
			this.linerPanel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.trackBinarizationThreshold)).BeginInit();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.linerPanel7);
			this.pnlMain.Controls.Add(this.lblDetail);
			this.pnlMain.Size = new System.Drawing.Size(1300, 1000);
			this.pnlMain.TabIndex = 1;
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
			// 
			// lblDetail
			// 
			this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblDetail.Location = new System.Drawing.Point(0, 0);
			this.lblDetail.Name = "lblDetail";
			this.lblDetail.Size = new System.Drawing.Size(1300, 50);
			this.lblDetail.TabIndex = 4;
			this.lblDetail.Text = "||二値化設定を行ってください。||";
			this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// linerPanel7
			// 
			this.linerPanel7.Controls.Add(this.panel1);
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point(0, 50);
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Size = new System.Drawing.Size(1300, 950);
			this.linerPanel7.TabIndex = 13;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// panel1
			// 
			this.panel1.AutoScroll = true;
			this.panel1.Controls.Add(this.pnlMacroValue);
			this.panel1.Controls.Add(this.panelEx3);
			this.panel1.Controls.Add(this.linerPanel4);
			this.panel1.Controls.Add(this.label8);
			this.panel1.Controls.Add(this.panelEx1);
			this.panel1.Controls.Add(this.linerPanel3);
			this.panel1.Controls.Add(this.linerPanel1);
			this.panel1.Controls.Add(this.label2);
			this.panel1.Controls.Add(this.panel4);
			this.linerPanel7.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.panel1.Location = new System.Drawing.Point(350, 0);
			this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
			this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(600, 950);
			this.panel1.TabIndex = 1;
			this.linerPanel7.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnlMacroValue
			// 
			this.pnlMacroValue.AutoSize = true;
			this.pnlMacroValue.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMacroValue.Location = new System.Drawing.Point(0, 442);
			this.pnlMacroValue.Name = "pnlMacroValue";
			this.pnlMacroValue.Size = new System.Drawing.Size(600, 0);
			this.pnlMacroValue.TabIndex = 34;
			// 
			// panelEx3
			// 
			this.panelEx3.AutoScrollControlIntoView = true;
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
			this.panelEx3.Location = new System.Drawing.Point(0, 412);
			this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx3.MouseWheelEnabled = true;
			this.panelEx3.Name = "panelEx3";
			this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx3.SeparatorWidth = 1;
			this.panelEx3.ShowHSeparator = true;
			this.panelEx3.ShowVSeparator = false;
			this.panelEx3.Size = new System.Drawing.Size(600, 30);
			this.panelEx3.TabIndex = 26;
			this.panelEx3.UseCurvatureLeftBottom = true;
			this.panelEx3.UseCurvatureLeftTop = true;
			this.panelEx3.UseCurvatureRightBottom = true;
			this.panelEx3.UseCurvatureRightTop = true;
			this.panelEx3.UseCuttingLeftBottom = true;
			this.panelEx3.UseCuttingLeftTop = true;
			this.panelEx3.UseCuttingRightBottom = true;
			this.panelEx3.UseCuttingRightTop = true;
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.numPixelThreshold);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 367);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(600, 45);
			this.linerPanel4.TabIndex = 25;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// numPixelThreshold
			// 
			this.numPixelThreshold.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.numPixelThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numPixelThreshold.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numPixelThreshold.Location = new System.Drawing.Point(0, 8);
			this.numPixelThreshold.Name = "numPixelThreshold";
			this.numPixelThreshold.Size = new System.Drawing.Size(200, 28);
			this.numPixelThreshold.TabIndex = 0;
			this.numPixelThreshold.Text = "0";
			this.numPixelThreshold.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel4.SetVerticalDock(this.numPixelThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.numPixelThreshold.Validated += new System.EventHandler(this.ctrl_Changed);
			// 
			// label8
			// 
			this.label8.AutoSize = true;
			this.label8.Dock = System.Windows.Forms.DockStyle.Top;
			this.label8.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label8.Location = new System.Drawing.Point(0, 351);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(133, 16);
			this.label8.TabIndex = 24;
			this.label8.Text = "||ピクセル数の閾値||";
			// 
			// panelEx1
			// 
			this.panelEx1.AutoScrollControlIntoView = true;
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
			this.panelEx1.Location = new System.Drawing.Point(0, 321);
			this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseWheelEnabled = true;
			this.panelEx1.Name = "panelEx1";
			this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx1.SeparatorWidth = 1;
			this.panelEx1.ShowHSeparator = true;
			this.panelEx1.ShowVSeparator = false;
			this.panelEx1.Size = new System.Drawing.Size(600, 30);
			this.panelEx1.TabIndex = 23;
			this.panelEx1.UseCurvatureLeftBottom = true;
			this.panelEx1.UseCurvatureLeftTop = true;
			this.panelEx1.UseCurvatureRightBottom = true;
			this.panelEx1.UseCurvatureRightTop = true;
			this.panelEx1.UseCuttingLeftBottom = true;
			this.panelEx1.UseCuttingLeftTop = true;
			this.panelEx1.UseCuttingRightBottom = true;
			this.panelEx1.UseCuttingRightTop = true;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.panel3);
			this.linerPanel3.Controls.Add(this.panel2);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 81);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(600, 240);
			this.linerPanel3.TabIndex = 22;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// panel3
			// 
			this.panel3.BackColor = System.Drawing.Color.Black;
			this.panel3.Controls.Add(this.imgDest);
			this.panel3.Controls.Add(this.lblPixelCount);
			this.panel3.Controls.Add(this.label5);
			this.linerPanel3.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.panel3.Location = new System.Drawing.Point(310, 0);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(290, 240);
			this.panel3.TabIndex = 1;
			this.linerPanel3.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// imgDest
			// 
			this.imgDest.Dock = System.Windows.Forms.DockStyle.Fill;
			this.imgDest.Location = new System.Drawing.Point(0, 20);
			this.imgDest.Name = "imgDest";
			this.imgDest.Size = new System.Drawing.Size(290, 200);
			this.imgDest.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
			this.imgDest.TabIndex = 25;
			this.imgDest.TabStop = false;
			// 
			// lblPixelCount
			// 
			this.lblPixelCount.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.lblPixelCount.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblPixelCount.ForeColor = System.Drawing.Color.White;
			this.lblPixelCount.Location = new System.Drawing.Point(0, 220);
			this.lblPixelCount.Name = "lblPixelCount";
			this.lblPixelCount.Size = new System.Drawing.Size(290, 20);
			this.lblPixelCount.TabIndex = 22;
			this.lblPixelCount.Text = "***";
			this.lblPixelCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// label5
			// 
			this.label5.Dock = System.Windows.Forms.DockStyle.Top;
			this.label5.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label5.ForeColor = System.Drawing.Color.White;
			this.label5.Location = new System.Drawing.Point(0, 0);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(290, 20);
			this.label5.TabIndex = 21;
			this.label5.Text = "||二値化後||";
			this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// panel2
			// 
			this.panel2.BackColor = System.Drawing.Color.Black;
			this.panel2.Controls.Add(this.imgSrc);
			this.panel2.Controls.Add(this.label7);
			this.panel2.Controls.Add(this.label4);
			this.linerPanel3.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel2.Location = new System.Drawing.Point(0, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(290, 240);
			this.panel2.TabIndex = 0;
			this.linerPanel3.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// imgSrc
			// 
			this.imgSrc.Dock = System.Windows.Forms.DockStyle.Fill;
			this.imgSrc.Location = new System.Drawing.Point(0, 20);
			this.imgSrc.Name = "imgSrc";
			this.imgSrc.Size = new System.Drawing.Size(290, 200);
			this.imgSrc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
			this.imgSrc.TabIndex = 24;
			this.imgSrc.TabStop = false;
			// 
			// label7
			// 
			this.label7.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.label7.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label7.ForeColor = System.Drawing.Color.White;
			this.label7.Location = new System.Drawing.Point(0, 220);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(290, 20);
			this.label7.TabIndex = 23;
			this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// label4
			// 
			this.label4.Dock = System.Windows.Forms.DockStyle.Top;
			this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label4.ForeColor = System.Drawing.Color.White;
			this.label4.Location = new System.Drawing.Point(0, 0);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(290, 20);
			this.label4.TabIndex = 21;
			this.label4.Text = "||二値化前||";
			this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.lblBinarizationThreshold);
			this.linerPanel1.Controls.Add(this.btnBinarizationThresholdCalc);
			this.linerPanel1.Controls.Add(this.trackBinarizationThreshold);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 36);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(600, 45);
			this.linerPanel1.TabIndex = 21;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// lblBinarizationThreshold
			// 
			this.linerPanel1.SetHorizontalDock(this.lblBinarizationThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblBinarizationThreshold.Location = new System.Drawing.Point(420, 0);
			this.lblBinarizationThreshold.Name = "lblBinarizationThreshold";
			this.lblBinarizationThreshold.Size = new System.Drawing.Size(60, 45);
			this.lblBinarizationThreshold.TabIndex = 12;
			this.lblBinarizationThreshold.Text = "***";
			this.lblBinarizationThreshold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel1.SetVerticalDock(this.lblBinarizationThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// btnBinarizationThresholdCalc
			// 
			this.btnBinarizationThresholdCalc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBinarizationThresholdCalc.BackgroundImage")));
			this.btnBinarizationThresholdCalc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnBinarizationThresholdCalc.BackgroundSize = 0;
			this.btnBinarizationThresholdCalc.DisabledImage = null;
			this.btnBinarizationThresholdCalc.EnabledImage = null;
			this.btnBinarizationThresholdCalc.FillColor = System.Drawing.Color.Transparent;
			this.btnBinarizationThresholdCalc.FillColor2 = System.Drawing.Color.Transparent;
			this.btnBinarizationThresholdCalc.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.btnBinarizationThresholdCalc, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnBinarizationThresholdCalc.Location = new System.Drawing.Point(480, 7);
			this.btnBinarizationThresholdCalc.Name = "btnBinarizationThresholdCalc";
			this.btnBinarizationThresholdCalc.Size = new System.Drawing.Size(120, 30);
			this.btnBinarizationThresholdCalc.Style = Ralvero.Common.UI.ButtonStyle.Primary;
			this.btnBinarizationThresholdCalc.TabIndex = 11;
			this.btnBinarizationThresholdCalc.Text = "||自動計算||";
			this.btnBinarizationThresholdCalc.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnBinarizationThresholdCalc, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnBinarizationThresholdCalc.Click += new System.EventHandler(this.btnBinarizationThresholdCalc_Click);
			// 
			// trackBinarizationThreshold
			// 
			this.trackBinarizationThreshold.AutoSize = false;
			this.linerPanel1.SetHorizontalDock(this.trackBinarizationThreshold, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.trackBinarizationThreshold.LargeChange = 8;
			this.trackBinarizationThreshold.Location = new System.Drawing.Point(0, 8);
			this.trackBinarizationThreshold.Maximum = 255;
			this.trackBinarizationThreshold.Name = "trackBinarizationThreshold";
			this.trackBinarizationThreshold.Size = new System.Drawing.Size(420, 28);
			this.trackBinarizationThreshold.TabIndex = 0;
			this.trackBinarizationThreshold.TickFrequency = 16;
			this.linerPanel1.SetVerticalDock(this.trackBinarizationThreshold, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.trackBinarizationThreshold.ValueChanged += new System.EventHandler(this.trackBinarizationThreshold_ValueChanged);
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label2.Location = new System.Drawing.Point(0, 20);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(103, 16);
			this.label2.TabIndex = 20;
			this.label2.Text = "||二値化閾値||";
			// 
			// panel4
			// 
			this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel4.Location = new System.Drawing.Point(0, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(600, 20);
			this.panel4.TabIndex = 7;
			// 
			// BinarizationPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "BinarizationPage";
			this.Size = new System.Drawing.Size(1400, 1000);
			this.Load += new System.EventHandler(this.TargetSelectPage_Load);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel7.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel4.PerformLayout();
			this.linerPanel3.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.imgDest)).EndInit();
			this.panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.imgSrc)).EndInit();
			this.linerPanel1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.trackBinarizationThreshold)).EndInit();
			this.ResumeLayout(false);

		}

		#endregion

		private Ralvero.Common.UI.Editor editor;
		private System.Windows.Forms.Label lblDetail;
		private Ralvero.Common.UI.LinerPanel linerPanel7;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel panel4;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private System.Windows.Forms.TrackBar trackBinarizationThreshold;
		private System.Windows.Forms.Label label2;
		private KMLib.Controls.KmButton btnBinarizationThresholdCalc;
		private System.Windows.Forms.Label lblBinarizationThreshold;
		private Common.UI.LinerPanel linerPanel3;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.Label lblPixelCount;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.PictureBox imgDest;
		private System.Windows.Forms.PictureBox imgSrc;
		private Common.UI.LinerPanel linerPanel4;
		private System.Windows.Forms.Label label8;
		private Common.UI.PanelEx panelEx1;
		private Common.UI.NumericBox numPixelThreshold;
		private Common.UI.PanelEx panelEx3;
		private System.Windows.Forms.Panel pnlMacroValue;
	}
}
