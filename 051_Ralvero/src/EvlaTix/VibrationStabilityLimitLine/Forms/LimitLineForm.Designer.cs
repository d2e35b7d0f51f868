using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.VibrationStabilityLimitLine.Forms
{
	partial class LimitLineForm
	{
		#region コンポーネント デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Forms.LimitLineForm));
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle3 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.btnCalcGraphData = new EvlaTix.KMLib.Controls.PrimaryButton();
			this.panel1 = new System.Windows.Forms.Panel();
			this.mvMeasInfo = new Ralvero.Common.UI.MarkdownView();
			this.pnlCalcParam = new System.Windows.Forms.Panel();
			this.panel20 = new System.Windows.Forms.Panel();
			this.linerPanel17 = new Ralvero.Common.UI.LinerPanel();
			this.numKr = new Ralvero.Common.UI.NumericBox();
			this.panel21 = new System.Windows.Forms.Panel();
			this.linerPanel18 = new Ralvero.Common.UI.LinerPanel();
			this.label6 = new System.Windows.Forms.Label();
			this.panel18 = new System.Windows.Forms.Panel();
			this.linerPanel15 = new Ralvero.Common.UI.LinerPanel();
			this.btnSelectSpCutForce = new EvlaTix.KMLib.Controls.KmButton();
			this.numSpCutForce = new Ralvero.Common.UI.NumericBox();
			this.panel19 = new System.Windows.Forms.Panel();
			this.linerPanel16 = new Ralvero.Common.UI.LinerPanel();
			this.label5 = new System.Windows.Forms.Label();
			this.panel16 = new System.Windows.Forms.Panel();
			this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
			this.numMinDivisions = new Ralvero.Common.UI.NumericBox();
			this.panel17 = new System.Windows.Forms.Panel();
			this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
			this.label4 = new System.Windows.Forms.Label();
			this.panel10 = new System.Windows.Forms.Panel();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.numMaxTimes = new Ralvero.Common.UI.NumericBox();
			this.panel15 = new System.Windows.Forms.Panel();
			this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
			this.label3 = new System.Windows.Forms.Label();
			this.panel9 = new System.Windows.Forms.Panel();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.numCutterCount = new Ralvero.Common.UI.NumericBox();
			this.panel14 = new System.Windows.Forms.Panel();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.label2 = new System.Windows.Forms.Label();
			this.panel8 = new System.Windows.Forms.Panel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.numCutEndAngle = new Ralvero.Common.UI.NumericBox();
			this.panel11 = new System.Windows.Forms.Panel();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.label1 = new System.Windows.Forms.Label();
			this.panel7 = new System.Windows.Forms.Panel();
			this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
			this.numCutStartAngle = new Ralvero.Common.UI.NumericBox();
			this.panel13 = new System.Windows.Forms.Panel();
			this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
			this.label12 = new System.Windows.Forms.Label();
			this.panel6 = new System.Windows.Forms.Panel();
			this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
			this.numCompRangeMax = new Ralvero.Common.UI.NumericBox();
			this.label9 = new System.Windows.Forms.Label();
			this.numCompRangeMin = new Ralvero.Common.UI.NumericBox();
			this.panel12 = new System.Windows.Forms.Panel();
			this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
			this.label10 = new System.Windows.Forms.Label();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.panel2 = new System.Windows.Forms.Panel();
			this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPartsNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmMainPrgName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmS_Rpm = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmS_mMin = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmRpm_Meas = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmF_min = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmF_rev = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmMeasFeedMin = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmMeasFeedRev = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.panel3 = new System.Windows.Forms.Panel();
			this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
			this.panel5 = new System.Windows.Forms.Panel();
			this.gLimitLine = new Ralvero.Common.UI.TChartEx();
			this.points1 = new Steema.TeeChart.Styles.Points();
			this.colorLine1 = new Steema.TeeChart.Tools.ColorLine();
			this.panel4 = new System.Windows.Forms.Panel();
			this.gCompliance = new Ralvero.Common.UI.TChartEx();
			this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
			this.panel = new System.Windows.Forms.Panel();
			this.linerPanel19 = new Ralvero.Common.UI.LinerPanel();
			this.btnCalcResultExport = new EvlaTix.KMLib.Controls.KmButton();
			this.pnlConfig.SuspendLayout();
			this.pnlTool.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlConfigTool.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.panel1.SuspendLayout();
			this.pnlCalcParam.SuspendLayout();
			this.panel20.SuspendLayout();
			this.linerPanel17.SuspendLayout();
			this.linerPanel18.SuspendLayout();
			this.panel18.SuspendLayout();
			this.linerPanel15.SuspendLayout();
			this.linerPanel16.SuspendLayout();
			this.panel16.SuspendLayout();
			this.linerPanel9.SuspendLayout();
			this.linerPanel10.SuspendLayout();
			this.panel10.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.linerPanel8.SuspendLayout();
			this.panel9.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.panel8.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.panel7.SuspendLayout();
			this.linerPanel13.SuspendLayout();
			this.linerPanel14.SuspendLayout();
			this.panel6.SuspendLayout();
			this.linerPanel11.SuspendLayout();
			this.linerPanel12.SuspendLayout();
			this.panel2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
			this.panel3.SuspendLayout();
			this.tableLayoutPanel1.SuspendLayout();
			this.panel5.SuspendLayout();
			this.panel4.SuspendLayout();
			this.panel.SuspendLayout();
			this.linerPanel19.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.Controls.Add(this.pnlCalcParam);
			this.pnlConfig.Controls.Add(this.caption2);
			this.pnlConfig.Controls.Add(this.panel1);
			this.pnlConfig.Location = new System.Drawing.Point(0, 0);
			this.pnlConfig.Size = new System.Drawing.Size(250, 583);
			// 
			// pnlTool
			// 
			this.pnlTool.Controls.Add(this.linerPanel1);
			this.pnlTool.Size = new System.Drawing.Size(1264, 34);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.panel3);
			this.pnlMain.Controls.Add(this.panel);
			this.pnlMain.Controls.Add(this.kmSplitter1);
			this.pnlMain.Controls.Add(this.panel2);
			this.pnlMain.Size = new System.Drawing.Size(1004, 643);
			// 
			// pnlConfigTool
			// 
			this.pnlConfigTool.Controls.Add(this.linerPanel2);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 681);
			this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnCancel);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Left;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(2, 2);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(248, 30);
			this.linerPanel1.TabIndex = 3;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnCancel
			// 
			this.btnCancel.AutoSize = true;
			this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
			this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCancel.BackgroundSize = 0;
			this.btnCancel.DisabledImage = null;
			this.btnCancel.EnabledImage = null;
			this.btnCancel.FillColor = System.Drawing.Color.Transparent;
			this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCancel.FlatAppearance.BorderSize = 0;
			this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel1.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnCancel.Image = global::EvlaTix.VibrationStabilityLimitLine.Properties.Resources.ArrowLeft;
			this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.btnCancel.Location = new System.Drawing.Point(0, 0);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(94, 30);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Custom;
			this.btnCancel.TabIndex = 1;
			this.btnCancel.Text = "||一覧へ||";
			this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnCancel.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.btnCalcGraphData);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 0);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(250, 60);
			this.linerPanel2.TabIndex = 0;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// btnCalcGraphData
			// 
			this.btnCalcGraphData.BackColor = System.Drawing.Color.Transparent;
			this.btnCalcGraphData.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel2.SetHorizontalDock(this.btnCalcGraphData, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnCalcGraphData.Image = null;
			this.btnCalcGraphData.Location = new System.Drawing.Point(49, 5);
			this.btnCalcGraphData.Name = "btnCalcGraphData";
			this.btnCalcGraphData.Size = new System.Drawing.Size(152, 51);
			this.btnCalcGraphData.TabIndex = 0;
			this.btnCalcGraphData.Text = "||計算||";
			this.linerPanel2.SetVerticalDock(this.btnCalcGraphData, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnCalcGraphData.Click += new System.EventHandler(this.btnCalcGraphData_Click);
			// 
			// panel1
			// 
			this.panel1.AutoSize = true;
			this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel1.Controls.Add(this.mvMeasInfo);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(6, 6);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(238, 0);
			this.panel1.TabIndex = 0;
			// 
			// mvMeasInfo
			// 
			this.mvMeasInfo.Dock = System.Windows.Forms.DockStyle.Top;
			this.mvMeasInfo.Location = new System.Drawing.Point(0, 0);
			this.mvMeasInfo.Margin = new System.Windows.Forms.Padding(4);
			this.mvMeasInfo.Name = "mvMeasInfo";
			this.mvMeasInfo.ScrollBarsEnabled = true;
			this.mvMeasInfo.Size = new System.Drawing.Size(238, 0);
			this.mvMeasInfo.StyleSheet = "";
			this.mvMeasInfo.TabIndex = 0;
			this.mvMeasInfo.Text = "*";
			this.mvMeasInfo.Zoom = 100;
			// 
			// pnlCalcParam
			// 
			this.pnlCalcParam.AutoScroll = true;
			this.pnlCalcParam.Controls.Add(this.panel20);
			this.pnlCalcParam.Controls.Add(this.panel18);
			this.pnlCalcParam.Controls.Add(this.panel16);
			this.pnlCalcParam.Controls.Add(this.panel10);
			this.pnlCalcParam.Controls.Add(this.panel9);
			this.pnlCalcParam.Controls.Add(this.panel8);
			this.pnlCalcParam.Controls.Add(this.panel7);
			this.pnlCalcParam.Controls.Add(this.panel6);
			this.pnlCalcParam.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlCalcParam.Location = new System.Drawing.Point(6, 26);
			this.pnlCalcParam.Name = "pnlCalcParam";
			this.pnlCalcParam.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
			this.pnlCalcParam.Size = new System.Drawing.Size(238, 551);
			this.pnlCalcParam.TabIndex = 2;
			// 
			// panel20
			// 
			this.panel20.AutoSize = true;
			this.panel20.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel20.Controls.Add(this.linerPanel17);
			this.panel20.Controls.Add(this.linerPanel18);
			this.panel20.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel20.Location = new System.Drawing.Point(3, 350);
			this.panel20.Name = "panel20";
			this.panel20.Size = new System.Drawing.Size(232, 50);
			this.panel20.TabIndex = 17;
			// 
			// linerPanel17
			// 
			this.linerPanel17.Controls.Add(this.numKr);
			this.linerPanel17.Controls.Add(this.panel21);
			this.linerPanel17.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel17.Header.FontSize = 0F;
			this.linerPanel17.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel17.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel17.Header.Text = "";
			this.linerPanel17.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel17.Header.Visible = false;
			this.linerPanel17.Header.Width = 150;
			this.linerPanel17.Location = new System.Drawing.Point(0, 20);
			this.linerPanel17.Name = "linerPanel17";
			this.linerPanel17.Size = new System.Drawing.Size(232, 30);
			this.linerPanel17.TabIndex = 8;
			this.linerPanel17.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel17.UnderlineVisible = false;
			// 
			// numKr
			// 
			this.linerPanel17.SetHorizontalDock(this.numKr, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numKr.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numKr.Location = new System.Drawing.Point(10, 0);
			this.numKr.Name = "numKr";
			this.numKr.Size = new System.Drawing.Size(222, 22);
			this.numKr.TabIndex = 2;
			this.numKr.Text = "0";
			this.numKr.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel17.SetVerticalDock(this.numKr, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numKr.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel21
			// 
			this.linerPanel17.SetHorizontalDock(this.panel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel21.Location = new System.Drawing.Point(0, 0);
			this.panel21.Name = "panel21";
			this.panel21.Size = new System.Drawing.Size(10, 30);
			this.panel21.TabIndex = 6;
			this.linerPanel17.SetVerticalDock(this.panel21, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// linerPanel18
			// 
			this.linerPanel18.Controls.Add(this.label6);
			this.linerPanel18.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel18.Header.FontSize = 0F;
			this.linerPanel18.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel18.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel18.Header.Text = "";
			this.linerPanel18.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel18.Header.Visible = false;
			this.linerPanel18.Header.Width = 150;
			this.linerPanel18.Location = new System.Drawing.Point(0, 0);
			this.linerPanel18.Name = "linerPanel18";
			this.linerPanel18.Size = new System.Drawing.Size(232, 20);
			this.linerPanel18.TabIndex = 9;
			this.linerPanel18.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel18.UnderlineVisible = false;
			// 
			// label6
			// 
			this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel18.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label6.Location = new System.Drawing.Point(0, 0);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(232, 20);
			this.label6.TabIndex = 0;
			this.label6.Text = "||接線方向切削抵抗に対する半径方向の比||";
			this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel18.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// panel18
			// 
			this.panel18.AutoSize = true;
			this.panel18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel18.Controls.Add(this.linerPanel15);
			this.panel18.Controls.Add(this.linerPanel16);
			this.panel18.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel18.Location = new System.Drawing.Point(3, 300);
			this.panel18.Name = "panel18";
			this.panel18.Size = new System.Drawing.Size(232, 50);
			this.panel18.TabIndex = 16;
			// 
			// linerPanel15
			// 
			this.linerPanel15.Controls.Add(this.btnSelectSpCutForce);
			this.linerPanel15.Controls.Add(this.numSpCutForce);
			this.linerPanel15.Controls.Add(this.panel19);
			this.linerPanel15.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel15.Header.FontSize = 0F;
			this.linerPanel15.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel15.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel15.Header.Text = "";
			this.linerPanel15.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel15.Header.Visible = false;
			this.linerPanel15.Header.Width = 150;
			this.linerPanel15.Location = new System.Drawing.Point(0, 20);
			this.linerPanel15.Name = "linerPanel15";
			this.linerPanel15.Size = new System.Drawing.Size(232, 30);
			this.linerPanel15.TabIndex = 8;
			this.linerPanel15.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel15.UnderlineVisible = false;
			// 
			// btnSelectSpCutForce
			// 
			this.btnSelectSpCutForce.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectSpCutForce.BackgroundImage")));
			this.btnSelectSpCutForce.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSelectSpCutForce.BackgroundSize = 0;
			this.btnSelectSpCutForce.DisabledImage = null;
			this.btnSelectSpCutForce.EnabledImage = null;
			this.btnSelectSpCutForce.FillColor = System.Drawing.Color.Transparent;
			this.btnSelectSpCutForce.FillColor2 = System.Drawing.Color.Transparent;
			this.btnSelectSpCutForce.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel15.SetHorizontalDock(this.btnSelectSpCutForce, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnSelectSpCutForce.Location = new System.Drawing.Point(163, 0);
			this.btnSelectSpCutForce.Name = "btnSelectSpCutForce";
			this.btnSelectSpCutForce.Size = new System.Drawing.Size(69, 22);
			this.btnSelectSpCutForce.Style = Ralvero.Common.UI.ButtonStyle.Custom;
			this.btnSelectSpCutForce.TabIndex = 7;
			this.btnSelectSpCutForce.Text = "||一覧から||";
			this.btnSelectSpCutForce.UseVisualStyleBackColor = true;
			this.linerPanel15.SetVerticalDock(this.btnSelectSpCutForce, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.btnSelectSpCutForce.Click += new System.EventHandler(this.btnSelectSpCutForce_Click);
			// 
			// numSpCutForce
			// 
			this.linerPanel15.SetHorizontalDock(this.numSpCutForce, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numSpCutForce.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numSpCutForce.Location = new System.Drawing.Point(10, 0);
			this.numSpCutForce.Name = "numSpCutForce";
			this.numSpCutForce.Size = new System.Drawing.Size(153, 22);
			this.numSpCutForce.TabIndex = 2;
			this.numSpCutForce.Text = "0";
			this.numSpCutForce.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel15.SetVerticalDock(this.numSpCutForce, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numSpCutForce.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel19
			// 
			this.linerPanel15.SetHorizontalDock(this.panel19, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel19.Location = new System.Drawing.Point(0, 0);
			this.panel19.Name = "panel19";
			this.panel19.Size = new System.Drawing.Size(10, 30);
			this.panel19.TabIndex = 6;
			this.linerPanel15.SetVerticalDock(this.panel19, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// linerPanel16
			// 
			this.linerPanel16.Controls.Add(this.label5);
			this.linerPanel16.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel16.Header.FontSize = 0F;
			this.linerPanel16.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel16.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel16.Header.Text = "";
			this.linerPanel16.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel16.Header.Visible = false;
			this.linerPanel16.Header.Width = 150;
			this.linerPanel16.Location = new System.Drawing.Point(0, 0);
			this.linerPanel16.Name = "linerPanel16";
			this.linerPanel16.Size = new System.Drawing.Size(232, 20);
			this.linerPanel16.TabIndex = 9;
			this.linerPanel16.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel16.UnderlineVisible = false;
			// 
			// label5
			// 
			this.label5.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel16.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label5.Location = new System.Drawing.Point(0, 0);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(232, 20);
			this.label5.TabIndex = 0;
			this.label5.Text = "||比切削抵抗[MPa]||";
			this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel16.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// panel16
			// 
			this.panel16.AutoSize = true;
			this.panel16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel16.Controls.Add(this.linerPanel9);
			this.panel16.Controls.Add(this.linerPanel10);
			this.panel16.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel16.Location = new System.Drawing.Point(3, 250);
			this.panel16.Name = "panel16";
			this.panel16.Size = new System.Drawing.Size(232, 50);
			this.panel16.TabIndex = 15;
			// 
			// linerPanel9
			// 
			this.linerPanel9.Controls.Add(this.numMinDivisions);
			this.linerPanel9.Controls.Add(this.panel17);
			this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel9.Header.FontSize = 0F;
			this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel9.Header.Text = "";
			this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel9.Header.Visible = false;
			this.linerPanel9.Header.Width = 150;
			this.linerPanel9.Location = new System.Drawing.Point(0, 20);
			this.linerPanel9.Name = "linerPanel9";
			this.linerPanel9.Size = new System.Drawing.Size(232, 30);
			this.linerPanel9.TabIndex = 8;
			this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel9.UnderlineVisible = false;
			// 
			// numMinDivisions
			// 
			this.linerPanel9.SetHorizontalDock(this.numMinDivisions, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numMinDivisions.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numMinDivisions.Location = new System.Drawing.Point(10, 0);
			this.numMinDivisions.Name = "numMinDivisions";
			this.numMinDivisions.Size = new System.Drawing.Size(222, 22);
			this.numMinDivisions.TabIndex = 2;
			this.numMinDivisions.Text = "0";
			this.numMinDivisions.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel9.SetVerticalDock(this.numMinDivisions, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numMinDivisions.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel17
			// 
			this.linerPanel9.SetHorizontalDock(this.panel17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel17.Location = new System.Drawing.Point(0, 0);
			this.panel17.Name = "panel17";
			this.panel17.Size = new System.Drawing.Size(10, 30);
			this.panel17.TabIndex = 6;
			this.linerPanel9.SetVerticalDock(this.panel17, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// linerPanel10
			// 
			this.linerPanel10.Controls.Add(this.label4);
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
			this.linerPanel10.Size = new System.Drawing.Size(232, 20);
			this.linerPanel10.TabIndex = 9;
			this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel10.UnderlineVisible = false;
			// 
			// label4
			// 
			this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel10.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label4.Location = new System.Drawing.Point(0, 0);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(232, 20);
			this.label4.TabIndex = 0;
			this.label4.Text = "||最小分割数||";
			this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel10.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// panel10
			// 
			this.panel10.AutoSize = true;
			this.panel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel10.Controls.Add(this.linerPanel7);
			this.panel10.Controls.Add(this.linerPanel8);
			this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel10.Location = new System.Drawing.Point(3, 200);
			this.panel10.Name = "panel10";
			this.panel10.Size = new System.Drawing.Size(232, 50);
			this.panel10.TabIndex = 14;
			// 
			// linerPanel7
			// 
			this.linerPanel7.Controls.Add(this.numMaxTimes);
			this.linerPanel7.Controls.Add(this.panel15);
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point(0, 20);
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Size = new System.Drawing.Size(232, 30);
			this.linerPanel7.TabIndex = 8;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// numMaxTimes
			// 
			this.linerPanel7.SetHorizontalDock(this.numMaxTimes, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numMaxTimes.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numMaxTimes.Location = new System.Drawing.Point(10, 0);
			this.numMaxTimes.Name = "numMaxTimes";
			this.numMaxTimes.Size = new System.Drawing.Size(222, 22);
			this.numMaxTimes.TabIndex = 2;
			this.numMaxTimes.Text = "0";
			this.numMaxTimes.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel7.SetVerticalDock(this.numMaxTimes, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numMaxTimes.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel15
			// 
			this.linerPanel7.SetHorizontalDock(this.panel15, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel15.Location = new System.Drawing.Point(0, 0);
			this.panel15.Name = "panel15";
			this.panel15.Size = new System.Drawing.Size(10, 30);
			this.panel15.TabIndex = 6;
			this.linerPanel7.SetVerticalDock(this.panel15, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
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
			this.linerPanel8.Location = new System.Drawing.Point(0, 0);
			this.linerPanel8.Name = "linerPanel8";
			this.linerPanel8.Size = new System.Drawing.Size(232, 20);
			this.linerPanel8.TabIndex = 9;
			this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel8.UnderlineVisible = false;
			// 
			// label3
			// 
			this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel8.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label3.Location = new System.Drawing.Point(0, 0);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(232, 20);
			this.label3.TabIndex = 0;
			this.label3.Text = "||最大次数||";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel8.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// panel9
			// 
			this.panel9.AutoSize = true;
			this.panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel9.Controls.Add(this.linerPanel5);
			this.panel9.Controls.Add(this.linerPanel6);
			this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel9.Location = new System.Drawing.Point(3, 150);
			this.panel9.Name = "panel9";
			this.panel9.Size = new System.Drawing.Size(232, 50);
			this.panel9.TabIndex = 13;
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add(this.numCutterCount);
			this.linerPanel5.Controls.Add(this.panel14);
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point(0, 20);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(232, 30);
			this.linerPanel5.TabIndex = 8;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// numCutterCount
			// 
			this.linerPanel5.SetHorizontalDock(this.numCutterCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numCutterCount.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numCutterCount.Location = new System.Drawing.Point(10, 0);
			this.numCutterCount.Name = "numCutterCount";
			this.numCutterCount.Size = new System.Drawing.Size(222, 22);
			this.numCutterCount.TabIndex = 2;
			this.numCutterCount.Text = "0";
			this.numCutterCount.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel5.SetVerticalDock(this.numCutterCount, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numCutterCount.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel14
			// 
			this.linerPanel5.SetHorizontalDock(this.panel14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel14.Location = new System.Drawing.Point(0, 0);
			this.panel14.Name = "panel14";
			this.panel14.Size = new System.Drawing.Size(10, 30);
			this.panel14.TabIndex = 6;
			this.linerPanel5.SetVerticalDock(this.panel14, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// linerPanel6
			// 
			this.linerPanel6.Controls.Add(this.label2);
			this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel6.Header.Text = "";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = false;
			this.linerPanel6.Header.Width = 150;
			this.linerPanel6.Location = new System.Drawing.Point(0, 0);
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Size = new System.Drawing.Size(232, 20);
			this.linerPanel6.TabIndex = 9;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			// 
			// label2
			// 
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel6.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label2.Location = new System.Drawing.Point(0, 0);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(232, 20);
			this.label2.TabIndex = 0;
			this.label2.Text = "||刃数||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// panel8
			// 
			this.panel8.AutoSize = true;
			this.panel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel8.Controls.Add(this.linerPanel3);
			this.panel8.Controls.Add(this.linerPanel4);
			this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel8.Location = new System.Drawing.Point(3, 100);
			this.panel8.Name = "panel8";
			this.panel8.Size = new System.Drawing.Size(232, 50);
			this.panel8.TabIndex = 12;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.numCutEndAngle);
			this.linerPanel3.Controls.Add(this.panel11);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 20);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(232, 30);
			this.linerPanel3.TabIndex = 8;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// numCutEndAngle
			// 
			this.linerPanel3.SetHorizontalDock(this.numCutEndAngle, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numCutEndAngle.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numCutEndAngle.Location = new System.Drawing.Point(10, 0);
			this.numCutEndAngle.Name = "numCutEndAngle";
			this.numCutEndAngle.Size = new System.Drawing.Size(222, 22);
			this.numCutEndAngle.TabIndex = 2;
			this.numCutEndAngle.Text = "0";
			this.numCutEndAngle.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel3.SetVerticalDock(this.numCutEndAngle, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numCutEndAngle.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel11
			// 
			this.linerPanel3.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel11.Location = new System.Drawing.Point(0, 0);
			this.panel11.Name = "panel11";
			this.panel11.Size = new System.Drawing.Size(10, 30);
			this.panel11.TabIndex = 3;
			this.linerPanel3.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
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
			this.linerPanel4.Location = new System.Drawing.Point(0, 0);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(232, 20);
			this.linerPanel4.TabIndex = 9;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// label1
			// 
			this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel4.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(232, 20);
			this.label1.TabIndex = 0;
			this.label1.Text = "||切削終了角度[rad]||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// panel7
			// 
			this.panel7.AutoSize = true;
			this.panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel7.Controls.Add(this.linerPanel13);
			this.panel7.Controls.Add(this.linerPanel14);
			this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel7.Location = new System.Drawing.Point(3, 50);
			this.panel7.Name = "panel7";
			this.panel7.Size = new System.Drawing.Size(232, 50);
			this.panel7.TabIndex = 11;
			// 
			// linerPanel13
			// 
			this.linerPanel13.Controls.Add(this.numCutStartAngle);
			this.linerPanel13.Controls.Add(this.panel13);
			this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel13.Header.FontSize = 0F;
			this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel13.Header.Text = "";
			this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.Header.Visible = false;
			this.linerPanel13.Header.Width = 150;
			this.linerPanel13.Location = new System.Drawing.Point(0, 20);
			this.linerPanel13.Name = "linerPanel13";
			this.linerPanel13.Size = new System.Drawing.Size(232, 30);
			this.linerPanel13.TabIndex = 8;
			this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel13.UnderlineVisible = false;
			// 
			// numCutStartAngle
			// 
			this.linerPanel13.SetHorizontalDock(this.numCutStartAngle, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numCutStartAngle.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numCutStartAngle.Location = new System.Drawing.Point(10, 0);
			this.numCutStartAngle.Name = "numCutStartAngle";
			this.numCutStartAngle.Size = new System.Drawing.Size(222, 22);
			this.numCutStartAngle.TabIndex = 2;
			this.numCutStartAngle.Text = "0";
			this.numCutStartAngle.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel13.SetVerticalDock(this.numCutStartAngle, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numCutStartAngle.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel13
			// 
			this.linerPanel13.SetHorizontalDock(this.panel13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel13.Location = new System.Drawing.Point(0, 0);
			this.panel13.Name = "panel13";
			this.panel13.Size = new System.Drawing.Size(10, 30);
			this.panel13.TabIndex = 6;
			this.linerPanel13.SetVerticalDock(this.panel13, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// linerPanel14
			// 
			this.linerPanel14.Controls.Add(this.label12);
			this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel14.Header.FontSize = 0F;
			this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel14.Header.Text = "";
			this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel14.Header.Visible = false;
			this.linerPanel14.Header.Width = 150;
			this.linerPanel14.Location = new System.Drawing.Point(0, 0);
			this.linerPanel14.Name = "linerPanel14";
			this.linerPanel14.Size = new System.Drawing.Size(232, 20);
			this.linerPanel14.TabIndex = 9;
			this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel14.UnderlineVisible = false;
			// 
			// label12
			// 
			this.label12.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel14.SetHorizontalDock(this.label12, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label12.Location = new System.Drawing.Point(0, 0);
			this.label12.Name = "label12";
			this.label12.Size = new System.Drawing.Size(232, 20);
			this.label12.TabIndex = 0;
			this.label12.Text = "||切削開始角度[rad]||";
			this.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel14.SetVerticalDock(this.label12, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// panel6
			// 
			this.panel6.AutoSize = true;
			this.panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel6.Controls.Add(this.linerPanel11);
			this.panel6.Controls.Add(this.linerPanel12);
			this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel6.Location = new System.Drawing.Point(3, 0);
			this.panel6.Name = "panel6";
			this.panel6.Size = new System.Drawing.Size(232, 50);
			this.panel6.TabIndex = 10;
			// 
			// linerPanel11
			// 
			this.linerPanel11.Controls.Add(this.numCompRangeMax);
			this.linerPanel11.Controls.Add(this.label9);
			this.linerPanel11.Controls.Add(this.numCompRangeMin);
			this.linerPanel11.Controls.Add(this.panel12);
			this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel11.Header.FontSize = 0F;
			this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel11.Header.Text = "";
			this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel11.Header.Visible = false;
			this.linerPanel11.Header.Width = 150;
			this.linerPanel11.Location = new System.Drawing.Point(0, 20);
			this.linerPanel11.Name = "linerPanel11";
			this.linerPanel11.Size = new System.Drawing.Size(232, 30);
			this.linerPanel11.TabIndex = 8;
			this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel11.UnderlineVisible = false;
			// 
			// numCompRangeMax
			// 
			this.linerPanel11.SetHorizontalDock(this.numCompRangeMax, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numCompRangeMax.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numCompRangeMax.Location = new System.Drawing.Point(131, 0);
			this.numCompRangeMax.Name = "numCompRangeMax";
			this.numCompRangeMax.Size = new System.Drawing.Size(101, 22);
			this.numCompRangeMax.TabIndex = 2;
			this.numCompRangeMax.Text = "0";
			this.numCompRangeMax.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel11.SetVerticalDock(this.numCompRangeMax, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numCompRangeMax.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// label9
			// 
			this.linerPanel11.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label9.Location = new System.Drawing.Point(111, 0);
			this.label9.MaximumSize = new System.Drawing.Size(20, 22);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(20, 22);
			this.label9.TabIndex = 3;
			this.label9.Text = "-";
			this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel11.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// numCompRangeMin
			// 
			this.linerPanel11.SetHorizontalDock(this.numCompRangeMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.numCompRangeMin.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numCompRangeMin.Location = new System.Drawing.Point(10, 0);
			this.numCompRangeMin.Name = "numCompRangeMin";
			this.numCompRangeMin.Size = new System.Drawing.Size(101, 22);
			this.numCompRangeMin.TabIndex = 4;
			this.numCompRangeMin.Text = "0";
			this.numCompRangeMin.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel11.SetVerticalDock(this.numCompRangeMin, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.numCompRangeMin.Validated += new System.EventHandler(this.ctrl_change);
			// 
			// panel12
			// 
			this.linerPanel11.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel12.Location = new System.Drawing.Point(0, 0);
			this.panel12.Name = "panel12";
			this.panel12.Size = new System.Drawing.Size(10, 30);
			this.panel12.TabIndex = 5;
			this.linerPanel11.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// linerPanel12
			// 
			this.linerPanel12.Controls.Add(this.label10);
			this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel12.Header.FontSize = 0F;
			this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel12.Header.Text = "";
			this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel12.Header.Visible = false;
			this.linerPanel12.Header.Width = 150;
			this.linerPanel12.Location = new System.Drawing.Point(0, 0);
			this.linerPanel12.Name = "linerPanel12";
			this.linerPanel12.Size = new System.Drawing.Size(232, 20);
			this.linerPanel12.TabIndex = 9;
			this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel12.UnderlineVisible = false;
			// 
			// label10
			// 
			this.label10.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel12.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label10.Location = new System.Drawing.Point(0, 0);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(232, 20);
			this.label10.TabIndex = 0;
			this.label10.Text = "||コンプライアンス解析範囲[Hz]||";
			this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel12.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(6, 6);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(238, 20);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Custom;
			this.caption2.TabIndex = 3;
			this.caption2.TabStop = false;
			this.caption2.Text = "||安定限界線計算設定||";
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.dgv);
			this.panel2.Controls.Add(this.caption1);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel2.Location = new System.Drawing.Point(0, 387);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(1004, 256);
			this.panel2.TabIndex = 0;
			// 
			// dgv
			// 
			this.dgv.AllowUserToAddRows = false;
			this.dgv.AllowUserToDeleteRows = false;
			this.dgv.AllowUserToResizeColumns = false;
			this.dgv.AllowUserToResizeRows = false;
			this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmProcessName,
            this.clmPartsNum,
            this.clmPartsName,
            this.clmMainPrgName,
            this.clmS_Rpm,
            this.clmS_mMin,
            this.clmRpm_Meas,
            this.clmF_min,
            this.clmF_rev,
            this.clmMeasFeedMin,
            this.clmMeasFeedRev});
			this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgv.DoubleBuffered = true;
			this.dgv.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.dgv.HideSelection = false;
			this.dgv.Location = new System.Drawing.Point(0, 20);
			dataGridViewMouseOverCellStyle3.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle3.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle3.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle3.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle3.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
			this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle3;
			this.dgv.MultiSelect = false;
			this.dgv.Name = "dgv";
			this.dgv.ReadOnlyCellSkip = false;
			this.dgv.RowHeadersVisible = false;
			this.dgv.RowTemplate.Height = 21;
			this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.dgv.Size = new System.Drawing.Size(1004, 236);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewSortOption1;
			this.dgv.TabIndex = 0;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Themes;
			this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
			// 
			// clmProcessName
			// 
			this.clmProcessName.HeaderText = "||工程名||";
			this.clmProcessName.MinimumWidth = 100;
			this.clmProcessName.Name = "clmProcessName";
			this.clmProcessName.ReadOnly = true;
			// 
			// clmPartsNum
			// 
			this.clmPartsNum.HeaderText = "||品番||";
			this.clmPartsNum.MinimumWidth = 100;
			this.clmPartsNum.Name = "clmPartsNum";
			this.clmPartsNum.ReadOnly = true;
			// 
			// clmPartsName
			// 
			this.clmPartsName.HeaderText = "||品名||";
			this.clmPartsName.MinimumWidth = 100;
			this.clmPartsName.Name = "clmPartsName";
			this.clmPartsName.ReadOnly = true;
			// 
			// clmMainPrgName
			// 
			this.clmMainPrgName.HeaderText = "||メインプログラム名||";
			this.clmMainPrgName.MinimumWidth = 150;
			this.clmMainPrgName.Name = "clmMainPrgName";
			this.clmMainPrgName.ReadOnly = true;
			this.clmMainPrgName.Width = 150;
			// 
			// clmS_Rpm
			// 
			this.clmS_Rpm.HeaderText = "S[rpm]";
			this.clmS_Rpm.Name = "clmS_Rpm";
			this.clmS_Rpm.ReadOnly = true;
			// 
			// clmS_mMin
			// 
			this.clmS_mMin.HeaderText = "S[m/min]";
			this.clmS_mMin.Name = "clmS_mMin";
			this.clmS_mMin.ReadOnly = true;
			// 
			// clmRpm_Meas
			// 
			this.clmRpm_Meas.HeaderText = "||回転数実測値[rpm]||";
			this.clmRpm_Meas.MinimumWidth = 150;
			this.clmRpm_Meas.Name = "clmRpm_Meas";
			this.clmRpm_Meas.ReadOnly = true;
			this.clmRpm_Meas.Width = 150;
			// 
			// clmF_min
			// 
			this.clmF_min.HeaderText = "F[mm/min]";
			this.clmF_min.Name = "clmF_min";
			this.clmF_min.ReadOnly = true;
			// 
			// clmF_rev
			// 
			this.clmF_rev.HeaderText = "F[mm/rev]";
			this.clmF_rev.Name = "clmF_rev";
			this.clmF_rev.ReadOnly = true;
			// 
			// clmMeasFeedMin
			// 
			this.clmMeasFeedMin.HeaderText = "||送り速度実測値[mm/min]||";
			this.clmMeasFeedMin.MinimumWidth = 150;
			this.clmMeasFeedMin.Name = "clmMeasFeedMin";
			this.clmMeasFeedMin.ReadOnly = true;
			this.clmMeasFeedMin.Width = 150;
			// 
			// clmMeasFeedRev
			// 
			this.clmMeasFeedRev.HeaderText = "||送り速度実測値[mm/rev]||";
			this.clmMeasFeedRev.MinimumWidth = 150;
			this.clmMeasFeedRev.Name = "clmMeasFeedRev";
			this.clmMeasFeedRev.ReadOnly = true;
			this.clmMeasFeedRev.Width = 150;
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(1004, 20);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Custom;
			this.caption1.TabIndex = 1;
			this.caption1.TabStop = false;
			this.caption1.Text = "||対象設備、工具の加工条件||";
			// 
			// panel3
			// 
			this.panel3.Controls.Add(this.tableLayoutPanel1);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel3.Location = new System.Drawing.Point(0, 35);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(1004, 342);
			this.panel3.TabIndex = 1;
			// 
			// tableLayoutPanel1
			// 
			this.tableLayoutPanel1.ColumnCount = 1;
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel1.Controls.Add(this.panel5, 0, 1);
			this.tableLayoutPanel1.Controls.Add(this.panel4, 0, 0);
			this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
			this.tableLayoutPanel1.Name = "tableLayoutPanel1";
			this.tableLayoutPanel1.RowCount = 2;
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35F));
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65F));
			this.tableLayoutPanel1.Size = new System.Drawing.Size(1004, 342);
			this.tableLayoutPanel1.TabIndex = 0;
			// 
			// panel5
			// 
			this.panel5.Controls.Add(this.gLimitLine);
			this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel5.Location = new System.Drawing.Point(3, 122);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(998, 217);
			this.panel5.TabIndex = 1;
			// 
			// gLimitLine
			// 
			this.gLimitLine.Aspect.View3D = false;
			// 
			// 
			// 
			this.gLimitLine.Axes.Bottom.Automatic = false;
			this.gLimitLine.Axes.Bottom.AutomaticMaximum = false;
			this.gLimitLine.Axes.Bottom.AutomaticMinimum = false;
			this.gLimitLine.Axes.Bottom.AxisPen.Width = 1;
			this.gLimitLine.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Bottom.Labels.Font.Size = 9;
			this.gLimitLine.Axes.Bottom.Labels.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.Bottom.Labels.Separation = 1;
			this.gLimitLine.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
			this.gLimitLine.Axes.Bottom.Maximum = 100D;
			this.gLimitLine.Axes.Bottom.MaximumOffset = 1;
			this.gLimitLine.Axes.Bottom.Minimum = 0D;
			this.gLimitLine.Axes.Bottom.MinimumOffset = 1;
			this.gLimitLine.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Bottom.MinorTicks.Length = 1;
			this.gLimitLine.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gLimitLine.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Bottom.Ticks.Length = 3;
			this.gLimitLine.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Bottom.Title.Font.Size = 9;
			this.gLimitLine.Axes.Bottom.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gLimitLine.Axes.Depth.Automatic = false;
			this.gLimitLine.Axes.Depth.AutomaticMaximum = false;
			this.gLimitLine.Axes.Depth.AutomaticMinimum = false;
			this.gLimitLine.Axes.Depth.AxisPen.Width = 1;
			this.gLimitLine.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Depth.Labels.Font.Size = 9;
			this.gLimitLine.Axes.Depth.Labels.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.Depth.Labels.Separation = 1;
			this.gLimitLine.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
			this.gLimitLine.Axes.Depth.LabelsAsSeriesTitles = true;
			this.gLimitLine.Axes.Depth.Maximum = 100D;
			this.gLimitLine.Axes.Depth.MaximumOffset = 1;
			this.gLimitLine.Axes.Depth.Minimum = 0D;
			this.gLimitLine.Axes.Depth.MinimumOffset = 1;
			this.gLimitLine.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Depth.MinorTicks.Length = 1;
			this.gLimitLine.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gLimitLine.Axes.Depth.RelativePosition = 1D;
			this.gLimitLine.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Depth.Ticks.Length = 3;
			this.gLimitLine.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Depth.Title.Font.Size = 9;
			this.gLimitLine.Axes.Depth.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gLimitLine.Axes.DepthTop.Automatic = false;
			this.gLimitLine.Axes.DepthTop.AutomaticMaximum = false;
			this.gLimitLine.Axes.DepthTop.AutomaticMinimum = false;
			this.gLimitLine.Axes.DepthTop.AxisPen.Width = 1;
			this.gLimitLine.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.DepthTop.Labels.Font.Size = 9;
			this.gLimitLine.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.DepthTop.Labels.Separation = 1;
			this.gLimitLine.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
			this.gLimitLine.Axes.DepthTop.LabelsAsSeriesTitles = true;
			this.gLimitLine.Axes.DepthTop.Maximum = 100D;
			this.gLimitLine.Axes.DepthTop.MaximumOffset = 1;
			this.gLimitLine.Axes.DepthTop.Minimum = 0D;
			this.gLimitLine.Axes.DepthTop.MinimumOffset = 1;
			this.gLimitLine.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.DepthTop.MinorTicks.Length = 1;
			this.gLimitLine.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gLimitLine.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.DepthTop.Ticks.Length = 3;
			this.gLimitLine.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.DepthTop.Title.Font.Size = 9;
			this.gLimitLine.Axes.DepthTop.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gLimitLine.Axes.Left.Automatic = false;
			this.gLimitLine.Axes.Left.AutomaticMaximum = false;
			this.gLimitLine.Axes.Left.AutomaticMinimum = false;
			this.gLimitLine.Axes.Left.AxisPen.Width = 1;
			this.gLimitLine.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Left.Labels.Font.Size = 9;
			this.gLimitLine.Axes.Left.Labels.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.Left.Labels.Separation = 1;
			this.gLimitLine.Axes.Left.Labels.ValueFormat = "0.#####;;0";
			this.gLimitLine.Axes.Left.Maximum = 100D;
			this.gLimitLine.Axes.Left.MaximumOffset = 1;
			this.gLimitLine.Axes.Left.Minimum = 0D;
			this.gLimitLine.Axes.Left.MinimumOffset = 1;
			this.gLimitLine.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Left.MinorTicks.Length = 1;
			this.gLimitLine.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gLimitLine.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Left.Ticks.Length = 3;
			this.gLimitLine.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Left.Title.Font.Size = 9;
			this.gLimitLine.Axes.Left.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gLimitLine.Axes.Right.Automatic = false;
			this.gLimitLine.Axes.Right.AutomaticMaximum = false;
			this.gLimitLine.Axes.Right.AutomaticMinimum = false;
			this.gLimitLine.Axes.Right.AxisPen.Width = 1;
			this.gLimitLine.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Right.Labels.Font.Size = 9;
			this.gLimitLine.Axes.Right.Labels.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.Right.Labels.Separation = 1;
			this.gLimitLine.Axes.Right.Labels.ValueFormat = "0.#####;;0";
			this.gLimitLine.Axes.Right.Maximum = 100D;
			this.gLimitLine.Axes.Right.MaximumOffset = 1;
			this.gLimitLine.Axes.Right.Minimum = 0D;
			this.gLimitLine.Axes.Right.MinimumOffset = 1;
			this.gLimitLine.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Right.MinorTicks.Length = 1;
			this.gLimitLine.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gLimitLine.Axes.Right.RelativePosition = 1D;
			this.gLimitLine.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Right.Ticks.Length = 3;
			this.gLimitLine.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Right.Title.Font.Size = 9;
			this.gLimitLine.Axes.Right.Title.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.Right.Visible = false;
			// 
			// 
			// 
			this.gLimitLine.Axes.Top.Automatic = false;
			this.gLimitLine.Axes.Top.AutomaticMaximum = false;
			this.gLimitLine.Axes.Top.AutomaticMinimum = false;
			this.gLimitLine.Axes.Top.AxisPen.Width = 1;
			this.gLimitLine.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Top.Labels.Font.Size = 9;
			this.gLimitLine.Axes.Top.Labels.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.Top.Labels.Separation = 1;
			this.gLimitLine.Axes.Top.Labels.ValueFormat = "0.#####;;0";
			this.gLimitLine.Axes.Top.Maximum = 100D;
			this.gLimitLine.Axes.Top.MaximumOffset = 1;
			this.gLimitLine.Axes.Top.Minimum = 0D;
			this.gLimitLine.Axes.Top.MinimumOffset = 1;
			this.gLimitLine.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Top.MinorTicks.Length = 1;
			this.gLimitLine.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gLimitLine.Axes.Top.RelativePosition = 1D;
			this.gLimitLine.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
			this.gLimitLine.Axes.Top.Ticks.Length = 3;
			this.gLimitLine.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Axes.Top.Title.Font.Size = 9;
			this.gLimitLine.Axes.Top.Title.Font.SizeFloat = 9F;
			this.gLimitLine.Axes.Top.Visible = false;
			this.gLimitLine.BackColor = System.Drawing.Color.Transparent;
			this.gLimitLine.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.TripleBuffer;
			this.gLimitLine.CanMovePosLabelToHorizon = false;
			this.gLimitLine.Dock = System.Windows.Forms.DockStyle.Fill;
			// 
			// 
			// 
			this.gLimitLine.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Footer.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Footer.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gLimitLine.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Header.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Header.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Header.Font.Brush.Color = System.Drawing.Color.Black;
			this.gLimitLine.Header.Lines = new string[0];
			this.gLimitLine.Header.Visible = false;
			// 
			// 
			// 
			this.gLimitLine.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Legend.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Legend.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
			this.gLimitLine.Legend.Shadow.Visible = false;
			this.gLimitLine.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Legend.Title.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Legend.Visible = false;
			this.gLimitLine.Location = new System.Drawing.Point(0, 0);
			this.gLimitLine.Name = "gLimitLine";
			// 
			// 
			// 
			this.gLimitLine.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
			this.gLimitLine.Panel.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Panel.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
			this.gLimitLine.Panel.Brush.Gradient.Visible = false;
			this.gLimitLine.Panel.MarginBottom = 6D;
			this.gLimitLine.Panel.MarginLeft = 6D;
			this.gLimitLine.Panel.MarginRight = 6D;
			this.gLimitLine.Panel.MarginTop = 12D;
			this.gLimitLine.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
			this.gLimitLine.Panel.Transparent = true;
			this.gLimitLine.Panning.Allow = Steema.TeeChart.ScrollModes.None;
			this.gLimitLine.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
			this.gLimitLine.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
			this.gLimitLine.PosLabelTextAlign = Ralvero.Common.Data.Way2H.TopRight;
			this.gLimitLine.Series.Add(this.points1);
			this.gLimitLine.ShowPosLabel = false;
			this.gLimitLine.Size = new System.Drawing.Size(998, 217);
			// 
			// 
			// 
			this.gLimitLine.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.SubFooter.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gLimitLine.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.SubHeader.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.TabIndex = 1;
			this.gLimitLine.Tools.Add(this.colorLine1);
			// 
			// 
			// 
			this.gLimitLine.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Walls.Back.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.Walls.Back.Brush.Color = System.Drawing.Color.White;
			this.gLimitLine.Walls.Back.Brush.Gradient.Visible = false;
			// 
			// 
			// 
			this.gLimitLine.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gLimitLine.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Walls.Left.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gLimitLine.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gLimitLine.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gLimitLine.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
			this.gLimitLine.Walls.Right.Bevel.StringColorTwo = "FF808080";
			this.gLimitLine.WheelZoomAllow = null;
			// 
			// 
			// 
			this.gLimitLine.Zoom.Allow = false;
			this.gLimitLine.Zoom.AnimatedSteps = 16;
			this.gLimitLine.Zoom.Brush.Color = System.Drawing.Color.Blue;
			this.gLimitLine.Zoom.Brush.Visible = false;
			this.gLimitLine.Zoom.History = true;
			this.gLimitLine.Zoom.MinPixels = 4;
			this.gLimitLine.Zoom.Pen.Color = System.Drawing.Color.Blue;
			// 
			// points1
			// 
			this.points1.Color = System.Drawing.Color.FromArgb(((int)(((byte)(68)))), ((int)(((byte)(102)))), ((int)(((byte)(163)))));
			this.points1.ColorEach = false;
			this.points1.LabelMember = "Labels";
			this.points1.LinePen.Color = System.Drawing.Color.FromArgb(((int)(((byte)(146)))), ((int)(((byte)(94)))), ((int)(((byte)(32)))));
			// 
			// 
			// 
			this.points1.Marks.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.points1.Marks.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.points1.Marks.Bevel.StringColorOne = "FFFFFFFF";
			this.points1.Marks.Bevel.StringColorTwo = "FF808080";
			this.points1.Marks.Font.Name = "||ＭＳ Ｐゴシック||";
			// 
			// 
			// 
			this.points1.Marks.Symbol.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.points1.Marks.Symbol.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.points1.Marks.Symbol.Bevel.StringColorOne = "FFFFFFFF";
			this.points1.Marks.Symbol.Bevel.StringColorTwo = "FF808080";
			this.points1.Pointer.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(68)))), ((int)(((byte)(102)))), ((int)(((byte)(163)))));
			this.points1.Pointer.Brush.Gradient.StartColor = System.Drawing.Color.FromArgb(((int)(((byte)(68)))), ((int)(((byte)(102)))), ((int)(((byte)(163)))));
			this.points1.Pointer.Dark3D = false;
			this.points1.Pointer.Draw3D = false;
			this.points1.Pointer.InflateMargins = false;
			this.points1.Pointer.Pen.Color = System.Drawing.Color.FromArgb(((int)(((byte)(41)))), ((int)(((byte)(61)))), ((int)(((byte)(98)))));
			this.points1.Pointer.Pen.Visible = false;
			this.points1.Title = "points1";
			this.points1.XValues.DataMember = "X";
			this.points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending;
			this.points1.YValues.DataMember = "Y";
			// 
			// colorLine1
			// 
			this.colorLine1.AllowDrag = false;
			this.colorLine1.Axis = this.gLimitLine.Axes.Bottom;
			this.colorLine1.Value = 45D;
			// 
			// panel4
			// 
			this.panel4.Controls.Add(this.gCompliance);
			this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel4.Location = new System.Drawing.Point(3, 3);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(998, 113);
			this.panel4.TabIndex = 0;
			// 
			// gCompliance
			// 
			this.gCompliance.Aspect.View3D = false;
			// 
			// 
			// 
			this.gCompliance.Axes.Bottom.Automatic = false;
			this.gCompliance.Axes.Bottom.AutomaticMaximum = false;
			this.gCompliance.Axes.Bottom.AutomaticMinimum = false;
			this.gCompliance.Axes.Bottom.AxisPen.Width = 1;
			this.gCompliance.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Bottom.Labels.Font.Size = 9;
			this.gCompliance.Axes.Bottom.Labels.Font.SizeFloat = 9F;
			this.gCompliance.Axes.Bottom.Labels.Separation = 1;
			this.gCompliance.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
			this.gCompliance.Axes.Bottom.Maximum = 100D;
			this.gCompliance.Axes.Bottom.MaximumOffset = 1;
			this.gCompliance.Axes.Bottom.Minimum = 0D;
			this.gCompliance.Axes.Bottom.MinimumOffset = 1;
			this.gCompliance.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Bottom.MinorTicks.Length = 1;
			this.gCompliance.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gCompliance.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Bottom.Ticks.Length = 3;
			this.gCompliance.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Bottom.Title.Font.Size = 9;
			this.gCompliance.Axes.Bottom.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gCompliance.Axes.Depth.Automatic = false;
			this.gCompliance.Axes.Depth.AutomaticMaximum = false;
			this.gCompliance.Axes.Depth.AutomaticMinimum = false;
			this.gCompliance.Axes.Depth.AxisPen.Width = 1;
			this.gCompliance.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Depth.Labels.Font.Size = 9;
			this.gCompliance.Axes.Depth.Labels.Font.SizeFloat = 9F;
			this.gCompliance.Axes.Depth.Labels.Separation = 1;
			this.gCompliance.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
			this.gCompliance.Axes.Depth.LabelsAsSeriesTitles = true;
			this.gCompliance.Axes.Depth.Maximum = 100D;
			this.gCompliance.Axes.Depth.MaximumOffset = 1;
			this.gCompliance.Axes.Depth.Minimum = 0D;
			this.gCompliance.Axes.Depth.MinimumOffset = 1;
			this.gCompliance.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Depth.MinorTicks.Length = 1;
			this.gCompliance.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gCompliance.Axes.Depth.RelativePosition = 1D;
			this.gCompliance.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Depth.Ticks.Length = 3;
			this.gCompliance.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Depth.Title.Font.Size = 9;
			this.gCompliance.Axes.Depth.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gCompliance.Axes.DepthTop.Automatic = false;
			this.gCompliance.Axes.DepthTop.AutomaticMaximum = false;
			this.gCompliance.Axes.DepthTop.AutomaticMinimum = false;
			this.gCompliance.Axes.DepthTop.AxisPen.Width = 1;
			this.gCompliance.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.DepthTop.Labels.Font.Size = 9;
			this.gCompliance.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
			this.gCompliance.Axes.DepthTop.Labels.Separation = 1;
			this.gCompliance.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
			this.gCompliance.Axes.DepthTop.LabelsAsSeriesTitles = true;
			this.gCompliance.Axes.DepthTop.Maximum = 100D;
			this.gCompliance.Axes.DepthTop.MaximumOffset = 1;
			this.gCompliance.Axes.DepthTop.Minimum = 0D;
			this.gCompliance.Axes.DepthTop.MinimumOffset = 1;
			this.gCompliance.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.DepthTop.MinorTicks.Length = 1;
			this.gCompliance.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gCompliance.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.DepthTop.Ticks.Length = 3;
			this.gCompliance.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.DepthTop.Title.Font.Size = 9;
			this.gCompliance.Axes.DepthTop.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gCompliance.Axes.Left.Automatic = false;
			this.gCompliance.Axes.Left.AutomaticMaximum = false;
			this.gCompliance.Axes.Left.AutomaticMinimum = false;
			this.gCompliance.Axes.Left.AxisPen.Width = 1;
			this.gCompliance.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Left.Labels.Font.Size = 9;
			this.gCompliance.Axes.Left.Labels.Font.SizeFloat = 9F;
			this.gCompliance.Axes.Left.Labels.Separation = 1;
			this.gCompliance.Axes.Left.Labels.ValueFormat = "0.#####;;0";
			this.gCompliance.Axes.Left.Maximum = 100D;
			this.gCompliance.Axes.Left.MaximumOffset = 1;
			this.gCompliance.Axes.Left.Minimum = 0D;
			this.gCompliance.Axes.Left.MinimumOffset = 1;
			this.gCompliance.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Left.MinorTicks.Length = 1;
			this.gCompliance.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gCompliance.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Left.Ticks.Length = 3;
			this.gCompliance.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Left.Title.Font.Size = 9;
			this.gCompliance.Axes.Left.Title.Font.SizeFloat = 9F;
			// 
			// 
			// 
			this.gCompliance.Axes.Right.Automatic = false;
			this.gCompliance.Axes.Right.AutomaticMaximum = false;
			this.gCompliance.Axes.Right.AutomaticMinimum = false;
			this.gCompliance.Axes.Right.AxisPen.Width = 1;
			this.gCompliance.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Right.Labels.Font.Size = 9;
			this.gCompliance.Axes.Right.Labels.Font.SizeFloat = 9F;
			this.gCompliance.Axes.Right.Labels.Separation = 1;
			this.gCompliance.Axes.Right.Labels.ValueFormat = "0.#####;;0";
			this.gCompliance.Axes.Right.Maximum = 100D;
			this.gCompliance.Axes.Right.MaximumOffset = 1;
			this.gCompliance.Axes.Right.Minimum = 0D;
			this.gCompliance.Axes.Right.MinimumOffset = 1;
			this.gCompliance.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Right.MinorTicks.Length = 1;
			this.gCompliance.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gCompliance.Axes.Right.RelativePosition = 1D;
			this.gCompliance.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Right.Ticks.Length = 3;
			this.gCompliance.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Right.Title.Font.Size = 9;
			this.gCompliance.Axes.Right.Title.Font.SizeFloat = 9F;
			this.gCompliance.Axes.Right.Visible = false;
			// 
			// 
			// 
			this.gCompliance.Axes.Top.Automatic = false;
			this.gCompliance.Axes.Top.AutomaticMaximum = false;
			this.gCompliance.Axes.Top.AutomaticMinimum = false;
			this.gCompliance.Axes.Top.AxisPen.Width = 1;
			this.gCompliance.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Top.Labels.Font.Size = 9;
			this.gCompliance.Axes.Top.Labels.Font.SizeFloat = 9F;
			this.gCompliance.Axes.Top.Labels.Separation = 1;
			this.gCompliance.Axes.Top.Labels.ValueFormat = "0.#####;;0";
			this.gCompliance.Axes.Top.Maximum = 100D;
			this.gCompliance.Axes.Top.MaximumOffset = 1;
			this.gCompliance.Axes.Top.Minimum = 0D;
			this.gCompliance.Axes.Top.MinimumOffset = 1;
			this.gCompliance.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Top.MinorTicks.Length = 1;
			this.gCompliance.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
			this.gCompliance.Axes.Top.RelativePosition = 1D;
			this.gCompliance.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
			this.gCompliance.Axes.Top.Ticks.Length = 3;
			this.gCompliance.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Axes.Top.Title.Font.Size = 9;
			this.gCompliance.Axes.Top.Title.Font.SizeFloat = 9F;
			this.gCompliance.Axes.Top.Visible = false;
			this.gCompliance.BackColor = System.Drawing.Color.Transparent;
			this.gCompliance.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.TripleBuffer;
			this.gCompliance.CanMovePosLabelToHorizon = true;
			this.gCompliance.Dock = System.Windows.Forms.DockStyle.Fill;
			// 
			// 
			// 
			this.gCompliance.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Footer.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Footer.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gCompliance.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Header.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Header.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Header.Font.Brush.Color = System.Drawing.Color.Black;
			this.gCompliance.Header.Lines = new string[0];
			this.gCompliance.Header.Visible = false;
			// 
			// 
			// 
			this.gCompliance.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Legend.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Legend.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
			this.gCompliance.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Legend.Title.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Legend.Visible = false;
			this.gCompliance.Location = new System.Drawing.Point(0, 0);
			this.gCompliance.Name = "gCompliance";
			// 
			// 
			// 
			this.gCompliance.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
			this.gCompliance.Panel.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Panel.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
			this.gCompliance.Panel.Brush.Gradient.Visible = false;
			this.gCompliance.Panel.MarginBottom = 6D;
			this.gCompliance.Panel.MarginLeft = 6D;
			this.gCompliance.Panel.MarginRight = 6D;
			this.gCompliance.Panel.MarginTop = 12D;
			this.gCompliance.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
			this.gCompliance.Panel.Transparent = true;
			this.gCompliance.Panning.Allow = Steema.TeeChart.ScrollModes.None;
			this.gCompliance.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
			this.gCompliance.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
			this.gCompliance.PosLabelTextAlign = Ralvero.Common.Data.Way2H.TopRight;
			this.gCompliance.ShowPosLabel = true;
			this.gCompliance.Size = new System.Drawing.Size(998, 113);
			// 
			// 
			// 
			this.gCompliance.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.SubFooter.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gCompliance.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.SubHeader.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.TabIndex = 0;
			// 
			// 
			// 
			this.gCompliance.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Walls.Back.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.Walls.Back.Brush.Color = System.Drawing.Color.White;
			this.gCompliance.Walls.Back.Brush.Gradient.Visible = false;
			// 
			// 
			// 
			this.gCompliance.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gCompliance.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Walls.Left.Bevel.StringColorTwo = "FF808080";
			// 
			// 
			// 
			this.gCompliance.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
			this.gCompliance.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
			this.gCompliance.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
			this.gCompliance.Walls.Right.Bevel.StringColorTwo = "FF808080";
			this.gCompliance.WheelZoomAllow = null;
			// 
			// 
			// 
			this.gCompliance.Zoom.Allow = false;
			this.gCompliance.Zoom.AnimatedSteps = 16;
			this.gCompliance.Zoom.Brush.Color = System.Drawing.Color.Blue;
			this.gCompliance.Zoom.Brush.Visible = false;
			this.gCompliance.Zoom.History = true;
			this.gCompliance.Zoom.MinPixels = 4;
			this.gCompliance.Zoom.Pen.Color = System.Drawing.Color.Blue;
			// 
			// kmSplitter1
			// 
			this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
			this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
			this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.kmSplitter1.CanExpand = true;
			this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.kmSplitter1.Location = new System.Drawing.Point(0, 377);
			this.kmSplitter1.MinSize = 0;
			this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.kmSplitter1.Name = "kmSplitter1";
			this.kmSplitter1.Size = new System.Drawing.Size(1004, 10);
			this.kmSplitter1.TabIndex = 2;
			this.kmSplitter1.TabStop = false;
			// 
			// panel
			// 
			this.panel.Controls.Add(this.linerPanel19);
			this.panel.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel.Location = new System.Drawing.Point(0, 0);
			this.panel.Name = "panel";
			this.panel.Padding = new System.Windows.Forms.Padding(3);
			this.panel.Size = new System.Drawing.Size(1004, 35);
			this.panel.TabIndex = 2;
			// 
			// linerPanel19
			// 
			this.linerPanel19.Controls.Add(this.btnCalcResultExport);
			this.linerPanel19.Dock = System.Windows.Forms.DockStyle.Left;
			this.linerPanel19.Header.FontSize = 0F;
			this.linerPanel19.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel19.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel19.Header.Text = "";
			this.linerPanel19.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel19.Header.Visible = false;
			this.linerPanel19.Header.Width = 150;
			this.linerPanel19.Location = new System.Drawing.Point(3, 3);
			this.linerPanel19.Name = "linerPanel19";
			this.linerPanel19.Size = new System.Drawing.Size(200, 29);
			this.linerPanel19.TabIndex = 0;
			this.linerPanel19.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel19.UnderlineVisible = false;
			// 
			// btnCalcResultExport
			// 
			this.btnCalcResultExport.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCalcResultExport.BackgroundImage")));
			this.btnCalcResultExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCalcResultExport.BackgroundSize = 0;
			this.btnCalcResultExport.DisabledImage = null;
			this.btnCalcResultExport.EnabledImage = null;
			this.btnCalcResultExport.FillColor = System.Drawing.Color.Transparent;
			this.btnCalcResultExport.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel19.SetHorizontalDock(this.btnCalcResultExport, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnCalcResultExport.Location = new System.Drawing.Point(0, 0);
			this.btnCalcResultExport.Name = "btnCalcResultExport";
			this.btnCalcResultExport.Size = new System.Drawing.Size(150, 29);
			this.btnCalcResultExport.Style = Ralvero.Common.UI.ButtonStyle.Custom;
			this.btnCalcResultExport.TabIndex = 0;
			this.btnCalcResultExport.Text = "||計算結果出力||";
			this.btnCalcResultExport.UseVisualStyleBackColor = true;
			this.linerPanel19.SetVerticalDock(this.btnCalcResultExport, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			this.btnCalcResultExport.Click += new System.EventHandler(this.btnCalcResultExport_Click);
			// 
			// LimitLineForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1264, 681);
			this.ConfigTitleVisible = false;
			this.Name = "LimitLineForm";
			this.Text = "||安定限界線||";
			this.Load += new System.EventHandler(this.LimitLineForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlTool.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.pnlConfigTool.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			this.linerPanel2.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.pnlCalcParam.ResumeLayout(false);
			this.pnlCalcParam.PerformLayout();
			this.panel20.ResumeLayout(false);
			this.linerPanel17.ResumeLayout(false);
			this.linerPanel17.PerformLayout();
			this.linerPanel18.ResumeLayout(false);
			this.panel18.ResumeLayout(false);
			this.linerPanel15.ResumeLayout(false);
			this.linerPanel15.PerformLayout();
			this.linerPanel16.ResumeLayout(false);
			this.panel16.ResumeLayout(false);
			this.linerPanel9.ResumeLayout(false);
			this.linerPanel9.PerformLayout();
			this.linerPanel10.ResumeLayout(false);
			this.panel10.ResumeLayout(false);
			this.linerPanel7.ResumeLayout(false);
			this.linerPanel7.PerformLayout();
			this.linerPanel8.ResumeLayout(false);
			this.panel9.ResumeLayout(false);
			this.linerPanel5.ResumeLayout(false);
			this.linerPanel5.PerformLayout();
			this.linerPanel6.ResumeLayout(false);
			this.panel8.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			this.linerPanel4.ResumeLayout(false);
			this.panel7.ResumeLayout(false);
			this.linerPanel13.ResumeLayout(false);
			this.linerPanel13.PerformLayout();
			this.linerPanel14.ResumeLayout(false);
			this.panel6.ResumeLayout(false);
			this.linerPanel11.ResumeLayout(false);
			this.linerPanel11.PerformLayout();
			this.linerPanel12.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
			this.panel3.ResumeLayout(false);
			this.tableLayoutPanel1.ResumeLayout(false);
			this.panel5.ResumeLayout(false);
			this.panel4.ResumeLayout(false);
			this.panel.ResumeLayout(false);
			this.linerPanel19.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
