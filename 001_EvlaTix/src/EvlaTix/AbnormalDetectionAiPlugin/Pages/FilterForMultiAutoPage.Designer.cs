using System;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	partial class FilterForMultiAutoPage
	{
		/// <summary> 
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlOperationTypeSelect;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private System.Windows.Forms.Panel pnlExcludeDelay;
        private Ralvero.Common.UI.PanelEx panelEx3;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.BoolBox blnExcludeDelay;
        private System.Windows.Forms.Label label4;
        private KMLib.Controls.KmRadioButton rdoIncludeAll;
        private KMLib.Controls.KmRadioButton rdoIncludeFastFeed;
        private KMLib.Controls.KmRadioButton rdoCutOnly;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private ValueFilterEditer valueFilterEditer;
        private System.Windows.Forms.Panel pnlValueFilter;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
		protected override void Dispose(bool disposing)
		{
			if((disposing) && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
            GalleVio.Ai.ValueFilterConfig valueFilterConfig1 = new GalleVio.Ai.ValueFilterConfig();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlExcludeDelay = new System.Windows.Forms.Panel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.valueFilterEditer = new EvlaTix.AbnormalDetectionAiPlugin.ValueFilterEditer();
            this.panelEx3 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.blnExcludeDelay = new Ralvero.Common.UI.BoolBox();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlOperationTypeSelect = new System.Windows.Forms.Panel();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.rdoIncludeAll = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoIncludeFastFeed = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoCutOnly = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.label1 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.pnlValueFilter = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlExcludeDelay.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.pnlOperationTypeSelect.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlValueFilter.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(1200, 900);
            this.pnlMain.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.pnlValueFilter);
            this.panel1.Controls.Add(this.pnlExcludeDelay);
            this.panel1.Controls.Add(this.pnlOperationTypeSelect);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(250, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(700, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(700, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(700, 361);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlExcludeDelay
            // 
            this.pnlExcludeDelay.AutoSize = true;
            this.pnlExcludeDelay.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlExcludeDelay.Controls.Add(this.panelEx3);
            this.pnlExcludeDelay.Controls.Add(this.linerPanel3);
            this.pnlExcludeDelay.Controls.Add(this.label4);
            this.pnlExcludeDelay.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlExcludeDelay.Location = new System.Drawing.Point(0, 166);
            this.pnlExcludeDelay.Name = "pnlExcludeDelay";
            this.pnlExcludeDelay.Size = new System.Drawing.Size(700, 96);
            this.pnlExcludeDelay.TabIndex = 21;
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
            this.panelEx1.TabIndex = 29;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // valueFilterEditer
            // 
            this.valueFilterEditer.AutoSize = true;
            this.valueFilterEditer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            valueFilterConfig1.Enabled = false;
            valueFilterConfig1.LogicalOp = Ralvero.Common.Data.LogicalOperator.And;
            this.valueFilterEditer.Config = valueFilterConfig1;
            this.valueFilterEditer.Dock = System.Windows.Forms.DockStyle.Top;
            this.valueFilterEditer.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.valueFilterEditer.Location = new System.Drawing.Point(0, 0);
            this.valueFilterEditer.Name = "valueFilterEditer";
            this.valueFilterEditer.Size = new System.Drawing.Size(700, 56);
            this.valueFilterEditer.TabIndex = 28;
            this.valueFilterEditer.ConfigChanged += new System.EventHandler(this.ctl_CtlChange);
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
            this.linerPanel3.Controls.Add(this.blnExcludeDelay);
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
            // blnExcludeDelay
            // 
            this.blnExcludeDelay.FalseText = "||除外しない||";
            this.blnExcludeDelay.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.blnExcludeDelay, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.blnExcludeDelay.IsVertical = false;
            this.blnExcludeDelay.Location = new System.Drawing.Point(0, 0);
            this.blnExcludeDelay.Name = "blnExcludeDelay";
            this.blnExcludeDelay.ReversArrange = false;
            this.blnExcludeDelay.Size = new System.Drawing.Size(700, 40);
            this.blnExcludeDelay.Style = Ralvero.Common.UI.BoolBoxStyle.Button;
            this.blnExcludeDelay.TabIndex = 19;
            this.blnExcludeDelay.TrueText = "||除外する||";
            this.blnExcludeDelay.Value = true;
            this.linerPanel3.SetVerticalDock(this.blnExcludeDelay, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.blnExcludeDelay.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(90, 16);
            this.label4.TabIndex = 16;
            this.label4.Text = "||データ遅れ||";
            // 
            // pnlOperationTypeSelect
            // 
            this.pnlOperationTypeSelect.AutoSize = true;
            this.pnlOperationTypeSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlOperationTypeSelect.Controls.Add(this.panelEx2);
            this.pnlOperationTypeSelect.Controls.Add(this.linerPanel2);
            this.pnlOperationTypeSelect.Controls.Add(this.label1);
            this.pnlOperationTypeSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlOperationTypeSelect.Location = new System.Drawing.Point(0, 70);
            this.pnlOperationTypeSelect.Name = "pnlOperationTypeSelect";
            this.pnlOperationTypeSelect.Size = new System.Drawing.Size(700, 96);
            this.pnlOperationTypeSelect.TabIndex = 20;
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
            this.panelEx2.Location = new System.Drawing.Point(0, 56);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(700, 40);
            this.panelEx2.TabIndex = 18;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.rdoIncludeAll);
            this.linerPanel2.Controls.Add(this.rdoIncludeFastFeed);
            this.linerPanel2.Controls.Add(this.rdoCutOnly);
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
            // rdoIncludeAll
            // 
            this.rdoIncludeAll.AutoSize = true;
            this.rdoIncludeAll.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.rdoIncludeAll, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.rdoIncludeAll.Location = new System.Drawing.Point(304, 0);
            this.rdoIncludeAll.Name = "rdoIncludeAll";
            this.rdoIncludeAll.Padding = new System.Windows.Forms.Padding(0, 0, 10, 0);
            this.rdoIncludeAll.Size = new System.Drawing.Size(165, 40);
            this.rdoIncludeAll.TabIndex = 22;
            this.rdoIncludeAll.TabStop = true;
            this.rdoIncludeAll.Text = "||絞り込みなし||";
            this.rdoIncludeAll.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.rdoIncludeAll, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.rdoIncludeAll.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // rdoIncludeFastFeed
            // 
            this.rdoIncludeFastFeed.AutoSize = true;
            this.rdoIncludeFastFeed.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.rdoIncludeFastFeed, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.rdoIncludeFastFeed.Location = new System.Drawing.Point(136, 0);
            this.rdoIncludeFastFeed.Name = "rdoIncludeFastFeed";
            this.rdoIncludeFastFeed.Padding = new System.Windows.Forms.Padding(0, 0, 10, 0);
            this.rdoIncludeFastFeed.Size = new System.Drawing.Size(168, 40);
            this.rdoIncludeFastFeed.TabIndex = 21;
            this.rdoIncludeFastFeed.TabStop = true;
            this.rdoIncludeFastFeed.Text = "||加工と早送り||";
            this.rdoIncludeFastFeed.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.rdoIncludeFastFeed, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.rdoIncludeFastFeed.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // rdoCutOnly
            // 
            this.rdoCutOnly.AutoSize = true;
            this.rdoCutOnly.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.rdoCutOnly, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.rdoCutOnly.Location = new System.Drawing.Point(0, 0);
            this.rdoCutOnly.Name = "rdoCutOnly";
            this.rdoCutOnly.Padding = new System.Windows.Forms.Padding(0, 0, 10, 0);
            this.rdoCutOnly.Size = new System.Drawing.Size(136, 40);
            this.rdoCutOnly.TabIndex = 20;
            this.rdoCutOnly.TabStop = true;
            this.rdoCutOnly.Text = "||加工のみ||";
            this.rdoCutOnly.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.rdoCutOnly, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.rdoCutOnly.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(119, 16);
            this.label1.TabIndex = 16;
            this.label1.Text = "||対象稼働状況||";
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
            this.label2.Text = "||対象データの絞り込みを行ってください。||";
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
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.panel1);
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
            this.linerPanel1.Size = new System.Drawing.Size(1200, 361);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // pnlValueFilter
            // 
            this.pnlValueFilter.AutoSize = true;
            this.pnlValueFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlValueFilter.Controls.Add(this.panelEx1);
            this.pnlValueFilter.Controls.Add(this.valueFilterEditer);
            this.pnlValueFilter.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlValueFilter.Location = new System.Drawing.Point(0, 262);
            this.pnlValueFilter.Name = "pnlValueFilter";
            this.pnlValueFilter.Size = new System.Drawing.Size(700, 96);
            this.pnlValueFilter.TabIndex = 0;
            // 
            // FilterForMultiAutoPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "FilterForMultiAutoPage";
            this.Size = new System.Drawing.Size(1300, 900);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlExcludeDelay.ResumeLayout(false);
            this.pnlExcludeDelay.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.pnlOperationTypeSelect.ResumeLayout(false);
            this.pnlOperationTypeSelect.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.pnlValueFilter.ResumeLayout(false);
            this.pnlValueFilter.PerformLayout();
            this.ResumeLayout(false);

		}

		#endregion
	}
}
