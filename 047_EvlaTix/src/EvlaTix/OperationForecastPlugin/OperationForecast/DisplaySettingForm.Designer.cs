namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    partial class DisplaySettingForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private KMLib.Controls.KmCheckedListBox chkListViewItems;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Panel panel3;
        private KMLib.Controls.KmButton btnOk;
        private KMLib.Controls.KmButton btnCancel;
        private System.Windows.Forms.Panel pnlViewItems;
        private Ralvero.Common.UI.LinerPanel lpChartConfig;
        private System.Windows.Forms.Label label5;
        private Ralvero.Common.UI.NumericBox numChartMax;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.NumericBox numChartMin;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.BoolBox bolScheduleVisible;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.Editor editor;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージリソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DisplaySettingForm));
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lpChartConfig = new Ralvero.Common.UI.LinerPanel();
            this.label5 = new System.Windows.Forms.Label();
            this.numChartMax = new Ralvero.Common.UI.NumericBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.numChartMin = new Ralvero.Common.UI.NumericBox();
            this.label2 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.bolScheduleVisible = new Ralvero.Common.UI.BoolBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.pnlViewItems = new System.Windows.Forms.Panel();
            this.chkListViewItems = new KMLib.Controls.KmCheckedListBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnOk = new KMLib.Controls.KmButton();
            this.btnCancel = new KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.panelEx1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.lpChartConfig.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlViewItems.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 318);
            this.pnlMenu.Size = new System.Drawing.Size(539, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMain.Controls.Add(this.panel5);
            this.pnlMain.Controls.Add(this.panelEx1);
            this.pnlMain.Controls.Add(this.caption2);
            this.pnlMain.Controls.Add(this.panel4);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Controls.Add(this.caption1);
            this.pnlMain.MinimumSize = new System.Drawing.Size(500, 0);
            this.pnlMain.Size = new System.Drawing.Size(539, 310);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.caption1.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(539, 26);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 1;
            this.caption1.TabStop = false;
            this.caption1.Text = "||表示項目||";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.caption2.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.caption2.Location = new System.Drawing.Point(0, 202);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(539, 26);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 3;
            this.caption2.TabStop = false;
            this.caption2.Text = "||スケジュール||";
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.AutoSize = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Controls.Add(this.linerPanel1);
            this.panelEx1.Controls.Add(this.linerPanel3);
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 228);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(539, 72);
            this.panelEx1.TabIndex = 5;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lpChartConfig);
            this.linerPanel1.Controls.Add(this.panel2);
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
            this.linerPanel1.Size = new System.Drawing.Size(539, 36);
            this.linerPanel1.TabIndex = 6;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lpChartConfig
            // 
            this.lpChartConfig.Controls.Add(this.label5);
            this.lpChartConfig.Controls.Add(this.numChartMax);
            this.lpChartConfig.Controls.Add(this.label4);
            this.lpChartConfig.Controls.Add(this.label3);
            this.lpChartConfig.Controls.Add(this.numChartMin);
            this.lpChartConfig.Controls.Add(this.label2);
            this.lpChartConfig.Header.FontSize = 0F;
            this.lpChartConfig.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpChartConfig.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpChartConfig.Header.Text = "";
            this.lpChartConfig.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpChartConfig.Header.Visible = false;
            this.lpChartConfig.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.lpChartConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lpChartConfig.Location = new System.Drawing.Point(20, 0);
            this.lpChartConfig.Name = "lpChartConfig";
            this.lpChartConfig.Size = new System.Drawing.Size(519, 36);
            this.lpChartConfig.TabIndex = 14;
            this.lpChartConfig.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpChartConfig.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.lpChartConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpChartConfig.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(219, 10);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(55, 16);
            this.label5.TabIndex = 14;
            this.label5.Text = "||時間後||";
            this.lpChartConfig.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numChartMax
            // 
            this.numChartMax.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpChartConfig.SetHorizontalDock(this.numChartMax, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numChartMax.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numChartMax.Location = new System.Drawing.Point(184, 7);
            this.numChartMax.Name = "numChartMax";
            this.numChartMax.Size = new System.Drawing.Size(35, 23);
            this.numChartMax.TabIndex = 13;
            this.numChartMax.Text = "0";
            this.numChartMax.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpChartConfig.SetVerticalDock(this.numChartMax, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numChartMax.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpChartConfig.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(161, 10);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(23, 16);
            this.label4.TabIndex = 12;
            this.label4.Text = "||～||";
            this.lpChartConfig.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpChartConfig.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(106, 10);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(55, 16);
            this.label3.TabIndex = 11;
            this.label3.Text = "||時間前||";
            this.lpChartConfig.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // numChartMin
            // 
            this.numChartMin.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpChartConfig.SetHorizontalDock(this.numChartMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numChartMin.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numChartMin.Location = new System.Drawing.Point(71, 7);
            this.numChartMin.Name = "numChartMin";
            this.numChartMin.Size = new System.Drawing.Size(35, 23);
            this.numChartMin.TabIndex = 10;
            this.numChartMin.Text = "0";
            this.numChartMin.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpChartConfig.SetVerticalDock(this.numChartMin, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numChartMin.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpChartConfig.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 10);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(71, 16);
            this.label2.TabIndex = 1;
            this.label2.Text = "||表示範囲||";
            this.lpChartConfig.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // panel2
            // 
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(20, 36);
            this.panel2.TabIndex = 13;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.bolScheduleVisible);
            this.linerPanel3.Controls.Add(this.panel3);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(539, 36);
            this.linerPanel3.TabIndex = 5;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // bolScheduleVisible
            // 
            this.bolScheduleVisible.AutoSize = true;
            this.bolScheduleVisible.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bolScheduleVisible.FalseText = "||非表示||";
            this.linerPanel3.SetHorizontalDock(this.bolScheduleVisible, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolScheduleVisible.IsVertical = false;
            this.bolScheduleVisible.Location = new System.Drawing.Point(20, 8);
            this.bolScheduleVisible.Name = "bolScheduleVisible";
            this.bolScheduleVisible.ReversArrange = false;
            this.bolScheduleVisible.Size = new System.Drawing.Size(138, 20);
            this.bolScheduleVisible.Style = Ralvero.Common.UI.BoolBoxStyle.Check;
            this.bolScheduleVisible.TabIndex = 1;
            this.bolScheduleVisible.TrueText = "||表示||";
            this.bolScheduleVisible.Value = true;
            this.linerPanel3.SetVerticalDock(this.bolScheduleVisible, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.bolScheduleVisible.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // panel3
            // 
            this.linerPanel3.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(20, 36);
            this.panel3.TabIndex = 13;
            this.linerPanel3.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.pnlViewItems);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 26);
            this.linerPanel2.MinimumSize = new System.Drawing.Size(500, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(20, 4, 8, 4);
            this.linerPanel2.Size = new System.Drawing.Size(539, 172);
            this.linerPanel2.TabIndex = 6;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // pnlViewItems
            // 
            this.pnlViewItems.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
            this.pnlViewItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlViewItems.Controls.Add(this.chkListViewItems);
            this.linerPanel2.SetHorizontalDock(this.pnlViewItems, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlViewItems.Location = new System.Drawing.Point(40, 4);
            this.pnlViewItems.Name = "pnlViewItems";
            this.pnlViewItems.Padding = new System.Windows.Forms.Padding(8, 4, 4, 4);
            this.pnlViewItems.Size = new System.Drawing.Size(491, 164);
            this.pnlViewItems.TabIndex = 14;
            this.linerPanel2.SetVerticalDock(this.pnlViewItems, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chkListViewItems
            // 
            this.chkListViewItems.BackColor = System.Drawing.Color.Transparent;
            this.chkListViewItems.Dock = System.Windows.Forms.DockStyle.Fill;
            this.chkListViewItems.IsSingleSelect = false;
            this.chkListViewItems.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.chkListViewItems.Location = new System.Drawing.Point(8, 4);
            this.chkListViewItems.Name = "chkListViewItems";
            this.chkListViewItems.Size = new System.Drawing.Size(477, 154);
            this.chkListViewItems.TabIndex = 14;
            this.chkListViewItems.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(20, 4);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(20, 164);
            this.panel1.TabIndex = 13;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.panel1.Visible = false;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Location = new System.Drawing.Point(297, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(120, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 2;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(417, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(120, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 198);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(539, 4);
            this.panel4.TabIndex = 14;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 300);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(539, 4);
            this.panel5.TabIndex = 15;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // DisplaySettingForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ClientSize = new System.Drawing.Size(539, 358);
            this.Name = "DisplaySettingForm";
            this.Text = "||表示設定||";
            this.Load += new System.EventHandler(this.DisplaySettingForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.panelEx1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.lpChartConfig.ResumeLayout(false);
            this.lpChartConfig.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.pnlViewItems.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
