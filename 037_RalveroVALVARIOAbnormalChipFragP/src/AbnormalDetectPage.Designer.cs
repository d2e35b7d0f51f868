namespace EvlaTix.AbnormalChipFragPrgPlugin
{
    partial class AbnormalDetectPage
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
            this.components = new System.ComponentModel.Container();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblDetail = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.label10 = new System.Windows.Forms.Label();
            this.panel12 = new System.Windows.Forms.Panel();
            this.numPeakCalcStartLoad = new Ralvero.Common.UI.NumericBox();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label9 = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.numAbnormalDeviation = new Ralvero.Common.UI.NumericBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.label8 = new System.Windows.Forms.Label();
            this.panel8 = new System.Windows.Forms.Panel();
            this.cboPeakGroupNum = new System.Windows.Forms.ComboBox();
            this.panel10 = new System.Windows.Forms.Panel();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.label7 = new System.Windows.Forms.Label();
            this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.numUpperThresh = new Ralvero.Common.UI.NumericBox();
            this.panel11 = new System.Windows.Forms.Panel();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.label6 = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.pnlMacro = new System.Windows.Forms.Panel();
            this.linerPanel18 = new Ralvero.Common.UI.LinerPanel();
            this.txtSettingName = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.panel4 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnEnd = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel3.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.panel6.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.linerPanel13.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.linerPanel18.SuspendLayout();
            this.panel4.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.panel4);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(1300, 800);
            this.pnlMain.TabIndex = 1;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblDetail);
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
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(1300, 80);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblDetail
            // 
            this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.lblDetail, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblDetail.Location = new System.Drawing.Point(3, 3);
            this.lblDetail.Name = "lblDetail";
            this.lblDetail.Size = new System.Drawing.Size(1294, 74);
            this.lblDetail.TabIndex = 5;
            this.lblDetail.Text = "||設定名称等を設定してください。||";
            this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.lblDetail, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.panel3);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 80);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1300, 639);
            this.panel2.TabIndex = 3;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.linerPanel7);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1300, 639);
            this.panel3.TabIndex = 0;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.panel6);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 0);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(1300, 639);
            this.linerPanel7.TabIndex = 13;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // panel6
            // 
            this.panel6.AutoScroll = true;
            this.panel6.Controls.Add(this.linerPanel5);
            this.panel6.Controls.Add(this.linerPanel8);
            this.panel6.Controls.Add(this.linerPanel2);
            this.panel6.Controls.Add(this.linerPanel4);
            this.panel6.Controls.Add(this.linerPanel11);
            this.panel6.Controls.Add(this.linerPanel12);
            this.panel6.Controls.Add(this.linerPanel13);
            this.panel6.Controls.Add(this.linerPanel10);
            this.panel6.Controls.Add(this.caption3);
            this.panel6.Controls.Add(this.pnlMacro);
            this.panel6.Controls.Add(this.linerPanel18);
            this.panel6.Controls.Add(this.caption2);
            this.linerPanel7.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel6.Location = new System.Drawing.Point(325, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(650, 639);
            this.panel6.TabIndex = 1;
            this.linerPanel7.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.label10);
            this.linerPanel5.Controls.Add(this.panel12);
            this.linerPanel5.Controls.Add(this.numPeakCalcStartLoad);
            this.linerPanel5.Controls.Add(this.panel5);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 400);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(650, 30);
            this.linerPanel5.TabIndex = 30;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label10.Location = new System.Drawing.Point(170, 9);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(230, 13);
            this.label10.TabIndex = 15;
            this.label10.Text = "||*この値以上の場合ピーク計算を行います。||";
            this.linerPanel5.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel12
            // 
            this.linerPanel5.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel12.Location = new System.Drawing.Point(160, 0);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(10, 30);
            this.panel12.TabIndex = 14;
            this.linerPanel5.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numPeakCalcStartLoad
            // 
            this.linerPanel5.SetHorizontalDock(this.numPeakCalcStartLoad, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numPeakCalcStartLoad.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numPeakCalcStartLoad.Location = new System.Drawing.Point(60, 4);
            this.numPeakCalcStartLoad.Name = "numPeakCalcStartLoad";
            this.numPeakCalcStartLoad.Size = new System.Drawing.Size(100, 23);
            this.numPeakCalcStartLoad.TabIndex = 11;
            this.numPeakCalcStartLoad.Text = "0";
            this.numPeakCalcStartLoad.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel5.SetVerticalDock(this.numPeakCalcStartLoad, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel5
            // 
            this.linerPanel5.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(60, 30);
            this.panel5.TabIndex = 10;
            this.linerPanel5.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.label3);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 360);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(650, 40);
            this.linerPanel8.TabIndex = 31;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 13);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(100, 15);
            this.label3.TabIndex = 12;
            this.label3.Text = "||ピーク計算負荷||";
            this.linerPanel8.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label9);
            this.linerPanel2.Controls.Add(this.panel9);
            this.linerPanel2.Controls.Add(this.numAbnormalDeviation);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 330);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(650, 30);
            this.linerPanel2.TabIndex = 28;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label9.Location = new System.Drawing.Point(170, 9);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(378, 13);
            this.label9.TabIndex = 15;
            this.label9.Text = "||*同じグループ内での前回値との差が設定値以上であれば異常とします。||";
            this.linerPanel2.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel9
            // 
            this.linerPanel2.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(160, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(10, 30);
            this.panel9.TabIndex = 14;
            this.linerPanel2.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numAbnormalDeviation
            // 
            this.linerPanel2.SetHorizontalDock(this.numAbnormalDeviation, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numAbnormalDeviation.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numAbnormalDeviation.Location = new System.Drawing.Point(60, 4);
            this.numAbnormalDeviation.Name = "numAbnormalDeviation";
            this.numAbnormalDeviation.Size = new System.Drawing.Size(100, 23);
            this.numAbnormalDeviation.TabIndex = 11;
            this.numAbnormalDeviation.Text = "0";
            this.numAbnormalDeviation.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel2.SetVerticalDock(this.numAbnormalDeviation, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(60, 30);
            this.panel1.TabIndex = 10;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label1);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 290);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(650, 40);
            this.linerPanel4.TabIndex = 29;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 13);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(116, 15);
            this.label1.TabIndex = 12;
            this.label1.Text = "||異常なずれ幅[±]||";
            this.linerPanel4.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.label8);
            this.linerPanel11.Controls.Add(this.panel8);
            this.linerPanel11.Controls.Add(this.cboPeakGroupNum);
            this.linerPanel11.Controls.Add(this.panel10);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = false;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(0, 260);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(650, 30);
            this.linerPanel11.TabIndex = 24;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel11.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(170, 9);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(222, 13);
            this.label8.TabIndex = 15;
            this.label8.Text = "||*ピークをグループ分けする場合の数です。||";
            this.linerPanel11.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel8
            // 
            this.linerPanel11.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(160, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(10, 30);
            this.panel8.TabIndex = 14;
            this.linerPanel11.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboPeakGroupNum
            // 
            this.cboPeakGroupNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboPeakGroupNum.FormattingEnabled = true;
            this.linerPanel11.SetHorizontalDock(this.cboPeakGroupNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboPeakGroupNum.Location = new System.Drawing.Point(60, 3);
            this.cboPeakGroupNum.Name = "cboPeakGroupNum";
            this.cboPeakGroupNum.Size = new System.Drawing.Size(100, 24);
            this.cboPeakGroupNum.TabIndex = 11;
            this.linerPanel11.SetVerticalDock(this.cboPeakGroupNum, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel10
            // 
            this.linerPanel11.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(0, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(60, 30);
            this.panel10.TabIndex = 10;
            this.linerPanel11.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.label7);
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 220);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(650, 40);
            this.linerPanel12.TabIndex = 25;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel12.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(0, 13);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(102, 15);
            this.label7.TabIndex = 12;
            this.label7.Text = "||ピークグループ数||";
            this.linerPanel12.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel13
            // 
            this.linerPanel13.Controls.Add(this.label2);
            this.linerPanel13.Controls.Add(this.panel7);
            this.linerPanel13.Controls.Add(this.numUpperThresh);
            this.linerPanel13.Controls.Add(this.panel11);
            this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel13.Header.FontSize = 0F;
            this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel13.Header.Text = "";
            this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.Header.Visible = false;
            this.linerPanel13.Header.Width = 150;
            this.linerPanel13.Location = new System.Drawing.Point(0, 190);
            this.linerPanel13.Name = "linerPanel13";
            this.linerPanel13.Size = new System.Drawing.Size(650, 30);
            this.linerPanel13.TabIndex = 26;
            this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel13.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel13.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(170, 9);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(280, 13);
            this.label2.TabIndex = 12;
            this.label2.Text = "||*取得データがこの値を超えた場合に即異常とします。||";
            this.linerPanel13.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel7
            // 
            this.linerPanel13.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(160, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(10, 30);
            this.panel7.TabIndex = 13;
            this.linerPanel13.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numUpperThresh
            // 
            this.linerPanel13.SetHorizontalDock(this.numUpperThresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numUpperThresh.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numUpperThresh.Location = new System.Drawing.Point(60, 4);
            this.numUpperThresh.Name = "numUpperThresh";
            this.numUpperThresh.Size = new System.Drawing.Size(100, 23);
            this.numUpperThresh.TabIndex = 11;
            this.numUpperThresh.Text = "0";
            this.numUpperThresh.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel13.SetVerticalDock(this.numUpperThresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel11
            // 
            this.linerPanel13.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel11.Location = new System.Drawing.Point(0, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(60, 30);
            this.panel11.TabIndex = 10;
            this.linerPanel13.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.label6);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 150);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(650, 40);
            this.linerPanel10.TabIndex = 23;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 13);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(67, 15);
            this.label6.TabIndex = 12;
            this.label6.Text = "||上限閾値||";
            this.linerPanel10.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 110);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(650, 40);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 21;
            this.caption3.TabStop = false;
            this.caption3.Text = "||異常検知設定||";
            // 
            // pnlMacro
            // 
            this.pnlMacro.AutoSize = true;
            this.pnlMacro.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMacro.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMacro.Location = new System.Drawing.Point(0, 110);
            this.pnlMacro.Name = "pnlMacro";
            this.pnlMacro.Size = new System.Drawing.Size(650, 0);
            this.pnlMacro.TabIndex = 20;
            // 
            // linerPanel18
            // 
            this.linerPanel18.Controls.Add(this.txtSettingName);
            this.linerPanel18.Controls.Add(this.label4);
            this.linerPanel18.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel18.Header.FontSize = 0F;
            this.linerPanel18.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel18.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel18.Header.Text = "";
            this.linerPanel18.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel18.Header.Visible = false;
            this.linerPanel18.Header.Width = 150;
            this.linerPanel18.Location = new System.Drawing.Point(0, 40);
            this.linerPanel18.Name = "linerPanel18";
            this.linerPanel18.Size = new System.Drawing.Size(650, 70);
            this.linerPanel18.TabIndex = 14;
            this.linerPanel18.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel18.UnderlineVisible = false;
            // 
            // txtSettingName
            // 
            this.linerPanel18.SetHorizontalDock(this.txtSettingName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtSettingName.Location = new System.Drawing.Point(120, 24);
            this.txtSettingName.Name = "txtSettingName";
            this.txtSettingName.Size = new System.Drawing.Size(530, 23);
            this.txtSettingName.TabIndex = 7;
            this.linerPanel18.SetVerticalDock(this.txtSettingName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel18.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 25);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(120, 20);
            this.label4.TabIndex = 6;
            this.label4.Text = "||設定名称||";
            this.linerPanel18.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(650, 40);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 11;
            this.caption2.TabStop = false;
            this.caption2.Text = "||名称||";
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.linerPanel3);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel4.Location = new System.Drawing.Point(0, 719);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1300, 81);
            this.panel4.TabIndex = 1;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnEnd);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(1300, 81);
            this.linerPanel3.TabIndex = 0;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnEnd
            // 
            this.btnEnd.BackColor = System.Drawing.Color.Transparent;
            this.btnEnd.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnEnd.Image = null;
            this.btnEnd.Location = new System.Drawing.Point(550, 10);
            this.btnEnd.Name = "btnEnd";
            this.btnEnd.Size = new System.Drawing.Size(200, 60);
            this.btnEnd.TabIndex = 0;
            this.btnEnd.Text = "||設定完了||";
            this.linerPanel3.SetVerticalDock(this.btnEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnEnd.Click += new System.EventHandler(this.btnEnd_Click);
            // 
            // AbnormalDetectPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "AbnormalDetectPage";
            this.Size = new System.Drawing.Size(1400, 800);
            this.Load += new System.EventHandler(this.AbnormalDetectPage_Load);
            this.VisibleChanged += new System.EventHandler(this.AbnormalDetectPage_VisibleChanged);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel11.PerformLayout();
            this.linerPanel12.ResumeLayout(false);
            this.linerPanel12.PerformLayout();
            this.linerPanel13.ResumeLayout(false);
            this.linerPanel13.PerformLayout();
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel10.PerformLayout();
            this.linerPanel18.ResumeLayout(false);
            this.linerPanel18.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private EvlaTix.KMLib.Controls.PrimaryButton btnEnd;
        private System.Windows.Forms.Label lblDetail;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel13;
        private Ralvero.Common.UI.NumericBox numUpperThresh;
        private System.Windows.Forms.Panel panel11;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private System.Windows.Forms.Label label7;
        private Ralvero.Common.UI.LinerPanel linerPanel11;
        private System.Windows.Forms.ComboBox cboPeakGroupNum;
        private System.Windows.Forms.Panel panel10;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private System.Windows.Forms.Label label6;
        private Ralvero.Common.UI.Caption caption3;
        private System.Windows.Forms.Panel pnlMacro;
        private Ralvero.Common.UI.LinerPanel linerPanel18;
        private System.Windows.Forms.TextBox txtSettingName;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.NumericBox numAbnormalDeviation;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private Ralvero.Common.UI.NumericBox numPeakCalcStartLoad;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Panel panel12;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Panel panel8;
    }
}
