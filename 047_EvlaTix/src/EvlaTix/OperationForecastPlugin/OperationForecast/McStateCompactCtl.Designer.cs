using EvlaTix.OperationForecastPlugin.Schedules;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    partial class McStateCompactCtl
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
            this.p1 = new System.Windows.Forms.Panel();
            this.pnlMain = new Ralvero.Common.UI.PanelEx();
            this.pnlTimeInfos = new Ralvero.Common.UI.LinerPanel();
            this.tblTimeInfos = new System.Windows.Forms.TableLayoutPanel();
            this.panel5 = new Ralvero.Common.UI.LinerPanel();
            this.pnlGreen = new Ralvero.Common.UI.PanelEx();
            this.lg1 = new Ralvero.Common.UI.LinerPanel();
            this.pnlNextProcessingTimes = new Ralvero.Common.UI.LinerPanel();
            this.tblNextProcessingTimes = new System.Windows.Forms.TableLayoutPanel();
            this.lblNextProcessingTime_suf = new Ralvero.Common.UI.LabelEx();
            this.lblNextProcessingTime = new Ralvero.Common.UI.LabelEx();
            this.lblNextProcessingTime_hd = new Ralvero.Common.UI.LabelEx();
            this.lg2 = new Ralvero.Common.UI.LinerPanel();
            this.lblNextProcessingTime_nov = new System.Windows.Forms.Label();
            this.lblNextProcessingTime_text = new System.Windows.Forms.Label();
            this.panel4 = new Ralvero.Common.UI.LinerPanel();
            this.pnlBlue = new Ralvero.Common.UI.PanelEx();
            this.lb1 = new Ralvero.Common.UI.LinerPanel();
            this.pnlWorkingTimes = new Ralvero.Common.UI.LinerPanel();
            this.tblWorkingTimes = new System.Windows.Forms.TableLayoutPanel();
            this.lbWorkingTime_suf = new Ralvero.Common.UI.LabelEx();
            this.lbWorkingTime = new Ralvero.Common.UI.LabelEx();
            this.lbWorkingTime_hd = new Ralvero.Common.UI.LabelEx();
            this.lb2 = new Ralvero.Common.UI.LinerPanel();
            this.lbWorkingTime_nov = new System.Windows.Forms.Label();
            this.lbWorkingTime_text = new System.Windows.Forms.Label();
            this.panel3 = new Ralvero.Common.UI.LinerPanel();
            this.pnlPauseReason = new Ralvero.Common.UI.PanelEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblPauseReason = new System.Windows.Forms.Label();
            this.panel2 = new Ralvero.Common.UI.LinerPanel();
            this.pnlRed = new Ralvero.Common.UI.PanelEx();
            this.lr1 = new Ralvero.Common.UI.LinerPanel();
            this.pnlTimeToNextStops = new Ralvero.Common.UI.LinerPanel();
            this.tblTimeToNextStops = new System.Windows.Forms.TableLayoutPanel();
            this.lblTimeToNextStop_suf = new Ralvero.Common.UI.LabelEx();
            this.lblTimeToNextStop = new Ralvero.Common.UI.LabelEx();
            this.lblTimeToNextStop_hd = new Ralvero.Common.UI.LabelEx();
            this.lr2 = new Ralvero.Common.UI.LinerPanel();
            this.lblTimeToNextStop_nov = new System.Windows.Forms.Label();
            this.lblTimeToNextStop_text = new System.Windows.Forms.Label();
            this.pnlProcessInfo = new System.Windows.Forms.Panel();
            this.lblProcessInfo = new Ralvero.Common.UI.LabelEx();
            this.pnlHeader = new Ralvero.Common.UI.LinerPanel();
            this.pnlManual = new Ralvero.Common.UI.LinerPanel();
            this.btnManual = new System.Windows.Forms.Button();
            this.pnlMcName = new System.Windows.Forms.Panel();
            this.lblMcName = new Ralvero.Common.UI.LabelEx();
            this.pnlMcStateColor = new Ralvero.Common.UI.PanelEx();
            this.pnlOrderNo = new Ralvero.Common.UI.LinerPanel();
            this.lblOrderNo = new Ralvero.Common.UI.LabelEx();
            this.ctrlChart = new ScheduleChartCtrl();
            this.p1.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlTimeInfos.SuspendLayout();
            this.tblTimeInfos.SuspendLayout();
            this.panel5.SuspendLayout();
            this.pnlGreen.SuspendLayout();
            this.lg1.SuspendLayout();
            this.pnlNextProcessingTimes.SuspendLayout();
            this.tblNextProcessingTimes.SuspendLayout();
            this.lg2.SuspendLayout();
            this.panel4.SuspendLayout();
            this.pnlBlue.SuspendLayout();
            this.lb1.SuspendLayout();
            this.pnlWorkingTimes.SuspendLayout();
            this.tblWorkingTimes.SuspendLayout();
            this.lb2.SuspendLayout();
            this.panel3.SuspendLayout();
            this.pnlPauseReason.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.pnlRed.SuspendLayout();
            this.lr1.SuspendLayout();
            this.pnlTimeToNextStops.SuspendLayout();
            this.tblTimeToNextStops.SuspendLayout();
            this.lr2.SuspendLayout();
            this.pnlProcessInfo.SuspendLayout();
            this.pnlHeader.SuspendLayout();
            this.pnlManual.SuspendLayout();
            this.pnlMcName.SuspendLayout();
            this.pnlMcStateColor.SuspendLayout();
            this.pnlOrderNo.SuspendLayout();
            this.SuspendLayout();
            // 
            // p1
            // 
            this.p1.AutoSize = true;
            this.p1.Controls.Add(this.pnlMain);
            this.p1.Controls.Add(this.ctrlChart);
            this.p1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.p1.Location = new System.Drawing.Point(0, 0);
            this.p1.Name = "p1";
            this.p1.Padding = new System.Windows.Forms.Padding(10, 5, 10, 3);
            this.p1.Size = new System.Drawing.Size(700, 285);
            this.p1.TabIndex = 17;
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScrollControlIntoView = true;
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMain.BorderColor = System.Drawing.Color.FromArgb(70, 77, 87);
            this.pnlMain.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMain.BorderWidth = 1;
            this.pnlMain.Controls.Add(this.pnlTimeInfos);
            this.pnlMain.Controls.Add(this.pnlProcessInfo);
            this.pnlMain.Controls.Add(this.pnlHeader);
            this.pnlMain.Curvature = 12;
            this.pnlMain.Cutting = 0;
            this.pnlMain.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMain.FillColor = System.Drawing.Color.FromArgb(70, 77, 87);
            this.pnlMain.FillColor2 = System.Drawing.Color.FromArgb(70, 77, 87);
            this.pnlMain.FillColor2Position = 0.5F;
            this.pnlMain.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMain.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMain.Location = new System.Drawing.Point(10, 5);
            this.pnlMain.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMain.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMain.MouseWheelEnabled = true;
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Padding = new System.Windows.Forms.Padding(5);
            this.pnlMain.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMain.SeparatorWidth = 1;
            this.pnlMain.ShowHSeparator = false;
            this.pnlMain.ShowVSeparator = false;
            this.pnlMain.Size = new System.Drawing.Size(680, 212);
            this.pnlMain.TabIndex = 22;
            this.pnlMain.UseCurvatureLeftBottom = true;
            this.pnlMain.UseCurvatureLeftTop = true;
            this.pnlMain.UseCurvatureRightBottom = true;
            this.pnlMain.UseCurvatureRightTop = true;
            this.pnlMain.UseCuttingLeftBottom = true;
            this.pnlMain.UseCuttingLeftTop = true;
            this.pnlMain.UseCuttingRightBottom = true;
            this.pnlMain.UseCuttingRightTop = true;
            // 
            // pnlTimeInfos
            // 
            this.pnlTimeInfos.Controls.Add(this.tblTimeInfos);
            this.pnlTimeInfos.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTimeInfos.Header.FontSize = 0F;
            this.pnlTimeInfos.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTimeInfos.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTimeInfos.Header.Text = "";
            this.pnlTimeInfos.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTimeInfos.Header.Visible = false;
            this.pnlTimeInfos.Header.Width = 150;
            this.pnlTimeInfos.Location = new System.Drawing.Point(5, 47);
            this.pnlTimeInfos.Margin = new System.Windows.Forms.Padding(0);
            this.pnlTimeInfos.Name = "pnlTimeInfos";
            this.pnlTimeInfos.Padding = new System.Windows.Forms.Padding(40, 2, 10, 2);
            this.pnlTimeInfos.Size = new System.Drawing.Size(670, 134);
            this.pnlTimeInfos.TabIndex = 16;
            this.pnlTimeInfos.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTimeInfos.UnderlineVisible = false;
            // 
            // tblTimeInfos
            // 
            this.tblTimeInfos.ColumnCount = 2;
            this.tblTimeInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblTimeInfos.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblTimeInfos.Controls.Add(this.panel5, 1, 1);
            this.tblTimeInfos.Controls.Add(this.panel4, 0, 1);
            this.tblTimeInfos.Controls.Add(this.panel3, 1, 0);
            this.tblTimeInfos.Controls.Add(this.panel2, 0, 0);
            this.pnlTimeInfos.SetHorizontalDock(this.tblTimeInfos, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tblTimeInfos.Location = new System.Drawing.Point(40, 2);
            this.tblTimeInfos.Name = "tblTimeInfos";
            this.tblTimeInfos.RowCount = 2;
            this.tblTimeInfos.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblTimeInfos.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblTimeInfos.Size = new System.Drawing.Size(620, 130);
            this.tblTimeInfos.TabIndex = 16;
            this.pnlTimeInfos.SetVerticalDock(this.tblTimeInfos, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.pnlGreen);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Header.FontSize = 0F;
            this.panel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel5.Header.Text = "";
            this.panel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel5.Header.Visible = false;
            this.panel5.Header.Width = 150;
            this.panel5.Location = new System.Drawing.Point(313, 68);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(304, 59);
            this.panel5.TabIndex = 5;
            this.panel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel5.UnderlineVisible = false;
            // 
            // pnlGreen
            // 
            this.pnlGreen.AutoScrollControlIntoView = true;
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
            this.panel5.SetHorizontalDock(this.pnlGreen, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlGreen.Location = new System.Drawing.Point(0, 0);
            this.pnlGreen.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlGreen.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlGreen.MouseWheelEnabled = true;
            this.pnlGreen.Name = "pnlGreen";
            this.pnlGreen.Padding = new System.Windows.Forms.Padding(1);
            this.pnlGreen.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlGreen.SeparatorWidth = 1;
            this.pnlGreen.ShowHSeparator = false;
            this.pnlGreen.ShowVSeparator = false;
            this.pnlGreen.Size = new System.Drawing.Size(304, 59);
            this.pnlGreen.TabIndex = 15;
            this.pnlGreen.UseCurvatureLeftBottom = true;
            this.pnlGreen.UseCurvatureLeftTop = true;
            this.pnlGreen.UseCurvatureRightBottom = true;
            this.pnlGreen.UseCurvatureRightTop = true;
            this.pnlGreen.UseCuttingLeftBottom = true;
            this.pnlGreen.UseCuttingLeftTop = true;
            this.pnlGreen.UseCuttingRightBottom = true;
            this.pnlGreen.UseCuttingRightTop = true;
            this.panel5.SetVerticalDock(this.pnlGreen, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lg1
            // 
            this.lg1.BackColor = System.Drawing.Color.Transparent;
            this.lg1.Controls.Add(this.pnlNextProcessingTimes);
            this.lg1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lg1.Header.FontSize = 0F;
            this.lg1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lg1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lg1.Header.Text = "";
            this.lg1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lg1.Header.Visible = false;
            this.lg1.Header.Width = 150;
            this.lg1.Location = new System.Drawing.Point(1, 1);
            this.lg1.Margin = new System.Windows.Forms.Padding(0);
            this.lg1.Name = "lg1";
            this.lg1.Size = new System.Drawing.Size(302, 57);
            this.lg1.TabIndex = 15;
            this.lg1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lg1.UnderlineVisible = false;
            // 
            // pnlNextProcessingTimes
            // 
            this.pnlNextProcessingTimes.AutoSize = true;
            this.pnlNextProcessingTimes.BackColor = System.Drawing.Color.Transparent;
            this.pnlNextProcessingTimes.Controls.Add(this.tblNextProcessingTimes);
            this.pnlNextProcessingTimes.Header.FontSize = 0F;
            this.pnlNextProcessingTimes.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlNextProcessingTimes.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlNextProcessingTimes.Header.Text = "";
            this.pnlNextProcessingTimes.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlNextProcessingTimes.Header.Visible = false;
            this.pnlNextProcessingTimes.Header.Width = 150;
            this.lg1.SetHorizontalDock(this.pnlNextProcessingTimes, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.pnlNextProcessingTimes.Location = new System.Drawing.Point(-138, 0);
            this.pnlNextProcessingTimes.Margin = new System.Windows.Forms.Padding(0);
            this.pnlNextProcessingTimes.Name = "pnlNextProcessingTimes";
            this.pnlNextProcessingTimes.Size = new System.Drawing.Size(579, 57);
            this.pnlNextProcessingTimes.TabIndex = 16;
            this.pnlNextProcessingTimes.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlNextProcessingTimes.UnderlineVisible = false;
            this.lg1.SetVerticalDock(this.pnlNextProcessingTimes, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tblNextProcessingTimes
            // 
            this.tblNextProcessingTimes.ColumnCount = 3;
            this.tblNextProcessingTimes.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60F));
            this.tblNextProcessingTimes.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tblNextProcessingTimes.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40F));
            this.tblNextProcessingTimes.Controls.Add(this.lblNextProcessingTime_suf, 2, 0);
            this.tblNextProcessingTimes.Controls.Add(this.lblNextProcessingTime, 1, 0);
            this.tblNextProcessingTimes.Controls.Add(this.lblNextProcessingTime_hd, 0, 0);
            this.pnlNextProcessingTimes.SetHorizontalDock(this.tblNextProcessingTimes, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tblNextProcessingTimes.Location = new System.Drawing.Point(0, 0);
            this.tblNextProcessingTimes.Name = "tblNextProcessingTimes";
            this.tblNextProcessingTimes.RowCount = 1;
            this.tblNextProcessingTimes.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblNextProcessingTimes.Size = new System.Drawing.Size(579, 57);
            this.tblNextProcessingTimes.TabIndex = 8;
            this.pnlNextProcessingTimes.SetVerticalDock(this.tblNextProcessingTimes, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblNextProcessingTime_suf
            // 
            this.lblNextProcessingTime_suf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblNextProcessingTime_suf.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime_suf.ForeColor = System.Drawing.Color.FromArgb(27, 188, 155);
            this.lblNextProcessingTime_suf.ForeColor2 = System.Drawing.Color.Empty;
            this.lblNextProcessingTime_suf.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblNextProcessingTime_suf.Location = new System.Drawing.Point(388, 0);
            this.lblNextProcessingTime_suf.Name = "lblNextProcessingTime_suf";
            this.lblNextProcessingTime_suf.ShadowColor = System.Drawing.Color.Empty;
            this.lblNextProcessingTime_suf.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblNextProcessingTime_suf.Size = new System.Drawing.Size(188, 57);
            this.lblNextProcessingTime_suf.TabIndex = 6;
            this.lblNextProcessingTime_suf.Text = "||分||";
            this.lblNextProcessingTime_suf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblNextProcessingTime_suf.WordWrap = true;
            // 
            // lblNextProcessingTime
            // 
            this.lblNextProcessingTime.AutoSize = true;
            this.lblNextProcessingTime.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblNextProcessingTime.Font = new System.Drawing.Font("MS UI Gothic", 32.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime.ForeColor = System.Drawing.Color.FromArgb(27, 188, 155);
            this.lblNextProcessingTime.ForeColor2 = System.Drawing.Color.Empty;
            this.lblNextProcessingTime.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblNextProcessingTime.Location = new System.Drawing.Point(294, 0);
            this.lblNextProcessingTime.Name = "lblNextProcessingTime";
            this.lblNextProcessingTime.ShadowColor = System.Drawing.Color.Empty;
            this.lblNextProcessingTime.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblNextProcessingTime.Size = new System.Drawing.Size(88, 57);
            this.lblNextProcessingTime.TabIndex = 5;
            this.lblNextProcessingTime.Text = "000";
            this.lblNextProcessingTime.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.lblNextProcessingTime.WordWrap = true;
            // 
            // lblNextProcessingTime_hd
            // 
            this.lblNextProcessingTime_hd.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblNextProcessingTime_hd.Font = new System.Drawing.Font("MS UI Gothic", 17.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime_hd.ForeColor = System.Drawing.Color.FromArgb(27, 188, 155);
            this.lblNextProcessingTime_hd.ForeColor2 = System.Drawing.Color.Empty;
            this.lblNextProcessingTime_hd.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblNextProcessingTime_hd.Location = new System.Drawing.Point(3, 0);
            this.lblNextProcessingTime_hd.Name = "lblNextProcessingTime_hd";
            this.lblNextProcessingTime_hd.ShadowColor = System.Drawing.Color.Empty;
            this.lblNextProcessingTime_hd.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblNextProcessingTime_hd.Size = new System.Drawing.Size(285, 57);
            this.lblNextProcessingTime_hd.TabIndex = 7;
            this.lblNextProcessingTime_hd.Text = "||次の加工時間||";
            this.lblNextProcessingTime_hd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lblNextProcessingTime_hd.WordWrap = true;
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
            this.lg2.Location = new System.Drawing.Point(1, 1);
            this.lg2.Margin = new System.Windows.Forms.Padding(0);
            this.lg2.Name = "lg2";
            this.lg2.Size = new System.Drawing.Size(302, 57);
            this.lg2.TabIndex = 16;
            this.lg2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lg2.UnderlineVisible = false;
            this.lg2.Visible = false;
            // 
            // lblNextProcessingTime_nov
            // 
            this.lblNextProcessingTime_nov.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime_nov.ForeColor = System.Drawing.Color.FromArgb(27, 188, 155);
            this.lg2.SetHorizontalDock(this.lblNextProcessingTime_nov, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblNextProcessingTime_nov.Location = new System.Drawing.Point(151, 0);
            this.lblNextProcessingTime_nov.Name = "lblNextProcessingTime_nov";
            this.lblNextProcessingTime_nov.Size = new System.Drawing.Size(151, 57);
            this.lblNextProcessingTime_nov.TabIndex = 7;
            this.lblNextProcessingTime_nov.Text = "-";
            this.lblNextProcessingTime_nov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lg2.SetVerticalDock(this.lblNextProcessingTime_nov, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblNextProcessingTime_text
            // 
            this.lblNextProcessingTime_text.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNextProcessingTime_text.ForeColor = System.Drawing.Color.FromArgb(27, 188, 155);
            this.lg2.SetHorizontalDock(this.lblNextProcessingTime_text, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblNextProcessingTime_text.Location = new System.Drawing.Point(0, 0);
            this.lblNextProcessingTime_text.Name = "lblNextProcessingTime_text";
            this.lblNextProcessingTime_text.Size = new System.Drawing.Size(151, 57);
            this.lblNextProcessingTime_text.TabIndex = 6;
            this.lblNextProcessingTime_text.Text = "***";
            this.lblNextProcessingTime_text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lg2.SetVerticalDock(this.lblNextProcessingTime_text, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.pnlBlue);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Header.FontSize = 0F;
            this.panel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel4.Header.Text = "";
            this.panel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel4.Header.Visible = false;
            this.panel4.Header.Width = 150;
            this.panel4.Location = new System.Drawing.Point(3, 68);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(304, 59);
            this.panel4.TabIndex = 4;
            this.panel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel4.UnderlineVisible = false;
            // 
            // pnlBlue
            // 
            this.pnlBlue.AutoScrollControlIntoView = true;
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
            this.panel4.SetHorizontalDock(this.pnlBlue, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlBlue.Location = new System.Drawing.Point(0, 0);
            this.pnlBlue.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlBlue.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlBlue.MouseWheelEnabled = true;
            this.pnlBlue.Name = "pnlBlue";
            this.pnlBlue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlBlue.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBlue.SeparatorWidth = 1;
            this.pnlBlue.ShowHSeparator = false;
            this.pnlBlue.ShowVSeparator = false;
            this.pnlBlue.Size = new System.Drawing.Size(304, 59);
            this.pnlBlue.TabIndex = 16;
            this.pnlBlue.UseCurvatureLeftBottom = true;
            this.pnlBlue.UseCurvatureLeftTop = true;
            this.pnlBlue.UseCurvatureRightBottom = true;
            this.pnlBlue.UseCurvatureRightTop = true;
            this.pnlBlue.UseCuttingLeftBottom = true;
            this.pnlBlue.UseCuttingLeftTop = true;
            this.pnlBlue.UseCuttingRightBottom = true;
            this.pnlBlue.UseCuttingRightTop = true;
            this.panel4.SetVerticalDock(this.pnlBlue, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lb1
            // 
            this.lb1.BackColor = System.Drawing.Color.Transparent;
            this.lb1.Controls.Add(this.pnlWorkingTimes);
            this.lb1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lb1.Header.FontSize = 0F;
            this.lb1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lb1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lb1.Header.Text = "";
            this.lb1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lb1.Header.Visible = false;
            this.lb1.Header.Width = 150;
            this.lb1.Location = new System.Drawing.Point(1, 1);
            this.lb1.Margin = new System.Windows.Forms.Padding(0);
            this.lb1.Name = "lb1";
            this.lb1.Size = new System.Drawing.Size(302, 57);
            this.lb1.TabIndex = 15;
            this.lb1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lb1.UnderlineVisible = false;
            // 
            // pnlWorkingTimes
            // 
            this.pnlWorkingTimes.AutoSize = true;
            this.pnlWorkingTimes.BackColor = System.Drawing.Color.Transparent;
            this.pnlWorkingTimes.Controls.Add(this.tblWorkingTimes);
            this.pnlWorkingTimes.Header.FontSize = 0F;
            this.pnlWorkingTimes.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWorkingTimes.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWorkingTimes.Header.Text = "";
            this.pnlWorkingTimes.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWorkingTimes.Header.Visible = false;
            this.pnlWorkingTimes.Header.Width = 150;
            this.lb1.SetHorizontalDock(this.pnlWorkingTimes, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.pnlWorkingTimes.Location = new System.Drawing.Point(-138, 0);
            this.pnlWorkingTimes.Margin = new System.Windows.Forms.Padding(0);
            this.pnlWorkingTimes.Name = "pnlWorkingTimes";
            this.pnlWorkingTimes.Size = new System.Drawing.Size(579, 57);
            this.pnlWorkingTimes.TabIndex = 16;
            this.pnlWorkingTimes.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWorkingTimes.UnderlineVisible = false;
            this.lb1.SetVerticalDock(this.pnlWorkingTimes, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tblWorkingTimes
            // 
            this.tblWorkingTimes.ColumnCount = 3;
            this.tblWorkingTimes.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60F));
            this.tblWorkingTimes.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tblWorkingTimes.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40F));
            this.tblWorkingTimes.Controls.Add(this.lbWorkingTime_suf, 2, 0);
            this.tblWorkingTimes.Controls.Add(this.lbWorkingTime, 1, 0);
            this.tblWorkingTimes.Controls.Add(this.lbWorkingTime_hd, 0, 0);
            this.pnlWorkingTimes.SetHorizontalDock(this.tblWorkingTimes, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tblWorkingTimes.Location = new System.Drawing.Point(0, 0);
            this.tblWorkingTimes.Name = "tblWorkingTimes";
            this.tblWorkingTimes.RowCount = 1;
            this.tblWorkingTimes.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblWorkingTimes.Size = new System.Drawing.Size(579, 57);
            this.tblWorkingTimes.TabIndex = 8;
            this.pnlWorkingTimes.SetVerticalDock(this.tblWorkingTimes, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lbWorkingTime_suf
            // 
            this.lbWorkingTime_suf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lbWorkingTime_suf.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime_suf.ForeColor = System.Drawing.Color.FromArgb(119, 200, 253);
            this.lbWorkingTime_suf.ForeColor2 = System.Drawing.Color.Empty;
            this.lbWorkingTime_suf.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lbWorkingTime_suf.Location = new System.Drawing.Point(388, 0);
            this.lbWorkingTime_suf.Name = "lbWorkingTime_suf";
            this.lbWorkingTime_suf.ShadowColor = System.Drawing.Color.Empty;
            this.lbWorkingTime_suf.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lbWorkingTime_suf.Size = new System.Drawing.Size(188, 57);
            this.lbWorkingTime_suf.TabIndex = 6;
            this.lbWorkingTime_suf.Text = "||分||";
            this.lbWorkingTime_suf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lbWorkingTime_suf.WordWrap = true;
            // 
            // lbWorkingTime
            // 
            this.lbWorkingTime.AutoSize = true;
            this.lbWorkingTime.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lbWorkingTime.Font = new System.Drawing.Font("MS UI Gothic", 32.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime.ForeColor = System.Drawing.Color.FromArgb(119, 200, 253);
            this.lbWorkingTime.ForeColor2 = System.Drawing.Color.Empty;
            this.lbWorkingTime.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lbWorkingTime.Location = new System.Drawing.Point(294, 0);
            this.lbWorkingTime.Name = "lbWorkingTime";
            this.lbWorkingTime.ShadowColor = System.Drawing.Color.Empty;
            this.lbWorkingTime.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lbWorkingTime.Size = new System.Drawing.Size(88, 57);
            this.lbWorkingTime.TabIndex = 5;
            this.lbWorkingTime.Text = "000";
            this.lbWorkingTime.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.lbWorkingTime.WordWrap = true;
            // 
            // lbWorkingTime_hd
            // 
            this.lbWorkingTime_hd.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lbWorkingTime_hd.Font = new System.Drawing.Font("MS UI Gothic", 17.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime_hd.ForeColor = System.Drawing.Color.FromArgb(119, 200, 253);
            this.lbWorkingTime_hd.ForeColor2 = System.Drawing.Color.Empty;
            this.lbWorkingTime_hd.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lbWorkingTime_hd.Location = new System.Drawing.Point(3, 0);
            this.lbWorkingTime_hd.Name = "lbWorkingTime_hd";
            this.lbWorkingTime_hd.ShadowColor = System.Drawing.Color.Empty;
            this.lbWorkingTime_hd.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lbWorkingTime_hd.Size = new System.Drawing.Size(285, 57);
            this.lbWorkingTime_hd.TabIndex = 7;
            this.lbWorkingTime_hd.Text = "||作業想定||";
            this.lbWorkingTime_hd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lbWorkingTime_hd.WordWrap = true;
            // 
            // lb2
            // 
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
            this.lb2.Location = new System.Drawing.Point(1, 1);
            this.lb2.Margin = new System.Windows.Forms.Padding(0);
            this.lb2.Name = "lb2";
            this.lb2.Size = new System.Drawing.Size(302, 57);
            this.lb2.TabIndex = 16;
            this.lb2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lb2.UnderlineVisible = false;
            // 
            // lbWorkingTime_nov
            // 
            this.lbWorkingTime_nov.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime_nov.ForeColor = System.Drawing.Color.FromArgb(119, 200, 253);
            this.lb2.SetHorizontalDock(this.lbWorkingTime_nov, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lbWorkingTime_nov.Location = new System.Drawing.Point(151, 0);
            this.lbWorkingTime_nov.Name = "lbWorkingTime_nov";
            this.lbWorkingTime_nov.Size = new System.Drawing.Size(151, 57);
            this.lbWorkingTime_nov.TabIndex = 7;
            this.lbWorkingTime_nov.Text = "-";
            this.lbWorkingTime_nov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lb2.SetVerticalDock(this.lbWorkingTime_nov, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lbWorkingTime_text
            // 
            this.lbWorkingTime_text.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lbWorkingTime_text.ForeColor = System.Drawing.Color.FromArgb(119, 200, 253);
            this.lb2.SetHorizontalDock(this.lbWorkingTime_text, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lbWorkingTime_text.Location = new System.Drawing.Point(0, 0);
            this.lbWorkingTime_text.Name = "lbWorkingTime_text";
            this.lbWorkingTime_text.Size = new System.Drawing.Size(151, 57);
            this.lbWorkingTime_text.TabIndex = 6;
            this.lbWorkingTime_text.Text = "***";
            this.lbWorkingTime_text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lb2.SetVerticalDock(this.lbWorkingTime_text, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.pnlPauseReason);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Header.FontSize = 0F;
            this.panel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel3.Header.Text = "";
            this.panel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel3.Header.Visible = false;
            this.panel3.Header.Width = 150;
            this.panel3.Location = new System.Drawing.Point(313, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(304, 59);
            this.panel3.TabIndex = 3;
            this.panel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel3.UnderlineVisible = false;
            // 
            // pnlPauseReason
            // 
            this.pnlPauseReason.AutoScrollControlIntoView = true;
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
            this.panel3.SetHorizontalDock(this.pnlPauseReason, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlPauseReason.Location = new System.Drawing.Point(0, 0);
            this.pnlPauseReason.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlPauseReason.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlPauseReason.MouseWheelEnabled = true;
            this.pnlPauseReason.Name = "pnlPauseReason";
            this.pnlPauseReason.Padding = new System.Windows.Forms.Padding(1);
            this.pnlPauseReason.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPauseReason.SeparatorWidth = 1;
            this.pnlPauseReason.ShowHSeparator = false;
            this.pnlPauseReason.ShowVSeparator = false;
            this.pnlPauseReason.Size = new System.Drawing.Size(304, 59);
            this.pnlPauseReason.TabIndex = 17;
            this.pnlPauseReason.UseCurvatureLeftBottom = true;
            this.pnlPauseReason.UseCurvatureLeftTop = true;
            this.pnlPauseReason.UseCurvatureRightBottom = true;
            this.pnlPauseReason.UseCurvatureRightTop = true;
            this.pnlPauseReason.UseCuttingLeftBottom = true;
            this.pnlPauseReason.UseCuttingLeftTop = true;
            this.pnlPauseReason.UseCuttingRightBottom = true;
            this.pnlPauseReason.UseCuttingRightTop = true;
            this.panel3.SetVerticalDock(this.pnlPauseReason, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            this.linerPanel1.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel1.Controls.Add(this.lblPauseReason);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(1, 1);
            this.linerPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(302, 57);
            this.linerPanel1.TabIndex = 15;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblPauseReason
            // 
            this.lblPauseReason.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblPauseReason.ForeColor = System.Drawing.Color.FromArgb(231, 78, 62);
            this.linerPanel1.SetHorizontalDock(this.lblPauseReason, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblPauseReason.Location = new System.Drawing.Point(0, 0);
            this.lblPauseReason.Name = "lblPauseReason";
            this.lblPauseReason.Size = new System.Drawing.Size(302, 57);
            this.lblPauseReason.TabIndex = 6;
            this.lblPauseReason.Text = "||作業：**||";
            this.lblPauseReason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.lblPauseReason, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.pnlRed);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Header.FontSize = 0F;
            this.panel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel2.Header.Text = "";
            this.panel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel2.Header.Visible = false;
            this.panel2.Header.Width = 150;
            this.panel2.Location = new System.Drawing.Point(3, 3);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(304, 59);
            this.panel2.TabIndex = 2;
            this.panel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel2.UnderlineVisible = false;
            // 
            // pnlRed
            // 
            this.pnlRed.AutoScrollControlIntoView = true;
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
            this.panel2.SetHorizontalDock(this.pnlRed, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlRed.Location = new System.Drawing.Point(0, 0);
            this.pnlRed.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlRed.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlRed.MouseWheelEnabled = true;
            this.pnlRed.Name = "pnlRed";
            this.pnlRed.Padding = new System.Windows.Forms.Padding(1);
            this.pnlRed.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRed.SeparatorWidth = 1;
            this.pnlRed.ShowHSeparator = false;
            this.pnlRed.ShowVSeparator = false;
            this.pnlRed.Size = new System.Drawing.Size(304, 59);
            this.pnlRed.TabIndex = 16;
            this.pnlRed.UseCurvatureLeftBottom = true;
            this.pnlRed.UseCurvatureLeftTop = true;
            this.pnlRed.UseCurvatureRightBottom = true;
            this.pnlRed.UseCurvatureRightTop = true;
            this.pnlRed.UseCuttingLeftBottom = true;
            this.pnlRed.UseCuttingLeftTop = true;
            this.pnlRed.UseCuttingRightBottom = true;
            this.pnlRed.UseCuttingRightTop = true;
            this.panel2.SetVerticalDock(this.pnlRed, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lr1
            // 
            this.lr1.BackColor = System.Drawing.Color.Transparent;
            this.lr1.Controls.Add(this.pnlTimeToNextStops);
            this.lr1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lr1.Header.FontSize = 0F;
            this.lr1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lr1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lr1.Header.Text = "";
            this.lr1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lr1.Header.Visible = false;
            this.lr1.Header.Width = 150;
            this.lr1.Location = new System.Drawing.Point(1, 1);
            this.lr1.Margin = new System.Windows.Forms.Padding(0);
            this.lr1.Name = "lr1";
            this.lr1.Size = new System.Drawing.Size(302, 57);
            this.lr1.TabIndex = 15;
            this.lr1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lr1.UnderlineVisible = false;
            // 
            // pnlTimeToNextStops
            // 
            this.pnlTimeToNextStops.AutoSize = true;
            this.pnlTimeToNextStops.BackColor = System.Drawing.Color.Transparent;
            this.pnlTimeToNextStops.Controls.Add(this.tblTimeToNextStops);
            this.pnlTimeToNextStops.Header.FontSize = 0F;
            this.pnlTimeToNextStops.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTimeToNextStops.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTimeToNextStops.Header.Text = "";
            this.pnlTimeToNextStops.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTimeToNextStops.Header.Visible = false;
            this.pnlTimeToNextStops.Header.Width = 150;
            this.lr1.SetHorizontalDock(this.pnlTimeToNextStops, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.pnlTimeToNextStops.Location = new System.Drawing.Point(-138, 0);
            this.pnlTimeToNextStops.Margin = new System.Windows.Forms.Padding(0);
            this.pnlTimeToNextStops.Name = "pnlTimeToNextStops";
            this.pnlTimeToNextStops.Size = new System.Drawing.Size(579, 57);
            this.pnlTimeToNextStops.TabIndex = 16;
            this.pnlTimeToNextStops.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTimeToNextStops.UnderlineVisible = false;
            this.lr1.SetVerticalDock(this.pnlTimeToNextStops, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tblTimeToNextStops
            // 
            this.tblTimeToNextStops.ColumnCount = 3;
            this.tblTimeToNextStops.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60F));
            this.tblTimeToNextStops.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tblTimeToNextStops.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40F));
            this.tblTimeToNextStops.Controls.Add(this.lblTimeToNextStop_suf, 2, 0);
            this.tblTimeToNextStops.Controls.Add(this.lblTimeToNextStop, 1, 0);
            this.tblTimeToNextStops.Controls.Add(this.lblTimeToNextStop_hd, 0, 0);
            this.pnlTimeToNextStops.SetHorizontalDock(this.tblTimeToNextStops, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tblTimeToNextStops.Location = new System.Drawing.Point(0, 0);
            this.tblTimeToNextStops.Name = "tblTimeToNextStops";
            this.tblTimeToNextStops.RowCount = 1;
            this.tblTimeToNextStops.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblTimeToNextStops.Size = new System.Drawing.Size(579, 57);
            this.tblTimeToNextStops.TabIndex = 8;
            this.pnlTimeToNextStops.SetVerticalDock(this.tblTimeToNextStops, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblTimeToNextStop_suf
            // 
            this.lblTimeToNextStop_suf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblTimeToNextStop_suf.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop_suf.ForeColor = System.Drawing.Color.FromArgb(231, 78, 62);
            this.lblTimeToNextStop_suf.ForeColor2 = System.Drawing.Color.Empty;
            this.lblTimeToNextStop_suf.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblTimeToNextStop_suf.Location = new System.Drawing.Point(388, 0);
            this.lblTimeToNextStop_suf.Name = "lblTimeToNextStop_suf";
            this.lblTimeToNextStop_suf.ShadowColor = System.Drawing.Color.Empty;
            this.lblTimeToNextStop_suf.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblTimeToNextStop_suf.Size = new System.Drawing.Size(188, 57);
            this.lblTimeToNextStop_suf.TabIndex = 6;
            this.lblTimeToNextStop_suf.Text = "||分||";
            this.lblTimeToNextStop_suf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblTimeToNextStop_suf.WordWrap = true;
            // 
            // lblTimeToNextStop
            // 
            this.lblTimeToNextStop.AutoSize = true;
            this.lblTimeToNextStop.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblTimeToNextStop.Font = new System.Drawing.Font("MS UI Gothic", 32.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop.ForeColor = System.Drawing.Color.FromArgb(231, 78, 62);
            this.lblTimeToNextStop.ForeColor2 = System.Drawing.Color.Empty;
            this.lblTimeToNextStop.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblTimeToNextStop.Location = new System.Drawing.Point(294, 0);
            this.lblTimeToNextStop.Name = "lblTimeToNextStop";
            this.lblTimeToNextStop.ShadowColor = System.Drawing.Color.Empty;
            this.lblTimeToNextStop.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblTimeToNextStop.Size = new System.Drawing.Size(88, 57);
            this.lblTimeToNextStop.TabIndex = 5;
            this.lblTimeToNextStop.Text = "000";
            this.lblTimeToNextStop.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.lblTimeToNextStop.WordWrap = true;
            // 
            // lblTimeToNextStop_hd
            // 
            this.lblTimeToNextStop_hd.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblTimeToNextStop_hd.Font = new System.Drawing.Font("MS UI Gothic", 17.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop_hd.ForeColor = System.Drawing.Color.FromArgb(231, 78, 62);
            this.lblTimeToNextStop_hd.ForeColor2 = System.Drawing.Color.Empty;
            this.lblTimeToNextStop_hd.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblTimeToNextStop_hd.Location = new System.Drawing.Point(3, 0);
            this.lblTimeToNextStop_hd.Name = "lblTimeToNextStop_hd";
            this.lblTimeToNextStop_hd.ShadowColor = System.Drawing.Color.Empty;
            this.lblTimeToNextStop_hd.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblTimeToNextStop_hd.Size = new System.Drawing.Size(285, 57);
            this.lblTimeToNextStop_hd.TabIndex = 7;
            this.lblTimeToNextStop_hd.Text = "||停止まで||";
            this.lblTimeToNextStop_hd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lblTimeToNextStop_hd.WordWrap = true;
            // 
            // lr2
            // 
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
            this.lr2.Location = new System.Drawing.Point(1, 1);
            this.lr2.Margin = new System.Windows.Forms.Padding(0);
            this.lr2.Name = "lr2";
            this.lr2.Size = new System.Drawing.Size(302, 57);
            this.lr2.TabIndex = 16;
            this.lr2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lr2.UnderlineVisible = false;
            // 
            // lblTimeToNextStop_nov
            // 
            this.lblTimeToNextStop_nov.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop_nov.ForeColor = System.Drawing.Color.FromArgb(231, 78, 62);
            this.lr2.SetHorizontalDock(this.lblTimeToNextStop_nov, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblTimeToNextStop_nov.Location = new System.Drawing.Point(151, 0);
            this.lblTimeToNextStop_nov.Name = "lblTimeToNextStop_nov";
            this.lblTimeToNextStop_nov.Size = new System.Drawing.Size(151, 57);
            this.lblTimeToNextStop_nov.TabIndex = 7;
            this.lblTimeToNextStop_nov.Text = "-";
            this.lblTimeToNextStop_nov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lr2.SetVerticalDock(this.lblTimeToNextStop_nov, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblTimeToNextStop_text
            // 
            this.lblTimeToNextStop_text.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTimeToNextStop_text.ForeColor = System.Drawing.Color.FromArgb(231, 78, 62);
            this.lr2.SetHorizontalDock(this.lblTimeToNextStop_text, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblTimeToNextStop_text.Location = new System.Drawing.Point(0, 0);
            this.lblTimeToNextStop_text.Name = "lblTimeToNextStop_text";
            this.lblTimeToNextStop_text.Size = new System.Drawing.Size(151, 57);
            this.lblTimeToNextStop_text.TabIndex = 6;
            this.lblTimeToNextStop_text.Text = "***";
            this.lblTimeToNextStop_text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lr2.SetVerticalDock(this.lblTimeToNextStop_text, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlProcessInfo
            // 
            this.pnlProcessInfo.Controls.Add(this.lblProcessInfo);
            this.pnlProcessInfo.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlProcessInfo.Location = new System.Drawing.Point(5, 181);
            this.pnlProcessInfo.Name = "pnlProcessInfo";
            this.pnlProcessInfo.Padding = new System.Windows.Forms.Padding(40, 0, 0, 0);
            this.pnlProcessInfo.Size = new System.Drawing.Size(670, 26);
            this.pnlProcessInfo.TabIndex = 15;
            // 
            // lblProcessInfo
            // 
            this.lblProcessInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblProcessInfo.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblProcessInfo.ForeColor2 = System.Drawing.Color.Empty;
            this.lblProcessInfo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblProcessInfo.Location = new System.Drawing.Point(40, 0);
            this.lblProcessInfo.Name = "lblProcessInfo";
            this.lblProcessInfo.ShadowColor = System.Drawing.Color.Empty;
            this.lblProcessInfo.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblProcessInfo.Size = new System.Drawing.Size(630, 26);
            this.lblProcessInfo.TabIndex = 18;
            this.lblProcessInfo.Text = "154-27-72430, LNC##, T0000";
            this.lblProcessInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblProcessInfo.WordWrap = false;
            // 
            // pnlHeader
            // 
            this.pnlHeader.Controls.Add(this.pnlManual);
            this.pnlHeader.Controls.Add(this.pnlMcName);
            this.pnlHeader.Controls.Add(this.pnlMcStateColor);
            this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeader.Header.FontSize = 0F;
            this.pnlHeader.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlHeader.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlHeader.Header.Text = "";
            this.pnlHeader.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHeader.Header.Visible = false;
            this.pnlHeader.Header.Width = 150;
            this.pnlHeader.Location = new System.Drawing.Point(5, 5);
            this.pnlHeader.Margin = new System.Windows.Forms.Padding(0);
            this.pnlHeader.Name = "pnlHeader";
            this.pnlHeader.Size = new System.Drawing.Size(670, 42);
            this.pnlHeader.TabIndex = 14;
            this.pnlHeader.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlHeader.UnderlineVisible = false;
            // 
            // pnlManual
            // 
            this.pnlManual.BackColor = System.Drawing.Color.FromArgb(70, 77, 87);
            this.pnlManual.Controls.Add(this.btnManual);
            this.pnlManual.Header.FontSize = 0F;
            this.pnlManual.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlManual.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlManual.Header.Text = "";
            this.pnlManual.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlManual.Header.Visible = false;
            this.pnlManual.Header.Width = 150;
            this.pnlHeader.SetHorizontalDock(this.pnlManual, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.pnlManual.Location = new System.Drawing.Point(638, 0);
            this.pnlManual.Margin = new System.Windows.Forms.Padding(0);
            this.pnlManual.Name = "pnlManual";
            this.pnlManual.Size = new System.Drawing.Size(32, 42);
            this.pnlManual.TabIndex = 15;
            this.pnlManual.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlManual.UnderlineVisible = false;
            this.pnlHeader.SetVerticalDock(this.pnlManual, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnManual
            // 
            this.btnManual.BackgroundImage = Properties.Resources.OperationManualImg40;
            this.btnManual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.btnManual.FlatAppearance.BorderSize = 0;
            this.btnManual.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.MenuHighlight;
            this.btnManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.pnlManual.SetHorizontalDock(this.btnManual, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnManual.Location = new System.Drawing.Point(0, 0);
            this.btnManual.Name = "btnManual";
            this.btnManual.Size = new System.Drawing.Size(32, 42);
            this.btnManual.TabIndex = 20;
            this.btnManual.UseVisualStyleBackColor = true;
            this.pnlManual.SetVerticalDock(this.btnManual, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnManual.Click += new System.EventHandler(this.imgManual_Click);
            // 
            // pnlMcName
            // 
            this.pnlMcName.Controls.Add(this.lblMcName);
            this.pnlHeader.SetHorizontalDock(this.pnlMcName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlMcName.Location = new System.Drawing.Point(32, 0);
            this.pnlMcName.Name = "pnlMcName";
            this.pnlMcName.Padding = new System.Windows.Forms.Padding(1);
            this.pnlMcName.Size = new System.Drawing.Size(606, 42);
            this.pnlMcName.TabIndex = 2;
            this.pnlHeader.SetVerticalDock(this.pnlMcName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblMcName
            // 
            this.lblMcName.AutoSize = true;
            this.lblMcName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMcName.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMcName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMcName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMcName.Location = new System.Drawing.Point(1, 1);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMcName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMcName.Size = new System.Drawing.Size(203, 33);
            this.lblMcName.TabIndex = 10;
            this.lblMcName.Text = "||設備名AAA||";
            this.lblMcName.WordWrap = false;
            // 
            // pnlMcStateColor
            // 
            this.pnlMcStateColor.AutoScrollControlIntoView = true;
            this.pnlMcStateColor.BorderColor = System.Drawing.Color.Black;
            this.pnlMcStateColor.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom;
            this.pnlMcStateColor.BorderWidth = 1;
            this.pnlMcStateColor.Controls.Add(this.pnlOrderNo);
            this.pnlMcStateColor.Curvature = 32;
            this.pnlMcStateColor.Cutting = 0;
            this.pnlMcStateColor.FillColor = System.Drawing.Color.Gray;
            this.pnlMcStateColor.FillColor2 = System.Drawing.Color.Gray;
            this.pnlMcStateColor.FillColor2Position = 0.5F;
            this.pnlMcStateColor.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMcStateColor.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlHeader.SetHorizontalDock(this.pnlMcStateColor, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.pnlMcStateColor.Location = new System.Drawing.Point(0, 0);
            this.pnlMcStateColor.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMcStateColor.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMcStateColor.MouseWheelEnabled = true;
            this.pnlMcStateColor.Name = "pnlMcStateColor";
            this.pnlMcStateColor.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMcStateColor.SeparatorWidth = 1;
            this.pnlMcStateColor.ShowHSeparator = false;
            this.pnlMcStateColor.ShowVSeparator = false;
            this.pnlMcStateColor.Size = new System.Drawing.Size(32, 42);
            this.pnlMcStateColor.TabIndex = 1;
            this.pnlMcStateColor.UseCurvatureLeftBottom = true;
            this.pnlMcStateColor.UseCurvatureLeftTop = true;
            this.pnlMcStateColor.UseCurvatureRightBottom = true;
            this.pnlMcStateColor.UseCurvatureRightTop = true;
            this.pnlMcStateColor.UseCuttingLeftBottom = true;
            this.pnlMcStateColor.UseCuttingLeftTop = true;
            this.pnlMcStateColor.UseCuttingRightBottom = true;
            this.pnlMcStateColor.UseCuttingRightTop = true;
            this.pnlHeader.SetVerticalDock(this.pnlMcStateColor, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlOrderNo
            // 
            this.pnlOrderNo.Controls.Add(this.lblOrderNo);
            this.pnlOrderNo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlOrderNo.Header.FontSize = 0F;
            this.pnlOrderNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlOrderNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlOrderNo.Header.Text = "";
            this.pnlOrderNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlOrderNo.Header.Visible = false;
            this.pnlOrderNo.Header.Width = 150;
            this.pnlOrderNo.Location = new System.Drawing.Point(0, 0);
            this.pnlOrderNo.Name = "pnlOrderNo";
            this.pnlOrderNo.Size = new System.Drawing.Size(32, 42);
            this.pnlOrderNo.TabIndex = 1;
            this.pnlOrderNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlOrderNo.UnderlineVisible = false;
            // 
            // lblOrderNo
            // 
            this.lblOrderNo.AutoSize = true;
            this.lblOrderNo.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblOrderNo.ForeColor2 = System.Drawing.Color.Empty;
            this.lblOrderNo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlOrderNo.SetHorizontalDock(this.lblOrderNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lblOrderNo.Location = new System.Drawing.Point(5, 13);
            this.lblOrderNo.Name = "lblOrderNo";
            this.lblOrderNo.ShadowColor = System.Drawing.Color.Empty;
            this.lblOrderNo.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblOrderNo.Size = new System.Drawing.Size(23, 16);
            this.lblOrderNo.TabIndex = 0;
            this.lblOrderNo.Text = "99";
            this.lblOrderNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlOrderNo.SetVerticalDock(this.lblOrderNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.lblOrderNo.WordWrap = false;
            // 
            // ctrlChart
            // 
            this.ctrlChart.ChartMinDate = new System.DateTime(0L);
            this.ctrlChart.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.ctrlChart.Location = new System.Drawing.Point(10, 217);
            this.ctrlChart.Name = "ctrlChart";
            this.ctrlChart.Size = new System.Drawing.Size(680, 65);
            this.ctrlChart.TabIndex = 23;
            // 
            // McStateCompactCtl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.p1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Margin = new System.Windows.Forms.Padding(0);
            this.MinimumSize = new System.Drawing.Size(700, 0);
            this.Name = "McStateCompactCtl";
            this.Size = new System.Drawing.Size(700, 285);
            this.p1.ResumeLayout(false);
            this.p1.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlTimeInfos.ResumeLayout(false);
            this.tblTimeInfos.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.pnlGreen.ResumeLayout(false);
            this.lg1.ResumeLayout(false);
            this.lg1.PerformLayout();
            this.pnlNextProcessingTimes.ResumeLayout(false);
            this.tblNextProcessingTimes.ResumeLayout(false);
            this.tblNextProcessingTimes.PerformLayout();
            this.lg2.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.pnlBlue.ResumeLayout(false);
            this.lb1.ResumeLayout(false);
            this.lb1.PerformLayout();
            this.pnlWorkingTimes.ResumeLayout(false);
            this.tblWorkingTimes.ResumeLayout(false);
            this.tblWorkingTimes.PerformLayout();
            this.lb2.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.pnlPauseReason.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.pnlRed.ResumeLayout(false);
            this.lr1.ResumeLayout(false);
            this.lr1.PerformLayout();
            this.pnlTimeToNextStops.ResumeLayout(false);
            this.tblTimeToNextStops.ResumeLayout(false);
            this.tblTimeToNextStops.PerformLayout();
            this.lr2.ResumeLayout(false);
            this.pnlProcessInfo.ResumeLayout(false);
            this.pnlHeader.ResumeLayout(false);
            this.pnlManual.ResumeLayout(false);
            this.pnlMcName.ResumeLayout(false);
            this.pnlMcName.PerformLayout();
            this.pnlMcStateColor.ResumeLayout(false);
            this.pnlOrderNo.ResumeLayout(false);
            this.pnlOrderNo.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Panel p1;
        private Ralvero.Common.UI.PanelEx pnlMain;
        private Ralvero.Common.UI.LinerPanel pnlHeader;
        private System.Windows.Forms.Panel pnlMcName;
        private Ralvero.Common.UI.LabelEx lblMcName;
        private Ralvero.Common.UI.PanelEx pnlMcStateColor;
        private Ralvero.Common.UI.LabelEx lblOrderNo;
        private Ralvero.Common.UI.LinerPanel pnlManual;
        private System.Windows.Forms.Button btnManual;
        private System.Windows.Forms.Panel pnlProcessInfo;
        private Ralvero.Common.UI.LabelEx lblProcessInfo;
        private Ralvero.Common.UI.LinerPanel pnlTimeInfos;
        private System.Windows.Forms.TableLayoutPanel tblTimeInfos;
        private Ralvero.Common.UI.LinerPanel panel2;
        private Ralvero.Common.UI.PanelEx pnlRed;
        private Ralvero.Common.UI.LinerPanel lr1;
        private Ralvero.Common.UI.LabelEx lblTimeToNextStop;
        private Ralvero.Common.UI.LinerPanel panel5;
        private Ralvero.Common.UI.PanelEx pnlGreen;
        private Ralvero.Common.UI.LinerPanel lg1;
        private Ralvero.Common.UI.LabelEx lblNextProcessingTime;
        private Ralvero.Common.UI.LinerPanel panel4;
        private Ralvero.Common.UI.PanelEx pnlBlue;
        private Ralvero.Common.UI.LinerPanel lb1;
        private Ralvero.Common.UI.LabelEx lbWorkingTime_suf;
        private Ralvero.Common.UI.LabelEx lbWorkingTime;
        private Ralvero.Common.UI.LinerPanel panel3;
        private Ralvero.Common.UI.LabelEx lbWorkingTime_hd;
        private Ralvero.Common.UI.LabelEx lblNextProcessingTime_suf;
        private Ralvero.Common.UI.LabelEx lblNextProcessingTime_hd;
        private Ralvero.Common.UI.LinerPanel lg2;
        private System.Windows.Forms.Label lblNextProcessingTime_text;
        private Ralvero.Common.UI.LinerPanel lb2;
        private System.Windows.Forms.Label lbWorkingTime_text;
        private Ralvero.Common.UI.LinerPanel lr2;
        private System.Windows.Forms.Label lblNextProcessingTime_nov;
        private System.Windows.Forms.Label lblTimeToNextStop_nov;
        private Ralvero.Common.UI.LabelEx lblTimeToNextStop_suf;
        private Ralvero.Common.UI.LabelEx lblTimeToNextStop_hd;
        private System.Windows.Forms.Label lbWorkingTime_nov;
        private System.Windows.Forms.Label lblTimeToNextStop_text;
        private Ralvero.Common.UI.PanelEx pnlPauseReason;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblPauseReason;
        private Ralvero.Common.UI.LinerPanel pnlNextProcessingTimes;
        private Ralvero.Common.UI.LinerPanel pnlWorkingTimes;
        private Ralvero.Common.UI.LinerPanel pnlTimeToNextStops;
        private Ralvero.Common.UI.LinerPanel pnlOrderNo;
        private ScheduleChartCtrl ctrlChart;
        private System.Windows.Forms.TableLayoutPanel tblNextProcessingTimes;
        private System.Windows.Forms.TableLayoutPanel tblWorkingTimes;
        private System.Windows.Forms.TableLayoutPanel tblTimeToNextStops;
    }
}
