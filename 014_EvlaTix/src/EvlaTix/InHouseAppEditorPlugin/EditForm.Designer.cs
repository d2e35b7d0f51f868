namespace EvlaTix.InHouseAppEditorPlugin
{
    using KMC = EvlaTix.KMLib.Controls;
    partial class EditForm
    {
        ///<summary>
        /// 必要なデザイナー変数です。
        ///</summary>
        private System.ComponentModel.IContainer components;

        #region Windows フォーム デザイナーで生成されたコード

        ///<summary>
        /// デザイナーのサポートに必要なメソッドです。このメソッドの内容を変更しないでください。
        ///</summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EditForm));
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.AppNamePanel = new Ralvero.Common.UI.LinerPanel();
            this.txtAppNameEn = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.txtAppNameJp = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.SummaryPanel = new Ralvero.Common.UI.LinerPanel();
            this.txtSummaryEn = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.txtSummaryJp = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.UrlPanel = new Ralvero.Common.UI.LinerPanel();
            this.txtUrl = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.ImagePanel = new Ralvero.Common.UI.LinerPanel();
            this.panel9 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.label7 = new System.Windows.Forms.Label();
            this.panel10 = new System.Windows.Forms.Panel();
            this.btmDeleteImage = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.label8 = new System.Windows.Forms.Label();
            this.panel11 = new System.Windows.Forms.Panel();
            this.btmSetImage = new EvlaTix.KMLib.Controls.KmButton();
            this.panel8 = new System.Windows.Forms.Panel();
            this.picImage = new KMC.KmPictureBox();
            this.label5 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.AppNamePanel.SuspendLayout();
            this.SummaryPanel.SuspendLayout();
            this.UrlPanel.SuspendLayout();
            this.ImagePanel.SuspendLayout();
            this.panel9.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picImage)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel2);
            this.pnlMenu.Location = new System.Drawing.Point(0, 521);
            this.pnlMenu.Size = new System.Drawing.Size(975, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.SummaryPanel);
            this.pnlMain.Controls.Add(this.caption2);
            this.pnlMain.Controls.Add(this.AppNamePanel);
            this.pnlMain.Controls.Add(this.caption1);
            this.pnlMain.Controls.Add(this.UrlPanel);
            this.pnlMain.Controls.Add(this.caption3);
            this.pnlMain.Controls.Add(this.ImagePanel);
            this.pnlMain.Controls.Add(this.caption4);
            this.pnlMain.Size = new System.Drawing.Size(975, 513);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnOk);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Controls.Add(this.btnCancel);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(2, 2);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(971, 36);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnOk, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnOk.Location = new System.Drawing.Point(749, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(106, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnOk, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(855, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new System.Drawing.Point(865, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(106, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 184);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(975, 31);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 1;
            this.caption1.TabStop = false;
            this.caption1.Text = "||名称 (日本語は必須)||";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 295);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(975, 31);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 2;
            this.caption2.TabStop = false;
            this.caption2.Text = "||説明文||";
            // 
            // AppNamePanel
            // 
            this.AppNamePanel.Controls.Add(this.txtAppNameEn);
            this.AppNamePanel.Controls.Add(this.label2);
            this.AppNamePanel.Controls.Add(this.panel2);
            this.AppNamePanel.Controls.Add(this.txtAppNameJp);
            this.AppNamePanel.Controls.Add(this.label1);
            this.AppNamePanel.Controls.Add(this.panel3);
            this.AppNamePanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.AppNamePanel.Header.FontSize = 0F;
            this.AppNamePanel.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.AppNamePanel.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.AppNamePanel.Header.Text = "";
            this.AppNamePanel.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.AppNamePanel.Header.Visible = false;
            this.AppNamePanel.Header.Width = 150;
            this.AppNamePanel.Location = new System.Drawing.Point(0, 215);
            this.AppNamePanel.Name = "AppNamePanel";
            this.AppNamePanel.Padding = new System.Windows.Forms.Padding(1);
            this.AppNamePanel.Size = new System.Drawing.Size(975, 80);
            this.AppNamePanel.TabIndex = 3;
            this.AppNamePanel.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.AppNamePanel.UnderlineVisible = false;
            // 
            // txtAppNameEn
            // 
            this.AppNamePanel.SetHorizontalDock(this.txtAppNameEn, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtAppNameEn.Location = new System.Drawing.Point(566, 1);
            this.txtAppNameEn.Multiline = true;
            this.txtAppNameEn.Name = "txtAppNameEn";
            this.txtAppNameEn.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.txtAppNameEn.Size = new System.Drawing.Size(400, 78);
            this.txtAppNameEn.TabIndex = 3;
            this.AppNamePanel.SetVerticalDock(this.txtAppNameEn, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.txtAppNameEn.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label2
            // 
            this.AppNamePanel.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(496, 1);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(70, 78);
            this.label2.TabIndex = 2;
            this.label2.Text = "||英語||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.AppNamePanel.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.AppNamePanel.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(491, 1);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(5, 78);
            this.panel2.TabIndex = 4;
            this.AppNamePanel.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtAppNameJp
            // 
            this.AppNamePanel.SetHorizontalDock(this.txtAppNameJp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtAppNameJp.Location = new System.Drawing.Point(91, 1);
            this.txtAppNameJp.Multiline = true;
            this.txtAppNameJp.Name = "txtAppNameJp";
            this.txtAppNameJp.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.txtAppNameJp.Size = new System.Drawing.Size(400, 78);
            this.txtAppNameJp.TabIndex = 1;
            this.AppNamePanel.SetVerticalDock(this.txtAppNameJp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.txtAppNameJp.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label1
            // 
            this.AppNamePanel.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(6, 1);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(85, 78);
            this.label1.TabIndex = 0;
            this.label1.Text = "||日本語||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.AppNamePanel.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel3
            // 
            this.AppNamePanel.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(1, 1);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(5, 78);
            this.panel3.TabIndex = 5;
            this.AppNamePanel.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // SummaryPanel
            // 
            this.SummaryPanel.Controls.Add(this.txtSummaryEn);
            this.SummaryPanel.Controls.Add(this.label3);
            this.SummaryPanel.Controls.Add(this.panel4);
            this.SummaryPanel.Controls.Add(this.txtSummaryJp);
            this.SummaryPanel.Controls.Add(this.label4);
            this.SummaryPanel.Controls.Add(this.panel5);
            this.SummaryPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.SummaryPanel.Header.FontSize = 0F;
            this.SummaryPanel.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.SummaryPanel.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.SummaryPanel.Header.Text = "";
            this.SummaryPanel.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.SummaryPanel.Header.Visible = false;
            this.SummaryPanel.Header.Width = 150;
            this.SummaryPanel.Location = new System.Drawing.Point(0, 326);
            this.SummaryPanel.Name = "SummaryPanel";
            this.SummaryPanel.Padding = new System.Windows.Forms.Padding(1);
            this.SummaryPanel.Size = new System.Drawing.Size(975, 160);
            this.SummaryPanel.TabIndex = 4;
            this.SummaryPanel.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.SummaryPanel.UnderlineVisible = false;
            // 
            // txtSummaryEn
            // 
            this.SummaryPanel.SetHorizontalDock(this.txtSummaryEn, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtSummaryEn.Location = new System.Drawing.Point(566, 1);
            this.txtSummaryEn.Multiline = true;
            this.txtSummaryEn.Name = "txtSummaryEn";
            this.txtSummaryEn.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.txtSummaryEn.Size = new System.Drawing.Size(400, 158);
            this.txtSummaryEn.TabIndex = 3;
            this.SummaryPanel.SetVerticalDock(this.txtSummaryEn, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.txtSummaryEn.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label3
            // 
            this.SummaryPanel.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(496, 1);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(70, 158);
            this.label3.TabIndex = 2;
            this.label3.Text = "||英語||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.SummaryPanel.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            this.SummaryPanel.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(491, 1);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(5, 158);
            this.panel4.TabIndex = 4;
            this.SummaryPanel.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtSummaryJp
            // 
            this.SummaryPanel.SetHorizontalDock(this.txtSummaryJp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtSummaryJp.Location = new System.Drawing.Point(91, 1);
            this.txtSummaryJp.Multiline = true;
            this.txtSummaryJp.Name = "txtSummaryJp";
            this.txtSummaryJp.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.txtSummaryJp.Size = new System.Drawing.Size(400, 158);
            this.txtSummaryJp.TabIndex = 1;
            this.SummaryPanel.SetVerticalDock(this.txtSummaryJp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.txtSummaryJp.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label4
            // 
            this.SummaryPanel.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(6, 1);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(85, 158);
            this.label4.TabIndex = 0;
            this.label4.Text = "||日本語||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.SummaryPanel.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel5
            // 
            this.SummaryPanel.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(1, 1);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(5, 158);
            this.panel5.TabIndex = 5;
            this.SummaryPanel.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 113);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(975, 31);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 5;
            this.caption3.TabStop = false;
            this.caption3.Text = "||URL (必須)||";
            // 
            // UrlPanel
            // 
            this.UrlPanel.Controls.Add(this.txtUrl);
            this.UrlPanel.Controls.Add(this.label6);
            this.UrlPanel.Controls.Add(this.panel7);
            this.UrlPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.UrlPanel.Header.FontSize = 0F;
            this.UrlPanel.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.UrlPanel.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.UrlPanel.Header.Text = "";
            this.UrlPanel.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.UrlPanel.Header.Visible = false;
            this.UrlPanel.Header.Width = 150;
            this.UrlPanel.Location = new System.Drawing.Point(0, 144);
            this.UrlPanel.Name = "UrlPanel";
            this.UrlPanel.Padding = new System.Windows.Forms.Padding(1);
            this.UrlPanel.Size = new System.Drawing.Size(975, 40);
            this.UrlPanel.TabIndex = 6;
            this.UrlPanel.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.UrlPanel.UnderlineVisible = false;
            // 
            // txtUrl
            // 
            this.UrlPanel.SetHorizontalDock(this.txtUrl, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtUrl.Location = new System.Drawing.Point(91, 9);
            this.txtUrl.Name = "txtUrl";
            this.txtUrl.Size = new System.Drawing.Size(875, 23);
            this.txtUrl.TabIndex = 1;
            this.UrlPanel.SetVerticalDock(this.txtUrl, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtUrl.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label6
            // 
            this.UrlPanel.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(6, 1);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(85, 38);
            this.label6.TabIndex = 0;
            this.label6.Text = "URL";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.UrlPanel.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel7
            // 
            this.UrlPanel.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(1, 1);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(5, 38);
            this.panel7.TabIndex = 5;
            this.UrlPanel.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 0);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(975, 31);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption4.TabIndex = 7;
            this.caption4.TabStop = false;
            this.caption4.Text = "||アイコン||";
            // 
            // ImagePanel
            // 
            this.ImagePanel.Controls.Add(this.panel9);
            this.ImagePanel.Controls.Add(this.panel8);
            this.ImagePanel.Controls.Add(this.picImage);
            this.ImagePanel.Controls.Add(this.label5);
            this.ImagePanel.Controls.Add(this.panel6);
            this.ImagePanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.ImagePanel.Header.FontSize = 0F;
            this.ImagePanel.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ImagePanel.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.ImagePanel.Header.Text = "";
            this.ImagePanel.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ImagePanel.Header.Visible = false;
            this.ImagePanel.Header.Width = 150;
            this.ImagePanel.Location = new System.Drawing.Point(0, 31);
            this.ImagePanel.Name = "ImagePanel";
            this.ImagePanel.Padding = new System.Windows.Forms.Padding(1);
            this.ImagePanel.Size = new System.Drawing.Size(975, 82);
            this.ImagePanel.TabIndex = 8;
            this.ImagePanel.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.ImagePanel.UnderlineVisible = false;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.linerPanel3);
            this.panel9.Controls.Add(this.linerPanel1);
            this.ImagePanel.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel9.Location = new System.Drawing.Point(181, 1);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(793, 80);
            this.panel9.TabIndex = 11;
            this.ImagePanel.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.label7);
            this.linerPanel3.Controls.Add(this.panel10);
            this.linerPanel3.Controls.Add(this.btmDeleteImage);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 40);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel3.Size = new System.Drawing.Size(793, 40);
            this.linerPanel3.TabIndex = 12;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // label7
            // 
            this.linerPanel3.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.label7.Location = new System.Drawing.Point(112, 1);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(680, 38);
            this.label7.TabIndex = 10;
            this.label7.Text = "||画像を登録しない場合は、デフォルトの画像が表示されます。||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel10
            // 
            this.linerPanel3.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(107, 1);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(5, 38);
            this.panel10.TabIndex = 9;
            this.linerPanel3.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btmDeleteImage
            // 
            this.btmDeleteImage.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btmDeleteImage.BackgroundImage")));
            this.btmDeleteImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btmDeleteImage.BackgroundSize = 0;
            this.btmDeleteImage.DisabledImage = null;
            this.btmDeleteImage.EnabledImage = null;
            this.btmDeleteImage.FillColor = System.Drawing.Color.Transparent;
            this.btmDeleteImage.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel3.SetHorizontalDock(this.btmDeleteImage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btmDeleteImage.Location = new System.Drawing.Point(1, 1);
            this.btmDeleteImage.Name = "btmDeleteImage";
            this.btmDeleteImage.Size = new System.Drawing.Size(106, 38);
            this.btmDeleteImage.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btmDeleteImage.TabIndex = 7;
            this.btmDeleteImage.Text = "||画像削除||";
            this.btmDeleteImage.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btmDeleteImage, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btmDeleteImage.Click += new System.EventHandler(this.btmDeleteImage_Click);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.label8);
            this.linerPanel1.Controls.Add(this.panel11);
            this.linerPanel1.Controls.Add(this.btmSetImage);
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
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel1.Size = new System.Drawing.Size(793, 40);
            this.linerPanel1.TabIndex = 11;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // label8
            // 
            this.linerPanel1.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(112, 1);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(685, 38);
            this.label8.TabIndex = 11;
            this.label8.Text = "||画像は60x60サイズに変換されます。||";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel11
            // 
            this.linerPanel1.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel11.Location = new System.Drawing.Point(107, 1);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(5, 38);
            this.panel11.TabIndex = 9;
            this.linerPanel1.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btmSetImage
            // 
            this.btmSetImage.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btmSetImage.BackgroundImage")));
            this.btmSetImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btmSetImage.BackgroundSize = 0;
            this.btmSetImage.DisabledImage = null;
            this.btmSetImage.EnabledImage = null;
            this.btmSetImage.FillColor = System.Drawing.Color.Transparent;
            this.btmSetImage.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btmSetImage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btmSetImage.Location = new System.Drawing.Point(1, 1);
            this.btmSetImage.Name = "btmSetImage";
            this.btmSetImage.Size = new System.Drawing.Size(106, 38);
            this.btmSetImage.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btmSetImage.TabIndex = 7;
            this.btmSetImage.Text = "||画像登録||";
            this.btmSetImage.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btmSetImage, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btmSetImage.Click += new System.EventHandler(this.btmSetImage_Click);
            // 
            // panel8
            // 
            this.ImagePanel.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(171, 1);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(10, 80);
            this.panel8.TabIndex = 8;
            this.ImagePanel.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // picImage
            // 
            this.picImage.BackColor = System.Drawing.SystemColors.Control;
            this.picImage.DarkModeImageInvert = true;
            this.ImagePanel.SetHorizontalDock(this.picImage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.picImage.Location = new System.Drawing.Point(91, 1);
            this.picImage.Name = "picImage";
            this.picImage.Size = new System.Drawing.Size(80, 80);
            this.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.picImage.TabIndex = 6;
            this.picImage.TabStop = false;
            this.ImagePanel.SetVerticalDock(this.picImage, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label5
            // 
            this.ImagePanel.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(6, 1);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(85, 80);
            this.label5.TabIndex = 0;
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ImagePanel.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel6
            // 
            this.ImagePanel.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(1, 1);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(5, 80);
            this.panel6.TabIndex = 5;
            this.ImagePanel.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // EditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(975, 561);
            this.Name = "EditForm";
            this.Text = "||社内アプリ編集||";
            this.Load += new System.EventHandler(this.EditForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.AppNamePanel.ResumeLayout(false);
            this.AppNamePanel.PerformLayout();
            this.SummaryPanel.ResumeLayout(false);
            this.SummaryPanel.PerformLayout();
            this.UrlPanel.ResumeLayout(false);
            this.UrlPanel.PerformLayout();
            this.ImagePanel.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picImage)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private KMC.KmButton btnCancel;
        private KMC.KmButton btnOk;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.LinerPanel AppNamePanel;
        private System.Windows.Forms.TextBox txtAppNameJp;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtAppNameEn;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel SummaryPanel;
        private System.Windows.Forms.TextBox txtSummaryEn;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.TextBox txtSummaryJp;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel UrlPanel;
        private System.Windows.Forms.TextBox txtUrl;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.LinerPanel ImagePanel;
        private KMLib.Controls.KmButton btmSetImage;
        private System.Windows.Forms.Panel panel8;
        private KMC.KmPictureBox picImage;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.Caption caption4;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Panel panel10;
        private KMLib.Controls.KmButton btmDeleteImage;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Panel panel11;
        private Ralvero.Common.UI.Editor editor;
    }
}
