using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Ralvero.Common.UI;

using Ralvero.Common.Data;
using System.Collections.Concurrent;


namespace EvlaTix.CutResultOverlayPlugin.Forms
{
    /// <summary>
    /// 工程データ重ね合わせ画面
    /// </summary>
    public sealed partial class CutResultOverlayForm : MdiChildFormBase
    {
        /// <summary>
        /// コンポーネントの初期化
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle3 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CutResultOverlayForm));
            this.splitMain = new EvlaTix.KMLib.Controls.KmSplitContainer();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.legendView = new Ralvero.Common.UI.LegendView();
            this.panelEx2 = new Ralvero.Common.UI.LinerPanel();
            this.btnGraphConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator3 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboLogNo = new System.Windows.Forms.ComboBox();
            this.lblLogNo = new System.Windows.Forms.Label();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboTools = new System.Windows.Forms.ComboBox();
            this.lblTools = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboValue = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlPrgView = new System.Windows.Forms.Panel();
            this.ctrlPrgView = new EvlaTix.KMV.Controls.PrgCodeViewCtrl();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.panel1 = new System.Windows.Forms.Panel();
            this.graphTimeValue = new Ralvero.Common.UI.TChartEx();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.btnExcelOut = new EvlaTix.KMLib.Controls.KmButton();
            this.btnRefreshGraph = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlSelectProcess = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.btnProcessList = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblProcess = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.dtpEnd = new System.Windows.Forms.DateTimePicker();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.picDate = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.dtpStart = new System.Windows.Forms.DateTimePicker();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.pnlHighSamplingConfig = new System.Windows.Forms.Panel();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.btnHighSamplingSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.lblHighSamplingName = new System.Windows.Forms.Label();
            this.caption6 = new Ralvero.Common.UI.Caption();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectMcs = new EvlaTix.KMLib.Controls.KmButton();
            this.lblMc = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.cboDataType = new System.Windows.Forms.ComboBox();
            this.caption5 = new Ralvero.Common.UI.Caption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.outputShortcutFileCtrl1 = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
            this.btnShowCutPathGraph = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.dgvProcessEnd = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmProcessCheck = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.clmProcessStart = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessEnd = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmRunningTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.lblSelectedCount = new System.Windows.Forms.Label();
            this.lblItemTitle = new System.Windows.Forms.Label();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.panelEx4 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.btnGetProcessEnd = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitMain)).BeginInit();
            this.splitMain.Panel1.SuspendLayout();
            this.splitMain.Panel2.SuspendLayout();
            this.splitMain.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panelEx1.SuspendLayout();
            this.panelEx2.SuspendLayout();
            this.pnlPrgView.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel5.SuspendLayout();
            this.pnlSelectProcess.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).BeginInit();
            this.linerPanel6.SuspendLayout();
            this.pnlHighSamplingConfig.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvProcessEnd)).BeginInit();
            this.linerPanel9.SuspendLayout();
            this.panelEx4.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.AutoScrollMinSize = new System.Drawing.Size(0, 720);
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.panel2);
            this.pnlConfig.Controls.Add(this.panel5);
            this.pnlConfig.Size = new System.Drawing.Size(350, 645);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnShowCutPathGraph);
            this.pnlTool.Controls.Add(this.outputShortcutFileCtrl1);
            this.pnlTool.Controls.Add(this.btnExcelOut);
            this.pnlTool.Size = new System.Drawing.Size(1536, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.splitMain);
            this.pnlMain.Location = new System.Drawing.Point(360, 38);
            this.pnlMain.Size = new System.Drawing.Size(1176, 735);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel4);
            this.pnlConfigTool.Size = new System.Drawing.Size(350, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 773);
            this.pnlBottom.Size = new System.Drawing.Size(1536, 0);
            // 
            // splitMain
            // 
            this.splitMain.BackColor = System.Drawing.SystemColors.Control;
            this.splitMain.CanExpand = true;
            this.splitMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitMain.Location = new System.Drawing.Point(0, 0);
            this.splitMain.MouseOverSplitterColor = System.Drawing.Color.Empty;
            this.splitMain.Name = "splitMain";
            this.splitMain.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitMain.Panel1
            // 
            this.splitMain.Panel1.BackColor = System.Drawing.SystemColors.Control;
            this.splitMain.Panel1.Controls.Add(this.panel3);
            this.splitMain.Panel1MinSize = 0;
            // 
            // splitMain.Panel2
            // 
            this.splitMain.Panel2.BackColor = System.Drawing.SystemColors.Control;
            this.splitMain.Panel2.Controls.Add(this.pnlPrgView);
            this.splitMain.Panel2MinSize = 0;
            this.splitMain.Size = new System.Drawing.Size(1176, 735);
            this.splitMain.SplitterDistance = 369;
            this.splitMain.SplitterWidth = 10;
            this.splitMain.TabIndex = 1;
            this.splitMain.TabStop = false;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panelEx1);
            this.panel3.Controls.Add(this.panelEx2);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1176, 369);
            this.panel3.TabIndex = 0;
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Controls.Add(this.graph);
            this.panelEx1.Controls.Add(this.legendView);
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 41);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(1176, 328);
            this.panelEx1.TabIndex = 2;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 100D;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0D;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100D;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0D;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Depth.RelativePosition = 1D;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100D;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0D;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100D;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0D;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100D;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0D;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Right.RelativePosition = 1D;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100D;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0D;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Top.RelativePosition = 1D;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.CanMovePosLabelToVertical = true;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.Name = "graph";
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Left;
            this.graph.ShowPosLabel = true;
            this.graph.Size = new System.Drawing.Size(945, 328);
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.TabIndex = 0;
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.WheelZoomAllow = null;
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.graph.MouseClick += new System.Windows.Forms.MouseEventHandler(this.graph_MouseClick);
            // 
            // legendView
            // 
            this.legendView.BackColor = System.Drawing.SystemColors.Control;
            this.legendView.CanContainInvisibleSeries = true;
            this.legendView.CheckIsSwitchOnlyByGlyph = true;
            this.legendView.CheckVisible = true;
            this.legendView.ColorTextEnabled = false;
            this.legendView.Dock = System.Windows.Forms.DockStyle.Right;
            this.legendView.HighlightForeColor = System.Drawing.Color.Empty;
            this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Vertical;
            this.legendView.ItemHeight = 30;
            this.legendView.ItemSeparatorSize = 4;
            this.legendView.ItemWidth = 100;
            this.legendView.Location = new System.Drawing.Point(945, 0);
            this.legendView.Margin = new System.Windows.Forms.Padding(0);
            this.legendView.MarkWidth = 20;
            this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
            this.legendView.Name = "legendView";
            this.legendView.Size = new System.Drawing.Size(231, 328);
            this.legendView.TabIndex = 1;
            this.legendView.WordWrap = false;
            this.legendView.ItemClick += new System.EventHandler<Ralvero.Common.UI.LegendViewItemClickEventArgs>(this.legendView_ItemClick);
            this.legendView.ItemDoubleClick += new System.EventHandler<Ralvero.Common.UI.LegendViewItemClickEventArgs>(this.legendView_ItemDoubleClick);
            // 
            // panelEx2
            // 
            this.panelEx2.BackColor = System.Drawing.Color.Transparent;
            this.panelEx2.Controls.Add(this.btnGraphConfig);
            this.panelEx2.Controls.Add(this.linerPanelSeparator3);
            this.panelEx2.Controls.Add(this.cboLogNo);
            this.panelEx2.Controls.Add(this.lblLogNo);
            this.panelEx2.Controls.Add(this.linerPanelSeparator2);
            this.panelEx2.Controls.Add(this.cboTools);
            this.panelEx2.Controls.Add(this.lblTools);
            this.panelEx2.Controls.Add(this.linerPanelSeparator1);
            this.panelEx2.Controls.Add(this.cboValue);
            this.panelEx2.Controls.Add(this.label1);
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx2.Header.FontSize = 0F;
            this.panelEx2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panelEx2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panelEx2.Header.Text = "";
            this.panelEx2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panelEx2.Header.Visible = false;
            this.panelEx2.Header.Width = 150;
            this.panelEx2.Location = new System.Drawing.Point(0, 0);
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.Padding = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.panelEx2.Size = new System.Drawing.Size(1176, 41);
            this.panelEx2.TabIndex = 1;
            this.panelEx2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.UnderlineVisible = false;
            // 
            // btnGraphConfig
            // 
            this.btnGraphConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphConfig.BackgroundImage")));
            this.btnGraphConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnGraphConfig.BackgroundSize = 0;
            this.btnGraphConfig.DisabledImage = null;
            this.btnGraphConfig.EnabledImage = null;
            this.btnGraphConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnGraphConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.SetHorizontalDock(this.btnGraphConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnGraphConfig.Location = new System.Drawing.Point(910, 3);
            this.btnGraphConfig.Name = "btnGraphConfig";
            this.btnGraphConfig.Size = new System.Drawing.Size(141, 35);
            this.btnGraphConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnGraphConfig.TabIndex = 12;
            this.btnGraphConfig.Text = "||グラフ設定||";
            this.btnGraphConfig.UseVisualStyleBackColor = true;
            this.panelEx2.SetVerticalDock(this.btnGraphConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnGraphConfig.Click += new System.EventHandler(this.btnGraphConfig_Click);
            // 
            // linerPanelSeparator3
            // 
            this.panelEx2.SetHorizontalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator3.Location = new System.Drawing.Point(890, 3);
            this.linerPanelSeparator3.Name = "linerPanelSeparator3";
            this.linerPanelSeparator3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator3.SeparatorWidth = 1;
            this.linerPanelSeparator3.Size = new System.Drawing.Size(20, 35);
            this.linerPanelSeparator3.TabIndex = 11;
            this.panelEx2.SetVerticalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboLogNo
            // 
            this.cboLogNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboLogNo.FormattingEnabled = true;
            this.panelEx2.SetHorizontalDock(this.cboLogNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboLogNo.Location = new System.Drawing.Point(790, 10);
            this.cboLogNo.Name = "cboLogNo";
            this.cboLogNo.Size = new System.Drawing.Size(100, 20);
            this.cboLogNo.TabIndex = 10;
            this.panelEx2.SetVerticalDock(this.cboLogNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboLogNo.SelectedIndexChanged += new System.EventHandler(this.cboValue_SelectionChangeCommitted);
            // 
            // lblLogNo
            // 
            this.panelEx2.SetHorizontalDock(this.lblLogNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblLogNo.Location = new System.Drawing.Point(640, 3);
            this.lblLogNo.Name = "lblLogNo";
            this.lblLogNo.Size = new System.Drawing.Size(150, 35);
            this.lblLogNo.TabIndex = 9;
            this.lblLogNo.Text = "||溶接LOG番号||";
            this.lblLogNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.panelEx2.SetVerticalDock(this.lblLogNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanelSeparator2
            // 
            this.panelEx2.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(620, 3);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator2.SeparatorWidth = 1;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(20, 35);
            this.linerPanelSeparator2.TabIndex = 8;
            this.panelEx2.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboTools
            // 
            this.cboTools.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTools.FormattingEnabled = true;
            this.panelEx2.SetHorizontalDock(this.cboTools, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboTools.Location = new System.Drawing.Point(440, 10);
            this.cboTools.Name = "cboTools";
            this.cboTools.Size = new System.Drawing.Size(180, 20);
            this.cboTools.TabIndex = 3;
            this.panelEx2.SetVerticalDock(this.cboTools, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboTools.SelectionChangeCommitted += new System.EventHandler(this.cboValue_SelectionChangeCommitted);
            // 
            // lblTools
            // 
            this.panelEx2.SetHorizontalDock(this.lblTools, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTools.Location = new System.Drawing.Point(320, 3);
            this.lblTools.Name = "lblTools";
            this.lblTools.Size = new System.Drawing.Size(120, 35);
            this.lblTools.TabIndex = 2;
            this.lblTools.Text = "||工具制限||";
            this.lblTools.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.panelEx2.SetVerticalDock(this.lblTools, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanelSeparator1
            // 
            this.panelEx2.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(300, 3);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(20, 35);
            this.linerPanelSeparator1.TabIndex = 7;
            this.panelEx2.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboValue
            // 
            this.cboValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboValue.FormattingEnabled = true;
            this.panelEx2.SetHorizontalDock(this.cboValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboValue.Location = new System.Drawing.Point(120, 10);
            this.cboValue.Name = "cboValue";
            this.cboValue.Size = new System.Drawing.Size(180, 20);
            this.cboValue.TabIndex = 1;
            this.panelEx2.SetVerticalDock(this.cboValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboValue.SelectionChangeCommitted += new System.EventHandler(this.cboValue_SelectionChangeCommitted);
            // 
            // label1
            // 
            this.panelEx2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(120, 35);
            this.label1.TabIndex = 0;
            this.label1.Text = "||グラフ表示値||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.panelEx2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlPrgView
            // 
            this.pnlPrgView.Controls.Add(this.ctrlPrgView);
            this.pnlPrgView.Controls.Add(this.kmSplitter1);
            this.pnlPrgView.Controls.Add(this.panel1);
            this.pnlPrgView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlPrgView.Location = new System.Drawing.Point(0, 0);
            this.pnlPrgView.Name = "pnlPrgView";
            this.pnlPrgView.Size = new System.Drawing.Size(1176, 356);
            this.pnlPrgView.TabIndex = 0;
            // 
            // ctrlPrgView
            // 
            this.ctrlPrgView.CodeSelectEnabled = true;
            this.ctrlPrgView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlPrgView.EnableMultiSelect = false;
            this.ctrlPrgView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlPrgView.Location = new System.Drawing.Point(0, 0);
            this.ctrlPrgView.Name = "ctrlPrgView";
            this.ctrlPrgView.PgComboEnabled = false;
            this.ctrlPrgView.Size = new System.Drawing.Size(671, 356);
            this.ctrlPrgView.TabIndex = 0;
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
            this.kmSplitter1.Location = new System.Drawing.Point(671, 0);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(10, 356);
            this.kmSplitter1.TabIndex = 2;
            this.kmSplitter1.TabStop = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.graphTimeValue);
            this.panel1.Controls.Add(this.caption1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(681, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(495, 356);
            this.panel1.TabIndex = 3;
            // 
            // graphTimeValue
            // 
            this.graphTimeValue.Aspect.View3D = false;
            this.graphTimeValue.Axes.Bottom.Automatic = false;
            this.graphTimeValue.Axes.Bottom.AutomaticMaximum = false;
            this.graphTimeValue.Axes.Bottom.AutomaticMinimum = false;
            this.graphTimeValue.Axes.Bottom.AxisPen.Width = 1;
            this.graphTimeValue.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Bottom.Labels.Font.Size = 9;
            this.graphTimeValue.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Bottom.Labels.Separation = 1;
            this.graphTimeValue.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graphTimeValue.Axes.Bottom.Maximum = 100D;
            this.graphTimeValue.Axes.Bottom.MaximumOffset = 1;
            this.graphTimeValue.Axes.Bottom.Minimum = 0D;
            this.graphTimeValue.Axes.Bottom.MinimumOffset = 1;
            this.graphTimeValue.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Bottom.MinorTicks.Length = 1;
            this.graphTimeValue.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graphTimeValue.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Bottom.Ticks.Length = 3;
            this.graphTimeValue.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Bottom.Title.Font.Size = 9;
            this.graphTimeValue.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Depth.Automatic = false;
            this.graphTimeValue.Axes.Depth.AutomaticMaximum = false;
            this.graphTimeValue.Axes.Depth.AutomaticMinimum = false;
            this.graphTimeValue.Axes.Depth.AxisPen.Width = 1;
            this.graphTimeValue.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Depth.Labels.Font.Size = 9;
            this.graphTimeValue.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Depth.Labels.Separation = 1;
            this.graphTimeValue.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graphTimeValue.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graphTimeValue.Axes.Depth.Maximum = 100D;
            this.graphTimeValue.Axes.Depth.MaximumOffset = 1;
            this.graphTimeValue.Axes.Depth.Minimum = 0D;
            this.graphTimeValue.Axes.Depth.MinimumOffset = 1;
            this.graphTimeValue.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Depth.MinorTicks.Length = 1;
            this.graphTimeValue.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graphTimeValue.Axes.Depth.RelativePosition = 1D;
            this.graphTimeValue.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Depth.Ticks.Length = 3;
            this.graphTimeValue.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Depth.Title.Font.Size = 9;
            this.graphTimeValue.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.DepthTop.Automatic = false;
            this.graphTimeValue.Axes.DepthTop.AutomaticMaximum = false;
            this.graphTimeValue.Axes.DepthTop.AutomaticMinimum = false;
            this.graphTimeValue.Axes.DepthTop.AxisPen.Width = 1;
            this.graphTimeValue.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.DepthTop.Labels.Font.Size = 9;
            this.graphTimeValue.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.DepthTop.Labels.Separation = 1;
            this.graphTimeValue.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graphTimeValue.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graphTimeValue.Axes.DepthTop.Maximum = 100D;
            this.graphTimeValue.Axes.DepthTop.MaximumOffset = 1;
            this.graphTimeValue.Axes.DepthTop.Minimum = 0D;
            this.graphTimeValue.Axes.DepthTop.MinimumOffset = 1;
            this.graphTimeValue.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.DepthTop.MinorTicks.Length = 1;
            this.graphTimeValue.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graphTimeValue.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.DepthTop.Ticks.Length = 3;
            this.graphTimeValue.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.DepthTop.Title.Font.Size = 9;
            this.graphTimeValue.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Left.Automatic = false;
            this.graphTimeValue.Axes.Left.AutomaticMaximum = false;
            this.graphTimeValue.Axes.Left.AutomaticMinimum = false;
            this.graphTimeValue.Axes.Left.AxisPen.Width = 1;
            this.graphTimeValue.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Left.Labels.Font.Size = 9;
            this.graphTimeValue.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Left.Labels.Separation = 1;
            this.graphTimeValue.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graphTimeValue.Axes.Left.Maximum = 100D;
            this.graphTimeValue.Axes.Left.MaximumOffset = 1;
            this.graphTimeValue.Axes.Left.Minimum = 0D;
            this.graphTimeValue.Axes.Left.MinimumOffset = 1;
            this.graphTimeValue.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Left.MinorTicks.Length = 1;
            this.graphTimeValue.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graphTimeValue.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Left.Ticks.Length = 3;
            this.graphTimeValue.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Left.Title.Font.Size = 9;
            this.graphTimeValue.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Right.Automatic = false;
            this.graphTimeValue.Axes.Right.AutomaticMaximum = false;
            this.graphTimeValue.Axes.Right.AutomaticMinimum = false;
            this.graphTimeValue.Axes.Right.AxisPen.Width = 1;
            this.graphTimeValue.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Right.Labels.Font.Size = 9;
            this.graphTimeValue.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Right.Labels.Separation = 1;
            this.graphTimeValue.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graphTimeValue.Axes.Right.Maximum = 100D;
            this.graphTimeValue.Axes.Right.MaximumOffset = 1;
            this.graphTimeValue.Axes.Right.Minimum = 0D;
            this.graphTimeValue.Axes.Right.MinimumOffset = 1;
            this.graphTimeValue.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Right.MinorTicks.Length = 1;
            this.graphTimeValue.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graphTimeValue.Axes.Right.RelativePosition = 1D;
            this.graphTimeValue.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Right.Ticks.Length = 3;
            this.graphTimeValue.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Right.Title.Font.Size = 9;
            this.graphTimeValue.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Right.Visible = false;
            this.graphTimeValue.Axes.Top.Automatic = false;
            this.graphTimeValue.Axes.Top.AutomaticMaximum = false;
            this.graphTimeValue.Axes.Top.AutomaticMinimum = false;
            this.graphTimeValue.Axes.Top.AxisPen.Width = 1;
            this.graphTimeValue.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Top.Labels.Font.Size = 9;
            this.graphTimeValue.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Top.Labels.Separation = 1;
            this.graphTimeValue.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graphTimeValue.Axes.Top.Maximum = 100D;
            this.graphTimeValue.Axes.Top.MaximumOffset = 1;
            this.graphTimeValue.Axes.Top.Minimum = 0D;
            this.graphTimeValue.Axes.Top.MinimumOffset = 1;
            this.graphTimeValue.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Top.MinorTicks.Length = 1;
            this.graphTimeValue.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graphTimeValue.Axes.Top.RelativePosition = 1D;
            this.graphTimeValue.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Axes.Top.Ticks.Length = 3;
            this.graphTimeValue.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Axes.Top.Title.Font.Size = 9;
            this.graphTimeValue.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graphTimeValue.Axes.Top.Visible = false;
            this.graphTimeValue.BackColor = System.Drawing.Color.Transparent;
            this.graphTimeValue.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
            this.graphTimeValue.CanMovePosLabelToHorizon = false;
            this.graphTimeValue.CanMovePosLabelToVertical = true;
            this.graphTimeValue.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graphTimeValue.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Footer.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Header.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graphTimeValue.Header.Lines = new string[0];
            this.graphTimeValue.Header.Visible = false;
            this.graphTimeValue.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Legend.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graphTimeValue.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Legend.Visible = false;
            this.graphTimeValue.Location = new System.Drawing.Point(0, 25);
            this.graphTimeValue.Name = "graphTimeValue";
            this.graphTimeValue.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graphTimeValue.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Panel.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graphTimeValue.Panel.Brush.Gradient.Visible = false;
            this.graphTimeValue.Panel.MarginBottom = 6D;
            this.graphTimeValue.Panel.MarginLeft = 6D;
            this.graphTimeValue.Panel.MarginRight = 6D;
            this.graphTimeValue.Panel.MarginTop = 12D;
            this.graphTimeValue.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graphTimeValue.Panel.Transparent = true;
            this.graphTimeValue.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graphTimeValue.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graphTimeValue.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graphTimeValue.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Left;
            this.graphTimeValue.ShowPosLabel = false;
            this.graphTimeValue.Size = new System.Drawing.Size(495, 331);
            this.graphTimeValue.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.TabIndex = 1;
            this.graphTimeValue.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graphTimeValue.Walls.Back.Brush.Gradient.Visible = false;
            this.graphTimeValue.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graphTimeValue.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graphTimeValue.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graphTimeValue.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graphTimeValue.WheelZoomAllow = null;
            this.graphTimeValue.Zoom.Allow = false;
            this.graphTimeValue.Zoom.AnimatedSteps = 16;
            this.graphTimeValue.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graphTimeValue.Zoom.Brush.Visible = false;
            this.graphTimeValue.Zoom.History = true;
            this.graphTimeValue.Zoom.MinPixels = 4;
            this.graphTimeValue.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(495, 25);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Small;
            this.caption1.TabIndex = 2;
            this.caption1.TabStop = false;
            this.caption1.Text = "||時系列変化||";
            // 
            // btnExcelOut
            // 
            this.btnExcelOut.AutoSize = true;
            this.btnExcelOut.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelOut.BackgroundImage")));
            this.btnExcelOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelOut.BackgroundSize = 0;
            this.btnExcelOut.DisabledImage = null;
            this.btnExcelOut.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnExcelOut.EnabledImage = null;
            this.btnExcelOut.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelOut.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelOut.Image = global::EvlaTix.CutResultOverlayPlugin.Properties.Resources.Excel20;
            this.btnExcelOut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOut.Location = new System.Drawing.Point(2, 2);
            this.btnExcelOut.Name = "btnExcelOut";
            this.btnExcelOut.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcelOut.Size = new System.Drawing.Size(153, 30);
            this.btnExcelOut.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelOut.TabIndex = 5;
            this.btnExcelOut.Text = "||EXCEL出力||";
            this.btnExcelOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOut.UseVisualStyleBackColor = true;
            this.btnExcelOut.Click += new System.EventHandler(this.btnExcelOut_Click);
            // 
            // btnRefreshGraph
            // 
            this.btnRefreshGraph.BackColor = System.Drawing.Color.Transparent;
            this.btnRefreshGraph.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefreshGraph.BackgroundImage")));
            this.btnRefreshGraph.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefreshGraph.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnRefreshGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefreshGraph.Image = global::EvlaTix.CutResultOverlayPlugin.Properties.Resources.Graph24;
            this.btnRefreshGraph.Location = new System.Drawing.Point(90, 5);
            this.btnRefreshGraph.Name = "btnRefreshGraph";
            this.btnRefreshGraph.Size = new System.Drawing.Size(170, 50);
            this.btnRefreshGraph.TabIndex = 2;
            this.btnRefreshGraph.Text = "||グラフ表示||";
            this.linerPanel4.SetVerticalDock(this.btnRefreshGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefreshGraph.Click += new System.EventHandler(this.btnRefreshGraph_Click);
            // 
            // panel5
            // 
            this.panel5.AutoSize = true;
            this.panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel5.Controls.Add(this.pnlSelectProcess);
            this.panel5.Controls.Add(this.linerPanel1);
            this.panel5.Controls.Add(this.linerPanel8);
            this.panel5.Controls.Add(this.linerPanel6);
            this.panel5.Controls.Add(this.caption4);
            this.panel5.Controls.Add(this.pnlHighSamplingConfig);
            this.panel5.Controls.Add(this.linerPanel5);
            this.panel5.Controls.Add(this.lblMc);
            this.panel5.Controls.Add(this.caption2);
            this.panel5.Controls.Add(this.linerPanel3);
            this.panel5.Controls.Add(this.caption5);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(6, 6);
            this.panel5.Name = "panel5";
            this.panel5.Padding = new System.Windows.Forms.Padding(5, 0, 0, 0);
            this.panel5.Size = new System.Drawing.Size(321, 403);
            this.panel5.TabIndex = 2;
            // 
            // pnlSelectProcess
            // 
            this.pnlSelectProcess.AutoSize = true;
            this.pnlSelectProcess.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlSelectProcess.Controls.Add(this.linerPanel7);
            this.pnlSelectProcess.Controls.Add(this.linerPanel2);
            this.pnlSelectProcess.Controls.Add(this.caption3);
            this.pnlSelectProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSelectProcess.Location = new System.Drawing.Point(5, 287);
            this.pnlSelectProcess.Name = "pnlSelectProcess";
            this.pnlSelectProcess.Size = new System.Drawing.Size(316, 116);
            this.pnlSelectProcess.TabIndex = 57;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.btnProcessList);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 86);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel7.Size = new System.Drawing.Size(316, 30);
            this.linerPanel7.TabIndex = 52;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // btnProcessList
            // 
            this.btnProcessList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcessList.BackgroundImage")));
            this.btnProcessList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcessList.BackgroundSize = 0;
            this.btnProcessList.DisabledImage = null;
            this.btnProcessList.EnabledImage = null;
            this.btnProcessList.FillColor = System.Drawing.Color.Transparent;
            this.btnProcessList.FillColor2 = System.Drawing.Color.Transparent;
            this.btnProcessList.FlatAppearance.BorderSize = 0;
            this.linerPanel7.SetHorizontalDock(this.btnProcessList, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnProcessList.Location = new System.Drawing.Point(177, 0);
            this.btnProcessList.Name = "btnProcessList";
            this.btnProcessList.Size = new System.Drawing.Size(139, 30);
            this.btnProcessList.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnProcessList.TabIndex = 0;
            this.btnProcessList.Text = "||工程選択||";
            this.btnProcessList.UseVisualStyleBackColor = true;
            this.linerPanel7.SetVerticalDock(this.btnProcessList, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnProcessList.Click += new System.EventHandler(this.btnProcessList_Click);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblProcess);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 26);
            this.linerPanel2.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel2.Size = new System.Drawing.Size(316, 60);
            this.linerPanel2.TabIndex = 51;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblProcess
            // 
            this.linerPanel2.SetHorizontalDock(this.lblProcess, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblProcess.Location = new System.Drawing.Point(10, 0);
            this.lblProcess.Name = "lblProcess";
            this.lblProcess.Size = new System.Drawing.Size(306, 60);
            this.lblProcess.TabIndex = 1;
            this.lblProcess.Text = "***";
            this.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.lblProcess, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(316, 26);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 3;
            this.caption3.TabStop = false;
            this.caption3.Text = "||対象工程||";
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.dtpEnd);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(5, 260);
            this.linerPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel1.Size = new System.Drawing.Size(316, 27);
            this.linerPanel1.TabIndex = 50;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // dtpEnd
            // 
            this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.linerPanel1.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpEnd.Location = new System.Drawing.Point(10, 2);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(306, 22);
            this.dtpEnd.TabIndex = 10;
            this.linerPanel1.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dtpEnd.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // linerPanel8
            // 
            this.linerPanel8.AutoSize = true;
            this.linerPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel8.Controls.Add(this.picDate);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(5, 246);
            this.linerPanel8.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel8.Size = new System.Drawing.Size(316, 14);
            this.linerPanel8.TabIndex = 49;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // picDate
            // 
            this.picDate.DarkModeImageInvert = true;
            this.linerPanel8.SetHorizontalDock(this.picDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.picDate.Image = global::EvlaTix.CutResultOverlayPlugin.Properties.Resources.ArrowBottom14B;
            this.picDate.Location = new System.Drawing.Point(156, 0);
            this.picDate.Margin = new System.Windows.Forms.Padding(0);
            this.picDate.Name = "picDate";
            this.picDate.Size = new System.Drawing.Size(14, 14);
            this.picDate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picDate.TabIndex = 4;
            this.picDate.TabStop = false;
            this.linerPanel8.SetVerticalDock(this.picDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel6
            // 
            this.linerPanel6.AutoSize = true;
            this.linerPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel6.Controls.Add(this.dtpStart);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(5, 219);
            this.linerPanel6.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel6.Size = new System.Drawing.Size(316, 27);
            this.linerPanel6.TabIndex = 48;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // dtpStart
            // 
            this.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.linerPanel6.SetHorizontalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpStart.Location = new System.Drawing.Point(10, 2);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(306, 22);
            this.dtpStart.TabIndex = 8;
            this.linerPanel6.SetVerticalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dtpStart.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(5, 193);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(316, 26);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption4.TabIndex = 4;
            this.caption4.TabStop = false;
            this.caption4.Text = "||対象期間||";
            // 
            // pnlHighSamplingConfig
            // 
            this.pnlHighSamplingConfig.AutoSize = true;
            this.pnlHighSamplingConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlHighSamplingConfig.Controls.Add(this.linerPanel10);
            this.pnlHighSamplingConfig.Controls.Add(this.lblHighSamplingName);
            this.pnlHighSamplingConfig.Controls.Add(this.caption6);
            this.pnlHighSamplingConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHighSamplingConfig.Location = new System.Drawing.Point(5, 124);
            this.pnlHighSamplingConfig.Name = "pnlHighSamplingConfig";
            this.pnlHighSamplingConfig.Size = new System.Drawing.Size(316, 69);
            this.pnlHighSamplingConfig.TabIndex = 56;
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.btnHighSamplingSelect);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 39);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel10.Size = new System.Drawing.Size(316, 30);
            this.linerPanel10.TabIndex = 57;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // btnHighSamplingSelect
            // 
            this.btnHighSamplingSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnHighSamplingSelect.BackgroundImage")));
            this.btnHighSamplingSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnHighSamplingSelect.BackgroundSize = 0;
            this.btnHighSamplingSelect.DisabledImage = null;
            this.btnHighSamplingSelect.EnabledImage = null;
            this.btnHighSamplingSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnHighSamplingSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnHighSamplingSelect.FlatAppearance.BorderSize = 0;
            this.linerPanel10.SetHorizontalDock(this.btnHighSamplingSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnHighSamplingSelect.Location = new System.Drawing.Point(177, 0);
            this.btnHighSamplingSelect.Name = "btnHighSamplingSelect";
            this.btnHighSamplingSelect.Size = new System.Drawing.Size(139, 30);
            this.btnHighSamplingSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnHighSamplingSelect.TabIndex = 0;
            this.btnHighSamplingSelect.Text = "||設定選択||";
            this.btnHighSamplingSelect.UseVisualStyleBackColor = true;
            this.linerPanel10.SetVerticalDock(this.btnHighSamplingSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnHighSamplingSelect.Click += new System.EventHandler(this.btnHighSamplingSelect_Click);
            // 
            // lblHighSamplingName
            // 
            this.lblHighSamplingName.AutoSize = true;
            this.lblHighSamplingName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHighSamplingName.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblHighSamplingName.Location = new System.Drawing.Point(0, 26);
            this.lblHighSamplingName.Name = "lblHighSamplingName";
            this.lblHighSamplingName.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblHighSamplingName.Size = new System.Drawing.Size(38, 13);
            this.lblHighSamplingName.TabIndex = 56;
            this.lblHighSamplingName.Text = "***";
            this.lblHighSamplingName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // caption6
            // 
            this.caption6.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption6.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption6.Location = new System.Drawing.Point(0, 0);
            this.caption6.Name = "caption6";
            this.caption6.Size = new System.Drawing.Size(316, 26);
            this.caption6.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption6.TabIndex = 55;
            this.caption6.TabStop = false;
            this.caption6.Text = "||対象高サンプリング設定||";
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnSelectMcs);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(5, 94);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel5.Size = new System.Drawing.Size(316, 30);
            this.linerPanel5.TabIndex = 47;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnSelectMcs
            // 
            this.btnSelectMcs.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMcs.BackgroundImage")));
            this.btnSelectMcs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMcs.BackgroundSize = 0;
            this.btnSelectMcs.DisabledImage = null;
            this.btnSelectMcs.EnabledImage = null;
            this.btnSelectMcs.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMcs.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectMcs.FlatAppearance.BorderSize = 0;
            this.linerPanel5.SetHorizontalDock(this.btnSelectMcs, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnSelectMcs.Location = new System.Drawing.Point(177, 0);
            this.btnSelectMcs.Name = "btnSelectMcs";
            this.btnSelectMcs.Size = new System.Drawing.Size(139, 30);
            this.btnSelectMcs.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSelectMcs.TabIndex = 0;
            this.btnSelectMcs.Text = "||設備選択||";
            this.btnSelectMcs.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.btnSelectMcs, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnSelectMcs.Click += new System.EventHandler(this.btnSelectMcs_Click);
            // 
            // lblMc
            // 
            this.lblMc.AutoSize = true;
            this.lblMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMc.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMc.Location = new System.Drawing.Point(5, 81);
            this.lblMc.Name = "lblMc";
            this.lblMc.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblMc.Size = new System.Drawing.Size(38, 13);
            this.lblMc.TabIndex = 1;
            this.lblMc.Text = "***";
            this.lblMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(5, 55);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(316, 26);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 1;
            this.caption2.TabStop = false;
            this.caption2.Text = "||設備||";
            // 
            // linerPanel3
            // 
            this.linerPanel3.AutoSize = true;
            this.linerPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel3.Controls.Add(this.cboDataType);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(5, 26);
            this.linerPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel3.Size = new System.Drawing.Size(316, 29);
            this.linerPanel3.TabIndex = 58;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // cboDataType
            // 
            this.cboDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDataType.FormattingEnabled = true;
            this.linerPanel3.SetHorizontalDock(this.cboDataType, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.cboDataType.Location = new System.Drawing.Point(10, 3);
            this.cboDataType.Name = "cboDataType";
            this.cboDataType.Size = new System.Drawing.Size(306, 23);
            this.cboDataType.TabIndex = 59;
            this.linerPanel3.SetVerticalDock(this.cboDataType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboDataType.SelectedIndexChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // caption5
            // 
            this.caption5.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption5.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption5.Location = new System.Drawing.Point(5, 0);
            this.caption5.Name = "caption5";
            this.caption5.Size = new System.Drawing.Size(316, 26);
            this.caption5.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption5.TabIndex = 17;
            this.caption5.TabStop = false;
            this.caption5.Text = "||対象データ||";
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnRefreshGraph);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(350, 60);
            this.linerPanel4.TabIndex = 3;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // dataGridViewTextBoxColumn1
            // 
            this.dataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dataGridViewTextBoxColumn1.HeaderText = "Use";
            this.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            this.dataGridViewTextBoxColumn1.ReadOnly = true;
            this.dataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // dataGridViewTextBoxColumn2
            // 
            this.dataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dataGridViewTextBoxColumn2.HeaderText = "Name";
            this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            this.dataGridViewTextBoxColumn2.ReadOnly = true;
            this.dataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.dataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // outputShortcutFileCtrl1
            // 
            this.outputShortcutFileCtrl1.Dock = System.Windows.Forms.DockStyle.Left;
            this.outputShortcutFileCtrl1.FlatButtonEnabled = false;
            this.outputShortcutFileCtrl1.Location = new System.Drawing.Point(155, 2);
            this.outputShortcutFileCtrl1.Name = "outputShortcutFileCtrl1";
            this.outputShortcutFileCtrl1.Size = new System.Drawing.Size(40, 30);
            this.outputShortcutFileCtrl1.TabIndex = 8;
            this.outputShortcutFileCtrl1.TextVisible = false;
            this.outputShortcutFileCtrl1.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl1_OutputShortcut);
            // 
            // btnShowCutPathGraph
            // 
            this.btnShowCutPathGraph.AutoSize = true;
            this.btnShowCutPathGraph.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnShowCutPathGraph.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnShowCutPathGraph.BackgroundImage")));
            this.btnShowCutPathGraph.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnShowCutPathGraph.BackgroundSize = 0;
            this.btnShowCutPathGraph.DisabledImage = null;
            this.btnShowCutPathGraph.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnShowCutPathGraph.EnabledImage = null;
            this.btnShowCutPathGraph.FillColor = System.Drawing.Color.Transparent;
            this.btnShowCutPathGraph.FillColor2 = System.Drawing.Color.Transparent;
            this.btnShowCutPathGraph.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnShowCutPathGraph.Location = new System.Drawing.Point(195, 2);
            this.btnShowCutPathGraph.Name = "btnShowCutPathGraph";
            this.btnShowCutPathGraph.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnShowCutPathGraph.Size = new System.Drawing.Size(103, 30);
            this.btnShowCutPathGraph.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnShowCutPathGraph.TabIndex = 9;
            this.btnShowCutPathGraph.Text = "||3D表示||";
            this.btnShowCutPathGraph.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnShowCutPathGraph.UseVisualStyleBackColor = true;
            this.btnShowCutPathGraph.Click += new System.EventHandler(this.btnShowCutPathGraph_Click);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.dgvProcessEnd);
            this.panel2.Controls.Add(this.linerPanel9);
            this.panel2.Controls.Add(this.linerPanel12);
            this.panel2.Controls.Add(this.panelEx4);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(6, 409);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(321, 305);
            this.panel2.TabIndex = 3;
            // 
            // dgvProcessEnd
            // 
            this.dgvProcessEnd.AllowUserToAddRows = false;
            this.dgvProcessEnd.AllowUserToDeleteRows = false;
            this.dgvProcessEnd.AllowUserToResizeColumns = false;
            this.dgvProcessEnd.AllowUserToResizeRows = false;
            this.dgvProcessEnd.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvProcessEnd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvProcessEnd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvProcessEnd.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmProcessCheck,
            this.clmProcessStart,
            this.clmProcessEnd,
            this.clmRunningTime});
            this.dgvProcessEnd.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvProcessEnd.DoubleBuffered = true;
            this.dgvProcessEnd.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvProcessEnd.HideSelection = false;
            this.dgvProcessEnd.Location = new System.Drawing.Point(0, 100);
            dataGridViewMouseOverCellStyle3.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvProcessEnd.MouseOverCellStyle = dataGridViewMouseOverCellStyle3;
            this.dgvProcessEnd.Name = "dgvProcessEnd";
            this.dgvProcessEnd.ReadOnlyCellSkip = false;
            this.dgvProcessEnd.RowHeadersVisible = false;
            this.dgvProcessEnd.RowTemplate.Height = 21;
            this.dgvProcessEnd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvProcessEnd.Size = new System.Drawing.Size(321, 205);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvProcessEnd.SortOption = dataGridViewSortOption2;
            this.dgvProcessEnd.TabIndex = 19;
            this.dgvProcessEnd.UseEditMenu = false;
            this.dgvProcessEnd.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.ExcelLike;
            this.dgvProcessEnd.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.dgvProcessEnd_MouseDoubleClick);
            // 
            // clmProcessCheck
            // 
            this.clmProcessCheck.HeaderText = "";
            this.clmProcessCheck.IsSwitchOnlyByGlyph = false;
            this.clmProcessCheck.Name = "clmProcessCheck";
            this.clmProcessCheck.Width = 30;
            // 
            // clmProcessStart
            // 
            this.clmProcessStart.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmProcessStart.HeaderText = "||工程開始日時||";
            this.clmProcessStart.Name = "clmProcessStart";
            this.clmProcessStart.ReadOnly = true;
            this.clmProcessStart.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // clmProcessEnd
            // 
            this.clmProcessEnd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmProcessEnd.HeaderText = "||工程終了日時||";
            this.clmProcessEnd.Name = "clmProcessEnd";
            this.clmProcessEnd.ReadOnly = true;
            this.clmProcessEnd.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // clmRunningTime
            // 
            this.clmRunningTime.HeaderText = "||稼働時間[min]||";
            this.clmRunningTime.Name = "clmRunningTime";
            this.clmRunningTime.ReadOnly = true;
            this.clmRunningTime.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmRunningTime.Width = 70;
            // 
            // linerPanel9
            // 
            this.linerPanel9.BackColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.Controls.Add(this.lblSelectedCount);
            this.linerPanel9.Controls.Add(this.lblItemTitle);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 74);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.linerPanel9.Size = new System.Drawing.Size(321, 26);
            this.linerPanel9.TabIndex = 18;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // lblSelectedCount
            // 
            this.lblSelectedCount.AutoSize = true;
            this.linerPanel9.SetHorizontalDock(this.lblSelectedCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblSelectedCount.Location = new System.Drawing.Point(284, 6);
            this.lblSelectedCount.Name = "lblSelectedCount";
            this.lblSelectedCount.Size = new System.Drawing.Size(31, 15);
            this.lblSelectedCount.TabIndex = 15;
            this.lblSelectedCount.Text = "*/*";
            this.lblSelectedCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel9.SetVerticalDock(this.lblSelectedCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblItemTitle
            // 
            this.lblItemTitle.AutoSize = true;
            this.linerPanel9.SetHorizontalDock(this.lblItemTitle, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblItemTitle.Location = new System.Drawing.Point(6, 6);
            this.lblItemTitle.Name = "lblItemTitle";
            this.lblItemTitle.Size = new System.Drawing.Size(113, 15);
            this.lblItemTitle.TabIndex = 14;
            this.lblItemTitle.Text = "||工程日時一覧||";
            this.lblItemTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel9.SetVerticalDock(this.lblItemTitle, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel12
            // 
            this.linerPanel12.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("linerPanel12.BackgroundImage")));
            this.linerPanel12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 50);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(321, 24);
            this.linerPanel12.TabIndex = 14;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            // 
            // panelEx4
            // 
            this.panelEx4.AutoScrollControlIntoView = true;
            this.panelEx4.BackColor = System.Drawing.Color.Transparent;
            this.panelEx4.BorderColor = System.Drawing.Color.Black;
            this.panelEx4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx4.BorderWidth = 0;
            this.panelEx4.Controls.Add(this.linerPanel11);
            this.panelEx4.Curvature = 12;
            this.panelEx4.Cutting = 0;
            this.panelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx4.FillColor = System.Drawing.Color.FromArgb(((int)(((byte)(69)))), ((int)(((byte)(95)))), ((int)(((byte)(202)))));
            this.panelEx4.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2Position = 0.5F;
            this.panelEx4.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.panelEx4.Location = new System.Drawing.Point(0, 0);
            this.panelEx4.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseWheelEnabled = true;
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx4.SeparatorWidth = 1;
            this.panelEx4.ShowHSeparator = false;
            this.panelEx4.ShowVSeparator = false;
            this.panelEx4.Size = new System.Drawing.Size(321, 50);
            this.panelEx4.TabIndex = 13;
            this.panelEx4.UseCurvatureLeftBottom = true;
            this.panelEx4.UseCurvatureLeftTop = false;
            this.panelEx4.UseCurvatureRightBottom = true;
            this.panelEx4.UseCurvatureRightTop = false;
            this.panelEx4.UseCuttingLeftBottom = true;
            this.panelEx4.UseCuttingLeftTop = true;
            this.panelEx4.UseCuttingRightBottom = true;
            this.panelEx4.UseCuttingRightTop = true;
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.btnGetProcessEnd);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = false;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(0, 0);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(321, 50);
            this.linerPanel11.TabIndex = 0;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            // 
            // btnGetProcessEnd
            // 
            this.btnGetProcessEnd.AutoSize = true;
            this.btnGetProcessEnd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGetProcessEnd.BackgroundImage")));
            this.btnGetProcessEnd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnGetProcessEnd.BackgroundSize = 0;
            this.btnGetProcessEnd.DisabledImage = null;
            this.btnGetProcessEnd.EnabledImage = null;
            this.btnGetProcessEnd.FillColor = System.Drawing.Color.Transparent;
            this.btnGetProcessEnd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnGetProcessEnd.FlatAppearance.BorderSize = 0;
            this.linerPanel11.SetHorizontalDock(this.btnGetProcessEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnGetProcessEnd.Location = new System.Drawing.Point(68, 10);
            this.btnGetProcessEnd.Name = "btnGetProcessEnd";
            this.btnGetProcessEnd.Size = new System.Drawing.Size(184, 30);
            this.btnGetProcessEnd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnGetProcessEnd.TabIndex = 1;
            this.btnGetProcessEnd.Text = "***";
            this.btnGetProcessEnd.UseVisualStyleBackColor = true;
            this.linerPanel11.SetVerticalDock(this.btnGetProcessEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnGetProcessEnd.Click += new System.EventHandler(this.processEndsCtrl_GetButtonClick);
            // 
            // CutResultOverlayForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(1536, 773);
            this.ConfigPanelWidth = 350;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "CutResultOverlayForm";
            this.ShowIcon = false;
            this.Text = "||工程データ重ね合わせ||";
            this.Load += new System.EventHandler(this.CutResultOverlayForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.splitMain.Panel1.ResumeLayout(false);
            this.splitMain.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitMain)).EndInit();
            this.splitMain.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panelEx1.ResumeLayout(false);
            this.panelEx2.ResumeLayout(false);
            this.pnlPrgView.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.pnlSelectProcess.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).EndInit();
            this.linerPanel6.ResumeLayout(false);
            this.pnlHighSamplingConfig.ResumeLayout(false);
            this.pnlHighSamplingConfig.PerformLayout();
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvProcessEnd)).EndInit();
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel9.PerformLayout();
            this.panelEx4.ResumeLayout(false);
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel11.PerformLayout();
            this.ResumeLayout(false);

        }
    }
}
