using System;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.ChatterSuppressionPrgPlugin.Properties;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
	partial class ConditionCtrl
	{
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		[SuppressMessage("Usage", "CA1816:Dispose メソッドは GC.SuppressFinalize を呼び出す必要があります")]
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
			this.components = new System.ComponentModel.Container();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.panel1 = new System.Windows.Forms.Panel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.ctrlPrg = new EvlaTix.KMVL.Ctrls.PrgSpanSelectCtrl();
			this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
			this.panel2 = new System.Windows.Forms.Panel();
			this.panel6 = new System.Windows.Forms.Panel();
			this.pnlFixedCycle = new EvlaTix.KMV.Controls.CheckablePanel();
			this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
			this.txtMacroFixedCycleNo = new System.Windows.Forms.TextBox();
			this.label19 = new System.Windows.Forms.Label();
			this.panel9 = new System.Windows.Forms.Panel();
			this.cboParamGuideVisible = new System.Windows.Forms.CheckBox();
			this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
			this.cboPointsPerCycle = new System.Windows.Forms.ComboBox();
			this.label11 = new System.Windows.Forms.Label();
			this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
			this.numFlucCycle = new Ralvero.Common.UI.NumericBox();
			this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
			this.label10 = new System.Windows.Forms.Label();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.numFlucRate = new Ralvero.Common.UI.NumericBox();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.label9 = new System.Windows.Forms.Label();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.bolIsMmPerMin = new Ralvero.Common.UI.BoolBox();
			this.label14 = new System.Windows.Forms.Label();
			this.pnlMacroConfig = new System.Windows.Forms.Panel();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.label7 = new System.Windows.Forms.Label();
			this.numMacro = new Ralvero.Common.UI.NumericBox();
			this.label8 = new System.Windows.Forms.Label();
			this.pnlPointPgConfig = new System.Windows.Forms.Panel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.label5 = new System.Windows.Forms.Label();
			this.txtSubEndStr = new System.Windows.Forms.TextBox();
			this.label6 = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.label3 = new System.Windows.Forms.Label();
			this.txtSubCallStr = new System.Windows.Forms.TextBox();
			this.label4 = new System.Windows.Forms.Label();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.label2 = new System.Windows.Forms.Label();
			this.numSubPro = new Ralvero.Common.UI.NumericBox();
			this.label1 = new System.Windows.Forms.Label();
			this.pnlOmWarning = new System.Windows.Forms.Panel();
			this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
			this.bolOmRpmIs10 = new Ralvero.Common.UI.BoolBox();
			this.panel8 = new System.Windows.Forms.Panel();
			this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
			this.label18 = new System.Windows.Forms.Label();
			this.panel7 = new System.Windows.Forms.Panel();
			this.kmPictureBox1 = new EvlaTix.KMLib.Controls.KmPictureBox();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.timer = new System.Windows.Forms.Timer(this.components);
			this.panel1.SuspendLayout();
			this.panel3.SuspendLayout();
			this.panel2.SuspendLayout();
			this.panel6.SuspendLayout();
			this.pnlFixedCycle.SuspendLayout();
			this.linerPanel14.SuspendLayout();
			this.panel9.SuspendLayout();
			this.linerPanel13.SuspendLayout();
			this.linerPanel8.SuspendLayout();
			this.linerPanel12.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.pnlMacroConfig.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.pnlPointPgConfig.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.pnlOmWarning.SuspendLayout();
			this.linerPanel9.SuspendLayout();
			this.linerPanel10.SuspendLayout();
			this.panel7.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).BeginInit();
			this.SuspendLayout();
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.panel3);
			this.panel1.Controls.Add(this.kmSplitter1);
			this.panel1.Controls.Add(this.panel2);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(1065, 778);
			this.panel1.TabIndex = 0;
			// 
			// panel3
			// 
			this.panel3.Controls.Add(this.ctrlPrg);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel3.Location = new System.Drawing.Point(446, 0);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(619, 778);
			this.panel3.TabIndex = 1;
			// 
			// ctrlPrg
			// 
			this.ctrlPrg.Dock = System.Windows.Forms.DockStyle.Fill;
			this.ctrlPrg.EnableMultiPrgSelect = false;
			this.ctrlPrg.EnableSkipPrgSelect = false;
			this.ctrlPrg.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.ctrlPrg.Location = new System.Drawing.Point(0, 0);
			this.ctrlPrg.Name = "ctrlPrg";
			this.ctrlPrg.OnCtrlChange = null;
			this.ctrlPrg.OnSetCodePrgSpans = null;
			this.ctrlPrg.OnSetTargetSpans = null;
			this.ctrlPrg.Size = new System.Drawing.Size(619, 778);
			this.ctrlPrg.TabIndex = 0;
			// 
			// kmSplitter1
			// 
			this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
			this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.kmSplitter1.CanExpand = false;
			this.kmSplitter1.Location = new System.Drawing.Point(436, 0);
			this.kmSplitter1.MinSize = 0;
			this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.kmSplitter1.Name = "kmSplitter1";
			this.kmSplitter1.Size = new System.Drawing.Size(10, 778);
			this.kmSplitter1.TabIndex = 0;
			this.kmSplitter1.TabStop = false;
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.panel6);
			this.panel2.Controls.Add(this.panel7);
			this.panel2.Controls.Add(this.caption1);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel2.Location = new System.Drawing.Point(0, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(436, 778);
			this.panel2.TabIndex = 0;
			// 
			// panel6
			// 
			this.panel6.AutoScroll = true;
			this.panel6.Controls.Add(this.pnlFixedCycle);
			this.panel6.Controls.Add(this.panel9);
			this.panel6.Controls.Add(this.linerPanel13);
			this.panel6.Controls.Add(this.linerPanel8);
			this.panel6.Controls.Add(this.linerPanel5);
			this.panel6.Controls.Add(this.linerPanel7);
			this.panel6.Controls.Add(this.pnlMacroConfig);
			this.panel6.Controls.Add(this.pnlPointPgConfig);
			this.panel6.Controls.Add(this.pnlOmWarning);
			this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel6.Location = new System.Drawing.Point(0, 27);
			this.panel6.Name = "panel6";
			this.panel6.Padding = new System.Windows.Forms.Padding(3);
			this.panel6.Size = new System.Drawing.Size(436, 411);
			this.panel6.TabIndex = 2;
			// 
			// pnlFixedCycle
			// 
			this.pnlFixedCycle.AutoSize = true;
			this.pnlFixedCycle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlFixedCycle.Controls.Add(this.linerPanel14);
			this.pnlFixedCycle.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlFixedCycle.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.pnlFixedCycle.Location = new System.Drawing.Point(3, 469);
			this.pnlFixedCycle.Margin = new System.Windows.Forms.Padding(0);
			this.pnlFixedCycle.Name = "pnlFixedCycle";
			this.pnlFixedCycle.Padding = new System.Windows.Forms.Padding(0, 32, 0, 0);
			this.pnlFixedCycle.Size = new System.Drawing.Size(413, 72);
			this.pnlFixedCycle.TabIndex = 3;
			this.pnlFixedCycle.Text = "||固定サイクルを対象にする||";
			this.pnlFixedCycle.TitleCheckBoxVisible = true;
			this.pnlFixedCycle.TitleChecked = true;
			this.pnlFixedCycle.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.CtlChange);
			// 
			// linerPanel14
			// 
			this.linerPanel14.Controls.Add(this.txtMacroFixedCycleNo);
			this.linerPanel14.Controls.Add(this.label19);
			this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel14.Header.FontSize = 0F;
			this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel14.Header.Text = "";
			this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel14.Header.Visible = false;
			this.linerPanel14.Header.Width = 150;
			this.linerPanel14.Location = new System.Drawing.Point(0, 32);
			this.linerPanel14.Name = "linerPanel14";
			this.linerPanel14.Size = new System.Drawing.Size(413, 40);
			this.linerPanel14.TabIndex = 15;
			this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel14.UnderlineVisible = false;
			// 
			// txtMacroFixedCycleNo
			// 
			this.linerPanel14.SetHorizontalDock(this.txtMacroFixedCycleNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.txtMacroFixedCycleNo.Location = new System.Drawing.Point(218, 9);
			this.txtMacroFixedCycleNo.Name = "txtMacroFixedCycleNo";
			this.txtMacroFixedCycleNo.Size = new System.Drawing.Size(126, 22);
			this.txtMacroFixedCycleNo.TabIndex = 1;
			this.linerPanel14.SetVerticalDock(this.txtMacroFixedCycleNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.txtMacroFixedCycleNo.Validated += new System.EventHandler(this.Ctrl_Change);
			// 
			// label19
			// 
			this.linerPanel14.SetHorizontalDock(this.label19, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label19.Location = new System.Drawing.Point(0, 0);
			this.label19.Name = "label19";
			this.label19.Size = new System.Drawing.Size(218, 40);
			this.label19.TabIndex = 0;
			this.label19.Text = "||カスタムマクロ番号(G81用)||";
			this.label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel14.SetVerticalDock(this.label19, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// panel9
			// 
			this.panel9.Controls.Add(this.cboParamGuideVisible);
			this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel9.Location = new System.Drawing.Point(3, 434);
			this.panel9.Name = "panel9";
			this.panel9.Padding = new System.Windows.Forms.Padding(3);
			this.panel9.Size = new System.Drawing.Size(413, 35);
			this.panel9.TabIndex = 3;
			// 
			// cboParamGuideVisible
			// 
			this.cboParamGuideVisible.Appearance = System.Windows.Forms.Appearance.Button;
			this.cboParamGuideVisible.Dock = System.Windows.Forms.DockStyle.Left;
			this.cboParamGuideVisible.Location = new System.Drawing.Point(3, 3);
			this.cboParamGuideVisible.Name = "cboParamGuideVisible";
			this.cboParamGuideVisible.Size = new System.Drawing.Size(173, 29);
			this.cboParamGuideVisible.TabIndex = 0;
			this.cboParamGuideVisible.Text = "||パラメータ目安表示||";
			this.cboParamGuideVisible.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.cboParamGuideVisible.UseVisualStyleBackColor = true;
			this.cboParamGuideVisible.CheckedChanged += new System.EventHandler(this.Ctrl_Change);
			// 
			// linerPanel13
			// 
			this.linerPanel13.Controls.Add(this.cboPointsPerCycle);
			this.linerPanel13.Controls.Add(this.label11);
			this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel13.Header.FontSize = 0F;
			this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel13.Header.Text = "";
			this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.Header.Visible = false;
			this.linerPanel13.Header.Width = 150;
			this.linerPanel13.Location = new System.Drawing.Point(3, 399);
			this.linerPanel13.Name = "linerPanel13";
			this.linerPanel13.Size = new System.Drawing.Size(413, 35);
			this.linerPanel13.TabIndex = 9;
			this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel13.UnderlineVisible = false;
			// 
			// cboPointsPerCycle
			// 
			this.cboPointsPerCycle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboPointsPerCycle.FormattingEnabled = true;
			this.linerPanel13.SetHorizontalDock(this.cboPointsPerCycle, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboPointsPerCycle.Location = new System.Drawing.Point(218, 7);
			this.cboPointsPerCycle.Name = "cboPointsPerCycle";
			this.cboPointsPerCycle.Size = new System.Drawing.Size(180, 20);
			this.cboPointsPerCycle.TabIndex = 3;
			this.linerPanel13.SetVerticalDock(this.cboPointsPerCycle, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// label11
			// 
			this.label11.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel13.SetHorizontalDock(this.label11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label11.Location = new System.Drawing.Point(0, 0);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(218, 35);
			this.label11.TabIndex = 0;
			this.label11.Text = "||分割点数||";
			this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.SetVerticalDock(this.label11, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// linerPanel8
			// 
			this.linerPanel8.Controls.Add(this.numFlucCycle);
			this.linerPanel8.Controls.Add(this.linerPanel12);
			this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel8.Header.FontSize = 0F;
			this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel8.Header.Text = "";
			this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel8.Header.Visible = false;
			this.linerPanel8.Header.Width = 150;
			this.linerPanel8.Location = new System.Drawing.Point(3, 364);
			this.linerPanel8.Name = "linerPanel8";
			this.linerPanel8.Size = new System.Drawing.Size(413, 35);
			this.linerPanel8.TabIndex = 9;
			this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel8.UnderlineVisible = false;
			// 
			// numFlucCycle
			// 
			this.linerPanel8.SetHorizontalDock(this.numFlucCycle, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numFlucCycle.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numFlucCycle.Location = new System.Drawing.Point(218, 6);
			this.numFlucCycle.Name = "numFlucCycle";
			this.numFlucCycle.Size = new System.Drawing.Size(180, 23);
			this.numFlucCycle.TabIndex = 1;
			this.numFlucCycle.Text = "0";
			this.numFlucCycle.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel8.SetVerticalDock(this.numFlucCycle, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel12
			// 
			this.linerPanel12.Controls.Add(this.label10);
			this.linerPanel12.Header.FontSize = 0F;
			this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel12.Header.Text = "";
			this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel12.Header.Visible = false;
			this.linerPanel12.Header.Width = 150;
			this.linerPanel8.SetHorizontalDock(this.linerPanel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.linerPanel12.Location = new System.Drawing.Point(0, 4);
			this.linerPanel12.Name = "linerPanel12";
			this.linerPanel12.Padding = new System.Windows.Forms.Padding(0, 0, 3, 0);
			this.linerPanel12.Size = new System.Drawing.Size(218, 26);
			this.linerPanel12.TabIndex = 7;
			this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel12.UnderlineVisible = false;
			this.linerPanel8.SetVerticalDock(this.linerPanel12, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// label10
			// 
			this.linerPanel12.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label10.Location = new System.Drawing.Point(0, 0);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(215, 26);
			this.label10.TabIndex = 0;
			this.label10.Text = "||変動周期[秒]||";
			this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel12.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add(this.numFlucRate);
			this.linerPanel5.Controls.Add(this.linerPanel6);
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point(3, 329);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(413, 35);
			this.linerPanel5.TabIndex = 8;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// numFlucRate
			// 
			this.linerPanel5.SetHorizontalDock(this.numFlucRate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numFlucRate.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numFlucRate.Location = new System.Drawing.Point(218, 6);
			this.numFlucRate.Name = "numFlucRate";
			this.numFlucRate.Size = new System.Drawing.Size(180, 23);
			this.numFlucRate.TabIndex = 1;
			this.numFlucRate.Text = "0";
			this.numFlucRate.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel5.SetVerticalDock(this.numFlucRate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel6
			// 
			this.linerPanel6.Controls.Add(this.label9);
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel6.Header.Text = "";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = false;
			this.linerPanel6.Header.Width = 150;
			this.linerPanel5.SetHorizontalDock(this.linerPanel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.linerPanel6.Location = new System.Drawing.Point(0, 4);
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Padding = new System.Windows.Forms.Padding(0, 0, 3, 0);
			this.linerPanel6.Size = new System.Drawing.Size(218, 26);
			this.linerPanel6.TabIndex = 7;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			this.linerPanel5.SetVerticalDock(this.linerPanel6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// label9
			// 
			this.linerPanel6.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label9.Location = new System.Drawing.Point(0, 0);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(215, 26);
			this.label9.TabIndex = 0;
			this.label9.Text = "||変動幅[%]||";
			this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// linerPanel7
			// 
			this.linerPanel7.Controls.Add(this.bolIsMmPerMin);
			this.linerPanel7.Controls.Add(this.label14);
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point(3, 264);
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Padding = new System.Windows.Forms.Padding(0, 3, 3, 3);
			this.linerPanel7.Size = new System.Drawing.Size(413, 65);
			this.linerPanel7.TabIndex = 4;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// bolIsMmPerMin
			// 
			this.bolIsMmPerMin.FalseText = "||mm/rev (旋盤)||";
			this.linerPanel7.SetHorizontalDock(this.bolIsMmPerMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.bolIsMmPerMin.IsVertical = true;
			this.bolIsMmPerMin.Location = new System.Drawing.Point(218, 3);
			this.bolIsMmPerMin.Name = "bolIsMmPerMin";
			this.bolIsMmPerMin.ReversArrange = false;
			this.bolIsMmPerMin.Size = new System.Drawing.Size(193, 59);
			this.bolIsMmPerMin.Style = Ralvero.Common.UI.BoolBoxStyle.Radio;
			this.bolIsMmPerMin.TabIndex = 1;
			this.bolIsMmPerMin.TrueText = "||mm/min (マシニング)||";
			this.bolIsMmPerMin.Value = true;
			this.linerPanel7.SetVerticalDock(this.bolIsMmPerMin, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.bolIsMmPerMin.Validated += new System.EventHandler(this.Ctrl_Change);
			// 
			// label14
			// 
			this.label14.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel7.SetHorizontalDock(this.label14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label14.Location = new System.Drawing.Point(0, 3);
			this.label14.Name = "label14";
			this.label14.Size = new System.Drawing.Size(218, 59);
			this.label14.TabIndex = 0;
			this.label14.Text = "||送り速度単位||";
			this.label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.SetVerticalDock(this.label14, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// pnlMacroConfig
			// 
			this.pnlMacroConfig.AutoSize = true;
			this.pnlMacroConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlMacroConfig.Controls.Add(this.linerPanel4);
			this.pnlMacroConfig.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMacroConfig.Location = new System.Drawing.Point(3, 229);
			this.pnlMacroConfig.Name = "pnlMacroConfig";
			this.pnlMacroConfig.Size = new System.Drawing.Size(413, 35);
			this.pnlMacroConfig.TabIndex = 1;
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.label7);
			this.linerPanel4.Controls.Add(this.numMacro);
			this.linerPanel4.Controls.Add(this.label8);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(0, 0);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(413, 35);
			this.linerPanel4.TabIndex = 1;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// label7
			// 
			this.label7.AutoSize = true;
			this.linerPanel4.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label7.Location = new System.Drawing.Point(344, 9);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(76, 16);
			this.label7.TabIndex = 2;
			this.label7.Text = "||例)1001||";
			this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// numMacro
			// 
			this.numMacro.CanInputText = true;
			this.linerPanel4.SetHorizontalDock(this.numMacro, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numMacro.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numMacro.Location = new System.Drawing.Point(218, 6);
			this.numMacro.Name = "numMacro";
			this.numMacro.Size = new System.Drawing.Size(126, 23);
			this.numMacro.TabIndex = 3;
			this.numMacro.Text = "0";
			this.numMacro.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel4.SetVerticalDock(this.numMacro, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.numMacro.Validated += new System.EventHandler(this.Ctrl_Change);
			// 
			// label8
			// 
			this.label8.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label8.Location = new System.Drawing.Point(0, 0);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(218, 35);
			this.label8.TabIndex = 0;
			this.label8.Text = "||カスタムマクロ番号(G01用)||";
			this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// pnlPointPgConfig
			// 
			this.pnlPointPgConfig.AutoSize = true;
			this.pnlPointPgConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlPointPgConfig.Controls.Add(this.linerPanel3);
			this.pnlPointPgConfig.Controls.Add(this.linerPanel2);
			this.pnlPointPgConfig.Controls.Add(this.linerPanel1);
			this.pnlPointPgConfig.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlPointPgConfig.Location = new System.Drawing.Point(3, 124);
			this.pnlPointPgConfig.Name = "pnlPointPgConfig";
			this.pnlPointPgConfig.Size = new System.Drawing.Size(413, 105);
			this.pnlPointPgConfig.TabIndex = 0;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.label5);
			this.linerPanel3.Controls.Add(this.txtSubEndStr);
			this.linerPanel3.Controls.Add(this.label6);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 70);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(413, 35);
			this.linerPanel3.TabIndex = 2;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// label5
			// 
			this.label5.AutoSize = true;
			this.linerPanel3.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label5.Location = new System.Drawing.Point(344, 9);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(72, 16);
			this.label5.TabIndex = 2;
			this.label5.Text = "||例)M99||";
			this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// txtSubEndStr
			// 
			this.linerPanel3.SetHorizontalDock(this.txtSubEndStr, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.txtSubEndStr.Location = new System.Drawing.Point(218, 6);
			this.txtSubEndStr.Name = "txtSubEndStr";
			this.txtSubEndStr.Size = new System.Drawing.Size(126, 23);
			this.txtSubEndStr.TabIndex = 1;
			this.linerPanel3.SetVerticalDock(this.txtSubEndStr, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.txtSubEndStr.Validated += new System.EventHandler(this.Ctrl_Change);
			// 
			// label6
			// 
			this.linerPanel3.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label6.Location = new System.Drawing.Point(0, 0);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(218, 35);
			this.label6.TabIndex = 0;
			this.label6.Text = "||サブプログラム終了書式||";
			this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.label3);
			this.linerPanel2.Controls.Add(this.txtSubCallStr);
			this.linerPanel2.Controls.Add(this.label4);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 35);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(413, 35);
			this.linerPanel2.TabIndex = 1;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// label3
			// 
			this.label3.AutoSize = true;
			this.linerPanel2.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label3.Location = new System.Drawing.Point(344, 9);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(82, 16);
			this.label3.TabIndex = 2;
			this.label3.Text = "||例)M98P||";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// txtSubCallStr
			// 
			this.linerPanel2.SetHorizontalDock(this.txtSubCallStr, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.txtSubCallStr.Location = new System.Drawing.Point(218, 6);
			this.txtSubCallStr.Name = "txtSubCallStr";
			this.txtSubCallStr.Size = new System.Drawing.Size(126, 23);
			this.txtSubCallStr.TabIndex = 1;
			this.linerPanel2.SetVerticalDock(this.txtSubCallStr, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.txtSubCallStr.Validated += new System.EventHandler(this.Ctrl_Change);
			// 
			// label4
			// 
			this.linerPanel2.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label4.Location = new System.Drawing.Point(0, 0);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(218, 35);
			this.label4.TabIndex = 0;
			this.label4.Text = "||サブプログラム呼出書式||";
			this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.label2);
			this.linerPanel1.Controls.Add(this.numSubPro);
			this.linerPanel1.Controls.Add(this.label1);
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
			this.linerPanel1.Size = new System.Drawing.Size(413, 35);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label2.Location = new System.Drawing.Point(344, 9);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(76, 16);
			this.label2.TabIndex = 2;
			this.label2.Text = "||例)9999||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// numSubPro
			// 
			this.numSubPro.CanInputText = true;
			this.linerPanel1.SetHorizontalDock(this.numSubPro, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.numSubPro.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numSubPro.Location = new System.Drawing.Point(218, 6);
			this.numSubPro.Name = "numSubPro";
			this.numSubPro.Size = new System.Drawing.Size(126, 23);
			this.numSubPro.TabIndex = 4;
			this.numSubPro.Text = "0";
			this.numSubPro.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel1.SetVerticalDock(this.numSubPro, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.numSubPro.Validated += new System.EventHandler(this.Ctrl_Change);
			// 
			// label1
			// 
			this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(218, 35);
			this.label1.TabIndex = 0;
			this.label1.Text = "||サブプログラム番号||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// pnlOmWarning
			// 
			this.pnlOmWarning.AutoSize = true;
			this.pnlOmWarning.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlOmWarning.Controls.Add(this.linerPanel9);
			this.pnlOmWarning.Controls.Add(this.linerPanel10);
			this.pnlOmWarning.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlOmWarning.Location = new System.Drawing.Point(3, 3);
			this.pnlOmWarning.Name = "pnlOmWarning";
			this.pnlOmWarning.Size = new System.Drawing.Size(413, 121);
			this.pnlOmWarning.TabIndex = 10;
			// 
			// linerPanel9
			// 
			this.linerPanel9.Controls.Add(this.bolOmRpmIs10);
			this.linerPanel9.Controls.Add(this.panel8);
			this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel9.Header.FontSize = 0F;
			this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel9.Header.Text = "";
			this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel9.Header.Visible = false;
			this.linerPanel9.Header.Width = 150;
			this.linerPanel9.Location = new System.Drawing.Point(0, 86);
			this.linerPanel9.Name = "linerPanel9";
			this.linerPanel9.Padding = new System.Windows.Forms.Padding(3);
			this.linerPanel9.Size = new System.Drawing.Size(413, 35);
			this.linerPanel9.TabIndex = 9;
			this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel9.UnderlineVisible = false;
			// 
			// bolOmRpmIs10
			// 
			this.bolOmRpmIs10.FalseText = "||実際と同じ||";
			this.linerPanel9.SetHorizontalDock(this.bolOmRpmIs10, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.bolOmRpmIs10.IsVertical = false;
			this.bolOmRpmIs10.Location = new System.Drawing.Point(13, 3);
			this.bolOmRpmIs10.Name = "bolOmRpmIs10";
			this.bolOmRpmIs10.ReversArrange = false;
			this.bolOmRpmIs10.Size = new System.Drawing.Size(397, 29);
			this.bolOmRpmIs10.Style = Ralvero.Common.UI.BoolBoxStyle.Check;
			this.bolOmRpmIs10.TabIndex = 1;
			this.bolOmRpmIs10.TrueText = "||10倍||";
			this.bolOmRpmIs10.Value = true;
			this.linerPanel9.SetVerticalDock(this.bolOmRpmIs10, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.bolOmRpmIs10.ValueChanged += new System.EventHandler(this.bolOmRpmIs10_ValueChanged);
			// 
			// panel8
			// 
			this.linerPanel9.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel8.Location = new System.Drawing.Point(3, 3);
			this.panel8.Name = "panel8";
			this.panel8.Size = new System.Drawing.Size(10, 29);
			this.panel8.TabIndex = 2;
			this.linerPanel9.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// linerPanel10
			// 
			this.linerPanel10.AutoSize = true;
			this.linerPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel10.Controls.Add(this.label18);
			this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel10.Header.FontSize = 0F;
			this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel10.Header.Text = "";
			this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel10.Header.Visible = false;
			this.linerPanel10.Header.Width = 150;
			this.linerPanel10.Location = new System.Drawing.Point(0, 0);
			this.linerPanel10.Name = "linerPanel10";
			this.linerPanel10.Padding = new System.Windows.Forms.Padding(3);
			this.linerPanel10.Size = new System.Drawing.Size(413, 86);
			this.linerPanel10.TabIndex = 10;
			this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel10.UnderlineVisible = false;
			// 
			// label18
			// 
			this.label18.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label18.ForeColor = System.Drawing.Color.Yellow;
			this.linerPanel10.SetHorizontalDock(this.label18, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label18.Location = new System.Drawing.Point(3, 3);
			this.label18.Name = "label18";
			this.label18.Size = new System.Drawing.Size(407, 80);
			this.label18.TabIndex = 0;
			this.label18.Text = "||対象設備のメーカーがオーエム製作所です。\r\nプログラム上で指令するSが実際の値か10倍の値かを選択してください" +
    "\r\n||";
			this.label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel10.SetVerticalDock(this.label18, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
			// 
			// panel7
			// 
			this.panel7.Controls.Add(this.kmPictureBox1);
			this.panel7.Controls.Add(this.caption2);
			this.panel7.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel7.Location = new System.Drawing.Point(0, 438);
			this.panel7.Name = "panel7";
			this.panel7.Size = new System.Drawing.Size(436, 340);
			this.panel7.TabIndex = 2;
			// 
			// kmPictureBox1
			// 
			this.kmPictureBox1.DarkModeImageInvert = true;
			this.kmPictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.kmPictureBox1.Image = global::EvlaTix.ChatterSuppressionPrgPlugin.Properties.Resources.ParameterGraph;
			this.kmPictureBox1.Location = new System.Drawing.Point(0, 20);
			this.kmPictureBox1.Name = "kmPictureBox1";
			this.kmPictureBox1.Size = new System.Drawing.Size(436, 320);
			this.kmPictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
			this.kmPictureBox1.TabIndex = 2;
			this.kmPictureBox1.TabStop = false;
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(0, 0);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(436, 20);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption2.TabIndex = 1;
			this.caption2.TabStop = false;
			this.caption2.Text = "||説明図||";
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(436, 27);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||出力設定||";
			// 
			// timer
			// 
			this.timer.Tick += new System.EventHandler(this.timer_Tick);
			// 
			// ConditionCtrl
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.panel1);
			this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Name = "ConditionCtrl";
			this.Size = new System.Drawing.Size(1065, 778);
			this.Load += new System.EventHandler(this.ConditionCtrl_Load);
			this.VisibleChanged += new System.EventHandler(this.ConditionCtrl_VisibleChanged);
			this.panel1.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.panel6.ResumeLayout(false);
			this.panel6.PerformLayout();
			this.pnlFixedCycle.ResumeLayout(false);
			this.pnlFixedCycle.PerformLayout();
			this.linerPanel14.ResumeLayout(false);
			this.linerPanel14.PerformLayout();
			this.panel9.ResumeLayout(false);
			this.linerPanel13.ResumeLayout(false);
			this.linerPanel8.ResumeLayout(false);
			this.linerPanel8.PerformLayout();
			this.linerPanel12.ResumeLayout(false);
			this.linerPanel5.ResumeLayout(false);
			this.linerPanel5.PerformLayout();
			this.linerPanel6.ResumeLayout(false);
			this.linerPanel7.ResumeLayout(false);
			this.pnlMacroConfig.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel4.PerformLayout();
			this.pnlPointPgConfig.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel2.PerformLayout();
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.pnlOmWarning.ResumeLayout(false);
			this.pnlOmWarning.PerformLayout();
			this.linerPanel9.ResumeLayout(false);
			this.linerPanel10.ResumeLayout(false);
			this.panel7.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).EndInit();
			this.ResumeLayout(false);

		}

		#endregion

		private Editor editor;
		private Panel panel1;
		private Panel panel3;
		private KmSplitter kmSplitter1;
		private Panel panel2;
		private Caption caption1;
		private Panel panel6;
		private Panel pnlMacroConfig;
		private Panel pnlPointPgConfig;
		private LinerPanel linerPanel1;
		private Label label1;
		private Panel panel7;
		private LinerPanel linerPanel3;
		private Label label5;
		private TextBox txtSubEndStr;
		private Label label6;
		private LinerPanel linerPanel2;
		private Label label3;
		private TextBox txtSubCallStr;
		private Label label4;
		private Label label2;
		private Caption caption2;
		private LinerPanel linerPanel4;
		private Label label7;
		private Label label8;
		private LinerPanel linerPanel7;
		private BoolBox bolIsMmPerMin;
		private Label label14;
		private KmPictureBox kmPictureBox1;
		private CheckablePanel pnlFixedCycle;
		private TextBox txtMacroFixedCycleNo;
		private Label label19;
		private LinerPanel linerPanel14;
		private Panel panel9;
		private CheckBox cboParamGuideVisible;
		private Timer timer;
		private NumericBox numMacro;
		private NumericBox numSubPro;
		private PrgSpanSelectCtrl ctrlPrg;
		private LinerPanel linerPanel8;
		private NumericBox numFlucCycle;
		private LinerPanel linerPanel12;
		private Label label10;
		private LinerPanel linerPanel5;
		private NumericBox numFlucRate;
		private LinerPanel linerPanel6;
		private Label label9;
		private LinerPanel linerPanel13;
		private ComboBox cboPointsPerCycle;
		private Label label11;
		private Panel pnlOmWarning;
		private LinerPanel linerPanel9;
		private BoolBox bolOmRpmIs10;
		private Panel panel8;
		private LinerPanel linerPanel10;
		private Label label18;
	}
}
