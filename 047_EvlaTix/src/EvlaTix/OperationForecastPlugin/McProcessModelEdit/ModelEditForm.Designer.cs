using System.ComponentModel;
using System.Windows.Forms;

namespace EvlaTix.OperationForecastPlugin.McProcessModelEdit
{
    partial class ModelEditForm : EvlaTix.KMLib.Forms.MdiChildFormBase
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private IContainer components = null;

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ModelEditForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.pnlModelEdit = new System.Windows.Forms.Panel();
            this.pnlModel = new System.Windows.Forms.Panel();
            this.pnlGraphZoom = new System.Windows.Forms.Panel();
            this.btnGraphZoomOut = new EvlaTix.KMLib.Controls.KmButton();
            this.btnGraphZoomIn = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.modelGraph = new Ralvero.Common.UI.TChartEx();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlManual = new Ralvero.Common.UI.LinerPanel();
            this.pnlManualFileName = new Ralvero.Common.UI.LinerPanel();
            this.btnDeleteManual = new EvlaTix.KMLib.Controls.KmButton();
            this.lblManual = new System.Windows.Forms.LinkLabel();
            this.lblNoManual = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btmAddManual = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlFrame = new System.Windows.Forms.Panel();
            this.panelLine2 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.btnTimeReset = new EvlaTix.KMLib.Controls.KmButton();
            this.panel6 = new System.Windows.Forms.Panel();
            this.numCalcPauseTime = new Ralvero.Common.UI.NumericBox();
            this.panel7 = new System.Windows.Forms.Panel();
            this.label4 = new System.Windows.Forms.Label();
            this.lmi2 = new Ralvero.Common.UI.LinerPanel();
            this.lblNextProcessingTime = new System.Windows.Forms.Label();
            this.s3 = new System.Windows.Forms.Panel();
            this.btnUpdateModel = new EvlaTix.KMLib.Controls.KmButton();
            this.s2 = new System.Windows.Forms.Panel();
            this.numFrameDuration = new Ralvero.Common.UI.NumericBox();
            this.s1 = new System.Windows.Forms.Panel();
            this.lblFrameDuration_pre = new System.Windows.Forms.Label();
            this.lmi1 = new Ralvero.Common.UI.LinerPanel();
            this.lblFrameInfo = new System.Windows.Forms.Label();
            this.panelLine1 = new System.Windows.Forms.Panel();
            this.pnlProcessInfo = new System.Windows.Forms.Panel();
            this.lpi1 = new Ralvero.Common.UI.LinerPanel();
            this.btnDebugModelOut = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlProcessColor = new System.Windows.Forms.Panel();
            this.lblProcessColor = new System.Windows.Forms.Label();
            this.pnPauseColor = new System.Windows.Forms.Panel();
            this.lblPauseColor = new System.Windows.Forms.Label();
            this.lblModelDate = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.lblProcessDuration = new System.Windows.Forms.Label();
            this.lblProcessDuration_pre = new System.Windows.Forms.Label();
            this.lblMainPrg = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.lblProcessName = new System.Windows.Forms.Label();
            this.lblProcessName_pre = new System.Windows.Forms.Label();
            this.lblPartsNum = new System.Windows.Forms.Label();
            this.lblPartsNum_pre = new System.Windows.Forms.Label();
            this.lblMcName = new System.Windows.Forms.Label();
            this.lblMcName_pre = new System.Windows.Forms.Label();
            this.pnlHistory = new System.Windows.Forms.Panel();
            this.pauseDgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmStartDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPauseTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkerLinkWorkingTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblPauseHistory = new System.Windows.Forms.Label();
            this.pnlHistgram = new System.Windows.Forms.Panel();
            this.pnlHistgramMargin = new System.Windows.Forms.Panel();
            this.histogram = new Ralvero.Common.UI.TChartEx();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lblPauseHistogram = new System.Windows.Forms.Label();
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.btnModelSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.lblProcess = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.splitterEx1 = new Ralvero.Common.UI.SplitterEx();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlModelEdit.SuspendLayout();
            this.pnlModel.SuspendLayout();
            this.pnlGraphZoom.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel2.SuspendLayout();
            this.pnlManual.SuspendLayout();
            this.pnlManualFileName.SuspendLayout();
            this.pnlFrame.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.lmi2.SuspendLayout();
            this.lmi1.SuspendLayout();
            this.pnlProcessInfo.SuspendLayout();
            this.lpi1.SuspendLayout();
            this.pnlHistory.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pauseDgv)).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.pnlHistgram.SuspendLayout();
            this.pnlHistgramMargin.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.checkablePanel1.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Controls.Add(this.mcSelectCtrl);
            this.pnlConfig.Size = new System.Drawing.Size(250, 951);
            // 
            // pnlTool
            // 
            this.pnlTool.Size = new System.Drawing.Size(984, 55);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlHistgram);
            this.pnlMain.Controls.Add(this.splitterEx1);
            this.pnlMain.Controls.Add(this.pnlHistory);
            this.pnlMain.Controls.Add(this.kmSplitter1);
            this.pnlMain.Controls.Add(this.pnlModelEdit);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(1644, 1041);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 1041);
            this.pnlBottom.Size = new System.Drawing.Size(1904, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnRefresh);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(250, 60);
            this.linerPanel1.TabIndex = 4;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnRefresh
            // 
            this.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnRefresh.BackColor = System.Drawing.Color.Transparent;
            this.btnRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefresh.BackgroundImage")));
            this.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefresh.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefresh.Image = global::EvlaTix.OperationForecastPlugin.Properties.Resources.Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(45, 5);
            this.btnRefresh.Margin = new System.Windows.Forms.Padding(4);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(160, 50);
            this.btnRefresh.TabIndex = 2;
            this.btnRefresh.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // mcSelectCtrl
            // 
            this.mcSelectCtrl.AutoSize = true;
            this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcSelectCtrl.BackColor = System.Drawing.Color.Transparent;
            this.mcSelectCtrl.CanMcSelect = true;
            this.mcSelectCtrl.CanMultiSelect = false;
            this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcSelectCtrl.Location = new System.Drawing.Point(6, 6);
            this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcSelectCtrl.Name = "mcSelectCtrl";
            this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcSelectCtrl.SelectedUpperLimit = 2147483647;
            this.mcSelectCtrl.Size = new System.Drawing.Size(238, 75);
            this.mcSelectCtrl.TabIndex = 80;
            this.mcSelectCtrl.Text = "||設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // pnlModelEdit
            // 
            this.pnlModelEdit.Controls.Add(this.pnlModel);
            this.pnlModelEdit.Controls.Add(this.pnlFrame);
            this.pnlModelEdit.Controls.Add(this.pnlProcessInfo);
            this.pnlModelEdit.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlModelEdit.Location = new System.Drawing.Point(0, 0);
            this.pnlModelEdit.Name = "pnlModelEdit";
            this.pnlModelEdit.Size = new System.Drawing.Size(1644, 412);
            this.pnlModelEdit.TabIndex = 0;
            // 
            // pnlModel
            // 
            this.pnlModel.Controls.Add(this.pnlGraphZoom);
            this.pnlModel.Controls.Add(this.panel5);
            this.pnlModel.Controls.Add(this.panel2);
            this.pnlModel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlModel.Location = new System.Drawing.Point(0, 54);
            this.pnlModel.Name = "pnlModel";
            this.pnlModel.Padding = new System.Windows.Forms.Padding(35, 0, 35, 0);
            this.pnlModel.Size = new System.Drawing.Size(1644, 236);
            this.pnlModel.TabIndex = 6;
            // 
            // pnlGraphZoom
            // 
            this.pnlGraphZoom.AutoSize = true;
            this.pnlGraphZoom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlGraphZoom.Controls.Add(this.btnGraphZoomOut);
            this.pnlGraphZoom.Controls.Add(this.btnGraphZoomIn);
            this.pnlGraphZoom.Location = new System.Drawing.Point(35, 39);
            this.pnlGraphZoom.MinimumSize = new System.Drawing.Size(0, 28);
            this.pnlGraphZoom.Name = "pnlGraphZoom";
            this.pnlGraphZoom.Size = new System.Drawing.Size(72, 28);
            this.pnlGraphZoom.TabIndex = 23;
            // 
            // btnGraphZoomOut
            // 
            this.btnGraphZoomOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomOut.BackgroundImage")));
            this.btnGraphZoomOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnGraphZoomOut.BackgroundSize = 0;
            this.btnGraphZoomOut.DisabledImage = null;
            this.btnGraphZoomOut.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnGraphZoomOut.Enabled = false;
            this.btnGraphZoomOut.EnabledImage = null;
            this.btnGraphZoomOut.FillColor = System.Drawing.Color.Transparent;
            this.btnGraphZoomOut.FillColor2 = System.Drawing.Color.Transparent;
            this.btnGraphZoomOut.FlatAppearance.BorderSize = 0;
            this.btnGraphZoomOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnGraphZoomOut.Image = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomOut.Image")));
            this.btnGraphZoomOut.Location = new System.Drawing.Point(36, 0);
            this.btnGraphZoomOut.Name = "btnGraphZoomOut";
            this.btnGraphZoomOut.Size = new System.Drawing.Size(36, 28);
            this.btnGraphZoomOut.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnGraphZoomOut.TabIndex = 1;
            this.btnGraphZoomOut.UseVisualStyleBackColor = true;
            this.btnGraphZoomOut.Click += new System.EventHandler(this.btnGraphZoomOut_Click);
            // 
            // btnGraphZoomIn
            // 
            this.btnGraphZoomIn.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomIn.BackgroundImage")));
            this.btnGraphZoomIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnGraphZoomIn.BackgroundSize = 0;
            this.btnGraphZoomIn.DisabledImage = null;
            this.btnGraphZoomIn.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnGraphZoomIn.Enabled = false;
            this.btnGraphZoomIn.EnabledImage = null;
            this.btnGraphZoomIn.FillColor = System.Drawing.Color.Transparent;
            this.btnGraphZoomIn.FillColor2 = System.Drawing.Color.Transparent;
            this.btnGraphZoomIn.FlatAppearance.BorderSize = 0;
            this.btnGraphZoomIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnGraphZoomIn.Image = ((System.Drawing.Image)(resources.GetObject("btnGraphZoomIn.Image")));
            this.btnGraphZoomIn.Location = new System.Drawing.Point(0, 0);
            this.btnGraphZoomIn.Name = "btnGraphZoomIn";
            this.btnGraphZoomIn.Size = new System.Drawing.Size(36, 28);
            this.btnGraphZoomIn.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnGraphZoomIn.TabIndex = 0;
            this.btnGraphZoomIn.UseVisualStyleBackColor = true;
            this.btnGraphZoomIn.Click += new System.EventHandler(this.btnGraphZoomIn_Click);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.modelGraph);
            this.panel5.Controls.Add(this.panel3);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(35, 40);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1574, 196);
            this.panel5.TabIndex = 25;
            // 
            // modelGraph
            // 
            this.modelGraph.Aspect.View3D = false;
            this.modelGraph.Axes.Bottom.Automatic = false;
            this.modelGraph.Axes.Bottom.AutomaticMaximum = false;
            this.modelGraph.Axes.Bottom.AutomaticMinimum = false;
            this.modelGraph.Axes.Bottom.AxisPen.Width = 1;
            this.modelGraph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Bottom.Labels.Font.Size = 9;
            this.modelGraph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Bottom.Labels.Separation = 1;
            this.modelGraph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.modelGraph.Axes.Bottom.Maximum = 100D;
            this.modelGraph.Axes.Bottom.MaximumOffset = 1;
            this.modelGraph.Axes.Bottom.Minimum = 0D;
            this.modelGraph.Axes.Bottom.MinimumOffset = 1;
            this.modelGraph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Bottom.MinorTicks.Length = 1;
            this.modelGraph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.modelGraph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Bottom.Ticks.Length = 3;
            this.modelGraph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Bottom.Title.Font.Size = 9;
            this.modelGraph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Depth.Automatic = false;
            this.modelGraph.Axes.Depth.AutomaticMaximum = false;
            this.modelGraph.Axes.Depth.AutomaticMinimum = false;
            this.modelGraph.Axes.Depth.AxisPen.Width = 1;
            this.modelGraph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Depth.Labels.Font.Size = 9;
            this.modelGraph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Depth.Labels.Separation = 1;
            this.modelGraph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.modelGraph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.modelGraph.Axes.Depth.Maximum = 100D;
            this.modelGraph.Axes.Depth.MaximumOffset = 1;
            this.modelGraph.Axes.Depth.Minimum = 0D;
            this.modelGraph.Axes.Depth.MinimumOffset = 1;
            this.modelGraph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Depth.MinorTicks.Length = 1;
            this.modelGraph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.modelGraph.Axes.Depth.RelativePosition = 1D;
            this.modelGraph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Depth.Ticks.Length = 3;
            this.modelGraph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Depth.Title.Font.Size = 9;
            this.modelGraph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.modelGraph.Axes.DepthTop.Automatic = false;
            this.modelGraph.Axes.DepthTop.AutomaticMaximum = false;
            this.modelGraph.Axes.DepthTop.AutomaticMinimum = false;
            this.modelGraph.Axes.DepthTop.AxisPen.Width = 1;
            this.modelGraph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.DepthTop.Labels.Font.Size = 9;
            this.modelGraph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.modelGraph.Axes.DepthTop.Labels.Separation = 1;
            this.modelGraph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.modelGraph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.modelGraph.Axes.DepthTop.Maximum = 100D;
            this.modelGraph.Axes.DepthTop.MaximumOffset = 1;
            this.modelGraph.Axes.DepthTop.Minimum = 0D;
            this.modelGraph.Axes.DepthTop.MinimumOffset = 1;
            this.modelGraph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.DepthTop.MinorTicks.Length = 1;
            this.modelGraph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.modelGraph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.DepthTop.Ticks.Length = 3;
            this.modelGraph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.DepthTop.Title.Font.Size = 9;
            this.modelGraph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Left.Automatic = false;
            this.modelGraph.Axes.Left.AutomaticMaximum = false;
            this.modelGraph.Axes.Left.AutomaticMinimum = false;
            this.modelGraph.Axes.Left.AxisPen.Width = 1;
            this.modelGraph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Left.Labels.Font.Size = 9;
            this.modelGraph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Left.Labels.Separation = 1;
            this.modelGraph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.modelGraph.Axes.Left.Maximum = 100D;
            this.modelGraph.Axes.Left.MaximumOffset = 1;
            this.modelGraph.Axes.Left.Minimum = 0D;
            this.modelGraph.Axes.Left.MinimumOffset = 1;
            this.modelGraph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Left.MinorTicks.Length = 1;
            this.modelGraph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.modelGraph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Left.Ticks.Length = 3;
            this.modelGraph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Left.Title.Font.Size = 9;
            this.modelGraph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Right.Automatic = false;
            this.modelGraph.Axes.Right.AutomaticMaximum = false;
            this.modelGraph.Axes.Right.AutomaticMinimum = false;
            this.modelGraph.Axes.Right.AxisPen.Width = 1;
            this.modelGraph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Right.Labels.Font.Size = 9;
            this.modelGraph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Right.Labels.Separation = 1;
            this.modelGraph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.modelGraph.Axes.Right.Maximum = 100D;
            this.modelGraph.Axes.Right.MaximumOffset = 1;
            this.modelGraph.Axes.Right.Minimum = 0D;
            this.modelGraph.Axes.Right.MinimumOffset = 1;
            this.modelGraph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Right.MinorTicks.Length = 1;
            this.modelGraph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.modelGraph.Axes.Right.RelativePosition = 1D;
            this.modelGraph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Right.Ticks.Length = 3;
            this.modelGraph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Right.Title.Font.Size = 9;
            this.modelGraph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Right.Visible = false;
            this.modelGraph.Axes.Top.Automatic = false;
            this.modelGraph.Axes.Top.AutomaticMaximum = false;
            this.modelGraph.Axes.Top.AutomaticMinimum = false;
            this.modelGraph.Axes.Top.AxisPen.Width = 1;
            this.modelGraph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Top.Labels.Font.Size = 9;
            this.modelGraph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Top.Labels.Separation = 1;
            this.modelGraph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.modelGraph.Axes.Top.Maximum = 100D;
            this.modelGraph.Axes.Top.MaximumOffset = 1;
            this.modelGraph.Axes.Top.Minimum = 0D;
            this.modelGraph.Axes.Top.MinimumOffset = 1;
            this.modelGraph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Top.MinorTicks.Length = 1;
            this.modelGraph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.modelGraph.Axes.Top.RelativePosition = 1D;
            this.modelGraph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.modelGraph.Axes.Top.Ticks.Length = 3;
            this.modelGraph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Axes.Top.Title.Font.Size = 9;
            this.modelGraph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.modelGraph.Axes.Top.Visible = false;
            this.modelGraph.Axes.Visible = false;
            this.modelGraph.BackColor = System.Drawing.Color.Transparent;
            this.modelGraph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
            this.modelGraph.CanMovePosLabelToHorizon = false;
            this.modelGraph.CanMovePosLabelToVertical = true;
            this.modelGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.modelGraph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Footer.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Header.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.modelGraph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Header.Lines = new string[0];
            this.modelGraph.Header.Visible = false;
            this.modelGraph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Legend.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.modelGraph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.Legend.Visible = false;
            this.modelGraph.Location = new System.Drawing.Point(0, 20);
            this.modelGraph.Name = "modelGraph";
            this.modelGraph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.modelGraph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Panel.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.modelGraph.Panel.Brush.Gradient.Visible = false;
            this.modelGraph.Panel.MarginBottom = 6D;
            this.modelGraph.Panel.MarginLeft = 6D;
            this.modelGraph.Panel.MarginRight = 6D;
            this.modelGraph.Panel.MarginTop = 12D;
            this.modelGraph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.modelGraph.Panel.Transparent = true;
            this.modelGraph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.modelGraph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.modelGraph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.modelGraph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.modelGraph.ShowPosLabel = true;
            this.modelGraph.Size = new System.Drawing.Size(1574, 176);
            this.modelGraph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.modelGraph.TabIndex = 19;
            this.modelGraph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.modelGraph.Walls.Back.Brush.Gradient.Visible = false;
            this.modelGraph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.modelGraph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.modelGraph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.modelGraph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.modelGraph.WheelZoomAllow = null;
            this.modelGraph.Zoom.Allow = false;
            this.modelGraph.Zoom.AnimatedSteps = 16;
            this.modelGraph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.modelGraph.Zoom.Brush.Visible = false;
            this.modelGraph.Zoom.History = true;
            this.modelGraph.Zoom.MinPixels = 4;
            this.modelGraph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            this.modelGraph.MouseClick += new System.Windows.Forms.MouseEventHandler(this.modelGraph_MouseClick);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1574, 20);
            this.panel3.TabIndex = 24;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.pnlManual);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(35, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1574, 40);
            this.panel2.TabIndex = 22;
            // 
            // pnlManual
            // 
            this.pnlManual.Controls.Add(this.pnlManualFileName);
            this.pnlManual.Controls.Add(this.lblNoManual);
            this.pnlManual.Controls.Add(this.panel1);
            this.pnlManual.Controls.Add(this.btmAddManual);
            this.pnlManual.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlManual.Header.FontSize = 0F;
            this.pnlManual.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlManual.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlManual.Header.Text = "";
            this.pnlManual.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlManual.Header.Visible = false;
            this.pnlManual.Header.Width = 150;
            this.pnlManual.Location = new System.Drawing.Point(0, 0);
            this.pnlManual.Name = "pnlManual";
            this.pnlManual.Size = new System.Drawing.Size(1574, 40);
            this.pnlManual.TabIndex = 21;
            this.pnlManual.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlManual.UnderlineVisible = false;
            // 
            // pnlManualFileName
            // 
            this.pnlManualFileName.Controls.Add(this.btnDeleteManual);
            this.pnlManualFileName.Controls.Add(this.lblManual);
            this.pnlManualFileName.Header.FontSize = 0F;
            this.pnlManualFileName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlManualFileName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlManualFileName.Header.Text = "";
            this.pnlManualFileName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlManualFileName.Header.Visible = false;
            this.pnlManualFileName.Header.Width = 150;
            this.pnlManual.SetHorizontalDock(this.pnlManualFileName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlManualFileName.Location = new System.Drawing.Point(221, 0);
            this.pnlManualFileName.Name = "pnlManualFileName";
            this.pnlManualFileName.Size = new System.Drawing.Size(1574, 40);
            this.pnlManualFileName.TabIndex = 22;
            this.pnlManualFileName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlManualFileName.UnderlineVisible = false;
            this.pnlManual.SetVerticalDock(this.pnlManualFileName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnDeleteManual
            // 
            this.btnDeleteManual.AutoSize = true;
            this.btnDeleteManual.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDeleteManual.BackgroundImage")));
            this.btnDeleteManual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDeleteManual.BackgroundSize = 0;
            this.btnDeleteManual.DisabledImage = null;
            this.btnDeleteManual.EnabledImage = null;
            this.btnDeleteManual.FillColor = System.Drawing.Color.Transparent;
            this.btnDeleteManual.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDeleteManual.FlatAppearance.BorderSize = 0;
            this.btnDeleteManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.pnlManualFileName.SetHorizontalDock(this.btnDeleteManual, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDeleteManual.Image = global::EvlaTix.OperationForecastPlugin.Properties.Resources.Cancel20;
            this.btnDeleteManual.Location = new System.Drawing.Point(43, 7);
            this.btnDeleteManual.Name = "btnDeleteManual";
            this.btnDeleteManual.Size = new System.Drawing.Size(26, 26);
            this.btnDeleteManual.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDeleteManual.TabIndex = 4;
            this.btnDeleteManual.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnDeleteManual.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnDeleteManual.UseVisualStyleBackColor = true;
            this.pnlManualFileName.SetVerticalDock(this.btnDeleteManual, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnDeleteManual.Click += new System.EventHandler(this.btnDeleteManual_Click);
            // 
            // lblManual
            // 
            this.lblManual.AutoSize = true;
            this.lblManual.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlManualFileName.SetHorizontalDock(this.lblManual, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblManual.Location = new System.Drawing.Point(0, 10);
            this.lblManual.Name = "lblManual";
            this.lblManual.Size = new System.Drawing.Size(43, 21);
            this.lblManual.TabIndex = 3;
            this.lblManual.TabStop = true;
            this.lblManual.Text = "***";
            this.lblManual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlManualFileName.SetVerticalDock(this.lblManual, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.lblManual.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lblManual_LinkClicked);
            // 
            // lblNoManual
            // 
            this.lblNoManual.AutoSize = true;
            this.lblNoManual.ForeColor = System.Drawing.Color.Gray;
            this.pnlManual.SetHorizontalDock(this.lblNoManual, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblNoManual.Location = new System.Drawing.Point(150, 12);
            this.lblNoManual.Name = "lblNoManual";
            this.lblNoManual.Size = new System.Drawing.Size(71, 16);
            this.lblNoManual.TabIndex = 20;
            this.lblNoManual.Text = "||未登録||";
            this.lblNoManual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlManual.SetVerticalDock(this.lblNoManual, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.pnlManual.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(145, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(5, 40);
            this.panel1.TabIndex = 23;
            this.pnlManual.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btmAddManual
            // 
            this.btmAddManual.AutoSize = true;
            this.btmAddManual.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btmAddManual.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btmAddManual.BackgroundImage")));
            this.btmAddManual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btmAddManual.BackgroundSize = 0;
            this.btmAddManual.DisabledImage = null;
            this.btmAddManual.EnabledImage = null;
            this.btmAddManual.FillColor = System.Drawing.Color.Transparent;
            this.btmAddManual.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlManual.SetHorizontalDock(this.btmAddManual, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btmAddManual.Location = new System.Drawing.Point(0, 7);
            this.btmAddManual.Name = "btmAddManual";
            this.btmAddManual.Size = new System.Drawing.Size(145, 26);
            this.btmAddManual.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btmAddManual.TabIndex = 19;
            this.btmAddManual.Text = "||作業手順書登録||";
            this.btmAddManual.UseVisualStyleBackColor = true;
            this.pnlManual.SetVerticalDock(this.btmAddManual, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btmAddManual.Click += new System.EventHandler(this.btmAddManual_Click);
            // 
            // pnlFrame
            // 
            this.pnlFrame.Controls.Add(this.panelLine2);
            this.pnlFrame.Controls.Add(this.linerPanel4);
            this.pnlFrame.Controls.Add(this.lmi2);
            this.pnlFrame.Controls.Add(this.lmi1);
            this.pnlFrame.Controls.Add(this.panelLine1);
            this.pnlFrame.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlFrame.Location = new System.Drawing.Point(0, 290);
            this.pnlFrame.Name = "pnlFrame";
            this.pnlFrame.Padding = new System.Windows.Forms.Padding(40, 0, 40, 0);
            this.pnlFrame.Size = new System.Drawing.Size(1644, 122);
            this.pnlFrame.TabIndex = 17;
            // 
            // panelLine2
            // 
            this.panelLine2.BackColor = System.Drawing.Color.White;
            this.panelLine2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelLine2.Location = new System.Drawing.Point(40, 121);
            this.panelLine2.Name = "panelLine2";
            this.panelLine2.Padding = new System.Windows.Forms.Padding(0, 5, 0, 0);
            this.panelLine2.Size = new System.Drawing.Size(1564, 1);
            this.panelLine2.TabIndex = 18;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label2);
            this.linerPanel4.Controls.Add(this.btnTimeReset);
            this.linerPanel4.Controls.Add(this.panel6);
            this.linerPanel4.Controls.Add(this.numCalcPauseTime);
            this.linerPanel4.Controls.Add(this.panel7);
            this.linerPanel4.Controls.Add(this.label4);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(40, 81);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(1564, 40);
            this.linerPanel4.TabIndex = 19;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(350, 12);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(270, 16);
            this.label2.TabIndex = 20;
            this.label2.Text = "|| * 固定値を消去し実績値にリセットします||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // btnTimeReset
            // 
            this.btnTimeReset.AutoSize = true;
            this.btnTimeReset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnTimeReset.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnTimeReset.BackgroundImage")));
            this.btnTimeReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnTimeReset.BackgroundSize = 0;
            this.btnTimeReset.DisabledImage = null;
            this.btnTimeReset.EnabledImage = null;
            this.btnTimeReset.FillColor = System.Drawing.Color.Transparent;
            this.btnTimeReset.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel4.SetHorizontalDock(this.btnTimeReset, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnTimeReset.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnTimeReset.Location = new System.Drawing.Point(220, 7);
            this.btnTimeReset.Name = "btnTimeReset";
            this.btnTimeReset.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.btnTimeReset.Size = new System.Drawing.Size(130, 26);
            this.btnTimeReset.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnTimeReset.TabIndex = 15;
            this.btnTimeReset.Text = "||実績値にリセット||";
            this.btnTimeReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnTimeReset.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnTimeReset, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnTimeReset.Click += new System.EventHandler(this.btnTimeReset_Click);
            // 
            // panel6
            // 
            this.linerPanel4.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(215, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(5, 40);
            this.panel6.TabIndex = 16;
            this.linerPanel4.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numCalcPauseTime
            // 
            this.numCalcPauseTime.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetHorizontalDock(this.numCalcPauseTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCalcPauseTime.Location = new System.Drawing.Point(155, 9);
            this.numCalcPauseTime.Name = "numCalcPauseTime";
            this.numCalcPauseTime.ReadOnly = true;
            this.numCalcPauseTime.Size = new System.Drawing.Size(60, 23);
            this.numCalcPauseTime.TabIndex = 6;
            this.numCalcPauseTime.Text = "10.5";
            this.numCalcPauseTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numCalcPauseTime.Value = new decimal(new int[] {
            105,
            0,
            0,
            65536});
            this.linerPanel4.SetVerticalDock(this.numCalcPauseTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel7
            // 
            this.linerPanel4.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(150, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(5, 40);
            this.panel7.TabIndex = 17;
            this.linerPanel4.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(150, 40);
            this.label4.TabIndex = 5;
            this.label4.Text = "||実績値[min]||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel4.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lmi2
            // 
            this.lmi2.Controls.Add(this.lblNextProcessingTime);
            this.lmi2.Controls.Add(this.s3);
            this.lmi2.Controls.Add(this.btnUpdateModel);
            this.lmi2.Controls.Add(this.s2);
            this.lmi2.Controls.Add(this.numFrameDuration);
            this.lmi2.Controls.Add(this.s1);
            this.lmi2.Controls.Add(this.lblFrameDuration_pre);
            this.lmi2.Dock = System.Windows.Forms.DockStyle.Top;
            this.lmi2.Header.FontSize = 0F;
            this.lmi2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lmi2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lmi2.Header.Text = "";
            this.lmi2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lmi2.Header.Visible = false;
            this.lmi2.Header.Width = 150;
            this.lmi2.Location = new System.Drawing.Point(40, 41);
            this.lmi2.Name = "lmi2";
            this.lmi2.Size = new System.Drawing.Size(1564, 40);
            this.lmi2.TabIndex = 16;
            this.lmi2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lmi2.UnderlineVisible = false;
            // 
            // lblNextProcessingTime
            // 
            this.lblNextProcessingTime.AutoSize = true;
            this.lblNextProcessingTime.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lmi2.SetHorizontalDock(this.lblNextProcessingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblNextProcessingTime.Location = new System.Drawing.Point(319, 12);
            this.lblNextProcessingTime.Name = "lblNextProcessingTime";
            this.lblNextProcessingTime.Size = new System.Drawing.Size(141, 16);
            this.lblNextProcessingTime.TabIndex = 19;
            this.lblNextProcessingTime.Text = "||次の停止まで11分||";
            this.lblNextProcessingTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lmi2.SetVerticalDock(this.lblNextProcessingTime, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // s3
            // 
            this.lmi2.SetHorizontalDock(this.s3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.s3.Location = new System.Drawing.Point(295, 0);
            this.s3.Name = "s3";
            this.s3.Size = new System.Drawing.Size(24, 40);
            this.s3.TabIndex = 18;
            this.lmi2.SetVerticalDock(this.s3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnUpdateModel
            // 
            this.btnUpdateModel.AutoSize = true;
            this.btnUpdateModel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnUpdateModel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUpdateModel.BackgroundImage")));
            this.btnUpdateModel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUpdateModel.BackgroundSize = 0;
            this.btnUpdateModel.DisabledImage = null;
            this.btnUpdateModel.EnabledImage = null;
            this.btnUpdateModel.FillColor = System.Drawing.Color.Transparent;
            this.btnUpdateModel.FillColor2 = System.Drawing.Color.Transparent;
            this.lmi2.SetHorizontalDock(this.btnUpdateModel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnUpdateModel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnUpdateModel.Location = new System.Drawing.Point(220, 7);
            this.btnUpdateModel.Name = "btnUpdateModel";
            this.btnUpdateModel.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.btnUpdateModel.Size = new System.Drawing.Size(75, 26);
            this.btnUpdateModel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnUpdateModel.TabIndex = 15;
            this.btnUpdateModel.Text = "||更新||";
            this.btnUpdateModel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnUpdateModel.UseVisualStyleBackColor = true;
            this.lmi2.SetVerticalDock(this.btnUpdateModel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdateModel.Click += new System.EventHandler(this.btnUpdateModel_Click);
            // 
            // s2
            // 
            this.lmi2.SetHorizontalDock(this.s2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.s2.Location = new System.Drawing.Point(215, 0);
            this.s2.Name = "s2";
            this.s2.Size = new System.Drawing.Size(5, 40);
            this.s2.TabIndex = 16;
            this.lmi2.SetVerticalDock(this.s2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numFrameDuration
            // 
            this.numFrameDuration.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lmi2.SetHorizontalDock(this.numFrameDuration, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numFrameDuration.Location = new System.Drawing.Point(155, 9);
            this.numFrameDuration.Name = "numFrameDuration";
            this.numFrameDuration.Size = new System.Drawing.Size(60, 23);
            this.numFrameDuration.TabIndex = 6;
            this.numFrameDuration.Text = "10.5";
            this.numFrameDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numFrameDuration.Value = new decimal(new int[] {
            105,
            0,
            0,
            65536});
            this.lmi2.SetVerticalDock(this.numFrameDuration, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // s1
            // 
            this.lmi2.SetHorizontalDock(this.s1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.s1.Location = new System.Drawing.Point(150, 0);
            this.s1.Name = "s1";
            this.s1.Size = new System.Drawing.Size(5, 40);
            this.s1.TabIndex = 17;
            this.lmi2.SetVerticalDock(this.s1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblFrameDuration_pre
            // 
            this.lblFrameDuration_pre.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lmi2.SetHorizontalDock(this.lblFrameDuration_pre, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblFrameDuration_pre.Location = new System.Drawing.Point(0, 0);
            this.lblFrameDuration_pre.Name = "lblFrameDuration_pre";
            this.lblFrameDuration_pre.Size = new System.Drawing.Size(150, 40);
            this.lblFrameDuration_pre.TabIndex = 5;
            this.lblFrameDuration_pre.Text = "||停止時間[min]||";
            this.lblFrameDuration_pre.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lmi2.SetVerticalDock(this.lblFrameDuration_pre, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lmi1
            // 
            this.lmi1.Controls.Add(this.lblFrameInfo);
            this.lmi1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lmi1.Header.FontSize = 0F;
            this.lmi1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lmi1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lmi1.Header.Text = "";
            this.lmi1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lmi1.Header.Visible = false;
            this.lmi1.Header.Width = 150;
            this.lmi1.Location = new System.Drawing.Point(40, 1);
            this.lmi1.Name = "lmi1";
            this.lmi1.Size = new System.Drawing.Size(1564, 40);
            this.lmi1.TabIndex = 15;
            this.lmi1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lmi1.UnderlineVisible = false;
            // 
            // lblFrameInfo
            // 
            this.lblFrameInfo.AutoSize = true;
            this.lblFrameInfo.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lmi1.SetHorizontalDock(this.lblFrameInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblFrameInfo.Location = new System.Drawing.Point(0, 12);
            this.lblFrameInfo.MinimumSize = new System.Drawing.Size(180, 0);
            this.lblFrameInfo.Name = "lblFrameInfo";
            this.lblFrameInfo.Size = new System.Drawing.Size(216, 16);
            this.lblFrameInfo.TabIndex = 4;
            this.lblFrameInfo.Text = "||プログラム番号 O2437 行番号||";
            this.lblFrameInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lmi1.SetVerticalDock(this.lblFrameInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panelLine1
            // 
            this.panelLine1.BackColor = System.Drawing.Color.White;
            this.panelLine1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelLine1.Location = new System.Drawing.Point(40, 0);
            this.panelLine1.Name = "panelLine1";
            this.panelLine1.Size = new System.Drawing.Size(1564, 1);
            this.panelLine1.TabIndex = 17;
            // 
            // pnlProcessInfo
            // 
            this.pnlProcessInfo.AutoSize = true;
            this.pnlProcessInfo.Controls.Add(this.lpi1);
            this.pnlProcessInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessInfo.Location = new System.Drawing.Point(0, 0);
            this.pnlProcessInfo.Name = "pnlProcessInfo";
            this.pnlProcessInfo.Padding = new System.Windows.Forms.Padding(10);
            this.pnlProcessInfo.Size = new System.Drawing.Size(1644, 54);
            this.pnlProcessInfo.TabIndex = 18;
            // 
            // lpi1
            // 
            this.lpi1.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.lpi1.Controls.Add(this.btnDebugModelOut);
            this.lpi1.Controls.Add(this.pnlProcessColor);
            this.lpi1.Controls.Add(this.lblProcessColor);
            this.lpi1.Controls.Add(this.pnPauseColor);
            this.lpi1.Controls.Add(this.lblPauseColor);
            this.lpi1.Controls.Add(this.lblModelDate);
            this.lpi1.Controls.Add(this.label1);
            this.lpi1.Controls.Add(this.lblProcessDuration);
            this.lpi1.Controls.Add(this.lblProcessDuration_pre);
            this.lpi1.Controls.Add(this.lblMainPrg);
            this.lpi1.Controls.Add(this.label3);
            this.lpi1.Controls.Add(this.lblProcessName);
            this.lpi1.Controls.Add(this.lblProcessName_pre);
            this.lpi1.Controls.Add(this.lblPartsNum);
            this.lpi1.Controls.Add(this.lblPartsNum_pre);
            this.lpi1.Controls.Add(this.lblMcName);
            this.lpi1.Controls.Add(this.lblMcName_pre);
            this.lpi1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpi1.Header.FontSize = 0F;
            this.lpi1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpi1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpi1.Header.Text = "";
            this.lpi1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.Header.Visible = false;
            this.lpi1.Header.Width = 150;
            this.lpi1.Location = new System.Drawing.Point(10, 10);
            this.lpi1.Name = "lpi1";
            this.lpi1.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lpi1.Size = new System.Drawing.Size(1624, 34);
            this.lpi1.TabIndex = 5;
            this.lpi1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpi1.UnderlineVisible = false;
            // 
            // btnDebugModelOut
            // 
            this.btnDebugModelOut.AutoSize = true;
            this.btnDebugModelOut.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnDebugModelOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDebugModelOut.BackgroundImage")));
            this.btnDebugModelOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDebugModelOut.BackgroundSize = 0;
            this.btnDebugModelOut.DisabledImage = null;
            this.btnDebugModelOut.EnabledImage = null;
            this.btnDebugModelOut.FillColor = System.Drawing.Color.Transparent;
            this.btnDebugModelOut.FillColor2 = System.Drawing.Color.Transparent;
            this.lpi1.SetHorizontalDock(this.btnDebugModelOut, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDebugModelOut.Location = new System.Drawing.Point(1212, 0);
            this.btnDebugModelOut.Name = "btnDebugModelOut";
            this.btnDebugModelOut.Size = new System.Drawing.Size(122, 34);
            this.btnDebugModelOut.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDebugModelOut.TabIndex = 18;
            this.btnDebugModelOut.Text = "DebugModelOut";
            this.btnDebugModelOut.UseVisualStyleBackColor = true;
            this.lpi1.SetVerticalDock(this.btnDebugModelOut, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDebugModelOut.Click += new System.EventHandler(this.btnDebugModelOut_Click);
            // 
            // pnlProcessColor
            // 
            this.pnlProcessColor.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(208)))), ((int)(((byte)(94)))));
            this.lpi1.SetHorizontalDock(this.pnlProcessColor, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.pnlProcessColor.Location = new System.Drawing.Point(1339, 3);
            this.pnlProcessColor.Name = "pnlProcessColor";
            this.pnlProcessColor.Size = new System.Drawing.Size(10, 28);
            this.pnlProcessColor.TabIndex = 13;
            this.lpi1.SetVerticalDock(this.pnlProcessColor, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblProcessColor
            // 
            this.lblProcessColor.AutoSize = true;
            this.lblProcessColor.Font = new System.Drawing.Font("MS UI Gothic", 12F);
            this.lpi1.SetHorizontalDock(this.lblProcessColor, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblProcessColor.Location = new System.Drawing.Point(1349, 9);
            this.lblProcessColor.MinimumSize = new System.Drawing.Size(130, 0);
            this.lblProcessColor.Name = "lblProcessColor";
            this.lblProcessColor.Size = new System.Drawing.Size(130, 16);
            this.lblProcessColor.TabIndex = 15;
            this.lblProcessColor.Text = "||加工||";
            this.lblProcessColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblProcessColor, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnPauseColor
            // 
            this.pnPauseColor.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(179)))), ((int)(((byte)(179)))));
            this.lpi1.SetHorizontalDock(this.pnPauseColor, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.pnPauseColor.Location = new System.Drawing.Point(1479, 3);
            this.pnPauseColor.Name = "pnPauseColor";
            this.pnPauseColor.Size = new System.Drawing.Size(10, 28);
            this.pnPauseColor.TabIndex = 14;
            this.lpi1.SetVerticalDock(this.pnPauseColor, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblPauseColor
            // 
            this.lblPauseColor.AutoSize = true;
            this.lblPauseColor.Font = new System.Drawing.Font("MS UI Gothic", 12F);
            this.lpi1.SetHorizontalDock(this.lblPauseColor, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblPauseColor.Location = new System.Drawing.Point(1489, 9);
            this.lblPauseColor.MinimumSize = new System.Drawing.Size(130, 0);
            this.lblPauseColor.Name = "lblPauseColor";
            this.lblPauseColor.Size = new System.Drawing.Size(135, 16);
            this.lblPauseColor.TabIndex = 8;
            this.lblPauseColor.Text = "||工程内一時停止||";
            this.lblPauseColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblPauseColor, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblModelDate
            // 
            this.lblModelDate.AutoSize = true;
            this.lblModelDate.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblModelDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblModelDate.Location = new System.Drawing.Point(1069, 9);
            this.lblModelDate.MinimumSize = new System.Drawing.Size(120, 0);
            this.lblModelDate.Name = "lblModelDate";
            this.lblModelDate.Size = new System.Drawing.Size(143, 16);
            this.lblModelDate.TabIndex = 17;
            this.lblModelDate.Text = "2000/01/01 10:00";
            this.lblModelDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblModelDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(940, 9);
            this.label1.Name = "label1";
            this.label1.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.label1.Size = new System.Drawing.Size(129, 16);
            this.label1.TabIndex = 16;
            this.label1.Text = "||工程開始日時||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpi1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblProcessDuration
            // 
            this.lblProcessDuration.AutoSize = true;
            this.lblProcessDuration.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblProcessDuration, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProcessDuration.Location = new System.Drawing.Point(860, 9);
            this.lblProcessDuration.MinimumSize = new System.Drawing.Size(80, 0);
            this.lblProcessDuration.Name = "lblProcessDuration";
            this.lblProcessDuration.Size = new System.Drawing.Size(80, 16);
            this.lblProcessDuration.TabIndex = 7;
            this.lblProcessDuration.Text = "||34分||";
            this.lblProcessDuration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblProcessDuration, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblProcessDuration_pre
            // 
            this.lblProcessDuration_pre.AutoSize = true;
            this.lblProcessDuration_pre.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblProcessDuration_pre, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProcessDuration_pre.Location = new System.Drawing.Point(763, 9);
            this.lblProcessDuration_pre.Name = "lblProcessDuration_pre";
            this.lblProcessDuration_pre.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblProcessDuration_pre.Size = new System.Drawing.Size(97, 16);
            this.lblProcessDuration_pre.TabIndex = 11;
            this.lblProcessDuration_pre.Text = "||工程時間||";
            this.lblProcessDuration_pre.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpi1.SetVerticalDock(this.lblProcessDuration_pre, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblMainPrg
            // 
            this.lblMainPrg.AutoSize = true;
            this.lblMainPrg.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblMainPrg, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMainPrg.Location = new System.Drawing.Point(683, 9);
            this.lblMainPrg.MinimumSize = new System.Drawing.Size(80, 0);
            this.lblMainPrg.Name = "lblMainPrg";
            this.lblMainPrg.Size = new System.Drawing.Size(80, 16);
            this.lblMainPrg.TabIndex = 20;
            this.lblMainPrg.Text = "O1000";
            this.lblMainPrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblMainPrg, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(555, 9);
            this.label3.Name = "label3";
            this.label3.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.label3.Size = new System.Drawing.Size(128, 16);
            this.label3.TabIndex = 19;
            this.label3.Text = "||メインプログラム||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpi1.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblProcessName
            // 
            this.lblProcessName.AutoSize = true;
            this.lblProcessName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProcessName.Location = new System.Drawing.Point(435, 9);
            this.lblProcessName.MinimumSize = new System.Drawing.Size(120, 0);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new System.Drawing.Size(120, 16);
            this.lblProcessName.TabIndex = 8;
            this.lblProcessName.Text = "LNC##";
            this.lblProcessName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblProcessName_pre
            // 
            this.lblProcessName_pre.AutoSize = true;
            this.lblProcessName_pre.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblProcessName_pre, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProcessName_pre.Location = new System.Drawing.Point(370, 9);
            this.lblProcessName_pre.Name = "lblProcessName_pre";
            this.lblProcessName_pre.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblProcessName_pre.Size = new System.Drawing.Size(65, 16);
            this.lblProcessName_pre.TabIndex = 6;
            this.lblProcessName_pre.Text = "||工程||";
            this.lblProcessName_pre.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpi1.SetVerticalDock(this.lblProcessName_pre, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblPartsNum
            // 
            this.lblPartsNum.AutoSize = true;
            this.lblPartsNum.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblPartsNum.Location = new System.Drawing.Point(250, 9);
            this.lblPartsNum.MinimumSize = new System.Drawing.Size(120, 0);
            this.lblPartsNum.Name = "lblPartsNum";
            this.lblPartsNum.Size = new System.Drawing.Size(120, 16);
            this.lblPartsNum.TabIndex = 5;
            this.lblPartsNum.Text = "154-27-72430";
            this.lblPartsNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblPartsNum_pre
            // 
            this.lblPartsNum_pre.AutoSize = true;
            this.lblPartsNum_pre.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblPartsNum_pre, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblPartsNum_pre.Location = new System.Drawing.Point(185, 9);
            this.lblPartsNum_pre.Name = "lblPartsNum_pre";
            this.lblPartsNum_pre.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.lblPartsNum_pre.Size = new System.Drawing.Size(65, 16);
            this.lblPartsNum_pre.TabIndex = 4;
            this.lblPartsNum_pre.Text = "||品番||";
            this.lblPartsNum_pre.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpi1.SetVerticalDock(this.lblPartsNum_pre, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblMcName
            // 
            this.lblMcName.AutoSize = true;
            this.lblMcName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcName.Location = new System.Drawing.Point(65, 9);
            this.lblMcName.MinimumSize = new System.Drawing.Size(120, 0);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.Size = new System.Drawing.Size(120, 16);
            this.lblMcName.TabIndex = 2;
            this.lblMcName.Text = "TMD16#3";
            this.lblMcName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpi1.SetVerticalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // lblMcName_pre
            // 
            this.lblMcName_pre.AutoSize = true;
            this.lblMcName_pre.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpi1.SetHorizontalDock(this.lblMcName_pre, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcName_pre.Location = new System.Drawing.Point(10, 9);
            this.lblMcName_pre.Name = "lblMcName_pre";
            this.lblMcName_pre.Size = new System.Drawing.Size(55, 16);
            this.lblMcName_pre.TabIndex = 3;
            this.lblMcName_pre.Text = "||設備||";
            this.lblMcName_pre.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpi1.SetVerticalDock(this.lblMcName_pre, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlHistory
            // 
            this.pnlHistory.Controls.Add(this.pauseDgv);
            this.pnlHistory.Controls.Add(this.linerPanel2);
            this.pnlHistory.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlHistory.Location = new System.Drawing.Point(0, 422);
            this.pnlHistory.Name = "pnlHistory";
            this.pnlHistory.Size = new System.Drawing.Size(800, 619);
            this.pnlHistory.TabIndex = 1;
            // 
            // pauseDgv
            // 
            this.pauseDgv.AllowUserToAddRows = false;
            this.pauseDgv.AllowUserToDeleteRows = false;
            this.pauseDgv.AllowUserToResizeColumns = false;
            this.pauseDgv.AllowUserToResizeRows = false;
            this.pauseDgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.pauseDgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.pauseDgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.pauseDgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.pauseDgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmStartDate,
            this.clmPauseTime,
            this.clmWorkerLinkWorkingTime});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.pauseDgv.DefaultCellStyle = dataGridViewCellStyle1;
            this.pauseDgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pauseDgv.DoubleBuffered = true;
            this.pauseDgv.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pauseDgv.HideSelection = false;
            this.pauseDgv.Location = new System.Drawing.Point(0, 34);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.All;
            this.pauseDgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.pauseDgv.Name = "pauseDgv";
            this.pauseDgv.ReadOnly = true;
            this.pauseDgv.ReadOnlyCellSkip = false;
            this.pauseDgv.RowHeadersVisible = false;
            this.pauseDgv.RowTemplate.Height = 120;
            this.pauseDgv.ShowCellErrors = false;
            this.pauseDgv.ShowEditingIcon = false;
            this.pauseDgv.ShowRowErrors = false;
            this.pauseDgv.Size = new System.Drawing.Size(800, 585);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.pauseDgv.SortOption = dataGridViewSortOption1;
            this.pauseDgv.TabIndex = 16;
            this.pauseDgv.UseEditMenu = false;
            this.pauseDgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Showa;
            // 
            // clmStartDate
            // 
            this.clmStartDate.HeaderText = "||日時||";
            this.clmStartDate.MinimumWidth = 250;
            this.clmStartDate.Name = "clmStartDate";
            this.clmStartDate.ReadOnly = true;
            this.clmStartDate.Width = 250;
            // 
            // clmPauseTime
            // 
            this.clmPauseTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmPauseTime.HeaderText = "||停止時間[min]||";
            this.clmPauseTime.MinimumWidth = 50;
            this.clmPauseTime.Name = "clmPauseTime";
            this.clmPauseTime.ReadOnly = true;
            // 
            // clmWorkerLinkWorkingTime
            // 
            this.clmWorkerLinkWorkingTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmWorkerLinkWorkingTime.HeaderText = "||人の作業時間実績[min]||";
            this.clmWorkerLinkWorkingTime.MinimumWidth = 50;
            this.clmWorkerLinkWorkingTime.Name = "clmWorkerLinkWorkingTime";
            this.clmWorkerLinkWorkingTime.ReadOnly = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel2.Controls.Add(this.lblPauseHistory);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(2);
            this.linerPanel2.Size = new System.Drawing.Size(800, 34);
            this.linerPanel2.TabIndex = 6;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblPauseHistory
            // 
            this.lblPauseHistory.AutoSize = true;
            this.lblPauseHistory.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lblPauseHistory, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lblPauseHistory.Location = new System.Drawing.Point(357, 9);
            this.lblPauseHistory.Name = "lblPauseHistory";
            this.lblPauseHistory.Size = new System.Drawing.Size(87, 16);
            this.lblPauseHistory.TabIndex = 2;
            this.lblPauseHistory.Text = "||停止履歴||";
            this.lblPauseHistory.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel2.SetVerticalDock(this.lblPauseHistory, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlHistgram
            // 
            this.pnlHistgram.Controls.Add(this.pnlHistgramMargin);
            this.pnlHistgram.Controls.Add(this.linerPanel3);
            this.pnlHistgram.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlHistgram.Location = new System.Drawing.Point(810, 422);
            this.pnlHistgram.Name = "pnlHistgram";
            this.pnlHistgram.Size = new System.Drawing.Size(834, 619);
            this.pnlHistgram.TabIndex = 2;
            // 
            // pnlHistgramMargin
            // 
            this.pnlHistgramMargin.Controls.Add(this.histogram);
            this.pnlHistgramMargin.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlHistgramMargin.Location = new System.Drawing.Point(0, 34);
            this.pnlHistgramMargin.Name = "pnlHistgramMargin";
            this.pnlHistgramMargin.Padding = new System.Windows.Forms.Padding(0, 0, 0, 10);
            this.pnlHistgramMargin.Size = new System.Drawing.Size(834, 585);
            this.pnlHistgramMargin.TabIndex = 22;
            // 
            // histogram
            // 
            this.histogram.Aspect.View3D = false;
            this.histogram.Axes.Bottom.Automatic = false;
            this.histogram.Axes.Bottom.AutomaticMaximum = false;
            this.histogram.Axes.Bottom.AutomaticMinimum = false;
            this.histogram.Axes.Bottom.AxisPen.Width = 1;
            this.histogram.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Bottom.Labels.Font.Size = 9;
            this.histogram.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.histogram.Axes.Bottom.Labels.Separation = 1;
            this.histogram.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.histogram.Axes.Bottom.Maximum = 100D;
            this.histogram.Axes.Bottom.MaximumOffset = 1;
            this.histogram.Axes.Bottom.Minimum = 0D;
            this.histogram.Axes.Bottom.MinimumOffset = 1;
            this.histogram.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Bottom.MinorTicks.Length = 1;
            this.histogram.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.histogram.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Bottom.Ticks.Length = 3;
            this.histogram.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Bottom.Title.Font.Size = 9;
            this.histogram.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.histogram.Axes.Depth.Automatic = false;
            this.histogram.Axes.Depth.AutomaticMaximum = false;
            this.histogram.Axes.Depth.AutomaticMinimum = false;
            this.histogram.Axes.Depth.AxisPen.Width = 1;
            this.histogram.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Depth.Labels.Font.Size = 9;
            this.histogram.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.histogram.Axes.Depth.Labels.Separation = 1;
            this.histogram.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.histogram.Axes.Depth.LabelsAsSeriesTitles = true;
            this.histogram.Axes.Depth.Maximum = 100D;
            this.histogram.Axes.Depth.MaximumOffset = 1;
            this.histogram.Axes.Depth.Minimum = 0D;
            this.histogram.Axes.Depth.MinimumOffset = 1;
            this.histogram.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Depth.MinorTicks.Length = 1;
            this.histogram.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.histogram.Axes.Depth.RelativePosition = 1D;
            this.histogram.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Depth.Ticks.Length = 3;
            this.histogram.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Depth.Title.Font.Size = 9;
            this.histogram.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.histogram.Axes.DepthTop.Automatic = false;
            this.histogram.Axes.DepthTop.AutomaticMaximum = false;
            this.histogram.Axes.DepthTop.AutomaticMinimum = false;
            this.histogram.Axes.DepthTop.AxisPen.Width = 1;
            this.histogram.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.DepthTop.Labels.Font.Size = 9;
            this.histogram.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.histogram.Axes.DepthTop.Labels.Separation = 1;
            this.histogram.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.histogram.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.histogram.Axes.DepthTop.Maximum = 100D;
            this.histogram.Axes.DepthTop.MaximumOffset = 1;
            this.histogram.Axes.DepthTop.Minimum = 0D;
            this.histogram.Axes.DepthTop.MinimumOffset = 1;
            this.histogram.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.DepthTop.MinorTicks.Length = 1;
            this.histogram.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.histogram.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.DepthTop.Ticks.Length = 3;
            this.histogram.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.DepthTop.Title.Font.Size = 9;
            this.histogram.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.histogram.Axes.Left.Automatic = false;
            this.histogram.Axes.Left.AutomaticMaximum = false;
            this.histogram.Axes.Left.AutomaticMinimum = false;
            this.histogram.Axes.Left.AxisPen.Width = 1;
            this.histogram.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Left.Labels.Font.Size = 9;
            this.histogram.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.histogram.Axes.Left.Labels.Separation = 1;
            this.histogram.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.histogram.Axes.Left.Maximum = 100D;
            this.histogram.Axes.Left.MaximumOffset = 1;
            this.histogram.Axes.Left.Minimum = 0D;
            this.histogram.Axes.Left.MinimumOffset = 1;
            this.histogram.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Left.MinorTicks.Length = 1;
            this.histogram.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.histogram.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Left.Ticks.Length = 3;
            this.histogram.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Left.Title.Font.Size = 9;
            this.histogram.Axes.Left.Title.Font.SizeFloat = 9F;
            this.histogram.Axes.Right.Automatic = false;
            this.histogram.Axes.Right.AutomaticMaximum = false;
            this.histogram.Axes.Right.AutomaticMinimum = false;
            this.histogram.Axes.Right.AxisPen.Width = 1;
            this.histogram.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Right.Labels.Font.Size = 9;
            this.histogram.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.histogram.Axes.Right.Labels.Separation = 1;
            this.histogram.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.histogram.Axes.Right.Maximum = 100D;
            this.histogram.Axes.Right.MaximumOffset = 1;
            this.histogram.Axes.Right.Minimum = 0D;
            this.histogram.Axes.Right.MinimumOffset = 1;
            this.histogram.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Right.MinorTicks.Length = 1;
            this.histogram.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.histogram.Axes.Right.RelativePosition = 1D;
            this.histogram.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Right.Ticks.Length = 3;
            this.histogram.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Right.Title.Font.Size = 9;
            this.histogram.Axes.Right.Title.Font.SizeFloat = 9F;
            this.histogram.Axes.Right.Visible = false;
            this.histogram.Axes.Top.Automatic = false;
            this.histogram.Axes.Top.AutomaticMaximum = false;
            this.histogram.Axes.Top.AutomaticMinimum = false;
            this.histogram.Axes.Top.AxisPen.Width = 1;
            this.histogram.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Top.Labels.Font.Size = 9;
            this.histogram.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.histogram.Axes.Top.Labels.Separation = 1;
            this.histogram.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.histogram.Axes.Top.Maximum = 100D;
            this.histogram.Axes.Top.MaximumOffset = 1;
            this.histogram.Axes.Top.Minimum = 0D;
            this.histogram.Axes.Top.MinimumOffset = 1;
            this.histogram.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Top.MinorTicks.Length = 1;
            this.histogram.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.histogram.Axes.Top.RelativePosition = 1D;
            this.histogram.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.histogram.Axes.Top.Ticks.Length = 3;
            this.histogram.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.histogram.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Axes.Top.Title.Font.Size = 9;
            this.histogram.Axes.Top.Title.Font.SizeFloat = 9F;
            this.histogram.Axes.Top.Visible = false;
            this.histogram.BackColor = System.Drawing.Color.Transparent;
            this.histogram.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
            this.histogram.CanMovePosLabelToHorizon = false;
            this.histogram.CanMovePosLabelToVertical = true;
            this.histogram.Dock = System.Windows.Forms.DockStyle.Fill;
            this.histogram.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Footer.Bevel.StringColorTwo = "FF808080";
            this.histogram.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Header.Bevel.StringColorTwo = "FF808080";
            this.histogram.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.histogram.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Header.Lines = new string[0];
            this.histogram.Header.Visible = false;
            this.histogram.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Legend.Bevel.StringColorTwo = "FF808080";
            this.histogram.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.histogram.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.histogram.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.Legend.Visible = false;
            this.histogram.Location = new System.Drawing.Point(0, 0);
            this.histogram.Name = "histogram";
            this.histogram.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.histogram.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Panel.Bevel.StringColorTwo = "FF808080";
            this.histogram.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.histogram.Panel.Brush.Gradient.Visible = false;
            this.histogram.Panel.MarginBottom = 6D;
            this.histogram.Panel.MarginLeft = 6D;
            this.histogram.Panel.MarginRight = 6D;
            this.histogram.Panel.MarginTop = 12D;
            this.histogram.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.histogram.Panel.Transparent = true;
            this.histogram.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.histogram.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.histogram.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.histogram.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.histogram.ShowPosLabel = false;
            this.histogram.Size = new System.Drawing.Size(834, 575);
            this.histogram.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.histogram.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.histogram.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.histogram.TabIndex = 21;
            this.histogram.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.histogram.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.histogram.Walls.Back.Brush.Gradient.Visible = false;
            this.histogram.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.histogram.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.histogram.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.histogram.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.histogram.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.histogram.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.histogram.WheelZoomAllow = null;
            this.histogram.Zoom.Allow = false;
            this.histogram.Zoom.AnimatedSteps = 16;
            this.histogram.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.histogram.Zoom.Brush.Visible = false;
            this.histogram.Zoom.History = true;
            this.histogram.Zoom.MinPixels = 4;
            this.histogram.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // linerPanel3
            // 
            this.linerPanel3.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel3.Controls.Add(this.lblPauseHistogram);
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
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(2);
            this.linerPanel3.Size = new System.Drawing.Size(834, 34);
            this.linerPanel3.TabIndex = 7;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // lblPauseHistogram
            // 
            this.lblPauseHistogram.AutoSize = true;
            this.lblPauseHistogram.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.lblPauseHistogram, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lblPauseHistogram.Location = new System.Drawing.Point(333, 9);
            this.lblPauseHistogram.Name = "lblPauseHistogram";
            this.lblPauseHistogram.Size = new System.Drawing.Size(169, 16);
            this.lblPauseHistogram.TabIndex = 2;
            this.lblPauseHistogram.Text = "||停止時間のヒストグラム||";
            this.lblPauseHistogram.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel3.SetVerticalDock(this.lblPauseHistogram, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.linerPanel7);
            this.checkablePanel1.Controls.Add(this.lblProcess);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(6, 81);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(238, 122);
            this.checkablePanel1.TabIndex = 55;
            this.checkablePanel1.Text = "||対象工程||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.btnModelSelect);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(10, 92);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel7.Size = new System.Drawing.Size(228, 30);
            this.linerPanel7.TabIndex = 52;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // btnModelSelect
            // 
            this.btnModelSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnModelSelect.BackgroundImage")));
            this.btnModelSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnModelSelect.BackgroundSize = 0;
            this.btnModelSelect.DisabledImage = null;
            this.btnModelSelect.EnabledImage = null;
            this.btnModelSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnModelSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnModelSelect.FlatAppearance.BorderSize = 0;
            this.linerPanel7.SetHorizontalDock(this.btnModelSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnModelSelect.Location = new System.Drawing.Point(89, 0);
            this.btnModelSelect.Name = "btnModelSelect";
            this.btnModelSelect.Size = new System.Drawing.Size(139, 30);
            this.btnModelSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnModelSelect.TabIndex = 0;
            this.btnModelSelect.Text = "||モデル選択||";
            this.btnModelSelect.UseVisualStyleBackColor = true;
            this.linerPanel7.SetVerticalDock(this.btnModelSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnModelSelect.Click += new System.EventHandler(this.btnModelSelect_Click);
            // 
            // lblProcess
            // 
            this.lblProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblProcess.Location = new System.Drawing.Point(10, 32);
            this.lblProcess.Name = "lblProcess";
            this.lblProcess.Size = new System.Drawing.Size(228, 60);
            this.lblProcess.TabIndex = 1;
            this.lblProcess.Text = "***";
            this.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // splitterEx1
            // 
            this.splitterEx1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(29)))), ((int)(((byte)(32)))), ((int)(((byte)(37)))));
            this.splitterEx1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitterEx1.CanExpand = false;
            this.splitterEx1.Location = new System.Drawing.Point(800, 422);
            this.splitterEx1.MinSize = 0;
            this.splitterEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitterEx1.Name = "splitterEx1";
            this.splitterEx1.Size = new System.Drawing.Size(10, 619);
            this.splitterEx1.TabIndex = 17;
            this.splitterEx1.TabStop = false;
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(29)))), ((int)(((byte)(32)))), ((int)(((byte)(37)))));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = false;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Top;
            this.kmSplitter1.Location = new System.Drawing.Point(0, 412);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(1644, 10);
            this.kmSplitter1.TabIndex = 20;
            this.kmSplitter1.TabStop = false;
            // 
            // ModelEditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1904, 1041);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ModelEditForm";
            this.Text = "||加工モデル編集||";
            this.ToolPanelHeight = 55;
            this.ToolPanelVisible = false;
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form_FormClosed);
            this.Load += new System.EventHandler(this.Form_Load);
            this.Shown += new System.EventHandler(this.Form_Shown);
            this.SizeChanged += new System.EventHandler(this.Form_SizeChanged);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlModelEdit.ResumeLayout(false);
            this.pnlModelEdit.PerformLayout();
            this.pnlModel.ResumeLayout(false);
            this.pnlModel.PerformLayout();
            this.pnlGraphZoom.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.pnlManual.ResumeLayout(false);
            this.pnlManual.PerformLayout();
            this.pnlManualFileName.ResumeLayout(false);
            this.pnlManualFileName.PerformLayout();
            this.pnlFrame.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.lmi2.ResumeLayout(false);
            this.lmi2.PerformLayout();
            this.lmi1.ResumeLayout(false);
            this.lmi1.PerformLayout();
            this.pnlProcessInfo.ResumeLayout(false);
            this.lpi1.ResumeLayout(false);
            this.lpi1.PerformLayout();
            this.pnlHistory.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pauseDgv)).EndInit();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlHistgram.ResumeLayout(false);
            this.pnlHistgramMargin.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion
    }
}
