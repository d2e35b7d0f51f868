namespace EvlaTix.GetDetailDataForMaintenancePlugin.Forms
{
    partial class DetailDataConfigForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DetailDataConfigForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.pnlStep1 = new Ralvero.Common.UI.PanelEx();
            this.lblSelectedMc = new System.Windows.Forms.Label();
            this.panelEx4 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.pnlStep2 = new Ralvero.Common.UI.PanelEx();
            this.pnlDataConfig = new System.Windows.Forms.Panel();
            this.checkListAddress = new EvlaTix.KMLib.Controls.KmCheckedListBox();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.checkListData = new EvlaTix.KMLib.Controls.KmCheckedListBox();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.numDataGetSpan = new Ralvero.Common.UI.NumericBox();
            this.label1 = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.pnlStep3 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.btnSendRequest = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.pnlStep1.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.pnlStep2.SuspendLayout();
            this.pnlDataConfig.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.pnlStep3.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.linerPanel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 410);
            this.pnlMenu.Size = new System.Drawing.Size(1184, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.tableLayoutPanel1);
            this.pnlMain.Size = new System.Drawing.Size(1184, 402);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnClose);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(913, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(269, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnClose.Location = new System.Drawing.Point(153, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(116, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.ControlStyle;
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 5;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel1.Controls.Add(this.pnlStep1, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.pnlStep2, 2, 0);
            this.tableLayoutPanel1.Controls.Add(this.pnlStep3, 4, 0);
            this.tableLayoutPanel1.Controls.Add(this.linerPanel2, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.linerPanel3, 3, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 313F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(1184, 402);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // pnlStep1
            // 
            this.pnlStep1.AutoScrollControlIntoView = true;
            this.pnlStep1.BackColor = System.Drawing.Color.Transparent;
            this.pnlStep1.BorderColor = System.Drawing.Color.Black;
            this.pnlStep1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlStep1.BorderWidth = 1;
            this.pnlStep1.Controls.Add(this.lblSelectedMc);
            this.pnlStep1.Controls.Add(this.panelEx4);
            this.pnlStep1.Controls.Add(this.linerPanel4);
            this.pnlStep1.Controls.Add(this.caption1);
            this.pnlStep1.Curvature = 0;
            this.pnlStep1.Cutting = 0;
            this.pnlStep1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlStep1.FillColor = System.Drawing.Color.Transparent;
            this.pnlStep1.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlStep1.FillColor2Position = 0.5F;
            this.pnlStep1.FillColor3 = System.Drawing.Color.Empty;
            this.pnlStep1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlStep1.Location = new System.Drawing.Point(3, 3);
            this.pnlStep1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlStep1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlStep1.MouseWheelEnabled = true;
            this.pnlStep1.Name = "pnlStep1";
            this.pnlStep1.Padding = new System.Windows.Forms.Padding(1);
            this.pnlStep1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlStep1.SeparatorWidth = 1;
            this.pnlStep1.ShowHSeparator = false;
            this.pnlStep1.ShowVSeparator = false;
            this.pnlStep1.Size = new System.Drawing.Size(372, 396);
            this.pnlStep1.TabIndex = 0;
            this.pnlStep1.UseCurvatureLeftBottom = true;
            this.pnlStep1.UseCurvatureLeftTop = true;
            this.pnlStep1.UseCurvatureRightBottom = true;
            this.pnlStep1.UseCurvatureRightTop = true;
            this.pnlStep1.UseCuttingLeftBottom = true;
            this.pnlStep1.UseCuttingLeftTop = true;
            this.pnlStep1.UseCuttingRightBottom = true;
            this.pnlStep1.UseCuttingRightTop = true;
            // 
            // lblSelectedMc
            // 
            this.lblSelectedMc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblSelectedMc.Location = new System.Drawing.Point(1, 97);
            this.lblSelectedMc.Name = "lblSelectedMc";
            this.lblSelectedMc.Size = new System.Drawing.Size(370, 298);
            this.lblSelectedMc.TabIndex = 3;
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
            this.panelEx4.Location = new System.Drawing.Point(1, 87);
            this.panelEx4.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseWheelEnabled = true;
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx4.SeparatorWidth = 1;
            this.panelEx4.ShowHSeparator = true;
            this.panelEx4.ShowVSeparator = false;
            this.panelEx4.Size = new System.Drawing.Size(370, 10);
            this.panelEx4.TabIndex = 2;
            this.panelEx4.UseCurvatureLeftBottom = true;
            this.panelEx4.UseCurvatureLeftTop = true;
            this.panelEx4.UseCurvatureRightBottom = true;
            this.panelEx4.UseCurvatureRightTop = true;
            this.panelEx4.UseCuttingLeftBottom = true;
            this.panelEx4.UseCuttingLeftTop = true;
            this.panelEx4.UseCuttingRightBottom = true;
            this.panelEx4.UseCuttingRightTop = true;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnMcSelect);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(1, 26);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(5);
            this.linerPanel4.Size = new System.Drawing.Size(370, 61);
            this.linerPanel4.TabIndex = 1;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnMcSelect.Location = new System.Drawing.Point(5, 5);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(360, 51);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.ControlStyle;
            this.btnMcSelect.TabIndex = 0;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(1, 1);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(370, 25);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Label1;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||1.対象設備||";
            // 
            // pnlStep2
            // 
            this.pnlStep2.AutoScrollControlIntoView = true;
            this.pnlStep2.BackColor = System.Drawing.Color.Transparent;
            this.pnlStep2.BorderColor = System.Drawing.Color.Black;
            this.pnlStep2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlStep2.BorderWidth = 1;
            this.pnlStep2.Controls.Add(this.pnlDataConfig);
            this.pnlStep2.Controls.Add(this.caption2);
            this.pnlStep2.Curvature = 0;
            this.pnlStep2.Cutting = 0;
            this.pnlStep2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlStep2.FillColor = System.Drawing.Color.Transparent;
            this.pnlStep2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlStep2.FillColor2Position = 0.5F;
            this.pnlStep2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlStep2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlStep2.Location = new System.Drawing.Point(406, 3);
            this.pnlStep2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlStep2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlStep2.MouseWheelEnabled = true;
            this.pnlStep2.Name = "pnlStep2";
            this.pnlStep2.Padding = new System.Windows.Forms.Padding(1);
            this.pnlStep2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlStep2.SeparatorWidth = 1;
            this.pnlStep2.ShowHSeparator = false;
            this.pnlStep2.ShowVSeparator = false;
            this.pnlStep2.Size = new System.Drawing.Size(372, 396);
            this.pnlStep2.TabIndex = 1;
            this.pnlStep2.UseCurvatureLeftBottom = true;
            this.pnlStep2.UseCurvatureLeftTop = true;
            this.pnlStep2.UseCurvatureRightBottom = true;
            this.pnlStep2.UseCurvatureRightTop = true;
            this.pnlStep2.UseCuttingLeftBottom = true;
            this.pnlStep2.UseCuttingLeftTop = true;
            this.pnlStep2.UseCuttingRightBottom = true;
            this.pnlStep2.UseCuttingRightTop = true;
            // 
            // pnlDataConfig
            // 
            this.pnlDataConfig.Controls.Add(this.checkListAddress);
            this.pnlDataConfig.Controls.Add(this.linerPanel7);
            this.pnlDataConfig.Controls.Add(this.checkListData);
            this.pnlDataConfig.Controls.Add(this.linerPanel6);
            this.pnlDataConfig.Controls.Add(this.linerPanel5);
            this.pnlDataConfig.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlDataConfig.Location = new System.Drawing.Point(1, 26);
            this.pnlDataConfig.Name = "pnlDataConfig";
            this.pnlDataConfig.Size = new System.Drawing.Size(370, 369);
            this.pnlDataConfig.TabIndex = 2;
            // 
            // checkListAddress
            // 
            this.checkListAddress.Dock = System.Windows.Forms.DockStyle.Fill;
            this.checkListAddress.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.checkListAddress.Location = new System.Drawing.Point(0, 218);
            this.checkListAddress.Name = "checkListAddress";
            this.checkListAddress.Size = new System.Drawing.Size(370, 151);
            this.checkListAddress.TabIndex = 4;
            this.checkListAddress.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.label3);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 186);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(370, 32);
            this.linerPanel7.TabIndex = 3;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // label3
            // 
            this.linerPanel7.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(136, 32);
            this.label3.TabIndex = 0;
            this.label3.Text = "||メール送付先||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // checkListData
            // 
            this.checkListData.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkListData.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.checkListData.Location = new System.Drawing.Point(0, 64);
            this.checkListData.Name = "checkListData";
            this.checkListData.Size = new System.Drawing.Size(370, 122);
            this.checkListData.TabIndex = 2;
            this.checkListData.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.label4);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 32);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(370, 32);
            this.linerPanel6.TabIndex = 1;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // label4
            // 
            this.linerPanel6.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(136, 32);
            this.label4.TabIndex = 0;
            this.label4.Text = "||取得データ対象||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.label2);
            this.linerPanel5.Controls.Add(this.numDataGetSpan);
            this.linerPanel5.Controls.Add(this.label1);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 0);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(370, 32);
            this.linerPanel5.TabIndex = 0;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // label2
            // 
            this.linerPanel5.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(201, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(31, 32);
            this.label2.TabIndex = 2;
            this.label2.Text = "||分||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numDataGetSpan
            // 
            this.numDataGetSpan.CanInputText = false;
            this.linerPanel5.SetHorizontalDock(this.numDataGetSpan, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numDataGetSpan.Location = new System.Drawing.Point(136, 5);
            this.numDataGetSpan.Name = "numDataGetSpan";
            this.numDataGetSpan.RangeLabel = null;
            this.numDataGetSpan.Size = new System.Drawing.Size(65, 23);
            this.numDataGetSpan.TabIndex = 1;
            this.numDataGetSpan.Text = "0";
            this.numDataGetSpan.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel5.SetVerticalDock(this.numDataGetSpan, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numDataGetSpan.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label1
            // 
            this.linerPanel5.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(136, 32);
            this.label1.TabIndex = 0;
            this.label1.Text = "||取得時間||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(1, 1);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(370, 25);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Label1;
            this.caption2.TabIndex = 1;
            this.caption2.TabStop = false;
            this.caption2.Text = "||2.取得データ設定||";
            // 
            // pnlStep3
            // 
            this.pnlStep3.AutoScrollControlIntoView = true;
            this.pnlStep3.BackColor = System.Drawing.Color.Transparent;
            this.pnlStep3.BorderColor = System.Drawing.Color.Black;
            this.pnlStep3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlStep3.BorderWidth = 1;
            this.pnlStep3.Controls.Add(this.linerPanel8);
            this.pnlStep3.Controls.Add(this.caption3);
            this.pnlStep3.Curvature = 0;
            this.pnlStep3.Cutting = 0;
            this.pnlStep3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlStep3.FillColor = System.Drawing.Color.Transparent;
            this.pnlStep3.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlStep3.FillColor2Position = 0.5F;
            this.pnlStep3.FillColor3 = System.Drawing.Color.Empty;
            this.pnlStep3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlStep3.Location = new System.Drawing.Point(809, 3);
            this.pnlStep3.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlStep3.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlStep3.MouseWheelEnabled = true;
            this.pnlStep3.Name = "pnlStep3";
            this.pnlStep3.Padding = new System.Windows.Forms.Padding(1);
            this.pnlStep3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlStep3.SeparatorWidth = 1;
            this.pnlStep3.ShowHSeparator = false;
            this.pnlStep3.ShowVSeparator = false;
            this.pnlStep3.Size = new System.Drawing.Size(372, 396);
            this.pnlStep3.TabIndex = 2;
            this.pnlStep3.UseCurvatureLeftBottom = true;
            this.pnlStep3.UseCurvatureLeftTop = true;
            this.pnlStep3.UseCurvatureRightBottom = true;
            this.pnlStep3.UseCurvatureRightTop = true;
            this.pnlStep3.UseCuttingLeftBottom = true;
            this.pnlStep3.UseCuttingLeftTop = true;
            this.pnlStep3.UseCuttingRightBottom = true;
            this.pnlStep3.UseCuttingRightTop = true;
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.btnSendRequest);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(1, 26);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(370, 369);
            this.linerPanel8.TabIndex = 2;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // btnSendRequest
            // 
            this.btnSendRequest.BackColor = System.Drawing.Color.Transparent;
            this.btnSendRequest.Font = new System.Drawing.Font("Meiryo UI", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.btnSendRequest, Ralvero.Common.UI.LinerPanelHorizontalDock.Middle);
            this.btnSendRequest.Image = null;
            this.btnSendRequest.Location = new System.Drawing.Point(62, 146);
            this.btnSendRequest.Name = "btnSendRequest";
            this.btnSendRequest.Size = new System.Drawing.Size(246, 77);
            this.btnSendRequest.TabIndex = 0;
            this.btnSendRequest.Text = "||取得要求送信||";
            this.linerPanel8.SetVerticalDock(this.btnSendRequest, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnSendRequest.Click += new System.EventHandler(this.btnSendRequest_Click);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(1, 1);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(370, 25);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Label1;
            this.caption3.TabIndex = 1;
            this.caption3.TabStop = false;
            this.caption3.Text = "||3.取得要求送信||";
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.pictureBox1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(378, 0);
            this.linerPanel2.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(25, 402);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // pictureBox1
            // 
            this.linerPanel2.SetHorizontalDock(this.pictureBox1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pictureBox1.Image = global::EvlaTix.GetDetailDataForMaintenancePlugin.Properties.Resources.ArrowRight24;
            this.pictureBox1.Location = new System.Drawing.Point(0, 189);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(25, 25);
            this.pictureBox1.TabIndex = 0;
            this.pictureBox1.TabStop = false;
            this.linerPanel2.SetVerticalDock(this.pictureBox1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.pictureBox2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(781, 0);
            this.linerPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(25, 402);
            this.linerPanel3.TabIndex = 4;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // pictureBox2
            // 
            this.linerPanel3.SetHorizontalDock(this.pictureBox2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pictureBox2.Image = global::EvlaTix.GetDetailDataForMaintenancePlugin.Properties.Resources.ArrowRight24;
            this.pictureBox2.Location = new System.Drawing.Point(0, 189);
            this.pictureBox2.Name = "pictureBox2";
            this.pictureBox2.Size = new System.Drawing.Size(25, 25);
            this.pictureBox2.TabIndex = 1;
            this.pictureBox2.TabStop = false;
            this.linerPanel3.SetVerticalDock(this.pictureBox2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // DetailDataConfigForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1184, 450);
            this.Name = "DetailDataConfigForm";
            this.Text = "||保全用詳細データ取得||";
            this.Load += new System.EventHandler(this.DetailDataConfigForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.pnlStep1.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.pnlStep2.ResumeLayout(false);
            this.pnlDataConfig.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.pnlStep3.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.linerPanel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnClose;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private Ralvero.Common.UI.PanelEx pnlStep1;
        private Ralvero.Common.UI.PanelEx pnlStep2;
        private Ralvero.Common.UI.PanelEx pnlStep3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.PictureBox pictureBox1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.PictureBox pictureBox2;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.Caption caption3;
        private System.Windows.Forms.Label lblSelectedMc;
        private Ralvero.Common.UI.PanelEx panelEx4;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private KMLib.Controls.KmButton btnMcSelect;
        private System.Windows.Forms.Panel pnlDataConfig;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.NumericBox numDataGetSpan;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label label3;
        private KMLib.Controls.PrimaryButton btnSendRequest;
        private Ralvero.Common.UI.Editor editor;
        private KMLib.Controls.KmCheckedListBox checkListAddress;
        private KMLib.Controls.KmCheckedListBox checkListData;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
    }
}
