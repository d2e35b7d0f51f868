namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    partial class McStateCtl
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

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.pnlRow = new Ralvero.Common.UI.LinerPanel();
            this.pnlMain = new Ralvero.Common.UI.PanelEx();
            this.tblMcStateInfos = new System.Windows.Forms.TableLayoutPanel();
            this.lm1 = new Ralvero.Common.UI.LinerPanel();
            this.btnManual = new System.Windows.Forms.Button();
            this.pnlProcessInfoObsoleted = new System.Windows.Forms.Panel();
            this.pnlNextProcessingTime = new Ralvero.Common.UI.LinerPanel();
            this.lblProcessTimeHeader = new System.Windows.Forms.Label();
            this.pnlGreen = new Ralvero.Common.UI.PanelEx();
            this.lg1 = new Ralvero.Common.UI.LinerPanel();
            this.lblNextProcessingTime_suf = new System.Windows.Forms.Label();
            this.lblNextProcessingTime = new System.Windows.Forms.Label();
            this.lg2 = new Ralvero.Common.UI.LinerPanel();
            this.lblNextProcessingTime_nov = new System.Windows.Forms.Label();
            this.lblNextProcessingTime_text = new System.Windows.Forms.Label();
            this.pnlWorkingTime = new Ralvero.Common.UI.LinerPanel();
            this.pnlBlue = new Ralvero.Common.UI.PanelEx();
            this.lb1 = new Ralvero.Common.UI.LinerPanel();
            this.lbWorkingTime_suf = new System.Windows.Forms.Label();
            this.lbWorkingTime = new System.Windows.Forms.Label();
            this.lb2 = new Ralvero.Common.UI.LinerPanel();
            this.lbWorkingTime_nov = new System.Windows.Forms.Label();
            this.lbWorkingTime_text = new System.Windows.Forms.Label();
            this.lblWorkingTimeHeader = new System.Windows.Forms.Label();
            this.pnlWorkDetail = new Ralvero.Common.UI.LinerPanel();
            this.pnlPauseReason = new Ralvero.Common.UI.PanelEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblPauseReason = new System.Windows.Forms.Label();
            this.lblPauseReasonHeader = new System.Windows.Forms.Label();
            this.pnlTimeToNextStop = new Ralvero.Common.UI.LinerPanel();
            this.pnlRed = new Ralvero.Common.UI.PanelEx();
            this.lr1 = new Ralvero.Common.UI.LinerPanel();
            this.lblTimeToNextStop_suf = new System.Windows.Forms.Label();
            this.lblTimeToNextStop = new System.Windows.Forms.Label();
            this.lr2 = new Ralvero.Common.UI.LinerPanel();
            this.lblTimeToNextStop_nov = new System.Windows.Forms.Label();
            this.lblTimeToNextStop_text = new System.Windows.Forms.Label();
            this.lblPauseTimeHeader = new System.Windows.Forms.Label();
            this.pnlMcName = new System.Windows.Forms.Panel();
            this.lblMcName = new Ralvero.Common.UI.LabelEx();
            this.lblMcHeader = new System.Windows.Forms.Label();
            this.pnlProcessInfo2 = new Ralvero.Common.UI.LinerPanel();
            this.lblProcessInfo2 = new Ralvero.Common.UI.LabelEx();
            this.lblProcessInfoHeader2 = new Ralvero.Common.UI.LabelEx();
            this.pnlProcessInfo2Margin = new Ralvero.Common.UI.PanelEx();
            this.picImg = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.pnlMcStateColor = new Ralvero.Common.UI.PanelEx();
            this.lblOrderNo = new Ralvero.Common.UI.LabelEx();
            this.p1 = new System.Windows.Forms.Panel();
            this.ctrlChart = new ScheduleChartCtrl();
            this.pnlRow.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.tblMcStateInfos.SuspendLayout();
            this.lm1.SuspendLayout();
            this.pnlNextProcessingTime.SuspendLayout();
            this.pnlGreen.SuspendLayout();
            this.lg1.SuspendLayout();
            this.lg2.SuspendLayout();
            this.pnlWorkingTime.SuspendLayout();
            this.pnlBlue.SuspendLayout();
            this.lb1.SuspendLayout();
            this.lb2.SuspendLayout();
            this.pnlWorkDetail.SuspendLayout();
            this.pnlPauseReason.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlTimeToNextStop.SuspendLayout();
            this.pnlRed.SuspendLayout();
            this.lr1.SuspendLayout();
            this.lr2.SuspendLayout();
            this.pnlMcName.SuspendLayout();
            this.pnlProcessInfo2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picImg)).BeginInit();
            this.pnlMcStateColor.SuspendLayout();
            this.p1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlRow
            // 
            this.pnlRow.Controls.Add(this.pnlMain);
            this.pnlRow.Controls.Add(this.picImg);
            this.pnlRow.Controls.Add(this.pnlMcStateColor);
            this.pnlRow.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRow.Header.FontSize = 0F;
            this.pnlRow.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlRow.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlRow.Header.Text = "";
            this.pnlRow.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRow.Header.Visible = false;
            this.pnlRow.Header.Width = 150;
            this.pnlRow.Location = new System.Drawing.Point(10, 5);
            this.pnlRow.Margin = new System.Windows.Forms.Padding(0);
            this.pnlRow.Name = "pnlRow";
            this.pnlRow.Size = new System.Drawing.Size(280, 100);
            this.pnlRow.TabIndex = 13;
            this.pnlRow.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRow.UnderlineVisible = false;
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScrollControlIntoView = true;
            this.pnlMain.BackColor = System.Drawing.Color.Transparent;
            this.pnlMain.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(70)))), ((int)(((byte)(77)))), ((int)(((byte)(87)))));
            this.pnlMain.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMain.BorderWidth = 1;
            this.pnlMain.Controls.Add(this.tblMcStateInfos);
            this.pnlMain.Controls.Add(this.pnlProcessInfo2);
            this.pnlMain.Curvature = 12;
            this.pnlMain.Cutting = 0;
            this.pnlMain.FillColor = System.Drawing.Color.FromArgb(((int)(((byte)(70)))), ((int)(((byte)(77)))), ((int)(((byte)(87)))));
            this.pnlMain.FillColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(70)))), ((int)(((byte)(77)))), ((int)(((byte)(87)))));
            this.pnlMain.FillColor2Position = 0.5F;
            this.pnlMain.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMain.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlRow.SetHorizontalDock(this.pnlMain, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlMain.Location = new System.Drawing.Point(125, 0);
            this.pnlMain.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMain.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMain.MouseWheelEnabled = true;
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Padding = new System.Windows.Forms.Padding(2);
            this.pnlMain.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMain.SeparatorWidth = 1;
            this.pnlMain.ShowHSeparator = false;
            this.pnlMain.ShowVSeparator = false;
            this.pnlMain.Size = new System.Drawing.Size(155, 100);
            this.pnlMain.TabIndex = 1;
            this.pnlMain.UseCurvatureLeftBottom = false;
            this.pnlMain.UseCurvatureLeftTop = false;
            this.pnlMain.UseCurvatureRightBottom = true;
            this.pnlMain.UseCurvatureRightTop = true;
            this.pnlMain.UseCuttingLeftBottom = true;
            this.pnlMain.UseCuttingLeftTop = true;
            this.pnlMain.UseCuttingRightBottom = true;
            this.pnlMain.UseCuttingRightTop = true;
            this.pnlRow.SetVerticalDock(this.pnlMain, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tblMcStateInfos
            // 
            this.tblMcStateInfos.ColumnCount = 7;
            this.tblMcStateInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250F));
            this.tblMcStateInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180F));
            this.tblMcStateInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180F));
            this.tblMcStateInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180F));
            this.tblMcStateInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180F));
            this.tblMcStateInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblMcStateInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70F));
            this.tblMcStateInfos.Controls.Add(this.lm1, 6, 0);
            this.tblMcStateInfos.Controls.Add(this.pnlProcessInfoObsoleted, 5, 0);
            this.tblMcStateInfos.Controls.Add(this.pnlNextProcessingTime, 4, 0);
            this.tblMcStateInfos.Controls.Add(this.pnlWorkingTime, 3, 0);
            this.tblMcStateInfos.Controls.Add(this.pnlWorkDetail, 2, 0);
            this.tblMcStateInfos.Controls.Add(this.pnlTimeToNextStop, 1, 0);
            this.tblMcStateInfos.Controls.Add(this.pnlMcName, 0, 0);
            this.tblMcStateInfos.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tblMcStateInfos.Location = new System.Drawing.Point(2, 2);
            this.tblMcStateInfos.Name = "tblMcStateInfos";
            this.tblMcStateInfos.RowCount = 1;
            this.tblMcStateInfos.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblMcStateInfos.Size = new System.Drawing.Size(151, 76);
            this.tblMcStateInfos.TabIndex = 20;
            // 
            // lm1
            // 
            this.lm1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(70)))), ((int)(((byte)(77)))), ((int)(((byte)(87)))));
            this.lm1.Controls.Add(this.btnManual);
            this.lm1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lm1.Header.FontSize = 0F;
            this.lm1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lm1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lm1.Header.Text = "";
            this.lm1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lm1.Header.Visible = false;
            this.lm1.Header.Width = 150;
            this.lm1.Location = new System.Drawing.Point(81, 0);
            this.lm1.Margin = new System.Windows.Forms.Padding(0);
            this.lm1.Name = "lm1";
            this.lm1.Size = new System.Drawing.Size(70, 76);
            this.lm1.TabIndex = 22;
            this.lm1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lm1.UnderlineVisible = false;
            // 
            // btnManual
            // 
            this.btnManual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnManual.FlatAppearance.BorderSize = 0;
            this.btnManual.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.MenuHighlight;
            this.btnManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.lm1.SetHorizontalDock(this.btnManual, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnManual.Image = global::EvlaTix.OperationForecastPlugin.Properties.Resources.OperationManualImg40;
            this.btnManual.Location = new System.Drawing.Point(0, 0);
            this.btnManual.Name = "btnManual";
            this.btnManual.Size = new System.Drawing.Size(70, 76);
            this.btnManual.TabIndex = 20;
            this.btnManual.UseVisualStyleBackColor = true;
            this.lm1.SetVerticalDock(this.btnManual, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnManual.Click += new System.EventHandler(this.imgManual_Click);
            // 
            // pnlProcessInfoObsoleted
            // 
            this.pnlProcessInfoObsoleted.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlProcessInfoObsoleted.Location = new System.Drawing.Point(973, 3);
            this.pnlProcessInfoObsoleted.Name = "pnlProcessInfoObsoleted";
            this.pnlProcessInfoObsoleted.Size = new System.Drawing.Size(1, 70);
            this.pnlProcessInfoObsoleted.TabIndex = 5;
            // 
            // pnlNextProcessingTime
            // 
            this.pnlNextProcessingTime.Controls.Add(this.lblProcessTimeHeader);
            this.pnlNextProcessingTime.Controls.Add(this.pnlGreen);
            this.pnlNextProcessingTime.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlNextProcessingTime.Header.FontSize = 0F;
            this.pnlNextProcessingTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlNextProcessingTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlNextProcessingTime.Header.Text = "";
            this.pnlNextProcessingTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlNextProcessingTime.Header.Visible = false;
            this.pnlNextProcessingTime.Header.Width = 150;
            this.pnlNextProcessingTime.Location = new System.Drawing.Point(793, 3);
            this.pnlNextProcessingTime.Name = "pnlNextProcessingTime";
            this.pnlNextProcessingTime.Size = new System.Drawing.Size(174, 70);
            this.pnlNextProcessingTime.TabIndex = 4;
            this.pnlNextProcessingTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlNextProcessingTime.UnderlineVisible = false;
            // 
            // lblProcessTimeHeader
            // 
            this.lblProcessTimeHeader.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlNextProcessingTime.SetHorizontalDock(this.lblProcessTimeHeader, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblProcessTimeHeader.Location = new System.Drawing.Point(87, 0);
            this.lblProcessTimeHeader.Name = "lblProcessTimeHeader";
            this.lblProcessTimeHeader.Size = new System.Drawing.Size(87, 70);
            this.lblProcessTimeHeader.TabIndex = 20;
            this.lblProcessTimeHeader.Text = "||次の加工時間||";
            this.lblProcessTimeHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlNextProcessingTime.SetVerticalDock(this.lblProcessTimeHeader, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.lblProcessTimeHeader.Visible = false;
            // 
            // pnlGreen
            // 
            this.pnlGreen.AutoScrollControlIntoView = true;
            this.pnlGreen.BackColor = System.Drawing.Color.Transparent;
            this.pnlGreen.BorderColor = System.Drawing.Color.Black;
            this.pnlGreen.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlGreen.BorderWidth = 1;
            this.pnlGreen.Controls.Add(this.lg1);
            this.pnlGreen.Controls.Add(this.lg2);
            this.pnlGreen.Curvature = 14;
            this.pnlGreen.Cutting = 0;
            this.pnlGreen.FillColor = System.Drawing.Color.Black;
            this.pnlGreen.FillColor2 = System.Drawing.Color.Black;
            this.pnlGreen.FillColor2Position = 0.5F;
            this.pnlGreen.FillColor3 = System.Drawing.Color.Empty;
            this.pnlGreen.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlNextProcessingTime.SetHorizontalDock(this.pnlGreen, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlGreen.Location = new System.Drawing.Point(0, 2);
            this.pnlGreen.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlGreen.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlGreen.MouseWheelEnabled = true;
            this.pnlGreen.Name = "pnlGreen";
            this.pnlGreen.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.pnlGreen.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlGreen.SeparatorWidth = 1;
            this.pnlGreen.ShowHSeparator = false;
            this.pnlGreen.ShowVSeparator = false;
            this.pnlGreen.Size = new System.Drawing.Size(87, 66);
            this.pnlGreen.TabIndex = 15;
            this.pnlGreen.UseCurvatureLeftBottom = true;
            this.pnlGreen.UseCurvatureLeftTop = true;
            this.pnlGreen.UseCurvatureRightBottom = true;
            this.pnlGreen.UseCurvatureRightTop = true;
            this.pnlGreen.UseCuttingLeftBottom = true;
            this.pnlGreen.UseCuttingLeftTop = true;
            this.pnlGreen.UseCuttingRightBottom = true;
            this.pnlGreen.UseCuttingRightTop = true;
            this.pnlNextProcessingTime.SetVerticalDock(this.pnlGreen, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lg1
            // 
            this.lg1.BackColor = System.Drawing.Color.Transparent;
            this.lg1.Controls.Add(this.lblNextProcessingTime_suf);
            this.lg1.Controls.Add(this.lblNextProcessingTime);
            this.lg1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lg1.Header.FontSize = 0F;
            this.lg1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lg1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lg1.Header.Text = "";
            this.lg1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lg1.Header.Visible = false;
            this.lg1.Header.Width = 150;
            this.lg1.Location = new System.Drawing.Point(5, 2);
            this.lg1.Margin = new System.Windows.Forms.Padding(0);
            this.lg1.Name = "lg1";
            this.lg1.Size = new System.Drawing.Size(77, 62);
            this.lg1.TabIndex = 15;
            this.lg1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lg1.UnderlineVisible = false;
            // 
            // lblNextProcessingTime_suf
            // 
            this.lblNextProcessingTime_suf.AutoSize = true;
            this.lblNextProcessingTime_suf.BackColor = System.Drawing.Color.Transparent;
            this.lblNextProcessingTime_suf.Font = new System.Drawing.Font("MS UI Gothic", 15F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime_suf.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(27)))), ((int)(((byte)(188)))), ((int)(((byte)(155)))));
            this.lg1.SetHorizontalDock(this.lblNextProcessingTime_suf, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblNextProcessingTime_suf.Location = new System.Drawing.Point(23, 21);
            this.lblNextProcessingTime_suf.Name = "lblNextProcessingTime_suf";
            this.lblNextProcessingTime_suf.Size = new System.Drawing.Size(54, 20);
            this.lblNextProcessingTime_suf.TabIndex = 6;
            this.lblNextProcessingTime_suf.Text = "||分||";
            this.lblNextProcessingTime_suf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lg1.SetVerticalDock(this.lblNextProcessingTime_suf, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblNextProcessingTime
            // 
            this.lblNextProcessingTime.AutoSize = true;
            this.lblNextProcessingTime.BackColor = System.Drawing.Color.Transparent;
            this.lblNextProcessingTime.Font = new System.Drawing.Font("MS UI Gothic", 39.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(27)))), ((int)(((byte)(188)))), ((int)(((byte)(155)))));
            this.lg1.SetHorizontalDock(this.lblNextProcessingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lblNextProcessingTime.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lblNextProcessingTime.Location = new System.Drawing.Point(-42, 1);
            this.lblNextProcessingTime.Name = "lblNextProcessingTime";
            this.lblNextProcessingTime.Padding = new System.Windows.Forms.Padding(0, 0, 0, 7);
            this.lblNextProcessingTime.Size = new System.Drawing.Size(107, 60);
            this.lblNextProcessingTime.TabIndex = 5;
            this.lblNextProcessingTime.Text = "000";
            this.lblNextProcessingTime.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.lg1.SetVerticalDock(this.lblNextProcessingTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lg2
            // 
            this.lg2.BackColor = System.Drawing.Color.Transparent;
            this.lg2.Controls.Add(this.lblNextProcessingTime_nov);
            this.lg2.Controls.Add(this.lblNextProcessingTime_text);
            this.lg2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lg2.Header.FontSize = 0F;
            this.lg2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lg2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lg2.Header.Text = "";
            this.lg2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lg2.Header.Visible = false;
            this.lg2.Header.Width = 150;
            this.lg2.Location = new System.Drawing.Point(5, 2);
            this.lg2.Margin = new System.Windows.Forms.Padding(0);
            this.lg2.Name = "lg2";
            this.lg2.Size = new System.Drawing.Size(77, 62);
            this.lg2.TabIndex = 16;
            this.lg2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lg2.UnderlineVisible = false;
            // 
            // lblNextProcessingTime_nov
            // 
            this.lblNextProcessingTime_nov.BackColor = System.Drawing.Color.Transparent;
            this.lblNextProcessingTime_nov.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime_nov.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(27)))), ((int)(((byte)(188)))), ((int)(((byte)(155)))));
            this.lg2.SetHorizontalDock(this.lblNextProcessingTime_nov, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblNextProcessingTime_nov.Location = new System.Drawing.Point(38, 0);
            this.lblNextProcessingTime_nov.Name = "lblNextProcessingTime_nov";
            this.lblNextProcessingTime_nov.Size = new System.Drawing.Size(39, 62);
            this.lblNextProcessingTime_nov.TabIndex = 6;
            this.lblNextProcessingTime_nov.Text = "||分||";
            this.lblNextProcessingTime_nov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lg2.SetVerticalDock(this.lblNextProcessingTime_nov, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblNextProcessingTime_text
            // 
            this.lblNextProcessingTime_text.BackColor = System.Drawing.Color.Transparent;
            this.lblNextProcessingTime_text.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime_text.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(27)))), ((int)(((byte)(188)))), ((int)(((byte)(155)))));
            this.lg2.SetHorizontalDock(this.lblNextProcessingTime_text, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblNextProcessingTime_text.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lblNextProcessingTime_text.Location = new System.Drawing.Point(0, 0);
            this.lblNextProcessingTime_text.Name = "lblNextProcessingTime_text";
            this.lblNextProcessingTime_text.Size = new System.Drawing.Size(38, 62);
            this.lblNextProcessingTime_text.TabIndex = 5;
            this.lblNextProcessingTime_text.Text = "000";
            this.lblNextProcessingTime_text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lg2.SetVerticalDock(this.lblNextProcessingTime_text, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlWorkingTime
            // 
            this.pnlWorkingTime.Controls.Add(this.pnlBlue);
            this.pnlWorkingTime.Controls.Add(this.lblWorkingTimeHeader);
            this.pnlWorkingTime.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWorkingTime.Header.FontSize = 0F;
            this.pnlWorkingTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkingTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkingTime.Header.Text = "";
            this.pnlWorkingTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkingTime.Header.Visible = false;
            this.pnlWorkingTime.Header.Width = 150;
            this.pnlWorkingTime.Location = new System.Drawing.Point(613, 3);
            this.pnlWorkingTime.Name = "pnlWorkingTime";
            this.pnlWorkingTime.Size = new System.Drawing.Size(174, 70);
            this.pnlWorkingTime.TabIndex = 3;
            this.pnlWorkingTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkingTime.UnderlineVisible = false;
            // 
            // pnlBlue
            // 
            this.pnlBlue.AutoScrollControlIntoView = true;
            this.pnlBlue.BackColor = System.Drawing.Color.Transparent;
            this.pnlBlue.BorderColor = System.Drawing.Color.Black;
            this.pnlBlue.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlBlue.BorderWidth = 1;
            this.pnlBlue.Controls.Add(this.lb1);
            this.pnlBlue.Controls.Add(this.lb2);
            this.pnlBlue.Curvature = 14;
            this.pnlBlue.Cutting = 0;
            this.pnlBlue.FillColor = System.Drawing.Color.Black;
            this.pnlBlue.FillColor2 = System.Drawing.Color.Black;
            this.pnlBlue.FillColor2Position = 0.5F;
            this.pnlBlue.FillColor3 = System.Drawing.Color.Empty;
            this.pnlBlue.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWorkingTime.SetHorizontalDock(this.pnlBlue, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlBlue.Location = new System.Drawing.Point(87, 2);
            this.pnlBlue.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlBlue.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlBlue.MouseWheelEnabled = true;
            this.pnlBlue.Name = "pnlBlue";
            this.pnlBlue.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.pnlBlue.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBlue.SeparatorWidth = 1;
            this.pnlBlue.ShowHSeparator = false;
            this.pnlBlue.ShowVSeparator = false;
            this.pnlBlue.Size = new System.Drawing.Size(87, 66);
            this.pnlBlue.TabIndex = 16;
            this.pnlBlue.UseCurvatureLeftBottom = true;
            this.pnlBlue.UseCurvatureLeftTop = true;
            this.pnlBlue.UseCurvatureRightBottom = true;
            this.pnlBlue.UseCurvatureRightTop = true;
            this.pnlBlue.UseCuttingLeftBottom = true;
            this.pnlBlue.UseCuttingLeftTop = true;
            this.pnlBlue.UseCuttingRightBottom = true;
            this.pnlBlue.UseCuttingRightTop = true;
            this.pnlWorkingTime.SetVerticalDock(this.pnlBlue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lb1
            // 
            this.lb1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lb1.BackColor = System.Drawing.Color.Transparent;
            this.lb1.Controls.Add(this.lbWorkingTime_suf);
            this.lb1.Controls.Add(this.lbWorkingTime);
            this.lb1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lb1.Header.FontSize = 0F;
            this.lb1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lb1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lb1.Header.Text = "";
            this.lb1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lb1.Header.Visible = false;
            this.lb1.Header.Width = 150;
            this.lb1.Location = new System.Drawing.Point(5, 2);
            this.lb1.Margin = new System.Windows.Forms.Padding(0);
            this.lb1.Name = "lb1";
            this.lb1.Size = new System.Drawing.Size(77, 62);
            this.lb1.TabIndex = 15;
            this.lb1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lb1.UnderlineVisible = false;
            // 
            // lbWorkingTime_suf
            // 
            this.lbWorkingTime_suf.AutoSize = true;
            this.lbWorkingTime_suf.BackColor = System.Drawing.Color.Transparent;
            this.lbWorkingTime_suf.Font = new System.Drawing.Font("MS UI Gothic", 15F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime_suf.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(119)))), ((int)(((byte)(200)))), ((int)(((byte)(253)))));
            this.lb1.SetHorizontalDock(this.lbWorkingTime_suf, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lbWorkingTime_suf.Location = new System.Drawing.Point(23, 21);
            this.lbWorkingTime_suf.Name = "lbWorkingTime_suf";
            this.lbWorkingTime_suf.Size = new System.Drawing.Size(54, 20);
            this.lbWorkingTime_suf.TabIndex = 6;
            this.lbWorkingTime_suf.Text = "||分||";
            this.lbWorkingTime_suf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lb1.SetVerticalDock(this.lbWorkingTime_suf, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lbWorkingTime
            // 
            this.lbWorkingTime.AutoSize = true;
            this.lbWorkingTime.BackColor = System.Drawing.Color.Transparent;
            this.lbWorkingTime.Font = new System.Drawing.Font("MS UI Gothic", 39.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(119)))), ((int)(((byte)(200)))), ((int)(((byte)(253)))));
            this.lb1.SetHorizontalDock(this.lbWorkingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lbWorkingTime.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lbWorkingTime.Location = new System.Drawing.Point(-42, 1);
            this.lbWorkingTime.Name = "lbWorkingTime";
            this.lbWorkingTime.Padding = new System.Windows.Forms.Padding(0, 0, 0, 7);
            this.lbWorkingTime.Size = new System.Drawing.Size(107, 60);
            this.lbWorkingTime.TabIndex = 5;
            this.lbWorkingTime.Text = "000";
            this.lbWorkingTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lb1.SetVerticalDock(this.lbWorkingTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lb2
            // 
            this.lb2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lb2.BackColor = System.Drawing.Color.Transparent;
            this.lb2.Controls.Add(this.lbWorkingTime_nov);
            this.lb2.Controls.Add(this.lbWorkingTime_text);
            this.lb2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lb2.Header.FontSize = 0F;
            this.lb2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lb2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lb2.Header.Text = "";
            this.lb2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lb2.Header.Visible = false;
            this.lb2.Header.Width = 150;
            this.lb2.Location = new System.Drawing.Point(5, 2);
            this.lb2.Margin = new System.Windows.Forms.Padding(0);
            this.lb2.Name = "lb2";
            this.lb2.Size = new System.Drawing.Size(77, 62);
            this.lb2.TabIndex = 16;
            this.lb2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lb2.UnderlineVisible = false;
            // 
            // lbWorkingTime_nov
            // 
            this.lbWorkingTime_nov.BackColor = System.Drawing.Color.Transparent;
            this.lbWorkingTime_nov.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime_nov.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(119)))), ((int)(((byte)(200)))), ((int)(((byte)(253)))));
            this.lb2.SetHorizontalDock(this.lbWorkingTime_nov, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lbWorkingTime_nov.Location = new System.Drawing.Point(38, 0);
            this.lbWorkingTime_nov.Name = "lbWorkingTime_nov";
            this.lbWorkingTime_nov.Size = new System.Drawing.Size(39, 62);
            this.lbWorkingTime_nov.TabIndex = 6;
            this.lbWorkingTime_nov.Text = "||分||";
            this.lbWorkingTime_nov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lb2.SetVerticalDock(this.lbWorkingTime_nov, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lbWorkingTime_text
            // 
            this.lbWorkingTime_text.BackColor = System.Drawing.Color.Transparent;
            this.lbWorkingTime_text.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime_text.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(119)))), ((int)(((byte)(200)))), ((int)(((byte)(253)))));
            this.lb2.SetHorizontalDock(this.lbWorkingTime_text, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lbWorkingTime_text.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lbWorkingTime_text.Location = new System.Drawing.Point(0, 0);
            this.lbWorkingTime_text.Name = "lbWorkingTime_text";
            this.lbWorkingTime_text.Size = new System.Drawing.Size(38, 62);
            this.lbWorkingTime_text.TabIndex = 5;
            this.lbWorkingTime_text.Text = "000";
            this.lbWorkingTime_text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lb2.SetVerticalDock(this.lbWorkingTime_text, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblWorkingTimeHeader
            // 
            this.lblWorkingTimeHeader.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkingTime.SetHorizontalDock(this.lblWorkingTimeHeader, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblWorkingTimeHeader.Location = new System.Drawing.Point(0, 0);
            this.lblWorkingTimeHeader.Name = "lblWorkingTimeHeader";
            this.lblWorkingTimeHeader.Size = new System.Drawing.Size(87, 70);
            this.lblWorkingTimeHeader.TabIndex = 19;
            this.lblWorkingTimeHeader.Text = "||作業想定時間||";
            this.lblWorkingTimeHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlWorkingTime.SetVerticalDock(this.lblWorkingTimeHeader, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlWorkDetail
            // 
            this.pnlWorkDetail.Controls.Add(this.pnlPauseReason);
            this.pnlWorkDetail.Controls.Add(this.lblPauseReasonHeader);
            this.pnlWorkDetail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWorkDetail.Header.FontSize = 0F;
            this.pnlWorkDetail.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkDetail.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkDetail.Header.Text = "";
            this.pnlWorkDetail.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkDetail.Header.Visible = false;
            this.pnlWorkDetail.Header.Width = 150;
            this.pnlWorkDetail.Location = new System.Drawing.Point(433, 3);
            this.pnlWorkDetail.Name = "pnlWorkDetail";
            this.pnlWorkDetail.Size = new System.Drawing.Size(174, 70);
            this.pnlWorkDetail.TabIndex = 2;
            this.pnlWorkDetail.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkDetail.UnderlineVisible = false;
            // 
            // pnlPauseReason
            // 
            this.pnlPauseReason.AutoScrollControlIntoView = true;
            this.pnlPauseReason.BackColor = System.Drawing.Color.Transparent;
            this.pnlPauseReason.BorderColor = System.Drawing.Color.Black;
            this.pnlPauseReason.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlPauseReason.BorderWidth = 1;
            this.pnlPauseReason.Controls.Add(this.linerPanel1);
            this.pnlPauseReason.Curvature = 14;
            this.pnlPauseReason.Cutting = 0;
            this.pnlPauseReason.FillColor = System.Drawing.Color.Black;
            this.pnlPauseReason.FillColor2 = System.Drawing.Color.Black;
            this.pnlPauseReason.FillColor2Position = 0.5F;
            this.pnlPauseReason.FillColor3 = System.Drawing.Color.Empty;
            this.pnlPauseReason.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPauseReason.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWorkDetail.SetHorizontalDock(this.pnlPauseReason, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlPauseReason.Location = new System.Drawing.Point(87, 2);
            this.pnlPauseReason.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlPauseReason.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlPauseReason.MouseWheelEnabled = true;
            this.pnlPauseReason.Name = "pnlPauseReason";
            this.pnlPauseReason.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.pnlPauseReason.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPauseReason.SeparatorWidth = 1;
            this.pnlPauseReason.ShowHSeparator = false;
            this.pnlPauseReason.ShowVSeparator = false;
            this.pnlPauseReason.Size = new System.Drawing.Size(87, 66);
            this.pnlPauseReason.TabIndex = 17;
            this.pnlPauseReason.UseCurvatureLeftBottom = true;
            this.pnlPauseReason.UseCurvatureLeftTop = true;
            this.pnlPauseReason.UseCurvatureRightBottom = true;
            this.pnlPauseReason.UseCurvatureRightTop = true;
            this.pnlPauseReason.UseCuttingLeftBottom = true;
            this.pnlPauseReason.UseCuttingLeftTop = true;
            this.pnlPauseReason.UseCuttingRightBottom = true;
            this.pnlPauseReason.UseCuttingRightTop = true;
            this.pnlWorkDetail.SetVerticalDock(this.pnlPauseReason, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.BackColor = System.Drawing.Color.Black;
            this.linerPanel1.Controls.Add(this.lblPauseReason);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(5, 2);
            this.linerPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(77, 62);
            this.linerPanel1.TabIndex = 15;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblPauseReason
            // 
            this.lblPauseReason.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblPauseReason.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(231)))), ((int)(((byte)(78)))), ((int)(((byte)(62)))));
            this.linerPanel1.SetHorizontalDock(this.lblPauseReason, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblPauseReason.Location = new System.Drawing.Point(0, 0);
            this.lblPauseReason.Name = "lblPauseReason";
            this.lblPauseReason.Size = new System.Drawing.Size(77, 62);
            this.lblPauseReason.TabIndex = 6;
            this.lblPauseReason.Text = "**";
            this.lblPauseReason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.lblPauseReason, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblPauseReasonHeader
            // 
            this.lblPauseReasonHeader.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkDetail.SetHorizontalDock(this.lblPauseReasonHeader, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblPauseReasonHeader.Location = new System.Drawing.Point(0, 0);
            this.lblPauseReasonHeader.Name = "lblPauseReasonHeader";
            this.lblPauseReasonHeader.Size = new System.Drawing.Size(87, 70);
            this.lblPauseReasonHeader.TabIndex = 18;
            this.lblPauseReasonHeader.Text = "||作業内容||";
            this.lblPauseReasonHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlWorkDetail.SetVerticalDock(this.lblPauseReasonHeader, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlTimeToNextStop
            // 
            this.pnlTimeToNextStop.Controls.Add(this.pnlRed);
            this.pnlTimeToNextStop.Controls.Add(this.lblPauseTimeHeader);
            this.pnlTimeToNextStop.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTimeToNextStop.Header.FontSize = 0F;
            this.pnlTimeToNextStop.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTimeToNextStop.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTimeToNextStop.Header.Text = "";
            this.pnlTimeToNextStop.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTimeToNextStop.Header.Visible = false;
            this.pnlTimeToNextStop.Header.Width = 150;
            this.pnlTimeToNextStop.Location = new System.Drawing.Point(253, 3);
            this.pnlTimeToNextStop.Name = "pnlTimeToNextStop";
            this.pnlTimeToNextStop.Size = new System.Drawing.Size(174, 70);
            this.pnlTimeToNextStop.TabIndex = 1;
            this.pnlTimeToNextStop.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTimeToNextStop.UnderlineVisible = false;
            // 
            // pnlRed
            // 
            this.pnlRed.AutoScrollControlIntoView = true;
            this.pnlRed.BackColor = System.Drawing.Color.Transparent;
            this.pnlRed.BorderColor = System.Drawing.Color.Black;
            this.pnlRed.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlRed.BorderWidth = 1;
            this.pnlRed.Controls.Add(this.lr1);
            this.pnlRed.Controls.Add(this.lr2);
            this.pnlRed.Curvature = 14;
            this.pnlRed.Cutting = 0;
            this.pnlRed.FillColor = System.Drawing.Color.Black;
            this.pnlRed.FillColor2 = System.Drawing.Color.Black;
            this.pnlRed.FillColor2Position = 0.5F;
            this.pnlRed.FillColor3 = System.Drawing.Color.Empty;
            this.pnlRed.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlTimeToNextStop.SetHorizontalDock(this.pnlRed, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlRed.Location = new System.Drawing.Point(87, 2);
            this.pnlRed.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlRed.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlRed.MouseWheelEnabled = true;
            this.pnlRed.Name = "pnlRed";
            this.pnlRed.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.pnlRed.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRed.SeparatorWidth = 1;
            this.pnlRed.ShowHSeparator = false;
            this.pnlRed.ShowVSeparator = false;
            this.pnlRed.Size = new System.Drawing.Size(87, 66);
            this.pnlRed.TabIndex = 16;
            this.pnlRed.UseCurvatureLeftBottom = true;
            this.pnlRed.UseCurvatureLeftTop = true;
            this.pnlRed.UseCurvatureRightBottom = true;
            this.pnlRed.UseCurvatureRightTop = true;
            this.pnlRed.UseCuttingLeftBottom = true;
            this.pnlRed.UseCuttingLeftTop = true;
            this.pnlRed.UseCuttingRightBottom = true;
            this.pnlRed.UseCuttingRightTop = true;
            this.pnlTimeToNextStop.SetVerticalDock(this.pnlRed, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lr1
            // 
            this.lr1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lr1.BackColor = System.Drawing.Color.Transparent;
            this.lr1.Controls.Add(this.lblTimeToNextStop_suf);
            this.lr1.Controls.Add(this.lblTimeToNextStop);
            this.lr1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lr1.Header.FontSize = 0F;
            this.lr1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lr1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lr1.Header.Text = "";
            this.lr1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lr1.Header.Visible = false;
            this.lr1.Header.Width = 150;
            this.lr1.Location = new System.Drawing.Point(5, 2);
            this.lr1.Margin = new System.Windows.Forms.Padding(0);
            this.lr1.Name = "lr1";
            this.lr1.Size = new System.Drawing.Size(77, 62);
            this.lr1.TabIndex = 15;
            this.lr1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lr1.UnderlineVisible = false;
            // 
            // lblTimeToNextStop_suf
            // 
            this.lblTimeToNextStop_suf.AutoSize = true;
            this.lblTimeToNextStop_suf.BackColor = System.Drawing.Color.Transparent;
            this.lblTimeToNextStop_suf.Font = new System.Drawing.Font("MS UI Gothic", 15F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop_suf.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(231)))), ((int)(((byte)(78)))), ((int)(((byte)(62)))));
            this.lr1.SetHorizontalDock(this.lblTimeToNextStop_suf, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblTimeToNextStop_suf.Location = new System.Drawing.Point(23, 21);
            this.lblTimeToNextStop_suf.Name = "lblTimeToNextStop_suf";
            this.lblTimeToNextStop_suf.Size = new System.Drawing.Size(54, 20);
            this.lblTimeToNextStop_suf.TabIndex = 6;
            this.lblTimeToNextStop_suf.Text = "||分||";
            this.lblTimeToNextStop_suf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lr1.SetVerticalDock(this.lblTimeToNextStop_suf, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblTimeToNextStop
            // 
            this.lblTimeToNextStop.AutoSize = true;
            this.lblTimeToNextStop.BackColor = System.Drawing.Color.Transparent;
            this.lblTimeToNextStop.Font = new System.Drawing.Font("MS UI Gothic", 39.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(231)))), ((int)(((byte)(78)))), ((int)(((byte)(62)))));
            this.lr1.SetHorizontalDock(this.lblTimeToNextStop, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lblTimeToNextStop.Location = new System.Drawing.Point(-42, 1);
            this.lblTimeToNextStop.Name = "lblTimeToNextStop";
            this.lblTimeToNextStop.Padding = new System.Windows.Forms.Padding(0, 0, 0, 7);
            this.lblTimeToNextStop.Size = new System.Drawing.Size(107, 60);
            this.lblTimeToNextStop.TabIndex = 5;
            this.lblTimeToNextStop.Text = "000";
            this.lblTimeToNextStop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lr1.SetVerticalDock(this.lblTimeToNextStop, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lr2
            // 
            this.lr2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lr2.BackColor = System.Drawing.Color.Transparent;
            this.lr2.Controls.Add(this.lblTimeToNextStop_nov);
            this.lr2.Controls.Add(this.lblTimeToNextStop_text);
            this.lr2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lr2.Header.FontSize = 0F;
            this.lr2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lr2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lr2.Header.Text = "";
            this.lr2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lr2.Header.Visible = false;
            this.lr2.Header.Width = 150;
            this.lr2.Location = new System.Drawing.Point(5, 2);
            this.lr2.Margin = new System.Windows.Forms.Padding(0);
            this.lr2.Name = "lr2";
            this.lr2.Size = new System.Drawing.Size(77, 62);
            this.lr2.TabIndex = 16;
            this.lr2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lr2.UnderlineVisible = false;
            // 
            // lblTimeToNextStop_nov
            // 
            this.lblTimeToNextStop_nov.BackColor = System.Drawing.Color.Transparent;
            this.lblTimeToNextStop_nov.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop_nov.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(231)))), ((int)(((byte)(78)))), ((int)(((byte)(62)))));
            this.lr2.SetHorizontalDock(this.lblTimeToNextStop_nov, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblTimeToNextStop_nov.Location = new System.Drawing.Point(38, 0);
            this.lblTimeToNextStop_nov.Name = "lblTimeToNextStop_nov";
            this.lblTimeToNextStop_nov.Size = new System.Drawing.Size(39, 62);
            this.lblTimeToNextStop_nov.TabIndex = 6;
            this.lblTimeToNextStop_nov.Text = "||分||";
            this.lblTimeToNextStop_nov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lr2.SetVerticalDock(this.lblTimeToNextStop_nov, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblTimeToNextStop_text
            // 
            this.lblTimeToNextStop_text.BackColor = System.Drawing.Color.Transparent;
            this.lblTimeToNextStop_text.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop_text.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(231)))), ((int)(((byte)(78)))), ((int)(((byte)(62)))));
            this.lr2.SetHorizontalDock(this.lblTimeToNextStop_text, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblTimeToNextStop_text.Location = new System.Drawing.Point(0, 0);
            this.lblTimeToNextStop_text.Name = "lblTimeToNextStop_text";
            this.lblTimeToNextStop_text.Size = new System.Drawing.Size(38, 62);
            this.lblTimeToNextStop_text.TabIndex = 5;
            this.lblTimeToNextStop_text.Text = "000";
            this.lblTimeToNextStop_text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lr2.SetVerticalDock(this.lblTimeToNextStop_text, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblPauseTimeHeader
            // 
            this.lblPauseTimeHeader.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTimeToNextStop.SetHorizontalDock(this.lblPauseTimeHeader, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblPauseTimeHeader.Location = new System.Drawing.Point(0, 0);
            this.lblPauseTimeHeader.Name = "lblPauseTimeHeader";
            this.lblPauseTimeHeader.Size = new System.Drawing.Size(87, 70);
            this.lblPauseTimeHeader.TabIndex = 17;
            this.lblPauseTimeHeader.Text = "||停止までの時間||";
            this.lblPauseTimeHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlTimeToNextStop.SetVerticalDock(this.lblPauseTimeHeader, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlMcName
            // 
            this.pnlMcName.Controls.Add(this.lblMcName);
            this.pnlMcName.Controls.Add(this.lblMcHeader);
            this.pnlMcName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMcName.Location = new System.Drawing.Point(3, 3);
            this.pnlMcName.Name = "pnlMcName";
            this.pnlMcName.Size = new System.Drawing.Size(244, 70);
            this.pnlMcName.TabIndex = 1;
            // 
            // lblMcName
            // 
            this.lblMcName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMcName.Font = new System.Drawing.Font("MS UI Gothic", 18.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMcName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMcName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMcName.Location = new System.Drawing.Point(0, 0);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMcName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMcName.Size = new System.Drawing.Size(244, 70);
            this.lblMcName.TabIndex = 12;
            this.lblMcName.Text = "||設備名AAA||";
            this.lblMcName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblMcName.WordWrap = true;
            // 
            // lblMcHeader
            // 
            this.lblMcHeader.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMcHeader.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMcHeader.Location = new System.Drawing.Point(0, 0);
            this.lblMcHeader.Name = "lblMcHeader";
            this.lblMcHeader.Size = new System.Drawing.Size(244, 70);
            this.lblMcHeader.TabIndex = 11;
            this.lblMcHeader.Text = "||設備名||";
            this.lblMcHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlProcessInfo2
            // 
            this.pnlProcessInfo2.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pnlProcessInfo2.Controls.Add(this.lblProcessInfo2);
            this.pnlProcessInfo2.Controls.Add(this.lblProcessInfoHeader2);
            this.pnlProcessInfo2.Controls.Add(this.pnlProcessInfo2Margin);
            this.pnlProcessInfo2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlProcessInfo2.Header.FontSize = 0F;
            this.pnlProcessInfo2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlProcessInfo2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlProcessInfo2.Header.Text = "";
            this.pnlProcessInfo2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcessInfo2.Header.Visible = false;
            this.pnlProcessInfo2.Header.Width = 150;
            this.pnlProcessInfo2.Location = new System.Drawing.Point(2, 78);
            this.pnlProcessInfo2.Margin = new System.Windows.Forms.Padding(0);
            this.pnlProcessInfo2.Name = "pnlProcessInfo2";
            this.pnlProcessInfo2.Size = new System.Drawing.Size(151, 20);
            this.pnlProcessInfo2.TabIndex = 18;
            this.pnlProcessInfo2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProcessInfo2.UnderlineVisible = false;
            // 
            // lblProcessInfo2
            // 
            this.lblProcessInfo2.AutoSize = true;
            this.lblProcessInfo2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblProcessInfo2.ForeColor2 = System.Drawing.Color.Empty;
            this.lblProcessInfo2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlProcessInfo2.SetHorizontalDock(this.lblProcessInfo2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProcessInfo2.Location = new System.Drawing.Point(279, 2);
            this.lblProcessInfo2.Name = "lblProcessInfo2";
            this.lblProcessInfo2.ShadowColor = System.Drawing.Color.Empty;
            this.lblProcessInfo2.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblProcessInfo2.Size = new System.Drawing.Size(294, 16);
            this.lblProcessInfo2.TabIndex = 20;
            this.lblProcessInfo2.Text = "||154-27-72430, LNC##, T0000, aaaaaaaa||";
            this.lblProcessInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcessInfo2.SetVerticalDock(this.lblProcessInfo2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.lblProcessInfo2.WordWrap = false;
            // 
            // lblProcessInfoHeader2
            // 
            this.lblProcessInfoHeader2.AutoSize = true;
            this.lblProcessInfoHeader2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblProcessInfoHeader2.ForeColor2 = System.Drawing.Color.Empty;
            this.lblProcessInfoHeader2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlProcessInfo2.SetHorizontalDock(this.lblProcessInfoHeader2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProcessInfoHeader2.Location = new System.Drawing.Point(200, 2);
            this.lblProcessInfoHeader2.Name = "lblProcessInfoHeader2";
            this.lblProcessInfoHeader2.ShadowColor = System.Drawing.Color.Empty;
            this.lblProcessInfoHeader2.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblProcessInfoHeader2.Size = new System.Drawing.Size(79, 16);
            this.lblProcessInfoHeader2.TabIndex = 19;
            this.lblProcessInfoHeader2.Text = "||工程情報：||";
            this.lblProcessInfoHeader2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcessInfo2.SetVerticalDock(this.lblProcessInfoHeader2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.lblProcessInfoHeader2.WordWrap = false;
            // 
            // pnlProcessInfo2Margin
            // 
            this.pnlProcessInfo2Margin.AutoScrollControlIntoView = true;
            this.pnlProcessInfo2Margin.BackColor = System.Drawing.Color.Transparent;
            this.pnlProcessInfo2Margin.BorderColor = System.Drawing.Color.Black;
            this.pnlProcessInfo2Margin.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlProcessInfo2Margin.BorderWidth = 0;
            this.pnlProcessInfo2Margin.Curvature = 0;
            this.pnlProcessInfo2Margin.Cutting = 0;
            this.pnlProcessInfo2Margin.FillColor = System.Drawing.Color.Transparent;
            this.pnlProcessInfo2Margin.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlProcessInfo2Margin.FillColor2Position = 0.5F;
            this.pnlProcessInfo2Margin.FillColor3 = System.Drawing.Color.Empty;
            this.pnlProcessInfo2Margin.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlProcessInfo2.SetHorizontalDock(this.pnlProcessInfo2Margin, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlProcessInfo2Margin.Location = new System.Drawing.Point(0, 0);
            this.pnlProcessInfo2Margin.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlProcessInfo2Margin.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlProcessInfo2Margin.MouseWheelEnabled = true;
            this.pnlProcessInfo2Margin.Name = "pnlProcessInfo2Margin";
            this.pnlProcessInfo2Margin.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProcessInfo2Margin.SeparatorWidth = 1;
            this.pnlProcessInfo2Margin.ShowHSeparator = false;
            this.pnlProcessInfo2Margin.ShowVSeparator = false;
            this.pnlProcessInfo2Margin.Size = new System.Drawing.Size(200, 20);
            this.pnlProcessInfo2Margin.TabIndex = 21;
            this.pnlProcessInfo2Margin.UseCurvatureLeftBottom = true;
            this.pnlProcessInfo2Margin.UseCurvatureLeftTop = true;
            this.pnlProcessInfo2Margin.UseCurvatureRightBottom = true;
            this.pnlProcessInfo2Margin.UseCurvatureRightTop = true;
            this.pnlProcessInfo2Margin.UseCuttingLeftBottom = true;
            this.pnlProcessInfo2Margin.UseCuttingLeftTop = true;
            this.pnlProcessInfo2Margin.UseCuttingRightBottom = true;
            this.pnlProcessInfo2Margin.UseCuttingRightTop = true;
            this.pnlProcessInfo2.SetVerticalDock(this.pnlProcessInfo2Margin, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // picImg
            // 
            this.picImg.BackColor = System.Drawing.Color.White;
            this.picImg.DarkModeImageInvert = true;
            this.pnlRow.SetHorizontalDock(this.picImg, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.picImg.Image = global::EvlaTix.OperationForecastPlugin.Properties.Resources.Mc;
            this.picImg.InitialImage = global::EvlaTix.OperationForecastPlugin.Properties.Resources.Mc;
            this.picImg.Location = new System.Drawing.Point(40, 0);
            this.picImg.Name = "picImg";
            this.picImg.Size = new System.Drawing.Size(85, 100);
            this.picImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.picImg.TabIndex = 7;
            this.picImg.TabStop = false;
            this.pnlRow.SetVerticalDock(this.picImg, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlMcStateColor
            // 
            this.pnlMcStateColor.AutoScrollControlIntoView = true;
            this.pnlMcStateColor.BackColor = System.Drawing.Color.Transparent;
            this.pnlMcStateColor.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(70)))), ((int)(((byte)(77)))), ((int)(((byte)(87)))));
            this.pnlMcStateColor.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMcStateColor.BorderWidth = 1;
            this.pnlMcStateColor.Controls.Add(this.lblOrderNo);
            this.pnlMcStateColor.Curvature = 12;
            this.pnlMcStateColor.Cutting = 0;
            this.pnlMcStateColor.FillColor = System.Drawing.Color.Gray;
            this.pnlMcStateColor.FillColor2 = System.Drawing.Color.Gray;
            this.pnlMcStateColor.FillColor2Position = 0.5F;
            this.pnlMcStateColor.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMcStateColor.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlRow.SetHorizontalDock(this.pnlMcStateColor, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlMcStateColor.Location = new System.Drawing.Point(0, 0);
            this.pnlMcStateColor.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMcStateColor.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMcStateColor.MouseWheelEnabled = true;
            this.pnlMcStateColor.Name = "pnlMcStateColor";
            this.pnlMcStateColor.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMcStateColor.SeparatorWidth = 1;
            this.pnlMcStateColor.ShowHSeparator = false;
            this.pnlMcStateColor.ShowVSeparator = false;
            this.pnlMcStateColor.Size = new System.Drawing.Size(40, 100);
            this.pnlMcStateColor.TabIndex = 0;
            this.pnlMcStateColor.UseCurvatureLeftBottom = true;
            this.pnlMcStateColor.UseCurvatureLeftTop = true;
            this.pnlMcStateColor.UseCurvatureRightBottom = false;
            this.pnlMcStateColor.UseCurvatureRightTop = false;
            this.pnlMcStateColor.UseCuttingLeftBottom = true;
            this.pnlMcStateColor.UseCuttingLeftTop = true;
            this.pnlMcStateColor.UseCuttingRightBottom = true;
            this.pnlMcStateColor.UseCuttingRightTop = true;
            this.pnlRow.SetVerticalDock(this.pnlMcStateColor, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblOrderNo
            // 
            this.lblOrderNo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblOrderNo.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblOrderNo.ForeColor2 = System.Drawing.Color.Empty;
            this.lblOrderNo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblOrderNo.Location = new System.Drawing.Point(0, 0);
            this.lblOrderNo.Name = "lblOrderNo";
            this.lblOrderNo.ShadowColor = System.Drawing.Color.Empty;
            this.lblOrderNo.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblOrderNo.Size = new System.Drawing.Size(40, 100);
            this.lblOrderNo.TabIndex = 0;
            this.lblOrderNo.Text = "99";
            this.lblOrderNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblOrderNo.WordWrap = false;
            // 
            // p1
            // 
            this.p1.AutoSize = true;
            this.p1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.p1.Controls.Add(this.pnlRow);
            this.p1.Controls.Add(this.ctrlChart);
            this.p1.Dock = System.Windows.Forms.DockStyle.Top;
            this.p1.Location = new System.Drawing.Point(0, 0);
            this.p1.Name = "p1";
            this.p1.Padding = new System.Windows.Forms.Padding(10, 5, 10, 5);
            this.p1.Size = new System.Drawing.Size(300, 175);
            this.p1.TabIndex = 17;
            // 
            // ctrlChart
            // 
            this.ctrlChart.ChartMinDate = new System.DateTime(((long)(0)));
            this.ctrlChart.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.ctrlChart.Location = new System.Drawing.Point(10, 105);
            this.ctrlChart.Name = "ctrlChart";
            this.ctrlChart.Size = new System.Drawing.Size(280, 65);
            this.ctrlChart.TabIndex = 14;
            // 
            // McStateCtl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.p1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Margin = new System.Windows.Forms.Padding(0);
            this.MinimumSize = new System.Drawing.Size(300, 0);
            this.Name = "McStateCtl";
            this.Size = new System.Drawing.Size(300, 175);
            this.pnlRow.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.tblMcStateInfos.ResumeLayout(false);
            this.lm1.ResumeLayout(false);
            this.pnlNextProcessingTime.ResumeLayout(false);
            this.pnlGreen.ResumeLayout(false);
            this.lg1.ResumeLayout(false);
            this.lg1.PerformLayout();
            this.lg2.ResumeLayout(false);
            this.pnlWorkingTime.ResumeLayout(false);
            this.pnlBlue.ResumeLayout(false);
            this.lb1.ResumeLayout(false);
            this.lb1.PerformLayout();
            this.lb2.ResumeLayout(false);
            this.pnlWorkDetail.ResumeLayout(false);
            this.pnlPauseReason.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlTimeToNextStop.ResumeLayout(false);
            this.pnlRed.ResumeLayout(false);
            this.lr1.ResumeLayout(false);
            this.lr1.PerformLayout();
            this.lr2.ResumeLayout(false);
            this.pnlMcName.ResumeLayout(false);
            this.pnlProcessInfo2.ResumeLayout(false);
            this.pnlProcessInfo2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picImg)).EndInit();
            this.pnlMcStateColor.ResumeLayout(false);
            this.p1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel pnlRow;
        private Ralvero.Common.UI.PanelEx pnlMcStateColor;
        private EvlaTix.KMLib.Controls.KmPictureBox picImg;
        private System.Windows.Forms.Panel p1;
        private Ralvero.Common.UI.PanelEx pnlMain;
        private Ralvero.Common.UI.PanelEx pnlRed;
        private Ralvero.Common.UI.LinerPanel lr1;
        private System.Windows.Forms.Label lblTimeToNextStop_suf;
        private System.Windows.Forms.Label lblTimeToNextStop;
        private Ralvero.Common.UI.LabelEx lblOrderNo;
        private System.Windows.Forms.TableLayoutPanel tblMcStateInfos;
        private Ralvero.Common.UI.LinerPanel pnlTimeToNextStop;
        private System.Windows.Forms.Panel pnlMcName;
        private Ralvero.Common.UI.LinerPanel pnlWorkingTime;
        private Ralvero.Common.UI.LinerPanel pnlWorkDetail;
        private Ralvero.Common.UI.PanelEx pnlPauseReason;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.PanelEx pnlBlue;
        private Ralvero.Common.UI.LinerPanel lb1;
        private System.Windows.Forms.Label lbWorkingTime;
        private System.Windows.Forms.Label lbWorkingTime_suf;
        private System.Windows.Forms.Label lblMcHeader;
        private System.Windows.Forms.Label lblPauseTimeHeader;
        private System.Windows.Forms.Label lblPauseReasonHeader;
        private System.Windows.Forms.Label lblWorkingTimeHeader;
        private ScheduleChartCtrl ctrlChart;
        private System.Windows.Forms.Panel pnlProcessInfoObsoleted;
        private Ralvero.Common.UI.LinerPanel pnlProcessInfo2;
        private Ralvero.Common.UI.LabelEx lblProcessInfo2;
        private Ralvero.Common.UI.LabelEx lblProcessInfoHeader2;
        private Ralvero.Common.UI.LinerPanel lm1;
        private System.Windows.Forms.Button btnManual;
        private Ralvero.Common.UI.PanelEx pnlProcessInfo2Margin;
        private Ralvero.Common.UI.LinerPanel pnlNextProcessingTime;
        private System.Windows.Forms.Label lblProcessTimeHeader;
        private Ralvero.Common.UI.PanelEx pnlGreen;
        private Ralvero.Common.UI.LinerPanel lg1;
        private System.Windows.Forms.Label lblNextProcessingTime_suf;
        private System.Windows.Forms.Label lblNextProcessingTime;
        private Ralvero.Common.UI.LabelEx lblMcName;
        private Ralvero.Common.UI.LinerPanel lr2;
        private System.Windows.Forms.Label lblTimeToNextStop_nov;
        private System.Windows.Forms.Label lblTimeToNextStop_text;
        private Ralvero.Common.UI.LinerPanel lb2;
        private System.Windows.Forms.Label lbWorkingTime_nov;
        private System.Windows.Forms.Label lbWorkingTime_text;
        private Ralvero.Common.UI.LinerPanel lg2;
        private System.Windows.Forms.Label lblNextProcessingTime_nov;
        private System.Windows.Forms.Label lblNextProcessingTime_text;
        private System.Windows.Forms.Label lblPauseReason;
    }
}
