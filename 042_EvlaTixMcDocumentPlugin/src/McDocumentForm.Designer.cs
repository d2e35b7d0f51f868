namespace EvlaTix.McDocumentPlugin
{
    partial class McDocumentForm
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McDocumentForm));
            this.panel5 = new System.Windows.Forms.Panel();
            this.txtSerialNo = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlHeader = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.panel21 = new System.Windows.Forms.Panel();
            this.lblMakerMail = new Ralvero.Common.UI.LabelEx();
            this.labelEx4 = new Ralvero.Common.UI.LabelEx();
            this.panel20 = new System.Windows.Forms.Panel();
            this.lblMakerTell = new Ralvero.Common.UI.LabelEx();
            this.labelEx2 = new Ralvero.Common.UI.LabelEx();
            this.panel8 = new System.Windows.Forms.Panel();
            this.lblMakerStaffName = new Ralvero.Common.UI.LabelEx();
            this.labelEx9 = new Ralvero.Common.UI.LabelEx();
            this.panel9 = new System.Windows.Forms.Panel();
            this.lblMakerName = new Ralvero.Common.UI.LabelEx();
            this.labelEx11 = new Ralvero.Common.UI.LabelEx();
            this.panel10 = new System.Windows.Forms.Panel();
            this.lblSerialNo = new Ralvero.Common.UI.LabelEx();
            this.labelEx13 = new Ralvero.Common.UI.LabelEx();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.lblMcName = new Ralvero.Common.UI.LabelEx();
            this.panel17 = new System.Windows.Forms.Panel();
            this.picMc = new System.Windows.Forms.PictureBox();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.panel3 = new System.Windows.Forms.Panel();
            this.ctvMc = new KMLib.Controls.SelectMcView();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlDocs = new System.Windows.Forms.Panel();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.panel5.SuspendLayout();
            this.pnlHeader.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel21.SuspendLayout();
            this.panel20.SuspendLayout();
            this.panel8.SuspendLayout();
            this.panel9.SuspendLayout();
            this.panel10.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picMc)).BeginInit();
            this.panel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.panel3);
            this.pnlConfig.Controls.Add(this.panelEx2);
            this.pnlConfig.Controls.Add(this.panel5);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 625);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlDocs);
            this.pnlMain.Controls.Add(this.pnlHeader);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(1011, 625);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 625);
            this.pnlBottom.Size = new System.Drawing.Size(1271, 0);
            // 
            // panel5
            // 
            this.panel5.AutoSize = true;
            this.panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel5.Controls.Add(this.txtSerialNo);
            this.panel5.Controls.Add(this.label1);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(6, 6);
            this.panel5.Name = "panel5";
            this.panel5.Padding = new System.Windows.Forms.Padding(10);
            this.panel5.Size = new System.Drawing.Size(238, 67);
            this.panel5.TabIndex = 1;
            // 
            // txtSerialNo
            // 
            this.txtSerialNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtSerialNo.Location = new System.Drawing.Point(10, 35);
            this.txtSerialNo.Name = "txtSerialNo";
            this.txtSerialNo.Size = new System.Drawing.Size(218, 22);
            this.txtSerialNo.TabIndex = 1;
            this.txtSerialNo.Validated += new System.EventHandler(this.txtSerialNo_Validated);
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(10, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(218, 25);
            this.label1.TabIndex = 0;
            this.label1.Text = "||機番絞り込み||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // pnlHeader
            // 
            this.pnlHeader.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.pnlHeader.Controls.Add(this.panel2);
            this.pnlHeader.Controls.Add(this.panel17);
            this.pnlHeader.Controls.Add(this.picMc);
            this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeader.Location = new System.Drawing.Point(0, 0);
            this.pnlHeader.Name = "pnlHeader";
            this.pnlHeader.Padding = new System.Windows.Forms.Padding(10, 3, 10, 3);
            this.pnlHeader.Size = new System.Drawing.Size(1011, 100);
            this.pnlHeader.TabIndex = 2;
            // 
            // panel2
            // 
            this.panel2.AutoSize = true;
            this.panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel2.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.panel2.Controls.Add(this.linerPanel3);
            this.panel2.Controls.Add(this.panelEx1);
            this.panel2.Controls.Add(this.lblMcName);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(114, 3);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(3);
            this.panel2.Size = new System.Drawing.Size(887, 94);
            this.panel2.TabIndex = 11;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.panel21);
            this.linerPanel3.Controls.Add(this.panel20);
            this.linerPanel3.Controls.Add(this.panel8);
            this.linerPanel3.Controls.Add(this.panel9);
            this.linerPanel3.Controls.Add(this.panel10);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel3.Header
            // 
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(3, 43);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(881, 48);
            this.linerPanel3.TabIndex = 11;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // panel21
            // 
            this.panel21.Controls.Add(this.lblMakerMail);
            this.panel21.Controls.Add(this.labelEx4);
            this.linerPanel3.SetHorizontalDock(this.panel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel21.Location = new System.Drawing.Point(704, 0);
            this.panel21.Name = "panel21";
            this.panel21.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel21.Size = new System.Drawing.Size(176, 48);
            this.panel21.TabIndex = 4;
            this.linerPanel3.SetVerticalDock(this.panel21, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblMakerMail
            // 
            this.lblMakerMail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMakerMail.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMakerMail.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMakerMail.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMakerMail.Location = new System.Drawing.Point(0, 20);
            this.lblMakerMail.Name = "lblMakerMail";
            this.lblMakerMail.ShadowColor = System.Drawing.Color.Empty;
            this.lblMakerMail.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMakerMail.Size = new System.Drawing.Size(171, 28);
            this.lblMakerMail.TabIndex = 1;
            this.lblMakerMail.Text = "***";
            this.lblMakerMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMakerMail.WordWrap = false;
            // 
            // labelEx4
            // 
            this.labelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx4.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx4.Location = new System.Drawing.Point(0, 0);
            this.labelEx4.Name = "labelEx4";
            this.labelEx4.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx4.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx4.Size = new System.Drawing.Size(171, 20);
            this.labelEx4.TabIndex = 0;
            this.labelEx4.Text = "||メーカ連絡先(メール)||";
            this.labelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx4.WordWrap = false;
            // 
            // panel20
            // 
            this.panel20.Controls.Add(this.lblMakerTell);
            this.panel20.Controls.Add(this.labelEx2);
            this.linerPanel3.SetHorizontalDock(this.panel20, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel20.Location = new System.Drawing.Point(528, 0);
            this.panel20.Name = "panel20";
            this.panel20.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel20.Size = new System.Drawing.Size(176, 48);
            this.panel20.TabIndex = 3;
            this.linerPanel3.SetVerticalDock(this.panel20, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblMakerTell
            // 
            this.lblMakerTell.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMakerTell.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMakerTell.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMakerTell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMakerTell.Location = new System.Drawing.Point(0, 20);
            this.lblMakerTell.Name = "lblMakerTell";
            this.lblMakerTell.ShadowColor = System.Drawing.Color.Empty;
            this.lblMakerTell.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMakerTell.Size = new System.Drawing.Size(171, 28);
            this.lblMakerTell.TabIndex = 1;
            this.lblMakerTell.Text = "***";
            this.lblMakerTell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMakerTell.WordWrap = false;
            // 
            // labelEx2
            // 
            this.labelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx2.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx2.Location = new System.Drawing.Point(0, 0);
            this.labelEx2.Name = "labelEx2";
            this.labelEx2.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx2.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx2.Size = new System.Drawing.Size(171, 20);
            this.labelEx2.TabIndex = 0;
            this.labelEx2.Text = "||メーカ連作先(TEL)||";
            this.labelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx2.WordWrap = false;
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.lblMakerStaffName);
            this.panel8.Controls.Add(this.labelEx9);
            this.linerPanel3.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(352, 0);
            this.panel8.Name = "panel8";
            this.panel8.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel8.Size = new System.Drawing.Size(176, 48);
            this.panel8.TabIndex = 2;
            this.linerPanel3.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblMakerStaffName
            // 
            this.lblMakerStaffName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMakerStaffName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMakerStaffName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMakerStaffName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMakerStaffName.Location = new System.Drawing.Point(0, 20);
            this.lblMakerStaffName.Name = "lblMakerStaffName";
            this.lblMakerStaffName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMakerStaffName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMakerStaffName.Size = new System.Drawing.Size(171, 28);
            this.lblMakerStaffName.TabIndex = 1;
            this.lblMakerStaffName.Text = "***";
            this.lblMakerStaffName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMakerStaffName.WordWrap = false;
            // 
            // labelEx9
            // 
            this.labelEx9.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx9.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx9.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx9.Location = new System.Drawing.Point(0, 0);
            this.labelEx9.Name = "labelEx9";
            this.labelEx9.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx9.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx9.Size = new System.Drawing.Size(171, 20);
            this.labelEx9.TabIndex = 0;
            this.labelEx9.Text = "||メーカ担当者||";
            this.labelEx9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx9.WordWrap = false;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.lblMakerName);
            this.panel9.Controls.Add(this.labelEx11);
            this.linerPanel3.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(176, 0);
            this.panel9.Name = "panel9";
            this.panel9.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel9.Size = new System.Drawing.Size(176, 48);
            this.panel9.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblMakerName
            // 
            this.lblMakerName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMakerName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMakerName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMakerName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMakerName.Location = new System.Drawing.Point(0, 20);
            this.lblMakerName.Name = "lblMakerName";
            this.lblMakerName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMakerName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMakerName.Size = new System.Drawing.Size(171, 28);
            this.lblMakerName.TabIndex = 1;
            this.lblMakerName.Text = "***";
            this.lblMakerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMakerName.WordWrap = false;
            // 
            // labelEx11
            // 
            this.labelEx11.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx11.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx11.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx11.Location = new System.Drawing.Point(0, 0);
            this.labelEx11.Name = "labelEx11";
            this.labelEx11.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx11.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx11.Size = new System.Drawing.Size(171, 20);
            this.labelEx11.TabIndex = 0;
            this.labelEx11.Text = "||メーカ名||";
            this.labelEx11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx11.WordWrap = false;
            // 
            // panel10
            // 
            this.panel10.Controls.Add(this.lblSerialNo);
            this.panel10.Controls.Add(this.labelEx13);
            this.linerPanel3.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(0, 0);
            this.panel10.Name = "panel10";
            this.panel10.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.panel10.Size = new System.Drawing.Size(176, 48);
            this.panel10.TabIndex = 0;
            this.linerPanel3.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // lblSerialNo
            // 
            this.lblSerialNo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblSerialNo.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblSerialNo.ForeColor2 = System.Drawing.Color.Empty;
            this.lblSerialNo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblSerialNo.Location = new System.Drawing.Point(0, 20);
            this.lblSerialNo.Name = "lblSerialNo";
            this.lblSerialNo.ShadowColor = System.Drawing.Color.Empty;
            this.lblSerialNo.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblSerialNo.Size = new System.Drawing.Size(171, 28);
            this.lblSerialNo.TabIndex = 1;
            this.lblSerialNo.Text = "***";
            this.lblSerialNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSerialNo.WordWrap = false;
            // 
            // labelEx13
            // 
            this.labelEx13.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelEx13.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelEx13.ForeColor2 = System.Drawing.Color.Empty;
            this.labelEx13.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.labelEx13.Location = new System.Drawing.Point(0, 0);
            this.labelEx13.Name = "labelEx13";
            this.labelEx13.ShadowColor = System.Drawing.Color.Empty;
            this.labelEx13.ShadowOffset = new System.Drawing.Point(4, 4);
            this.labelEx13.Size = new System.Drawing.Size(171, 20);
            this.labelEx13.TabIndex = 0;
            this.labelEx13.Text = "||機番||";
            this.labelEx13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelEx13.WordWrap = false;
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
            this.panelEx1.Location = new System.Drawing.Point(3, 38);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(881, 5);
            this.panelEx1.TabIndex = 10;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // lblMcName
            // 
            this.lblMcName.BackColor = System.Drawing.Color.Transparent;
            this.lblMcName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMcName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMcName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMcName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMcName.Location = new System.Drawing.Point(3, 3);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMcName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMcName.Size = new System.Drawing.Size(881, 35);
            this.lblMcName.TabIndex = 0;
            this.lblMcName.Text = "***";
            this.lblMcName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMcName.WordWrap = false;
            // 
            // panel17
            // 
            this.panel17.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel17.Location = new System.Drawing.Point(104, 3);
            this.panel17.Name = "panel17";
            this.panel17.Size = new System.Drawing.Size(10, 94);
            this.panel17.TabIndex = 4;
            // 
            // picMc
            // 
            this.picMc.Dock = System.Windows.Forms.DockStyle.Left;
            this.picMc.Location = new System.Drawing.Point(10, 3);
            this.picMc.Name = "picMc";
            this.picMc.Size = new System.Drawing.Size(94, 94);
            this.picMc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.picMc.TabIndex = 0;
            this.picMc.TabStop = false;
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
            this.panelEx2.Location = new System.Drawing.Point(6, 73);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(238, 5);
            this.panelEx2.TabIndex = 11;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.ctvMc);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(6, 78);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(238, 541);
            this.panel3.TabIndex = 12;
            // 
            // ctvMc
            // 
            this.ctvMc.AllExpandEnabled = true;
            this.ctvMc.AllSelectEnabled = false;
            this.ctvMc.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ctvMc.BranchVisible = true;
            this.ctvMc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctvMc.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctvMc.Items = null;
            this.ctvMc.Location = new System.Drawing.Point(0, 0);
            this.ctvMc.MajorSelectVisible = true;
            this.ctvMc.MultiSelect = false;
            this.ctvMc.Name = "ctvMc";
            this.ctvMc.SelectedCountVisible = false;
            this.ctvMc.SelectedUpperLimit = 2147483647;
            this.ctvMc.Size = new System.Drawing.Size(238, 541);
            this.ctvMc.SortOrder = System.Windows.Forms.SortOrder.None;
            this.ctvMc.TabIndex = 1;
            this.ctvMc.TreeBackColor = System.Drawing.SystemColors.Window;
            this.ctvMc.TreeBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.ctvMc.TreeForeColor = System.Drawing.SystemColors.WindowText;
            this.ctvMc.SelectedValuesChanged += new System.EventHandler(this.ctvMc_SelectedValuesChanged);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // pnlDocs
            // 
            this.pnlDocs.AutoScroll = true;
            this.pnlDocs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlDocs.Location = new System.Drawing.Point(0, 100);
            this.pnlDocs.Name = "pnlDocs";
            this.pnlDocs.Size = new System.Drawing.Size(1011, 525);
            this.pnlDocs.TabIndex = 3;
            // 
            // McDocumentForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ClientSize = new System.Drawing.Size(1271, 625);
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "McDocumentForm";
            this.Text = "||設備マニュアル||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.McDocumentForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.pnlHeader.ResumeLayout(false);
            this.pnlHeader.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.panel21.ResumeLayout(false);
            this.panel20.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.panel10.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picMc)).EndInit();
            this.panel3.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.TextBox txtSerialNo;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlHeader;
        private System.Windows.Forms.Panel panel17;
        private System.Windows.Forms.PictureBox picMc;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Panel panel8;
        private Ralvero.Common.UI.LabelEx lblMakerStaffName;
        private Ralvero.Common.UI.LabelEx labelEx9;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.LabelEx lblMakerName;
        private Ralvero.Common.UI.LabelEx labelEx11;
        private System.Windows.Forms.Panel panel10;
        private Ralvero.Common.UI.LabelEx lblSerialNo;
        private Ralvero.Common.UI.LabelEx labelEx13;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.LabelEx lblMcName;
        private System.Windows.Forms.Panel panel21;
        private Ralvero.Common.UI.LabelEx lblMakerMail;
        private Ralvero.Common.UI.LabelEx labelEx4;
        private System.Windows.Forms.Panel panel20;
        private Ralvero.Common.UI.LabelEx lblMakerTell;
        private Ralvero.Common.UI.LabelEx labelEx2;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private System.Windows.Forms.Panel panel3;
        private KMLib.Controls.SelectMcView ctvMc;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel pnlDocs;
    }
}
