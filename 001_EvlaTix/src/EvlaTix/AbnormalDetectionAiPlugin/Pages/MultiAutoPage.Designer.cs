using System;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    partial class MultiAutoPage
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
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.numProcessCountMax = new Ralvero.Common.UI.NumericBox();
            this.label4 = new System.Windows.Forms.Label();
            this.numProcessCountMin = new Ralvero.Common.UI.NumericBox();
            this.label6 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.numCycleTimeMaxPer = new Ralvero.Common.UI.NumericBox();
            this.label7 = new System.Windows.Forms.Label();
            this.numCycleTimeMinPer = new Ralvero.Common.UI.NumericBox();
            this.label8 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.panelEx3 = new Ralvero.Common.UI.PanelEx();
            this.pnlTool = new Ralvero.Common.UI.LinerPanel();
            this.cboToolValueUnit = new System.Windows.Forms.ComboBox();
            this.label15 = new System.Windows.Forms.Label();
            this.numToolValue = new Ralvero.Common.UI.NumericBox();
            this.label13 = new System.Windows.Forms.Label();
            this.cboToolValueType = new System.Windows.Forms.ComboBox();
            this.label11 = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.cboProcessValueUnit = new System.Windows.Forms.ComboBox();
            this.label14 = new System.Windows.Forms.Label();
            this.numProcessValue = new Ralvero.Common.UI.NumericBox();
            this.label12 = new System.Windows.Forms.Label();
            this.cboProcessValueType = new System.Windows.Forms.ComboBox();
            this.label10 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.dtmEnd = new System.Windows.Forms.DateTimePicker();
            this.label5 = new System.Windows.Forms.Label();
            this.dtmBegin = new System.Windows.Forms.DateTimePicker();
            this.label3 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(800, 600);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(800, 600);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panelEx1);
            this.panel1.Controls.Add(this.linerPanel3);
            this.panel1.Controls.Add(this.linerPanel4);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.panelEx3);
            this.panel1.Controls.Add(this.pnlTool);
            this.panel1.Controls.Add(this.linerPanel6);
            this.panel1.Controls.Add(this.label9);
            this.panel1.Controls.Add(this.panelEx2);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.label3);
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(100, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 600);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.panelEx1.Location = new System.Drawing.Point(0, 443);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(600, 40);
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
            this.linerPanel3.Controls.Add(this.numProcessCountMax);
            this.linerPanel3.Controls.Add(this.label4);
            this.linerPanel3.Controls.Add(this.numProcessCountMin);
            this.linerPanel3.Controls.Add(this.label6);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 398);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(600, 45);
            this.linerPanel3.TabIndex = 21;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // numProcessCountMax
            // 
            this.numProcessCountMax.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.numProcessCountMax, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numProcessCountMax.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numProcessCountMax.Location = new System.Drawing.Point(301, 8);
            this.numProcessCountMax.Name = "numProcessCountMax";
            this.numProcessCountMax.Size = new System.Drawing.Size(100, 28);
            this.numProcessCountMax.TabIndex = 24;
            this.numProcessCountMax.Text = "0";
            this.numProcessCountMax.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel3.SetVerticalDock(this.numProcessCountMax, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numProcessCountMax.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(250, 12);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(51, 21);
            this.label4.TabIndex = 23;
            this.label4.Text = "||～||";
            this.linerPanel3.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numProcessCountMin
            // 
            this.numProcessCountMin.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.numProcessCountMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numProcessCountMin.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numProcessCountMin.Location = new System.Drawing.Point(150, 8);
            this.numProcessCountMin.Name = "numProcessCountMin";
            this.numProcessCountMin.Size = new System.Drawing.Size(100, 28);
            this.numProcessCountMin.TabIndex = 22;
            this.numProcessCountMin.Text = "0";
            this.numProcessCountMin.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel3.SetVerticalDock(this.numProcessCountMin, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numProcessCountMin.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(150, 45);
            this.label6.TabIndex = 21;
            this.label6.Text = "||工程数||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.numCycleTimeMaxPer);
            this.linerPanel4.Controls.Add(this.label7);
            this.linerPanel4.Controls.Add(this.numCycleTimeMinPer);
            this.linerPanel4.Controls.Add(this.label8);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 353);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 45);
            this.linerPanel4.TabIndex = 22;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // numCycleTimeMaxPer
            // 
            this.numCycleTimeMaxPer.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.numCycleTimeMaxPer, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCycleTimeMaxPer.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numCycleTimeMaxPer.Location = new System.Drawing.Point(301, 8);
            this.numCycleTimeMaxPer.Name = "numCycleTimeMaxPer";
            this.numCycleTimeMaxPer.Size = new System.Drawing.Size(100, 28);
            this.numCycleTimeMaxPer.TabIndex = 24;
            this.numCycleTimeMaxPer.Text = "0";
            this.numCycleTimeMaxPer.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numCycleTimeMaxPer, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numCycleTimeMaxPer.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(250, 12);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(51, 21);
            this.label7.TabIndex = 23;
            this.label7.Text = "||～||";
            this.linerPanel4.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numCycleTimeMinPer
            // 
            this.numCycleTimeMinPer.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.numCycleTimeMinPer, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCycleTimeMinPer.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numCycleTimeMinPer.Location = new System.Drawing.Point(150, 8);
            this.numCycleTimeMinPer.Name = "numCycleTimeMinPer";
            this.numCycleTimeMinPer.Size = new System.Drawing.Size(100, 28);
            this.numCycleTimeMinPer.TabIndex = 22;
            this.numCycleTimeMinPer.Text = "0";
            this.numCycleTimeMinPer.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numCycleTimeMinPer, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numCycleTimeMinPer.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label8
            // 
            this.label8.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(150, 45);
            this.label8.TabIndex = 21;
            this.label8.Text = "||サイクルタイム[%]||";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 337);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(87, 16);
            this.label1.TabIndex = 20;
            this.label1.Text = "||学習制限||";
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
            this.panelEx3.Location = new System.Drawing.Point(0, 297);
            this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseWheelEnabled = true;
            this.panelEx3.Name = "panelEx3";
            this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx3.SeparatorWidth = 1;
            this.panelEx3.ShowHSeparator = true;
            this.panelEx3.ShowVSeparator = false;
            this.panelEx3.Size = new System.Drawing.Size(600, 40);
            this.panelEx3.TabIndex = 25;
            this.panelEx3.UseCurvatureLeftBottom = true;
            this.panelEx3.UseCurvatureLeftTop = true;
            this.panelEx3.UseCurvatureRightBottom = true;
            this.panelEx3.UseCurvatureRightTop = true;
            this.panelEx3.UseCuttingLeftBottom = true;
            this.panelEx3.UseCuttingLeftTop = true;
            this.panelEx3.UseCuttingRightBottom = true;
            this.panelEx3.UseCuttingRightTop = true;
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.cboToolValueUnit);
            this.pnlTool.Controls.Add(this.label15);
            this.pnlTool.Controls.Add(this.numToolValue);
            this.pnlTool.Controls.Add(this.label13);
            this.pnlTool.Controls.Add(this.cboToolValueType);
            this.pnlTool.Controls.Add(this.label11);
            this.pnlTool.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTool.Header.FontSize = 0F;
            this.pnlTool.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTool.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTool.Header.Text = "";
            this.pnlTool.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTool.Header.Visible = false;
            this.pnlTool.Header.Width = 150;
            this.pnlTool.Location = new System.Drawing.Point(0, 252);
            this.pnlTool.Name = "pnlTool";
            this.pnlTool.Size = new System.Drawing.Size(600, 45);
            this.pnlTool.TabIndex = 26;
            this.pnlTool.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTool.UnderlineVisible = false;
            // 
            // cboToolValueUnit
            // 
            this.cboToolValueUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboToolValueUnit.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboToolValueUnit.FormattingEnabled = true;
            this.pnlTool.SetHorizontalDock(this.cboToolValueUnit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboToolValueUnit.Location = new System.Drawing.Point(484, 8);
            this.cboToolValueUnit.Name = "cboToolValueUnit";
            this.cboToolValueUnit.Size = new System.Drawing.Size(100, 29);
            this.cboToolValueUnit.TabIndex = 29;
            this.pnlTool.SetVerticalDock(this.cboToolValueUnit, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboToolValueUnit.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label15
            // 
            this.label15.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTool.SetHorizontalDock(this.label15, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label15.Location = new System.Drawing.Point(480, 0);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(4, 45);
            this.label15.TabIndex = 30;
            this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.pnlTool.SetVerticalDock(this.label15, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numToolValue
            // 
            this.numToolValue.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTool.SetHorizontalDock(this.numToolValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numToolValue.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numToolValue.Location = new System.Drawing.Point(400, 8);
            this.numToolValue.Name = "numToolValue";
            this.numToolValue.Size = new System.Drawing.Size(80, 28);
            this.numToolValue.TabIndex = 28;
            this.numToolValue.Text = "0";
            this.numToolValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlTool.SetVerticalDock(this.numToolValue, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numToolValue.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label13
            // 
            this.label13.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTool.SetHorizontalDock(this.label13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label13.Location = new System.Drawing.Point(330, 0);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(70, 45);
            this.label13.TabIndex = 27;
            this.label13.Text = "||上位||";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.pnlTool.SetVerticalDock(this.label13, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboToolValueType
            // 
            this.cboToolValueType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboToolValueType.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboToolValueType.FormattingEnabled = true;
            this.pnlTool.SetHorizontalDock(this.cboToolValueType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboToolValueType.Location = new System.Drawing.Point(150, 8);
            this.cboToolValueType.Name = "cboToolValueType";
            this.cboToolValueType.Size = new System.Drawing.Size(180, 29);
            this.cboToolValueType.TabIndex = 26;
            this.pnlTool.SetVerticalDock(this.cboToolValueType, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboToolValueType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label11
            // 
            this.label11.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTool.SetHorizontalDock(this.label11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label11.Location = new System.Drawing.Point(0, 0);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(150, 45);
            this.label11.TabIndex = 21;
            this.label11.Text = "||工具||";
            this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTool.SetVerticalDock(this.label11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.cboProcessValueUnit);
            this.linerPanel6.Controls.Add(this.label14);
            this.linerPanel6.Controls.Add(this.numProcessValue);
            this.linerPanel6.Controls.Add(this.label12);
            this.linerPanel6.Controls.Add(this.cboProcessValueType);
            this.linerPanel6.Controls.Add(this.label10);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 207);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(600, 45);
            this.linerPanel6.TabIndex = 27;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // cboProcessValueUnit
            // 
            this.cboProcessValueUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboProcessValueUnit.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboProcessValueUnit.FormattingEnabled = true;
            this.linerPanel6.SetHorizontalDock(this.cboProcessValueUnit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboProcessValueUnit.Location = new System.Drawing.Point(484, 8);
            this.cboProcessValueUnit.Name = "cboProcessValueUnit";
            this.cboProcessValueUnit.Size = new System.Drawing.Size(100, 29);
            this.cboProcessValueUnit.TabIndex = 25;
            this.linerPanel6.SetVerticalDock(this.cboProcessValueUnit, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboProcessValueUnit.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label14
            // 
            this.label14.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.label14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label14.Location = new System.Drawing.Point(480, 0);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(4, 45);
            this.label14.TabIndex = 26;
            this.label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel6.SetVerticalDock(this.label14, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numProcessValue
            // 
            this.numProcessValue.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.numProcessValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numProcessValue.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numProcessValue.Location = new System.Drawing.Point(400, 8);
            this.numProcessValue.Name = "numProcessValue";
            this.numProcessValue.Size = new System.Drawing.Size(80, 28);
            this.numProcessValue.TabIndex = 24;
            this.numProcessValue.Text = "0";
            this.numProcessValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel6.SetVerticalDock(this.numProcessValue, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numProcessValue.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label12
            // 
            this.label12.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.label12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label12.Location = new System.Drawing.Point(330, 0);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(70, 45);
            this.label12.TabIndex = 23;
            this.label12.Text = "||上位||";
            this.label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel6.SetVerticalDock(this.label12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboProcessValueType
            // 
            this.cboProcessValueType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboProcessValueType.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboProcessValueType.FormattingEnabled = true;
            this.linerPanel6.SetHorizontalDock(this.cboProcessValueType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboProcessValueType.Location = new System.Drawing.Point(150, 8);
            this.cboProcessValueType.Name = "cboProcessValueType";
            this.cboProcessValueType.Size = new System.Drawing.Size(180, 29);
            this.cboProcessValueType.TabIndex = 22;
            this.linerPanel6.SetVerticalDock(this.cboProcessValueType, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboProcessValueType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label10
            // 
            this.label10.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label10.Location = new System.Drawing.Point(0, 0);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(150, 45);
            this.label10.TabIndex = 21;
            this.label10.Text = "||工程||";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Dock = System.Windows.Forms.DockStyle.Top;
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label9.Location = new System.Drawing.Point(0, 191);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(103, 16);
            this.label9.TabIndex = 24;
            this.label9.Text = "||学習優先度||";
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
            this.panelEx2.Location = new System.Drawing.Point(0, 151);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 40);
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
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.dtmEnd);
            this.linerPanel2.Controls.Add(this.label5);
            this.linerPanel2.Controls.Add(this.dtmBegin);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 106);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(600, 45);
            this.linerPanel2.TabIndex = 13;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // dtmEnd
            // 
            this.dtmEnd.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.dtmEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dtmEnd.Location = new System.Drawing.Point(251, 8);
            this.dtmEnd.Name = "dtmEnd";
            this.dtmEnd.Size = new System.Drawing.Size(200, 28);
            this.dtmEnd.TabIndex = 14;
            this.linerPanel2.SetVerticalDock(this.dtmEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.dtmEnd.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(200, 12);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(51, 21);
            this.label5.TabIndex = 13;
            this.label5.Text = "||～||";
            this.linerPanel2.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // dtmBegin
            // 
            this.dtmBegin.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.dtmBegin, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dtmBegin.Location = new System.Drawing.Point(0, 8);
            this.dtmBegin.Name = "dtmBegin";
            this.dtmBegin.Size = new System.Drawing.Size(200, 28);
            this.dtmBegin.TabIndex = 12;
            this.linerPanel2.SetVerticalDock(this.dtmBegin, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.dtmBegin.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Dock = System.Windows.Forms.DockStyle.Top;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label3.Location = new System.Drawing.Point(0, 90);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(87, 16);
            this.label3.TabIndex = 4;
            this.label3.Text = "||対象期間||";
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 70);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(600, 20);
            this.panel4.TabIndex = 7;
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(600, 20);
            this.panel3.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(600, 30);
            this.label2.TabIndex = 3;
            this.label2.Text = "||自動学習条件を設定してください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(600, 20);
            this.panel5.TabIndex = 9;
            // 
            // MultiAutoPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "MultiAutoPage";
            this.Size = new System.Drawing.Size(900, 600);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.DateTimePicker dtmEnd;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.DateTimePicker dtmBegin;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private Ralvero.Common.UI.NumericBox numCycleTimeMaxPer;
        private System.Windows.Forms.Label label7;
        private Ralvero.Common.UI.NumericBox numCycleTimeMinPer;
        private System.Windows.Forms.Label label8;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.NumericBox numProcessCountMax;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.NumericBox numProcessCountMin;
        private System.Windows.Forms.Label label6;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.PanelEx panelEx3;
        private Ralvero.Common.UI.LinerPanel pnlTool;
        private System.Windows.Forms.Label label11;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.ComboBox cboProcessValueType;
        private System.Windows.Forms.ComboBox cboProcessValueUnit;
        private Ralvero.Common.UI.NumericBox numProcessValue;
        private System.Windows.Forms.ComboBox cboToolValueUnit;
        private Ralvero.Common.UI.NumericBox numToolValue;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.ComboBox cboToolValueType;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Label label14;
    }
}
