using Common = Ralvero.Common;
namespace EvlaTix.RemoteCameraPlugin
{
	partial class TargetPage
	{
		/// <summary> 
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (this.components != null))
			{
				this.components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナで生成されたコード

		/// <summary> 
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TargetPage));
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.lblDetail = new System.Windows.Forms.Label();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlFilter = new System.Windows.Forms.Panel();
            this.panelEx11 = new Ralvero.Common.UI.PanelEx();
            this.pnlMainPrg = new Ralvero.Common.UI.LinerPanel();
            this.btnMainPrg = new EvlaTix.KMLib.Controls.KmButton();
            this.lblMainPrg = new System.Windows.Forms.Label();
            this.chkMainPrg = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panelEx10 = new Ralvero.Common.UI.PanelEx();
            this.pnlProcessName = new Ralvero.Common.UI.LinerPanel();
            this.btnProcessName = new EvlaTix.KMLib.Controls.KmButton();
            this.lblProcessName = new System.Windows.Forms.Label();
            this.chkProcessName = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panelEx9 = new Ralvero.Common.UI.PanelEx();
            this.pnlWorkPartsName = new Ralvero.Common.UI.LinerPanel();
            this.btnWorkPartsName = new EvlaTix.KMLib.Controls.KmButton();
            this.lblWorkPartsName = new System.Windows.Forms.Label();
            this.chkWorkPartsName = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panelEx8 = new Ralvero.Common.UI.PanelEx();
            this.pnlWorkPartsNo = new Ralvero.Common.UI.LinerPanel();
            this.btnWorkPartsNo = new EvlaTix.KMLib.Controls.KmButton();
            this.lblWorkPartsNo = new System.Windows.Forms.Label();
            this.chkWorkPartsNo = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panelEx7 = new Ralvero.Common.UI.PanelEx();
            this.pnlWorkId = new Ralvero.Common.UI.LinerPanel();
            this.btnWorkId = new EvlaTix.KMLib.Controls.KmButton();
            this.lblWorkId = new System.Windows.Forms.Label();
            this.chkWorkId = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panelEx6 = new Ralvero.Common.UI.PanelEx();
            this.pnlToolNo = new Ralvero.Common.UI.LinerPanel();
            this.btnToolNo = new EvlaTix.KMLib.Controls.KmButton();
            this.lblToolNo = new System.Windows.Forms.Label();
            this.chkToolNo = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panelEx5 = new Ralvero.Common.UI.PanelEx();
            this.pnlToolName = new Ralvero.Common.UI.LinerPanel();
            this.btnToolName = new EvlaTix.KMLib.Controls.KmButton();
            this.lblToolName = new System.Windows.Forms.Label();
            this.chkToolName = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panelEx4 = new Ralvero.Common.UI.PanelEx();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.rdoMacroChanged = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoProcessEnd = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoPause = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoDataChanged = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.label6 = new System.Windows.Forms.Label();
            this.panelEx3 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnCamera = new EvlaTix.KMLib.Controls.KmButton();
            this.lblCamera = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlTool = new System.Windows.Forms.Panel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnTool = new EvlaTix.KMLib.Controls.KmButton();
            this.lblTool = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblMc = new System.Windows.Forms.Label();
            this.btnMc = new EvlaTix.KMLib.Controls.KmButton();
            this.label1 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlFilter.SuspendLayout();
            this.pnlMainPrg.SuspendLayout();
            this.pnlProcessName.SuspendLayout();
            this.pnlWorkPartsName.SuspendLayout();
            this.pnlWorkPartsNo.SuspendLayout();
            this.pnlWorkId.SuspendLayout();
            this.pnlToolNo.SuspendLayout();
            this.pnlToolName.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel7);
            this.pnlMain.Controls.Add(this.lblDetail);
            this.pnlMain.Size = new System.Drawing.Size(1300, 1400);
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
            this.lblDetail.Text = "||対象とする設備などを選択してください。||";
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
            this.linerPanel7.Size = new System.Drawing.Size(1300, 1350);
            this.linerPanel7.TabIndex = 12;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.AutoScroll = true;
            this.panel1.Controls.Add(this.pnlFilter);
            this.panel1.Controls.Add(this.panelEx4);
            this.panel1.Controls.Add(this.flowLayoutPanel1);
            this.panel1.Controls.Add(this.label6);
            this.panel1.Controls.Add(this.panelEx3);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Controls.Add(this.label4);
            this.panel1.Controls.Add(this.pnlTool);
            this.panel1.Controls.Add(this.panelEx2);
            this.panel1.Controls.Add(this.linerPanel4);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.panel4);
            this.linerPanel7.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(350, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 1350);
            this.panel1.TabIndex = 1;
            this.linerPanel7.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlFilter
            // 
            this.pnlFilter.AutoSize = true;
            this.pnlFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlFilter.Controls.Add(this.panelEx11);
            this.pnlFilter.Controls.Add(this.pnlMainPrg);
            this.pnlFilter.Controls.Add(this.chkMainPrg);
            this.pnlFilter.Controls.Add(this.panelEx10);
            this.pnlFilter.Controls.Add(this.pnlProcessName);
            this.pnlFilter.Controls.Add(this.chkProcessName);
            this.pnlFilter.Controls.Add(this.panelEx6);
            this.pnlFilter.Controls.Add(this.pnlWorkId);
            this.pnlFilter.Controls.Add(this.chkWorkId);
            this.pnlFilter.Controls.Add(this.panelEx7);
            this.pnlFilter.Controls.Add(this.pnlWorkPartsNo);
            this.pnlFilter.Controls.Add(this.chkWorkPartsNo);
            this.pnlFilter.Controls.Add(this.panelEx9);
            this.pnlFilter.Controls.Add(this.pnlWorkPartsName);
            this.pnlFilter.Controls.Add(this.chkWorkPartsName);
            this.pnlFilter.Controls.Add(this.panelEx8);
            this.pnlFilter.Controls.Add(this.pnlToolNo);
            this.pnlFilter.Controls.Add(this.chkToolNo);
            this.pnlFilter.Controls.Add(this.panelEx5);
            this.pnlFilter.Controls.Add(this.pnlToolName);
            this.pnlFilter.Controls.Add(this.chkToolName);
            this.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlFilter.Location = new System.Drawing.Point(0, 530);
            this.pnlFilter.Name = "pnlFilter";
            this.pnlFilter.Size = new System.Drawing.Size(600, 707);
            this.pnlFilter.TabIndex = 27;
            // 
            // panelEx11
            // 
            this.panelEx11.AutoScrollControlIntoView = true;
            this.panelEx11.BackColor = System.Drawing.Color.Transparent;
            this.panelEx11.BorderColor = System.Drawing.Color.Black;
            this.panelEx11.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx11.BorderWidth = 0;
            this.panelEx11.Curvature = 0;
            this.panelEx11.Cutting = 0;
            this.panelEx11.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx11.FillColor = System.Drawing.Color.Transparent;
            this.panelEx11.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx11.FillColor2Position = 0.5F;
            this.panelEx11.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx11.Location = new System.Drawing.Point(0, 677);
            this.panelEx11.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx11.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx11.MouseWheelEnabled = true;
            this.panelEx11.Name = "panelEx11";
            this.panelEx11.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx11.SeparatorWidth = 1;
            this.panelEx11.ShowHSeparator = true;
            this.panelEx11.ShowVSeparator = false;
            this.panelEx11.Size = new System.Drawing.Size(600, 30);
            this.panelEx11.TabIndex = 47;
            this.panelEx11.UseCurvatureLeftBottom = true;
            this.panelEx11.UseCurvatureLeftTop = true;
            this.panelEx11.UseCurvatureRightBottom = true;
            this.panelEx11.UseCurvatureRightTop = true;
            this.panelEx11.UseCuttingLeftBottom = true;
            this.panelEx11.UseCuttingLeftTop = true;
            this.panelEx11.UseCuttingRightBottom = true;
            this.panelEx11.UseCuttingRightTop = true;
            // 
            // pnlMainPrg
            // 
            this.pnlMainPrg.Controls.Add(this.btnMainPrg);
            this.pnlMainPrg.Controls.Add(this.lblMainPrg);
            this.pnlMainPrg.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMainPrg.Header.FontSize = 0F;
            this.pnlMainPrg.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMainPrg.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMainPrg.Header.Text = "";
            this.pnlMainPrg.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMainPrg.Header.Visible = false;
            this.pnlMainPrg.Header.Width = 150;
            this.pnlMainPrg.Location = new System.Drawing.Point(0, 632);
            this.pnlMainPrg.Name = "pnlMainPrg";
            this.pnlMainPrg.Size = new System.Drawing.Size(600, 45);
            this.pnlMainPrg.TabIndex = 46;
            this.pnlMainPrg.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMainPrg.UnderlineVisible = false;
            // 
            // btnMainPrg
            // 
            this.btnMainPrg.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMainPrg.BackgroundImage")));
            this.btnMainPrg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMainPrg.BackgroundSize = 0;
            this.btnMainPrg.DisabledImage = null;
            this.btnMainPrg.EnabledImage = null;
            this.btnMainPrg.FillColor = System.Drawing.Color.Transparent;
            this.btnMainPrg.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMainPrg.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMainPrg.SetHorizontalDock(this.btnMainPrg, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMainPrg.Location = new System.Drawing.Point(500, 2);
            this.btnMainPrg.Name = "btnMainPrg";
            this.btnMainPrg.Size = new System.Drawing.Size(100, 40);
            this.btnMainPrg.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnMainPrg.TabIndex = 10;
            this.btnMainPrg.Text = "||選択||";
            this.btnMainPrg.UseVisualStyleBackColor = true;
            this.pnlMainPrg.SetVerticalDock(this.btnMainPrg, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnMainPrg.Click += new System.EventHandler(this.btnMainPrg_Click);
            // 
            // lblMainPrg
            // 
            this.lblMainPrg.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMainPrg.SetHorizontalDock(this.lblMainPrg, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblMainPrg.Location = new System.Drawing.Point(0, 0);
            this.lblMainPrg.Name = "lblMainPrg";
            this.lblMainPrg.Size = new System.Drawing.Size(500, 45);
            this.lblMainPrg.TabIndex = 11;
            this.lblMainPrg.Text = "***";
            this.lblMainPrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMainPrg.SetVerticalDock(this.lblMainPrg, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkMainPrg
            // 
            this.chkMainPrg.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkMainPrg.BackgroundImage")));
            this.chkMainPrg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkMainPrg.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkMainPrg.FillColor = System.Drawing.Color.Transparent;
            this.chkMainPrg.FillColor2 = System.Drawing.Color.Transparent;
            this.chkMainPrg.Location = new System.Drawing.Point(0, 606);
            this.chkMainPrg.Name = "chkMainPrg";
            this.chkMainPrg.PressColorRate = 80;
            this.chkMainPrg.Size = new System.Drawing.Size(600, 26);
            this.chkMainPrg.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.chkMainPrg.TabIndex = 45;
            this.chkMainPrg.Text = "||メインプログラム||";
            this.chkMainPrg.UseVisualStyleBackColor = true;
            this.chkMainPrg.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panelEx10
            // 
            this.panelEx10.AutoScrollControlIntoView = true;
            this.panelEx10.BackColor = System.Drawing.Color.Transparent;
            this.panelEx10.BorderColor = System.Drawing.Color.Black;
            this.panelEx10.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx10.BorderWidth = 0;
            this.panelEx10.Curvature = 0;
            this.panelEx10.Cutting = 0;
            this.panelEx10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx10.FillColor = System.Drawing.Color.Transparent;
            this.panelEx10.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx10.FillColor2Position = 0.5F;
            this.panelEx10.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx10.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx10.Location = new System.Drawing.Point(0, 576);
            this.panelEx10.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx10.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx10.MouseWheelEnabled = true;
            this.panelEx10.Name = "panelEx10";
            this.panelEx10.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx10.SeparatorWidth = 1;
            this.panelEx10.ShowHSeparator = true;
            this.panelEx10.ShowVSeparator = false;
            this.panelEx10.Size = new System.Drawing.Size(600, 30);
            this.panelEx10.TabIndex = 44;
            this.panelEx10.UseCurvatureLeftBottom = true;
            this.panelEx10.UseCurvatureLeftTop = true;
            this.panelEx10.UseCurvatureRightBottom = true;
            this.panelEx10.UseCurvatureRightTop = true;
            this.panelEx10.UseCuttingLeftBottom = true;
            this.panelEx10.UseCuttingLeftTop = true;
            this.panelEx10.UseCuttingRightBottom = true;
            this.panelEx10.UseCuttingRightTop = true;
            // 
            // pnlProcessName
            // 
            this.pnlProcessName.Controls.Add(this.btnProcessName);
            this.pnlProcessName.Controls.Add(this.lblProcessName);
            this.pnlProcessName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessName.Header.FontSize = 0F;
            this.pnlProcessName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlProcessName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlProcessName.Header.Text = "";
            this.pnlProcessName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcessName.Header.Visible = false;
            this.pnlProcessName.Header.Width = 150;
            this.pnlProcessName.Location = new System.Drawing.Point(0, 531);
            this.pnlProcessName.Name = "pnlProcessName";
            this.pnlProcessName.Size = new System.Drawing.Size(600, 45);
            this.pnlProcessName.TabIndex = 43;
            this.pnlProcessName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProcessName.UnderlineVisible = false;
            // 
            // btnProcessName
            // 
            this.btnProcessName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcessName.BackgroundImage")));
            this.btnProcessName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcessName.BackgroundSize = 0;
            this.btnProcessName.DisabledImage = null;
            this.btnProcessName.EnabledImage = null;
            this.btnProcessName.FillColor = System.Drawing.Color.Transparent;
            this.btnProcessName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnProcessName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlProcessName.SetHorizontalDock(this.btnProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnProcessName.Location = new System.Drawing.Point(500, 2);
            this.btnProcessName.Name = "btnProcessName";
            this.btnProcessName.Size = new System.Drawing.Size(100, 40);
            this.btnProcessName.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnProcessName.TabIndex = 10;
            this.btnProcessName.Text = "||選択||";
            this.btnProcessName.UseVisualStyleBackColor = true;
            this.pnlProcessName.SetVerticalDock(this.btnProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnProcessName.Click += new System.EventHandler(this.btnProcessName_Click);
            // 
            // lblProcessName
            // 
            this.lblProcessName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlProcessName.SetHorizontalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblProcessName.Location = new System.Drawing.Point(0, 0);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new System.Drawing.Size(500, 45);
            this.lblProcessName.TabIndex = 11;
            this.lblProcessName.Text = "***";
            this.lblProcessName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcessName.SetVerticalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkProcessName
            // 
            this.chkProcessName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkProcessName.BackgroundImage")));
            this.chkProcessName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkProcessName.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkProcessName.FillColor = System.Drawing.Color.Transparent;
            this.chkProcessName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkProcessName.Location = new System.Drawing.Point(0, 505);
            this.chkProcessName.Name = "chkProcessName";
            this.chkProcessName.PressColorRate = 80;
            this.chkProcessName.Size = new System.Drawing.Size(600, 26);
            this.chkProcessName.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.chkProcessName.TabIndex = 42;
            this.chkProcessName.Text = "||工程名||";
            this.chkProcessName.UseVisualStyleBackColor = true;
            this.chkProcessName.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panelEx9
            // 
            this.panelEx9.AutoScrollControlIntoView = true;
            this.panelEx9.BackColor = System.Drawing.Color.Transparent;
            this.panelEx9.BorderColor = System.Drawing.Color.Black;
            this.panelEx9.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx9.BorderWidth = 0;
            this.panelEx9.Curvature = 0;
            this.panelEx9.Cutting = 0;
            this.panelEx9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx9.FillColor = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx9.FillColor2Position = 0.5F;
            this.panelEx9.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx9.Location = new System.Drawing.Point(0, 273);
            this.panelEx9.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx9.MouseWheelEnabled = true;
            this.panelEx9.Name = "panelEx9";
            this.panelEx9.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx9.SeparatorWidth = 1;
            this.panelEx9.ShowHSeparator = true;
            this.panelEx9.ShowVSeparator = false;
            this.panelEx9.Size = new System.Drawing.Size(600, 30);
            this.panelEx9.TabIndex = 41;
            this.panelEx9.UseCurvatureLeftBottom = true;
            this.panelEx9.UseCurvatureLeftTop = true;
            this.panelEx9.UseCurvatureRightBottom = true;
            this.panelEx9.UseCurvatureRightTop = true;
            this.panelEx9.UseCuttingLeftBottom = true;
            this.panelEx9.UseCuttingLeftTop = true;
            this.panelEx9.UseCuttingRightBottom = true;
            this.panelEx9.UseCuttingRightTop = true;
            // 
            // pnlWorkPartsName
            // 
            this.pnlWorkPartsName.Controls.Add(this.btnWorkPartsName);
            this.pnlWorkPartsName.Controls.Add(this.lblWorkPartsName);
            this.pnlWorkPartsName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkPartsName.Header.FontSize = 0F;
            this.pnlWorkPartsName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkPartsName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkPartsName.Header.Text = "";
            this.pnlWorkPartsName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkPartsName.Header.Visible = false;
            this.pnlWorkPartsName.Header.Width = 150;
            this.pnlWorkPartsName.Location = new System.Drawing.Point(0, 228);
            this.pnlWorkPartsName.Name = "pnlWorkPartsName";
            this.pnlWorkPartsName.Size = new System.Drawing.Size(600, 45);
            this.pnlWorkPartsName.TabIndex = 40;
            this.pnlWorkPartsName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkPartsName.UnderlineVisible = false;
            // 
            // btnWorkPartsName
            // 
            this.btnWorkPartsName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkPartsName.BackgroundImage")));
            this.btnWorkPartsName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWorkPartsName.BackgroundSize = 0;
            this.btnWorkPartsName.DisabledImage = null;
            this.btnWorkPartsName.EnabledImage = null;
            this.btnWorkPartsName.FillColor = System.Drawing.Color.Transparent;
            this.btnWorkPartsName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWorkPartsName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkPartsName.SetHorizontalDock(this.btnWorkPartsName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnWorkPartsName.Location = new System.Drawing.Point(500, 2);
            this.btnWorkPartsName.Name = "btnWorkPartsName";
            this.btnWorkPartsName.Size = new System.Drawing.Size(100, 40);
            this.btnWorkPartsName.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnWorkPartsName.TabIndex = 10;
            this.btnWorkPartsName.Text = "||選択||";
            this.btnWorkPartsName.UseVisualStyleBackColor = true;
            this.pnlWorkPartsName.SetVerticalDock(this.btnWorkPartsName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnWorkPartsName.Click += new System.EventHandler(this.btnWorkPartsName_Click);
            // 
            // lblWorkPartsName
            // 
            this.lblWorkPartsName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkPartsName.SetHorizontalDock(this.lblWorkPartsName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblWorkPartsName.Location = new System.Drawing.Point(0, 0);
            this.lblWorkPartsName.Name = "lblWorkPartsName";
            this.lblWorkPartsName.Size = new System.Drawing.Size(500, 45);
            this.lblWorkPartsName.TabIndex = 11;
            this.lblWorkPartsName.Text = "***";
            this.lblWorkPartsName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkPartsName.SetVerticalDock(this.lblWorkPartsName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkWorkPartsName
            // 
            this.chkWorkPartsName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWorkPartsName.BackgroundImage")));
            this.chkWorkPartsName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWorkPartsName.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWorkPartsName.FillColor = System.Drawing.Color.Transparent;
            this.chkWorkPartsName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWorkPartsName.Location = new System.Drawing.Point(0, 202);
            this.chkWorkPartsName.Name = "chkWorkPartsName";
            this.chkWorkPartsName.PressColorRate = 80;
            this.chkWorkPartsName.Size = new System.Drawing.Size(600, 26);
            this.chkWorkPartsName.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.chkWorkPartsName.TabIndex = 39;
            this.chkWorkPartsName.Text = "||ワーク品名||";
            this.chkWorkPartsName.UseVisualStyleBackColor = true;
            this.chkWorkPartsName.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panelEx8
            // 
            this.panelEx8.AutoScrollControlIntoView = true;
            this.panelEx8.BackColor = System.Drawing.Color.Transparent;
            this.panelEx8.BorderColor = System.Drawing.Color.Black;
            this.panelEx8.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx8.BorderWidth = 0;
            this.panelEx8.Curvature = 0;
            this.panelEx8.Cutting = 0;
            this.panelEx8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx8.FillColor = System.Drawing.Color.Transparent;
            this.panelEx8.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx8.FillColor2Position = 0.5F;
            this.panelEx8.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx8.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx8.Location = new System.Drawing.Point(0, 172);
            this.panelEx8.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx8.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx8.MouseWheelEnabled = true;
            this.panelEx8.Name = "panelEx8";
            this.panelEx8.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx8.SeparatorWidth = 1;
            this.panelEx8.ShowHSeparator = true;
            this.panelEx8.ShowVSeparator = false;
            this.panelEx8.Size = new System.Drawing.Size(600, 30);
            this.panelEx8.TabIndex = 38;
            this.panelEx8.UseCurvatureLeftBottom = true;
            this.panelEx8.UseCurvatureLeftTop = true;
            this.panelEx8.UseCurvatureRightBottom = true;
            this.panelEx8.UseCurvatureRightTop = true;
            this.panelEx8.UseCuttingLeftBottom = true;
            this.panelEx8.UseCuttingLeftTop = true;
            this.panelEx8.UseCuttingRightBottom = true;
            this.panelEx8.UseCuttingRightTop = true;
            // 
            // pnlWorkPartsNo
            // 
            this.pnlWorkPartsNo.Controls.Add(this.btnWorkPartsNo);
            this.pnlWorkPartsNo.Controls.Add(this.lblWorkPartsNo);
            this.pnlWorkPartsNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkPartsNo.Header.FontSize = 0F;
            this.pnlWorkPartsNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkPartsNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkPartsNo.Header.Text = "";
            this.pnlWorkPartsNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkPartsNo.Header.Visible = false;
            this.pnlWorkPartsNo.Header.Width = 150;
            this.pnlWorkPartsNo.Location = new System.Drawing.Point(0, 329);
            this.pnlWorkPartsNo.Name = "pnlWorkPartsNo";
            this.pnlWorkPartsNo.Size = new System.Drawing.Size(600, 45);
            this.pnlWorkPartsNo.TabIndex = 37;
            this.pnlWorkPartsNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkPartsNo.UnderlineVisible = false;
            // 
            // btnWorkPartsNo
            // 
            this.btnWorkPartsNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkPartsNo.BackgroundImage")));
            this.btnWorkPartsNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWorkPartsNo.BackgroundSize = 0;
            this.btnWorkPartsNo.DisabledImage = null;
            this.btnWorkPartsNo.EnabledImage = null;
            this.btnWorkPartsNo.FillColor = System.Drawing.Color.Transparent;
            this.btnWorkPartsNo.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWorkPartsNo.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkPartsNo.SetHorizontalDock(this.btnWorkPartsNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnWorkPartsNo.Location = new System.Drawing.Point(500, 2);
            this.btnWorkPartsNo.Name = "btnWorkPartsNo";
            this.btnWorkPartsNo.Size = new System.Drawing.Size(100, 40);
            this.btnWorkPartsNo.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnWorkPartsNo.TabIndex = 10;
            this.btnWorkPartsNo.Text = "||選択||";
            this.btnWorkPartsNo.UseVisualStyleBackColor = true;
            this.pnlWorkPartsNo.SetVerticalDock(this.btnWorkPartsNo, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnWorkPartsNo.Click += new System.EventHandler(this.btnWorkPartsNo_Click);
            // 
            // lblWorkPartsNo
            // 
            this.lblWorkPartsNo.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkPartsNo.SetHorizontalDock(this.lblWorkPartsNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblWorkPartsNo.Location = new System.Drawing.Point(0, 0);
            this.lblWorkPartsNo.Name = "lblWorkPartsNo";
            this.lblWorkPartsNo.Size = new System.Drawing.Size(500, 45);
            this.lblWorkPartsNo.TabIndex = 11;
            this.lblWorkPartsNo.Text = "***";
            this.lblWorkPartsNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkPartsNo.SetVerticalDock(this.lblWorkPartsNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkWorkPartsNo
            // 
            this.chkWorkPartsNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWorkPartsNo.BackgroundImage")));
            this.chkWorkPartsNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWorkPartsNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWorkPartsNo.FillColor = System.Drawing.Color.Transparent;
            this.chkWorkPartsNo.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWorkPartsNo.Location = new System.Drawing.Point(0, 303);
            this.chkWorkPartsNo.Name = "chkWorkPartsNo";
            this.chkWorkPartsNo.PressColorRate = 80;
            this.chkWorkPartsNo.Size = new System.Drawing.Size(600, 26);
            this.chkWorkPartsNo.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.chkWorkPartsNo.TabIndex = 36;
            this.chkWorkPartsNo.Text = "||ワーク品番||";
            this.chkWorkPartsNo.UseVisualStyleBackColor = true;
            this.chkWorkPartsNo.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panelEx7
            // 
            this.panelEx7.AutoScrollControlIntoView = true;
            this.panelEx7.BackColor = System.Drawing.Color.Transparent;
            this.panelEx7.BorderColor = System.Drawing.Color.Black;
            this.panelEx7.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx7.BorderWidth = 0;
            this.panelEx7.Curvature = 0;
            this.panelEx7.Cutting = 0;
            this.panelEx7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx7.FillColor = System.Drawing.Color.Transparent;
            this.panelEx7.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx7.FillColor2Position = 0.5F;
            this.panelEx7.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx7.Location = new System.Drawing.Point(0, 374);
            this.panelEx7.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx7.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx7.MouseWheelEnabled = true;
            this.panelEx7.Name = "panelEx7";
            this.panelEx7.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx7.SeparatorWidth = 1;
            this.panelEx7.ShowHSeparator = true;
            this.panelEx7.ShowVSeparator = false;
            this.panelEx7.Size = new System.Drawing.Size(600, 30);
            this.panelEx7.TabIndex = 35;
            this.panelEx7.UseCurvatureLeftBottom = true;
            this.panelEx7.UseCurvatureLeftTop = true;
            this.panelEx7.UseCurvatureRightBottom = true;
            this.panelEx7.UseCurvatureRightTop = true;
            this.panelEx7.UseCuttingLeftBottom = true;
            this.panelEx7.UseCuttingLeftTop = true;
            this.panelEx7.UseCuttingRightBottom = true;
            this.panelEx7.UseCuttingRightTop = true;
            // 
            // pnlWorkId
            // 
            this.pnlWorkId.Controls.Add(this.btnWorkId);
            this.pnlWorkId.Controls.Add(this.lblWorkId);
            this.pnlWorkId.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkId.Header.FontSize = 0F;
            this.pnlWorkId.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkId.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkId.Header.Text = "";
            this.pnlWorkId.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkId.Header.Visible = false;
            this.pnlWorkId.Header.Width = 150;
            this.pnlWorkId.Location = new System.Drawing.Point(0, 430);
            this.pnlWorkId.Name = "pnlWorkId";
            this.pnlWorkId.Size = new System.Drawing.Size(600, 45);
            this.pnlWorkId.TabIndex = 34;
            this.pnlWorkId.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkId.UnderlineVisible = false;
            // 
            // btnWorkId
            // 
            this.btnWorkId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkId.BackgroundImage")));
            this.btnWorkId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWorkId.BackgroundSize = 0;
            this.btnWorkId.DisabledImage = null;
            this.btnWorkId.EnabledImage = null;
            this.btnWorkId.FillColor = System.Drawing.Color.Transparent;
            this.btnWorkId.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWorkId.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkId.SetHorizontalDock(this.btnWorkId, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnWorkId.Location = new System.Drawing.Point(500, 2);
            this.btnWorkId.Name = "btnWorkId";
            this.btnWorkId.Size = new System.Drawing.Size(100, 40);
            this.btnWorkId.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnWorkId.TabIndex = 10;
            this.btnWorkId.Text = "||選択||";
            this.btnWorkId.UseVisualStyleBackColor = true;
            this.pnlWorkId.SetVerticalDock(this.btnWorkId, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnWorkId.Click += new System.EventHandler(this.btnWorkId_Click);
            // 
            // lblWorkId
            // 
            this.lblWorkId.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkId.SetHorizontalDock(this.lblWorkId, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblWorkId.Location = new System.Drawing.Point(0, 0);
            this.lblWorkId.Name = "lblWorkId";
            this.lblWorkId.Size = new System.Drawing.Size(500, 45);
            this.lblWorkId.TabIndex = 11;
            this.lblWorkId.Text = "***";
            this.lblWorkId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkId.SetVerticalDock(this.lblWorkId, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkWorkId
            // 
            this.chkWorkId.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWorkId.BackgroundImage")));
            this.chkWorkId.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWorkId.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkWorkId.FillColor = System.Drawing.Color.Transparent;
            this.chkWorkId.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWorkId.Location = new System.Drawing.Point(0, 404);
            this.chkWorkId.Name = "chkWorkId";
            this.chkWorkId.PressColorRate = 80;
            this.chkWorkId.Size = new System.Drawing.Size(600, 26);
            this.chkWorkId.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.chkWorkId.TabIndex = 33;
            this.chkWorkId.Text = "||ワークID||";
            this.chkWorkId.UseVisualStyleBackColor = true;
            this.chkWorkId.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panelEx6
            // 
            this.panelEx6.AutoScrollControlIntoView = true;
            this.panelEx6.BackColor = System.Drawing.Color.Transparent;
            this.panelEx6.BorderColor = System.Drawing.Color.Black;
            this.panelEx6.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx6.BorderWidth = 0;
            this.panelEx6.Curvature = 0;
            this.panelEx6.Cutting = 0;
            this.panelEx6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx6.FillColor = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx6.FillColor2Position = 0.5F;
            this.panelEx6.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx6.Location = new System.Drawing.Point(0, 475);
            this.panelEx6.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx6.MouseWheelEnabled = true;
            this.panelEx6.Name = "panelEx6";
            this.panelEx6.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx6.SeparatorWidth = 1;
            this.panelEx6.ShowHSeparator = true;
            this.panelEx6.ShowVSeparator = false;
            this.panelEx6.Size = new System.Drawing.Size(600, 30);
            this.panelEx6.TabIndex = 32;
            this.panelEx6.UseCurvatureLeftBottom = true;
            this.panelEx6.UseCurvatureLeftTop = true;
            this.panelEx6.UseCurvatureRightBottom = true;
            this.panelEx6.UseCurvatureRightTop = true;
            this.panelEx6.UseCuttingLeftBottom = true;
            this.panelEx6.UseCuttingLeftTop = true;
            this.panelEx6.UseCuttingRightBottom = true;
            this.panelEx6.UseCuttingRightTop = true;
            // 
            // pnlToolNo
            // 
            this.pnlToolNo.Controls.Add(this.btnToolNo);
            this.pnlToolNo.Controls.Add(this.lblToolNo);
            this.pnlToolNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolNo.Header.FontSize = 0F;
            this.pnlToolNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolNo.Header.Text = "";
            this.pnlToolNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolNo.Header.Visible = false;
            this.pnlToolNo.Header.Width = 150;
            this.pnlToolNo.Location = new System.Drawing.Point(0, 127);
            this.pnlToolNo.Name = "pnlToolNo";
            this.pnlToolNo.Size = new System.Drawing.Size(600, 45);
            this.pnlToolNo.TabIndex = 31;
            this.pnlToolNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolNo.UnderlineVisible = false;
            // 
            // btnToolNo
            // 
            this.btnToolNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToolNo.BackgroundImage")));
            this.btnToolNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToolNo.BackgroundSize = 0;
            this.btnToolNo.DisabledImage = null;
            this.btnToolNo.EnabledImage = null;
            this.btnToolNo.FillColor = System.Drawing.Color.Transparent;
            this.btnToolNo.FillColor2 = System.Drawing.Color.Transparent;
            this.btnToolNo.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolNo.SetHorizontalDock(this.btnToolNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnToolNo.Location = new System.Drawing.Point(500, 2);
            this.btnToolNo.Name = "btnToolNo";
            this.btnToolNo.Size = new System.Drawing.Size(100, 40);
            this.btnToolNo.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnToolNo.TabIndex = 10;
            this.btnToolNo.Text = "||選択||";
            this.btnToolNo.UseVisualStyleBackColor = true;
            this.pnlToolNo.SetVerticalDock(this.btnToolNo, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnToolNo.Click += new System.EventHandler(this.btnToolNo_Click);
            // 
            // lblToolNo
            // 
            this.lblToolNo.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolNo.SetHorizontalDock(this.lblToolNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblToolNo.Location = new System.Drawing.Point(0, 0);
            this.lblToolNo.Name = "lblToolNo";
            this.lblToolNo.Size = new System.Drawing.Size(500, 45);
            this.lblToolNo.TabIndex = 11;
            this.lblToolNo.Text = "***";
            this.lblToolNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolNo.SetVerticalDock(this.lblToolNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkToolNo
            // 
            this.chkToolNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkToolNo.BackgroundImage")));
            this.chkToolNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkToolNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkToolNo.FillColor = System.Drawing.Color.Transparent;
            this.chkToolNo.FillColor2 = System.Drawing.Color.Transparent;
            this.chkToolNo.Location = new System.Drawing.Point(0, 101);
            this.chkToolNo.Name = "chkToolNo";
            this.chkToolNo.PressColorRate = 80;
            this.chkToolNo.Size = new System.Drawing.Size(600, 26);
            this.chkToolNo.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.chkToolNo.TabIndex = 30;
            this.chkToolNo.Text = "||工具番号||";
            this.chkToolNo.UseVisualStyleBackColor = true;
            this.chkToolNo.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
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
            this.panelEx5.Location = new System.Drawing.Point(0, 71);
            this.panelEx5.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseWheelEnabled = true;
            this.panelEx5.Name = "panelEx5";
            this.panelEx5.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx5.SeparatorWidth = 1;
            this.panelEx5.ShowHSeparator = true;
            this.panelEx5.ShowVSeparator = false;
            this.panelEx5.Size = new System.Drawing.Size(600, 30);
            this.panelEx5.TabIndex = 29;
            this.panelEx5.UseCurvatureLeftBottom = true;
            this.panelEx5.UseCurvatureLeftTop = true;
            this.panelEx5.UseCurvatureRightBottom = true;
            this.panelEx5.UseCurvatureRightTop = true;
            this.panelEx5.UseCuttingLeftBottom = true;
            this.panelEx5.UseCuttingLeftTop = true;
            this.panelEx5.UseCuttingRightBottom = true;
            this.panelEx5.UseCuttingRightTop = true;
            // 
            // pnlToolName
            // 
            this.pnlToolName.Controls.Add(this.btnToolName);
            this.pnlToolName.Controls.Add(this.lblToolName);
            this.pnlToolName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolName.Header.FontSize = 0F;
            this.pnlToolName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlToolName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlToolName.Header.Text = "";
            this.pnlToolName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolName.Header.Visible = false;
            this.pnlToolName.Header.Width = 150;
            this.pnlToolName.Location = new System.Drawing.Point(0, 26);
            this.pnlToolName.Name = "pnlToolName";
            this.pnlToolName.Size = new System.Drawing.Size(600, 45);
            this.pnlToolName.TabIndex = 22;
            this.pnlToolName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlToolName.UnderlineVisible = false;
            // 
            // btnToolName
            // 
            this.btnToolName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToolName.BackgroundImage")));
            this.btnToolName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToolName.BackgroundSize = 0;
            this.btnToolName.DisabledImage = null;
            this.btnToolName.EnabledImage = null;
            this.btnToolName.FillColor = System.Drawing.Color.Transparent;
            this.btnToolName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnToolName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolName.SetHorizontalDock(this.btnToolName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnToolName.Location = new System.Drawing.Point(500, 2);
            this.btnToolName.Name = "btnToolName";
            this.btnToolName.Size = new System.Drawing.Size(100, 40);
            this.btnToolName.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnToolName.TabIndex = 10;
            this.btnToolName.Text = "||選択||";
            this.btnToolName.UseVisualStyleBackColor = true;
            this.pnlToolName.SetVerticalDock(this.btnToolName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnToolName.Click += new System.EventHandler(this.btnToolName_Click);
            // 
            // lblToolName
            // 
            this.lblToolName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlToolName.SetHorizontalDock(this.lblToolName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblToolName.Location = new System.Drawing.Point(0, 0);
            this.lblToolName.Name = "lblToolName";
            this.lblToolName.Size = new System.Drawing.Size(500, 45);
            this.lblToolName.TabIndex = 11;
            this.lblToolName.Text = "***";
            this.lblToolName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlToolName.SetVerticalDock(this.lblToolName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkToolName
            // 
            this.chkToolName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkToolName.BackgroundImage")));
            this.chkToolName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkToolName.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkToolName.FillColor = System.Drawing.Color.Transparent;
            this.chkToolName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkToolName.Location = new System.Drawing.Point(0, 0);
            this.chkToolName.Name = "chkToolName";
            this.chkToolName.PressColorRate = 80;
            this.chkToolName.Size = new System.Drawing.Size(600, 26);
            this.chkToolName.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.chkToolName.TabIndex = 0;
            this.chkToolName.Text = "||工具名称||";
            this.chkToolName.UseVisualStyleBackColor = true;
            this.chkToolName.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // panelEx4
            // 
            this.panelEx4.AutoScrollControlIntoView = true;
            this.panelEx4.BackColor = System.Drawing.Color.Transparent;
            this.panelEx4.BorderColor = System.Drawing.Color.Black;
            this.panelEx4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx4.BorderWidth = 0;
            this.panelEx4.Curvature = 0;
            this.panelEx4.Cutting = 0;
            this.panelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx4.FillColor = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2Position = 0.5F;
            this.panelEx4.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx4.Location = new System.Drawing.Point(0, 500);
            this.panelEx4.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseWheelEnabled = true;
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx4.SeparatorWidth = 1;
            this.panelEx4.ShowHSeparator = true;
            this.panelEx4.ShowVSeparator = false;
            this.panelEx4.Size = new System.Drawing.Size(600, 30);
            this.panelEx4.TabIndex = 28;
            this.panelEx4.UseCurvatureLeftBottom = true;
            this.panelEx4.UseCurvatureLeftTop = true;
            this.panelEx4.UseCurvatureRightBottom = true;
            this.panelEx4.UseCurvatureRightTop = true;
            this.panelEx4.UseCuttingLeftBottom = true;
            this.panelEx4.UseCuttingLeftTop = true;
            this.panelEx4.UseCuttingRightBottom = true;
            this.panelEx4.UseCuttingRightTop = true;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.AutoSize = true;
            this.flowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.flowLayoutPanel1.Controls.Add(this.rdoMacroChanged);
            this.flowLayoutPanel1.Controls.Add(this.rdoProcessEnd);
            this.flowLayoutPanel1.Controls.Add(this.rdoPause);
            this.flowLayoutPanel1.Controls.Add(this.rdoDataChanged);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 434);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Padding = new System.Windows.Forms.Padding(0, 4, 0, 4);
            this.flowLayoutPanel1.Size = new System.Drawing.Size(600, 66);
            this.flowLayoutPanel1.TabIndex = 26;
            // 
            // rdoMacroChanged
            // 
            this.rdoMacroChanged.AutoSize = true;
            this.rdoMacroChanged.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdoMacroChanged.Location = new System.Drawing.Point(3, 7);
            this.rdoMacroChanged.Name = "rdoMacroChanged";
            this.rdoMacroChanged.Padding = new System.Windows.Forms.Padding(0, 0, 20, 0);
            this.rdoMacroChanged.Size = new System.Drawing.Size(183, 23);
            this.rdoMacroChanged.TabIndex = 0;
            this.rdoMacroChanged.TabStop = true;
            this.rdoMacroChanged.Text = "||マクロ変数変化時||";
            this.rdoMacroChanged.UseVisualStyleBackColor = true;
            this.rdoMacroChanged.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // rdoProcessEnd
            // 
            this.rdoProcessEnd.AutoSize = true;
            this.rdoProcessEnd.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdoProcessEnd.Location = new System.Drawing.Point(192, 7);
            this.rdoProcessEnd.Name = "rdoProcessEnd";
            this.rdoProcessEnd.Padding = new System.Windows.Forms.Padding(0, 0, 20, 0);
            this.rdoProcessEnd.Size = new System.Drawing.Size(142, 23);
            this.rdoProcessEnd.TabIndex = 1;
            this.rdoProcessEnd.TabStop = true;
            this.rdoProcessEnd.Text = "||工程完了時||";
            this.rdoProcessEnd.UseVisualStyleBackColor = true;
            this.rdoProcessEnd.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // rdoPause
            // 
            this.rdoPause.AutoSize = true;
            this.rdoPause.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdoPause.Location = new System.Drawing.Point(340, 7);
            this.rdoPause.Name = "rdoPause";
            this.rdoPause.Padding = new System.Windows.Forms.Padding(0, 0, 20, 0);
            this.rdoPause.Size = new System.Drawing.Size(199, 23);
            this.rdoPause.TabIndex = 2;
            this.rdoPause.TabStop = true;
            this.rdoPause.Text = "||工程内一時停止時||";
            this.rdoPause.UseVisualStyleBackColor = true;
            this.rdoPause.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // rdoDataChanged
            // 
            this.rdoDataChanged.AutoSize = true;
            this.rdoDataChanged.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.rdoDataChanged.Location = new System.Drawing.Point(3, 36);
            this.rdoDataChanged.Name = "rdoDataChanged";
            this.rdoDataChanged.Padding = new System.Windows.Forms.Padding(0, 0, 20, 0);
            this.rdoDataChanged.Size = new System.Drawing.Size(149, 23);
            this.rdoDataChanged.TabIndex = 3;
            this.rdoDataChanged.TabStop = true;
            this.rdoDataChanged.Text = "||データ変化時||";
            this.rdoDataChanged.UseVisualStyleBackColor = true;
            this.rdoDataChanged.CheckedChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Dock = System.Windows.Forms.DockStyle.Top;
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label6.Location = new System.Drawing.Point(0, 418);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(96, 16);
            this.label6.TabIndex = 23;
            this.label6.Text = "||撮影タイミング||";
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
            this.panelEx3.Location = new System.Drawing.Point(0, 388);
            this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseWheelEnabled = true;
            this.panelEx3.Name = "panelEx3";
            this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx3.SeparatorWidth = 1;
            this.panelEx3.ShowHSeparator = true;
            this.panelEx3.ShowVSeparator = false;
            this.panelEx3.Size = new System.Drawing.Size(600, 30);
            this.panelEx3.TabIndex = 22;
            this.panelEx3.UseCurvatureLeftBottom = true;
            this.panelEx3.UseCurvatureLeftTop = true;
            this.panelEx3.UseCurvatureRightBottom = true;
            this.panelEx3.UseCurvatureRightTop = true;
            this.panelEx3.UseCuttingLeftBottom = true;
            this.panelEx3.UseCuttingLeftTop = true;
            this.panelEx3.UseCuttingRightBottom = true;
            this.panelEx3.UseCuttingRightTop = true;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnCamera);
            this.linerPanel1.Controls.Add(this.lblCamera);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 343);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(600, 45);
            this.linerPanel1.TabIndex = 21;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnCamera
            // 
            this.btnCamera.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCamera.BackgroundImage")));
            this.btnCamera.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCamera.BackgroundSize = 0;
            this.btnCamera.DisabledImage = null;
            this.btnCamera.EnabledImage = null;
            this.btnCamera.FillColor = System.Drawing.Color.Transparent;
            this.btnCamera.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCamera.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnCamera, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnCamera.Location = new System.Drawing.Point(500, 2);
            this.btnCamera.Name = "btnCamera";
            this.btnCamera.Size = new System.Drawing.Size(100, 40);
            this.btnCamera.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnCamera.TabIndex = 10;
            this.btnCamera.Text = "||選択||";
            this.btnCamera.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCamera, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnCamera.Click += new System.EventHandler(this.btnCamera_Click);
            // 
            // lblCamera
            // 
            this.lblCamera.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.lblCamera, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblCamera.Location = new System.Drawing.Point(0, 0);
            this.lblCamera.Name = "lblCamera";
            this.lblCamera.Size = new System.Drawing.Size(500, 45);
            this.lblCamera.TabIndex = 11;
            this.lblCamera.Text = "***";
            this.lblCamera.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.lblCamera, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 327);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(56, 16);
            this.label4.TabIndex = 20;
            this.label4.Text = "||カメラ名||";
            // 
            // pnlTool
            // 
            this.pnlTool.AutoSize = true;
            this.pnlTool.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlTool.Controls.Add(this.panelEx1);
            this.pnlTool.Controls.Add(this.linerPanel2);
            this.pnlTool.Controls.Add(this.label3);
            this.pnlTool.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTool.Location = new System.Drawing.Point(0, 236);
            this.pnlTool.Name = "pnlTool";
            this.pnlTool.Size = new System.Drawing.Size(600, 91);
            this.pnlTool.TabIndex = 25;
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
            this.panelEx1.Location = new System.Drawing.Point(0, 61);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(600, 30);
            this.panelEx1.TabIndex = 14;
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
            this.linerPanel2.Controls.Add(this.btnTool);
            this.linerPanel2.Controls.Add(this.lblTool);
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
            this.linerPanel2.Size = new System.Drawing.Size(600, 45);
            this.linerPanel2.TabIndex = 13;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnTool
            // 
            this.btnTool.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnTool.BackgroundImage")));
            this.btnTool.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnTool.BackgroundSize = 0;
            this.btnTool.DisabledImage = null;
            this.btnTool.EnabledImage = null;
            this.btnTool.FillColor = System.Drawing.Color.Transparent;
            this.btnTool.FillColor2 = System.Drawing.Color.Transparent;
            this.btnTool.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnTool, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnTool.Location = new System.Drawing.Point(500, 2);
            this.btnTool.Name = "btnTool";
            this.btnTool.Size = new System.Drawing.Size(100, 40);
            this.btnTool.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnTool.TabIndex = 10;
            this.btnTool.Text = "||選択||";
            this.btnTool.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnTool, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnTool.Click += new System.EventHandler(this.btnTool_Click);
            // 
            // lblTool
            // 
            this.lblTool.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lblTool, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblTool.Location = new System.Drawing.Point(0, 0);
            this.lblTool.Name = "lblTool";
            this.lblTool.Size = new System.Drawing.Size(500, 45);
            this.lblTool.TabIndex = 11;
            this.lblTool.Text = "***";
            this.lblTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.lblTool, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Dock = System.Windows.Forms.DockStyle.Top;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(39, 16);
            this.label3.TabIndex = 4;
            this.label3.Text = "||工具||";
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
            this.panelEx2.Location = new System.Drawing.Point(0, 206);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 30);
            this.panelEx2.TabIndex = 19;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblMc);
            this.linerPanel4.Controls.Add(this.btnMc);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 36);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 170);
            this.linerPanel4.TabIndex = 10;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblMc
            // 
            this.lblMc.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblMc.Location = new System.Drawing.Point(0, 0);
            this.lblMc.Name = "lblMc";
            this.lblMc.Size = new System.Drawing.Size(500, 170);
            this.lblMc.TabIndex = 9;
            this.lblMc.Text = "***";
            this.lblMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.lblMc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnMc
            // 
            this.btnMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMc.BackgroundImage")));
            this.btnMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMc.BackgroundSize = 0;
            this.btnMc.DisabledImage = null;
            this.btnMc.EnabledImage = null;
            this.btnMc.FillColor = System.Drawing.Color.Transparent;
            this.btnMc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMc.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnMc.Location = new System.Drawing.Point(500, 65);
            this.btnMc.Name = "btnMc";
            this.btnMc.Size = new System.Drawing.Size(100, 40);
            this.btnMc.Style = Ralvero.Common.UI.ButtonStyle.Origin;
            this.btnMc.TabIndex = 8;
            this.btnMc.Text = "||選択||";
            this.btnMc.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnMc, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnMc.Click += new System.EventHandler(this.btnMc_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 20);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(39, 16);
            this.label1.TabIndex = 4;
            this.label1.Text = "||設備||";
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(600, 20);
            this.panel4.TabIndex = 7;
            // 
            // TargetPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "TargetPage";
            this.Size = new System.Drawing.Size(1400, 1400);
            this.Load += new System.EventHandler(this.TargetSelectPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlFilter.ResumeLayout(false);
            this.pnlMainPrg.ResumeLayout(false);
            this.pnlProcessName.ResumeLayout(false);
            this.pnlWorkPartsName.ResumeLayout(false);
            this.pnlWorkPartsNo.ResumeLayout(false);
            this.pnlWorkId.ResumeLayout(false);
            this.pnlToolNo.ResumeLayout(false);
            this.pnlToolName.ResumeLayout(false);
            this.flowLayoutPanel1.ResumeLayout(false);
            this.flowLayoutPanel1.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.ResumeLayout(false);

		}

        #endregion

        private Common.UI.Editor editor;
        private System.Windows.Forms.Label lblDetail;
        private Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Panel panel1;
        private Common.UI.PanelEx panelEx2;
        private Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label3;
        private Common.UI.PanelEx panelEx1;
        private Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblMc;
        private KMLib.Controls.KmButton btnMc;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Label lblTool;
        private KMLib.Controls.KmButton btnTool;
        private KMLib.Controls.KmRadioButton rdoPause;
        private KMLib.Controls.KmRadioButton rdoProcessEnd;
        private KMLib.Controls.KmRadioButton rdoMacroChanged;
        private System.Windows.Forms.Label label6;
        private Common.UI.PanelEx panelEx3;
        private Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnCamera;
        private System.Windows.Forms.Label lblCamera;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Panel pnlTool;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private KMLib.Controls.KmRadioButton rdoDataChanged;
        private System.Windows.Forms.Panel pnlFilter;
        private KMLib.Controls.KmCheckBox chkToolName;
        private Common.UI.PanelEx panelEx4;
        private Common.UI.LinerPanel pnlToolName;
        private KMLib.Controls.KmButton btnToolName;
        private System.Windows.Forms.Label lblToolName;
        private Common.UI.PanelEx panelEx5;
        private Common.UI.PanelEx panelEx6;
        private Common.UI.LinerPanel pnlToolNo;
        private KMLib.Controls.KmButton btnToolNo;
        private System.Windows.Forms.Label lblToolNo;
        private KMLib.Controls.KmCheckBox chkToolNo;
        private Common.UI.PanelEx panelEx8;
        private Common.UI.LinerPanel pnlWorkPartsNo;
        private KMLib.Controls.KmButton btnWorkPartsNo;
        private System.Windows.Forms.Label lblWorkPartsNo;
        private KMLib.Controls.KmCheckBox chkWorkPartsNo;
        private Common.UI.PanelEx panelEx7;
        private Common.UI.LinerPanel pnlWorkId;
        private KMLib.Controls.KmButton btnWorkId;
        private System.Windows.Forms.Label lblWorkId;
        private KMLib.Controls.KmCheckBox chkWorkId;
        private Common.UI.PanelEx panelEx10;
        private Common.UI.LinerPanel pnlProcessName;
        private KMLib.Controls.KmButton btnProcessName;
        private System.Windows.Forms.Label lblProcessName;
        private KMLib.Controls.KmCheckBox chkProcessName;
        private Common.UI.PanelEx panelEx9;
        private Common.UI.LinerPanel pnlWorkPartsName;
        private KMLib.Controls.KmButton btnWorkPartsName;
        private System.Windows.Forms.Label lblWorkPartsName;
        private KMLib.Controls.KmCheckBox chkWorkPartsName;
        private Common.UI.PanelEx panelEx11;
        private Common.UI.LinerPanel pnlMainPrg;
        private KMLib.Controls.KmButton btnMainPrg;
        private System.Windows.Forms.Label lblMainPrg;
        private KMLib.Controls.KmCheckBox chkMainPrg;
    }
}
