namespace EvlaTix.KaizenApp
{
    partial class KaizenForm
    {
        private System.ComponentModel.IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(KaizenForm));
            this.pnlSelectedLines = new System.Windows.Forms.Panel();
            this.lblSelectedLines = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.lblPeriod = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnNext = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.btnBack = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlBackToStart = new Ralvero.Common.UI.LinerPanel();
            this.btnBackToStart = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.btnImageOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlPeriod = new System.Windows.Forms.Panel();
            this.pnlProcess = new System.Windows.Forms.Panel();
            this.lblProcessInfo = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.pnlAlarmInfo = new System.Windows.Forms.Panel();
            this.lblAlarm = new System.Windows.Forms.Label();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.pnlToolInfo = new System.Windows.Forms.Panel();
            this.lblToolInfo = new System.Windows.Forms.Label();
            this.caption5 = new Ralvero.Common.UI.Caption();
            this.stepLabels = new EvlaTix.KMLib.Controls.VStepLabels();
            this.pnlPauseReasonInfo = new System.Windows.Forms.Panel();
            this.lblPauseReason = new System.Windows.Forms.Label();
            this.caption6 = new Ralvero.Common.UI.Caption();
            this.pnlPartsNum = new System.Windows.Forms.Panel();
            this.lblPartsNum = new System.Windows.Forms.Label();
            this.caption8 = new Ralvero.Common.UI.Caption();
            this.btnClmVisibleChange = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlClmVisibleChange = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnExcelOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlExcelOutput = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.caption7 = new Ralvero.Common.UI.Caption();
            this.pnlWorkMate = new System.Windows.Forms.Panel();
            this.lblWorkMate = new System.Windows.Forms.Label();
            this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
            this.pnlSubProcess = new System.Windows.Forms.Panel();
            this.lblSubProcessName = new System.Windows.Forms.Label();
            this.caption9 = new Ralvero.Common.UI.Caption();
            this.stopWorkTimeCtrl = new EvlaTix.KaizenApp.Controls.StopWorkTimeCtrl();
            this.step3PCtrl = new EvlaTix.KaizenApp.Controls.Step3PCtrl();
            this.step3Ctrl = new EvlaTix.KaizenApp.Controls.Step3Ctrl();
            this.step2CCtrl = new EvlaTix.KaizenApp.Controls.Step2CCtrl();
            this.step2BCtrl = new EvlaTix.KaizenApp.Controls.Step2BCtrl();
            this.step2ACtrl = new EvlaTix.KaizenApp.Controls.Step2ACtrl();
            this.step1Ctrl = new EvlaTix.KaizenApp.Controls.Step1Ctrl();
            this.step0Ctrl = new EvlaTix.KaizenApp.Controls.Step0Ctrl();
            this.ctrlStopWorkTimeDet = new EvlaTix.KaizenApp.Controls.StopWorkTimeDetCtrl();
            this.step2B_PCtrl = new EvlaTix.KaizenApp.Controls.Step2B_PCtrl();
            this.step3WelderAlarmCtrl = new EvlaTix.KaizenApp.Controls.Step3WelderAlarmCtrl();
            this.pnlExportTool = new System.Windows.Forms.Panel();
            this.btnExportTool = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.pnlKaizenConsider = new System.Windows.Forms.Panel();
            this.btnKaizenRes = new EvlaTix.KMLib.Controls.KmButton();
            this.btnKaizenHistory = new EvlaTix.KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.pnlSelectedLines.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlBackToStart.SuspendLayout();
            this.pnlPeriod.SuspendLayout();
            this.pnlProcess.SuspendLayout();
            this.pnlAlarmInfo.SuspendLayout();
            this.pnlToolInfo.SuspendLayout();
            this.pnlPauseReasonInfo.SuspendLayout();
            this.pnlPartsNum.SuspendLayout();
            this.pnlClmVisibleChange.SuspendLayout();
            this.pnlExcelOutput.SuspendLayout();
            this.pnlWorkMate.SuspendLayout();
            this.pnlSubProcess.SuspendLayout();
            this.pnlExportTool.SuspendLayout();
            this.pnlKaizenConsider.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.AutoSize = true;
            this.pnlConfig.Controls.Add(this.pnlSubProcess);
            this.pnlConfig.Controls.Add(this.pnlWorkMate);
            this.pnlConfig.Controls.Add(this.pnlPartsNum);
            this.pnlConfig.Controls.Add(this.pnlPauseReasonInfo);
            this.pnlConfig.Controls.Add(this.pnlAlarmInfo);
            this.pnlConfig.Controls.Add(this.pnlToolInfo);
            this.pnlConfig.Controls.Add(this.pnlProcess);
            this.pnlConfig.Controls.Add(this.pnlSelectedLines);
            this.pnlConfig.Controls.Add(this.pnlPeriod);
            this.pnlConfig.Controls.Add(this.stepLabels);
            this.pnlConfig.Size = new System.Drawing.Size(300, 863);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.pnlKaizenConsider);
            this.pnlTool.Controls.Add(this.pnlExportTool);
            this.pnlTool.Controls.Add(this.pnlExcelOutput);
            this.pnlTool.Controls.Add(this.pnlClmVisibleChange);
            this.pnlTool.Controls.Add(this.outputShortcutFileCtrl);
            this.pnlTool.Controls.Add(this.btnImageOutput);
            this.pnlTool.Size = new System.Drawing.Size(1384, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.step3WelderAlarmCtrl);
            this.pnlMain.Controls.Add(this.step2B_PCtrl);
            this.pnlMain.Controls.Add(this.ctrlStopWorkTimeDet);
            this.pnlMain.Controls.Add(this.stopWorkTimeCtrl);
            this.pnlMain.Controls.Add(this.step3PCtrl);
            this.pnlMain.Controls.Add(this.step3Ctrl);
            this.pnlMain.Controls.Add(this.step2CCtrl);
            this.pnlMain.Controls.Add(this.step2BCtrl);
            this.pnlMain.Controls.Add(this.step2ACtrl);
            this.pnlMain.Controls.Add(this.step1Ctrl);
            this.pnlMain.Controls.Add(this.step0Ctrl);
            this.pnlMain.Location = new System.Drawing.Point(310, 38);
            this.pnlMain.Size = new System.Drawing.Size(1074, 1003);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.pnlBackToStart);
            this.pnlConfigTool.Controls.Add(this.linerPanel2);
            this.pnlConfigTool.Size = new System.Drawing.Size(300, 110);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 1041);
            this.pnlBottom.Size = new System.Drawing.Size(1384, 0);
            // 
            // pnlSelectedLines
            // 
            this.pnlSelectedLines.AutoSize = true;
            this.pnlSelectedLines.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlSelectedLines.Controls.Add(this.lblSelectedLines);
            this.pnlSelectedLines.Controls.Add(this.caption1);
            this.pnlSelectedLines.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSelectedLines.Location = new System.Drawing.Point(6, 291);
            this.pnlSelectedLines.Name = "pnlSelectedLines";
            this.pnlSelectedLines.Size = new System.Drawing.Size(288, 150);
            this.pnlSelectedLines.TabIndex = 1;
            // 
            // lblSelectedLines
            // 
            this.lblSelectedLines.AutoSize = true;
            this.lblSelectedLines.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedLines.Location = new System.Drawing.Point(0, 30);
            this.lblSelectedLines.Name = "lblSelectedLines";
            this.lblSelectedLines.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblSelectedLines.Size = new System.Drawing.Size(72, 120);
            this.lblSelectedLines.TabIndex = 0;
            this.lblSelectedLines.Text = "||日本\r\nサンプル社\r\n工場A\r\n建屋A\r\nラインC\r\n\r\n他2ライン\r\n||";
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(288, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 2;
            this.caption1.TabStop = false;
            this.caption1.Text = "||表示対象||";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(288, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 3;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象期間||";
            // 
            // lblPeriod
            // 
            this.lblPeriod.AutoSize = true;
            this.lblPeriod.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblPeriod.Location = new System.Drawing.Point(0, 30);
            this.lblPeriod.Name = "lblPeriod";
            this.lblPeriod.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblPeriod.Size = new System.Drawing.Size(41, 15);
            this.lblPeriod.TabIndex = 4;
            this.lblPeriod.Text = "***";
            this.lblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnNext);
            this.linerPanel2.Controls.Add(this.btnBack);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 50);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.linerPanel2.Size = new System.Drawing.Size(300, 60);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnNext
            // 
            this.btnNext.BackColor = System.Drawing.Color.Transparent;
            this.btnNext.Enabled = false;
            this.btnNext.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnNext, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnNext.Image = null;
            this.btnNext.Location = new System.Drawing.Point(190, 10);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(100, 40);
            this.btnNext.TabIndex = 3;
            this.btnNext.Text = "||次へ||";
            this.linerPanel2.SetVerticalDock(this.btnNext, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // btnBack
            // 
            this.btnBack.BackColor = System.Drawing.Color.Transparent;
            this.btnBack.Enabled = false;
            this.btnBack.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnBack, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnBack.Image = null;
            this.btnBack.Location = new System.Drawing.Point(10, 10);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new System.Drawing.Size(100, 40);
            this.btnBack.TabIndex = 2;
            this.btnBack.Text = "||前へ||";
            this.linerPanel2.SetVerticalDock(this.btnBack, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnBack.Click += new System.EventHandler(this.btnBack_Click);
            // 
            // pnlBackToStart
            // 
            this.pnlBackToStart.Controls.Add(this.btnBackToStart);
            this.pnlBackToStart.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBackToStart.Header.FontSize = 0F;
            this.pnlBackToStart.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlBackToStart.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlBackToStart.Header.Text = "";
            this.pnlBackToStart.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlBackToStart.Header.Visible = false;
            this.pnlBackToStart.Header.Width = 150;
            this.pnlBackToStart.Location = new System.Drawing.Point(0, 11);
            this.pnlBackToStart.Name = "pnlBackToStart";
            this.pnlBackToStart.Size = new System.Drawing.Size(300, 39);
            this.pnlBackToStart.TabIndex = 9;
            this.pnlBackToStart.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBackToStart.UnderlineVisible = false;
            // 
            // btnBackToStart
            // 
            this.btnBackToStart.BackColor = System.Drawing.Color.Transparent;
            this.btnBackToStart.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBackToStart.BackgroundImage")));
            this.btnBackToStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnBackToStart.BackgroundSize = 0;
            this.btnBackToStart.DisabledImage = null;
            this.btnBackToStart.EnabledImage = null;
            this.btnBackToStart.FillColor = System.Drawing.Color.Transparent;
            this.btnBackToStart.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlBackToStart.SetHorizontalDock(this.btnBackToStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnBackToStart.Location = new System.Drawing.Point(60, 2);
            this.btnBackToStart.Name = "btnBackToStart";
            this.btnBackToStart.Size = new System.Drawing.Size(180, 35);
            this.btnBackToStart.Style = Ralvero.Common.UI.ButtonStyle.Secondary;
            this.btnBackToStart.TabIndex = 13;
            this.btnBackToStart.Text = "||START画面へ戻る||";
            this.btnBackToStart.UseVisualStyleBackColor = true;
            this.pnlBackToStart.SetVerticalDock(this.btnBackToStart, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnBackToStart.Click += new System.EventHandler(this.btnBackToStart_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // btnImageOutput
            // 
            this.btnImageOutput.AutoSize = true;
            this.btnImageOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnImageOutput.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnImageOutput.BackgroundImage")));
            this.btnImageOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnImageOutput.BackgroundSize = 0;
            this.btnImageOutput.DisabledImage = null;
            this.btnImageOutput.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnImageOutput.EnabledImage = null;
            this.btnImageOutput.FillColor = System.Drawing.Color.Transparent;
            this.btnImageOutput.FillColor2 = System.Drawing.Color.Transparent;
            this.btnImageOutput.FlatAppearance.BorderSize = 0;
            this.btnImageOutput.Image = EvlaTix.KaizenApp.Properties.Resources.GridFile20;
            this.btnImageOutput.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnImageOutput.Location = new System.Drawing.Point(2, 2);
            this.btnImageOutput.Margin = new System.Windows.Forms.Padding(4);
            this.btnImageOutput.Name = "btnImageOutput";
            this.btnImageOutput.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnImageOutput.Size = new System.Drawing.Size(137, 30);
            this.btnImageOutput.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnImageOutput.TabIndex = 5;
            this.btnImageOutput.Text = "||画像出力||";
            this.btnImageOutput.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnImageOutput.UseVisualStyleBackColor = true;
            this.btnImageOutput.Click += new System.EventHandler(this.BtnImageOutput_Click);
            // 
            // pnlPeriod
            // 
            this.pnlPeriod.AutoSize = true;
            this.pnlPeriod.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPeriod.Controls.Add(this.lblPeriod);
            this.pnlPeriod.Controls.Add(this.caption2);
            this.pnlPeriod.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPeriod.Location = new System.Drawing.Point(6, 246);
            this.pnlPeriod.Name = "pnlPeriod";
            this.pnlPeriod.Size = new System.Drawing.Size(288, 45);
            this.pnlPeriod.TabIndex = 5;
            // 
            // pnlProcess
            // 
            this.pnlProcess.AutoSize = true;
            this.pnlProcess.Controls.Add(this.lblProcessInfo);
            this.pnlProcess.Controls.Add(this.caption3);
            this.pnlProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcess.Location = new System.Drawing.Point(6, 441);
            this.pnlProcess.Name = "pnlProcess";
            this.pnlProcess.Size = new System.Drawing.Size(288, 45);
            this.pnlProcess.TabIndex = 6;
            // 
            // lblProcessInfo
            // 
            this.lblProcessInfo.AutoSize = true;
            this.lblProcessInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblProcessInfo.Location = new System.Drawing.Point(0, 30);
            this.lblProcessInfo.Name = "lblProcessInfo";
            this.lblProcessInfo.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblProcessInfo.Size = new System.Drawing.Size(41, 15);
            this.lblProcessInfo.TabIndex = 4;
            this.lblProcessInfo.Text = "***";
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(288, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 3;
            this.caption3.TabStop = false;
            this.caption3.Text = "||対象工程||";
            // 
            // pnlAlarmInfo
            // 
            this.pnlAlarmInfo.AutoSize = true;
            this.pnlAlarmInfo.Controls.Add(this.lblAlarm);
            this.pnlAlarmInfo.Controls.Add(this.caption4);
            this.pnlAlarmInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmInfo.Location = new System.Drawing.Point(6, 531);
            this.pnlAlarmInfo.Name = "pnlAlarmInfo";
            this.pnlAlarmInfo.Size = new System.Drawing.Size(288, 45);
            this.pnlAlarmInfo.TabIndex = 7;
            // 
            // lblAlarm
            // 
            this.lblAlarm.AutoSize = true;
            this.lblAlarm.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblAlarm.Location = new System.Drawing.Point(0, 30);
            this.lblAlarm.Name = "lblAlarm";
            this.lblAlarm.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblAlarm.Size = new System.Drawing.Size(41, 15);
            this.lblAlarm.TabIndex = 5;
            this.lblAlarm.Text = "***";
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 0);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(288, 30);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption4.TabIndex = 3;
            this.caption4.TabStop = false;
            this.caption4.Text = "||対象アラーム||";
            // 
            // pnlToolInfo
            // 
            this.pnlToolInfo.AutoSize = true;
            this.pnlToolInfo.Controls.Add(this.lblToolInfo);
            this.pnlToolInfo.Controls.Add(this.caption5);
            this.pnlToolInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlToolInfo.Location = new System.Drawing.Point(6, 486);
            this.pnlToolInfo.Name = "pnlToolInfo";
            this.pnlToolInfo.Size = new System.Drawing.Size(288, 45);
            this.pnlToolInfo.TabIndex = 8;
            // 
            // lblToolInfo
            // 
            this.lblToolInfo.AutoSize = true;
            this.lblToolInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblToolInfo.Location = new System.Drawing.Point(0, 30);
            this.lblToolInfo.Name = "lblToolInfo";
            this.lblToolInfo.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblToolInfo.Size = new System.Drawing.Size(41, 15);
            this.lblToolInfo.TabIndex = 5;
            this.lblToolInfo.Text = "***";
            // 
            // caption5
            // 
            this.caption5.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption5.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption5.Location = new System.Drawing.Point(0, 0);
            this.caption5.Name = "caption5";
            this.caption5.Size = new System.Drawing.Size(288, 30);
            this.caption5.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption5.TabIndex = 3;
            this.caption5.TabStop = false;
            this.caption5.Text = "||対象工具||";
            // 
            // stepLabels
            // 
            this.stepLabels.AutoSize = true;
            this.stepLabels.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.stepLabels.Dock = System.Windows.Forms.DockStyle.Top;
            this.stepLabels.LabelHeight = 80;
            this.stepLabels.Location = new System.Drawing.Point(6, 6);
            this.stepLabels.MaxNo = 3;
            this.stepLabels.Name = "stepLabels";
            this.stepLabels.Names = ((System.Collections.Generic.List<string>)(resources.GetObject("stepLabels.Names")));
            this.stepLabels.No = 0;
            this.stepLabels.Size = new System.Drawing.Size(288, 240);
            this.stepLabels.TabIndex = 9;
            // 
            // pnlPauseReasonInfo
            // 
            this.pnlPauseReasonInfo.AutoSize = true;
            this.pnlPauseReasonInfo.Controls.Add(this.lblPauseReason);
            this.pnlPauseReasonInfo.Controls.Add(this.caption6);
            this.pnlPauseReasonInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPauseReasonInfo.Location = new System.Drawing.Point(6, 576);
            this.pnlPauseReasonInfo.Name = "pnlPauseReasonInfo";
            this.pnlPauseReasonInfo.Size = new System.Drawing.Size(288, 45);
            this.pnlPauseReasonInfo.TabIndex = 10;
            // 
            // lblPauseReason
            // 
            this.lblPauseReason.AutoSize = true;
            this.lblPauseReason.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblPauseReason.Location = new System.Drawing.Point(0, 30);
            this.lblPauseReason.Name = "lblPauseReason";
            this.lblPauseReason.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblPauseReason.Size = new System.Drawing.Size(41, 15);
            this.lblPauseReason.TabIndex = 5;
            this.lblPauseReason.Text = "***";
            // 
            // caption6
            // 
            this.caption6.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption6.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption6.Location = new System.Drawing.Point(0, 0);
            this.caption6.Name = "caption6";
            this.caption6.Size = new System.Drawing.Size(288, 30);
            this.caption6.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption6.TabIndex = 3;
            this.caption6.TabStop = false;
            this.caption6.Text = "||対象停止要因||";
            // 
            // pnlPartsNum
            // 
            this.pnlPartsNum.AutoSize = true;
            this.pnlPartsNum.Controls.Add(this.lblPartsNum);
            this.pnlPartsNum.Controls.Add(this.caption8);
            this.pnlPartsNum.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPartsNum.Location = new System.Drawing.Point(6, 621);
            this.pnlPartsNum.Name = "pnlPartsNum";
            this.pnlPartsNum.Size = new System.Drawing.Size(288, 45);
            this.pnlPartsNum.TabIndex = 12;
            // 
            // lblPartsNum
            // 
            this.lblPartsNum.AutoSize = true;
            this.lblPartsNum.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblPartsNum.Location = new System.Drawing.Point(0, 30);
            this.lblPartsNum.Name = "lblPartsNum";
            this.lblPartsNum.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblPartsNum.Size = new System.Drawing.Size(41, 15);
            this.lblPartsNum.TabIndex = 5;
            this.lblPartsNum.Text = "***";
            // 
            // caption8
            // 
            this.caption8.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption8.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption8.Location = new System.Drawing.Point(0, 0);
            this.caption8.Name = "caption8";
            this.caption8.Size = new System.Drawing.Size(288, 30);
            this.caption8.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption8.TabIndex = 3;
            this.caption8.TabStop = false;
            this.caption8.Text = "||選択品番||";
            // 
            // btnClmVisibleChange
            // 
            this.btnClmVisibleChange.AutoSize = true;
            this.btnClmVisibleChange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnClmVisibleChange.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleChange.BackgroundImage")));
            this.btnClmVisibleChange.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClmVisibleChange.BackgroundSize = 0;
            this.btnClmVisibleChange.DisabledImage = null;
            this.btnClmVisibleChange.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnClmVisibleChange.EnabledImage = null;
            this.btnClmVisibleChange.FillColor = System.Drawing.Color.Transparent;
            this.btnClmVisibleChange.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClmVisibleChange.FlatAppearance.BorderSize = 0;
            this.btnClmVisibleChange.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClmVisibleChange.Location = new System.Drawing.Point(5, 0);
            this.btnClmVisibleChange.Margin = new System.Windows.Forms.Padding(4);
            this.btnClmVisibleChange.Name = "btnClmVisibleChange";
            this.btnClmVisibleChange.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnClmVisibleChange.Size = new System.Drawing.Size(133, 30);
            this.btnClmVisibleChange.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClmVisibleChange.TabIndex = 6;
            this.btnClmVisibleChange.Text = "||列表示設定||";
            this.btnClmVisibleChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClmVisibleChange.UseVisualStyleBackColor = true;
            this.btnClmVisibleChange.Click += new System.EventHandler(this.btnClmVisibleChange_Click);
            // 
            // pnlClmVisibleChange
            // 
            this.pnlClmVisibleChange.AutoSize = true;
            this.pnlClmVisibleChange.Controls.Add(this.btnClmVisibleChange);
            this.pnlClmVisibleChange.Controls.Add(this.panel1);
            this.pnlClmVisibleChange.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlClmVisibleChange.Location = new System.Drawing.Point(179, 2);
            this.pnlClmVisibleChange.Name = "pnlClmVisibleChange";
            this.pnlClmVisibleChange.Size = new System.Drawing.Size(138, 30);
            this.pnlClmVisibleChange.TabIndex = 8;
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(5, 30);
            this.panel1.TabIndex = 7;
            // 
            // btnExcelOutput
            // 
            this.btnExcelOutput.AutoSize = true;
            this.btnExcelOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelOutput.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelOutput.BackgroundImage")));
            this.btnExcelOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelOutput.BackgroundSize = 0;
            this.btnExcelOutput.DisabledImage = null;
            this.btnExcelOutput.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnExcelOutput.EnabledImage = null;
            this.btnExcelOutput.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelOutput.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelOutput.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOutput.Location = new System.Drawing.Point(5, 0);
            this.btnExcelOutput.Margin = new System.Windows.Forms.Padding(4);
            this.btnExcelOutput.Name = "btnExcelOutput";
            this.btnExcelOutput.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcelOutput.Size = new System.Drawing.Size(133, 30);
            this.btnExcelOutput.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelOutput.TabIndex = 7;
            this.btnExcelOutput.Text = "||EXCEL出力||";
            this.btnExcelOutput.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOutput.UseVisualStyleBackColor = true;
            this.btnExcelOutput.Click += new System.EventHandler(this.btnExcelOutput_Click);
            // 
            // pnlExcelOutput
            // 
            this.pnlExcelOutput.AutoSize = true;
            this.pnlExcelOutput.Controls.Add(this.btnExcelOutput);
            this.pnlExcelOutput.Controls.Add(this.panel2);
            this.pnlExcelOutput.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlExcelOutput.Location = new System.Drawing.Point(317, 2);
            this.pnlExcelOutput.Name = "pnlExcelOutput";
            this.pnlExcelOutput.Size = new System.Drawing.Size(138, 30);
            this.pnlExcelOutput.TabIndex = 9;
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(5, 30);
            this.panel2.TabIndex = 8;
            // 
            // caption7
            // 
            this.caption7.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption7.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption7.Location = new System.Drawing.Point(0, 0);
            this.caption7.Name = "caption7";
            this.caption7.Size = new System.Drawing.Size(288, 30);
            this.caption7.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption7.TabIndex = 13;
            this.caption7.TabStop = false;
            this.caption7.Text = "||ワーク材質||";
            // 
            // pnlWorkMate
            // 
            this.pnlWorkMate.Controls.Add(this.lblWorkMate);
            this.pnlWorkMate.Controls.Add(this.caption7);
            this.pnlWorkMate.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkMate.Location = new System.Drawing.Point(6, 666);
            this.pnlWorkMate.Name = "pnlWorkMate";
            this.pnlWorkMate.Size = new System.Drawing.Size(288, 51);
            this.pnlWorkMate.TabIndex = 14;
            // 
            // lblWorkMate
            // 
            this.lblWorkMate.AutoSize = true;
            this.lblWorkMate.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblWorkMate.Location = new System.Drawing.Point(0, 30);
            this.lblWorkMate.Name = "lblWorkMate";
            this.lblWorkMate.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblWorkMate.Size = new System.Drawing.Size(41, 15);
            this.lblWorkMate.TabIndex = 14;
            this.lblWorkMate.Text = "***";
            // 
            // outputShortcutFileCtrl
            // 
            this.outputShortcutFileCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.outputShortcutFileCtrl.FlatButtonEnabled = false;
            this.outputShortcutFileCtrl.Location = new System.Drawing.Point(139, 2);
            this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
            this.outputShortcutFileCtrl.Size = new System.Drawing.Size(40, 30);
            this.outputShortcutFileCtrl.TabIndex = 12;
            this.outputShortcutFileCtrl.TextVisible = false;
            this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_OutputShortcut);
            // 
            // pnlSubProcess
            // 
            this.pnlSubProcess.Controls.Add(this.lblSubProcessName);
            this.pnlSubProcess.Controls.Add(this.caption9);
            this.pnlSubProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSubProcess.Location = new System.Drawing.Point(6, 717);
            this.pnlSubProcess.Name = "pnlSubProcess";
            this.pnlSubProcess.Size = new System.Drawing.Size(288, 51);
            this.pnlSubProcess.TabIndex = 15;
            // 
            // lblSubProcessName
            // 
            this.lblSubProcessName.AutoSize = true;
            this.lblSubProcessName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSubProcessName.Location = new System.Drawing.Point(0, 30);
            this.lblSubProcessName.Name = "lblSubProcessName";
            this.lblSubProcessName.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblSubProcessName.Size = new System.Drawing.Size(41, 15);
            this.lblSubProcessName.TabIndex = 14;
            this.lblSubProcessName.Text = "***";
            // 
            // caption9
            // 
            this.caption9.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption9.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption9.Location = new System.Drawing.Point(0, 0);
            this.caption9.Name = "caption9";
            this.caption9.Size = new System.Drawing.Size(288, 30);
            this.caption9.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption9.TabIndex = 13;
            this.caption9.TabStop = false;
            this.caption9.Text = "||工程_サブ工程名||";
            // 
            // stopWorkTimeCtrl
            // 
            this.stopWorkTimeCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.stopWorkTimeCtrl.Location = new System.Drawing.Point(0, 0);
            this.stopWorkTimeCtrl.Name = "stopWorkTimeCtrl";
            this.stopWorkTimeCtrl.SelectedGraph = EvlaTix.KaizenApp.Controls.StopSortType.SumMonth;
            this.stopWorkTimeCtrl.Seq = null;
            this.stopWorkTimeCtrl.Size = new System.Drawing.Size(1074, 1003);
            this.stopWorkTimeCtrl.TabIndex = 7;
            // 
            // step3PCtrl
            // 
            this.step3PCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step3PCtrl.Location = new System.Drawing.Point(0, 0);
            this.step3PCtrl.Margin = new System.Windows.Forms.Padding(4);
            this.step3PCtrl.Name = "step3PCtrl";
            this.step3PCtrl.Seq = null;
            this.step3PCtrl.Size = new System.Drawing.Size(1074, 1003);
            this.step3PCtrl.TabIndex = 6;
            // 
            // step3Ctrl
            // 
            this.step3Ctrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step3Ctrl.Location = new System.Drawing.Point(0, 0);
            this.step3Ctrl.Name = "step3Ctrl";
            this.step3Ctrl.Seq = null;
            this.step3Ctrl.Size = new System.Drawing.Size(1074, 1003);
            this.step3Ctrl.TabIndex = 2;
            // 
            // step2CCtrl
            // 
            this.step2CCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step2CCtrl.Location = new System.Drawing.Point(0, 0);
            this.step2CCtrl.Name = "step2CCtrl";
            this.step2CCtrl.Seq = null;
            this.step2CCtrl.Size = new System.Drawing.Size(1074, 1003);
            this.step2CCtrl.TabIndex = 5;
            // 
            // step2BCtrl
            // 
            this.step2BCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step2BCtrl.Location = new System.Drawing.Point(0, 0);
            this.step2BCtrl.Margin = new System.Windows.Forms.Padding(0, 15450432, 0, 15450432);
            this.step2BCtrl.Name = "step2BCtrl";
            this.step2BCtrl.Seq = null;
            this.step2BCtrl.Size = new System.Drawing.Size(1074, 1003);
            this.step2BCtrl.TabIndex = 3;
            // 
            // step2ACtrl
            // 
            this.step2ACtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step2ACtrl.Location = new System.Drawing.Point(0, 0);
            this.step2ACtrl.Name = "step2ACtrl";
            this.step2ACtrl.Seq = null;
            this.step2ACtrl.Size = new System.Drawing.Size(1074, 1003);
            this.step2ACtrl.TabIndex = 1;
            // 
            // step1Ctrl
            // 
            this.step1Ctrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step1Ctrl.Location = new System.Drawing.Point(0, 0);
            this.step1Ctrl.Margin = new System.Windows.Forms.Padding(4);
            this.step1Ctrl.Name = "step1Ctrl";
            this.step1Ctrl.Seq = null;
            this.step1Ctrl.Size = new System.Drawing.Size(1074, 1003);
            this.step1Ctrl.TabIndex = 0;
            // 
            // step0Ctrl
            // 
            this.step0Ctrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step0Ctrl.Location = new System.Drawing.Point(0, 0);
            this.step0Ctrl.Margin = new System.Windows.Forms.Padding(0);
            this.step0Ctrl.Name = "step0Ctrl";
            this.step0Ctrl.Seq = null;
            this.step0Ctrl.Size = new System.Drawing.Size(1074, 1003);
            this.step0Ctrl.TabIndex = 4;
            // 
            // ctrlStopWorkTimeDet
            // 
            this.ctrlStopWorkTimeDet.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlStopWorkTimeDet.GraphInfoTool = null;
            this.ctrlStopWorkTimeDet.Location = new System.Drawing.Point(0, 0);
            this.ctrlStopWorkTimeDet.Margin = new System.Windows.Forms.Padding(4);
            this.ctrlStopWorkTimeDet.Name = "ctrlStopWorkTimeDet";
            this.ctrlStopWorkTimeDet.Seq = null;
            this.ctrlStopWorkTimeDet.Size = new System.Drawing.Size(1074, 1003);
            this.ctrlStopWorkTimeDet.TabIndex = 8;
            // 
            // step2B_PCtrl
            // 
            this.step2B_PCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step2B_PCtrl.Location = new System.Drawing.Point(0, 0);
            this.step2B_PCtrl.Name = "step2B_PCtrl";
            this.step2B_PCtrl.SelectedGraphType = EvlaTix.KMVL.KaizenApps.GraphDataType.OperatingRate;
            this.step2B_PCtrl.SelectedValue = 0D;
            this.step2B_PCtrl.Seq = null;
            this.step2B_PCtrl.Size = new System.Drawing.Size(1074, 1003);
            this.step2B_PCtrl.TabIndex = 9;
            // 
            // step3WelderAlarmCtrl
            // 
            this.step3WelderAlarmCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.step3WelderAlarmCtrl.Location = new System.Drawing.Point(0, 0);
            this.step3WelderAlarmCtrl.Name = "step3WelderAlarmCtrl";
            this.step3WelderAlarmCtrl.Seq = null;
            this.step3WelderAlarmCtrl.Size = new System.Drawing.Size(1074, 1003);
            this.step3WelderAlarmCtrl.TabIndex = 10;
            // 
            // pnlExportTool
            // 
            this.pnlExportTool.AutoSize = true;
            this.pnlExportTool.Controls.Add(this.btnExportTool);
            this.pnlExportTool.Controls.Add(this.panel3);
            this.pnlExportTool.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlExportTool.Location = new System.Drawing.Point(455, 2);
            this.pnlExportTool.Name = "pnlExportTool";
            this.pnlExportTool.Size = new System.Drawing.Size(154, 30);
            this.pnlExportTool.TabIndex = 10;
            // 
            // btnExportTool
            // 
            this.btnExportTool.AutoSize = true;
            this.btnExportTool.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExportTool.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExportTool.BackgroundImage")));
            this.btnExportTool.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExportTool.BackgroundSize = 0;
            this.btnExportTool.DisabledImage = null;
            this.btnExportTool.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnExportTool.EnabledImage = null;
            this.btnExportTool.FillColor = System.Drawing.Color.Transparent;
            this.btnExportTool.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExportTool.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExportTool.Location = new System.Drawing.Point(5, 0);
            this.btnExportTool.Margin = new System.Windows.Forms.Padding(4);
            this.btnExportTool.Name = "btnExportTool";
            this.btnExportTool.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExportTool.Size = new System.Drawing.Size(149, 30);
            this.btnExportTool.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExportTool.TabIndex = 7;
            this.btnExportTool.Text = "||工具情報出力||";
            this.btnExportTool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExportTool.UseVisualStyleBackColor = true;
            this.btnExportTool.Click += new System.EventHandler(this.btnExportTool_Click);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(5, 30);
            this.panel3.TabIndex = 9;
            // 
            // pnlKaizenConsider
            // 
            this.pnlKaizenConsider.AutoSize = true;
            this.pnlKaizenConsider.Controls.Add(this.btnKaizenRes);
            this.pnlKaizenConsider.Controls.Add(this.btnKaizenHistory);
            this.pnlKaizenConsider.Controls.Add(this.panel4);
            this.pnlKaizenConsider.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlKaizenConsider.Location = new System.Drawing.Point(609, 2);
            this.pnlKaizenConsider.Name = "pnlKaizenConsider";
            this.pnlKaizenConsider.Size = new System.Drawing.Size(335, 30);
            this.pnlKaizenConsider.TabIndex = 11;
            // 
            // btnKaizenRes
            // 
            this.btnKaizenRes.AutoSize = true;
            this.btnKaizenRes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnKaizenRes.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnKaizenRes.BackgroundImage")));
            this.btnKaizenRes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnKaizenRes.BackgroundSize = 0;
            this.btnKaizenRes.DisabledImage = null;
            this.btnKaizenRes.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnKaizenRes.EnabledImage = null;
            this.btnKaizenRes.FillColor = System.Drawing.Color.Transparent;
            this.btnKaizenRes.FillColor2 = System.Drawing.Color.Transparent;
            this.btnKaizenRes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnKaizenRes.Location = new System.Drawing.Point(5, 0);
            this.btnKaizenRes.Margin = new System.Windows.Forms.Padding(4);
            this.btnKaizenRes.Name = "btnKaizenRes";
            this.btnKaizenRes.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnKaizenRes.Size = new System.Drawing.Size(181, 30);
            this.btnKaizenRes.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnKaizenRes.TabIndex = 7;
            this.btnKaizenRes.Text = "||改善検討結果入力||";
            this.btnKaizenRes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnKaizenRes.UseVisualStyleBackColor = true;
            this.btnKaizenRes.Click += new System.EventHandler(this.btnKaizenRes_Click);
            // 
            // btnKaizenHistory
            // 
            this.btnKaizenHistory.AutoSize = true;
            this.btnKaizenHistory.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnKaizenHistory.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnKaizenHistory.BackgroundImage")));
            this.btnKaizenHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnKaizenHistory.BackgroundSize = 0;
            this.btnKaizenHistory.DisabledImage = null;
            this.btnKaizenHistory.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnKaizenHistory.EnabledImage = null;
            this.btnKaizenHistory.FillColor = System.Drawing.Color.Transparent;
            this.btnKaizenHistory.FillColor2 = System.Drawing.Color.Transparent;
            this.btnKaizenHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnKaizenHistory.Location = new System.Drawing.Point(186, 0);
            this.btnKaizenHistory.Margin = new System.Windows.Forms.Padding(4);
            this.btnKaizenHistory.Name = "btnKaizenHistory";
            this.btnKaizenHistory.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnKaizenHistory.Size = new System.Drawing.Size(149, 30);
            this.btnKaizenHistory.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnKaizenHistory.TabIndex = 8;
            this.btnKaizenHistory.Text = "||改善検討履歴||";
            this.btnKaizenHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnKaizenHistory.UseVisualStyleBackColor = true;
            this.btnKaizenHistory.Click += new System.EventHandler(this.btnKaizenHistory_Click);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(5, 30);
            this.panel4.TabIndex = 10;
            // 
            // KaizenForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1384, 1041);
            this.ConfigPanelWidth = 300;
            this.ConfigTitle = "||検索条件||";
            this.ConfigToolPanelHeight = 110;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "KaizenForm";
            this.Text = "||簡単カイゼン||";
            this.Load += new System.EventHandler(this.KaizenForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.pnlSelectedLines.ResumeLayout(false);
            this.pnlSelectedLines.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.pnlBackToStart.ResumeLayout(false);
            this.pnlPeriod.ResumeLayout(false);
            this.pnlPeriod.PerformLayout();
            this.pnlProcess.ResumeLayout(false);
            this.pnlProcess.PerformLayout();
            this.pnlAlarmInfo.ResumeLayout(false);
            this.pnlAlarmInfo.PerformLayout();
            this.pnlToolInfo.ResumeLayout(false);
            this.pnlToolInfo.PerformLayout();
            this.pnlPauseReasonInfo.ResumeLayout(false);
            this.pnlPauseReasonInfo.PerformLayout();
            this.pnlPartsNum.ResumeLayout(false);
            this.pnlPartsNum.PerformLayout();
            this.pnlClmVisibleChange.ResumeLayout(false);
            this.pnlClmVisibleChange.PerformLayout();
            this.pnlExcelOutput.ResumeLayout(false);
            this.pnlExcelOutput.PerformLayout();
            this.pnlWorkMate.ResumeLayout(false);
            this.pnlWorkMate.PerformLayout();
            this.pnlSubProcess.ResumeLayout(false);
            this.pnlSubProcess.PerformLayout();
            this.pnlExportTool.ResumeLayout(false);
            this.pnlExportTool.PerformLayout();
            this.pnlKaizenConsider.ResumeLayout(false);
            this.pnlKaizenConsider.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel pnlSelectedLines;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Label lblSelectedLines;
        private System.Windows.Forms.Label lblPeriod;
        private EvlaTix.KaizenApp.Controls.Step1Ctrl step1Ctrl;
        private EvlaTix.KaizenApp.Controls.Step2ACtrl step2ACtrl;
        private EvlaTix.KaizenApp.Controls.Step3Ctrl step3Ctrl;
        private EvlaTix.KaizenApp.Controls.Step2BCtrl step2BCtrl;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private EvlaTix.KMLib.Controls.PrimaryButton btnBack;
        private EvlaTix.KMLib.Controls.PrimaryButton btnNext;
        private Ralvero.Common.UI.LinerPanel pnlBackToStart;
        private EvlaTix.KMLib.Controls.KmButton btnBackToStart;
        private EvlaTix.KaizenApp.Controls.Step0Ctrl step0Ctrl;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmButton btnImageOutput;
        private EvlaTix.KaizenApp.Controls.Step2CCtrl step2CCtrl;
        private System.Windows.Forms.Panel pnlPeriod;
        private System.Windows.Forms.Panel pnlAlarmInfo;
        private System.Windows.Forms.Label lblAlarm;
        private Ralvero.Common.UI.Caption caption4;
        private System.Windows.Forms.Panel pnlToolInfo;
        private System.Windows.Forms.Label lblToolInfo;
        private Ralvero.Common.UI.Caption caption5;
        private System.Windows.Forms.Panel pnlProcess;
        private Ralvero.Common.UI.Caption caption3;
        private System.Windows.Forms.Label lblProcessInfo;
        private EvlaTix.KMLib.Controls.VStepLabels stepLabels;
        private System.Windows.Forms.Panel pnlPauseReasonInfo;
        private System.Windows.Forms.Label lblPauseReason;
        private Ralvero.Common.UI.Caption caption6;
        private System.Windows.Forms.Panel pnlPartsNum;
        private System.Windows.Forms.Label lblPartsNum;
        private Ralvero.Common.UI.Caption caption8;
        private EvlaTix.KaizenApp.Controls.Step3PCtrl step3PCtrl;
        private System.Windows.Forms.Panel pnlClmVisibleChange;
        private EvlaTix.KMLib.Controls.KmButton btnClmVisibleChange;
        private System.Windows.Forms.Panel pnlExcelOutput;
        private EvlaTix.KMLib.Controls.KmButton btnExcelOutput;
        private System.Windows.Forms.Panel pnlWorkMate;
        private System.Windows.Forms.Label lblWorkMate;
        private Ralvero.Common.UI.Caption caption7;
        private EvlaTix.KMLib.Controls.OutputShortcutFileCtrl outputShortcutFileCtrl;
        private System.Windows.Forms.Panel pnlSubProcess;
        private System.Windows.Forms.Label lblSubProcessName;
        private Ralvero.Common.UI.Caption caption9;
        private EvlaTix.KaizenApp.Controls.StopWorkTimeCtrl stopWorkTimeCtrl;
        private EvlaTix.KaizenApp.Controls.StopWorkTimeDetCtrl ctrlStopWorkTimeDet;
        private EvlaTix.KaizenApp.Controls.Step2B_PCtrl step2B_PCtrl;
        private EvlaTix.KaizenApp.Controls.Step3WelderAlarmCtrl step3WelderAlarmCtrl;
        private System.Windows.Forms.Panel pnlExportTool;
        private EvlaTix.KMLib.Controls.KmButton btnExportTool;
        private System.Windows.Forms.Panel pnlKaizenConsider;
        private EvlaTix.KMLib.Controls.KmButton btnKaizenRes;
        private EvlaTix.KMLib.Controls.KmButton btnKaizenHistory;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
    }
}
