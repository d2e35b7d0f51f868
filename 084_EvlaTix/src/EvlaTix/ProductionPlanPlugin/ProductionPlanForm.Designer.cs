namespace EvlaTix.ProductionPlanPlugin
{
    partial class ProductionPlanForm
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProductionPlanForm));
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.btnRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.btnExcelImport = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel19 = new Ralvero.Common.UI.LinerPanel();
            this.chbxSecondGraphVisible = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.linerPanelSeparator4 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.lblZoomPercentage = new Ralvero.Common.UI.LabelEx();
            this.trkBarChangeZoomScale = new Ralvero.Common.UI.TrackBarEx();
            this.lblZoom = new Ralvero.Common.UI.LabelEx();
            this.lblIsReadOnly = new System.Windows.Forms.Label();
            this.linerPanelSeparator5 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnBarcodeOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.btnInvoiceOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator3 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnSave = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnPlanDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.btnPlanAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnExcelExport = new EvlaTix.KMLib.Controls.KmButton();
            this.splitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.outputMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.print1dMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.outputImage1dMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.printQrMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.outputImageQrMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.splitter2 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.grid = new EvlaTix.ProductionPlanPlugin.ProductionPlanGrid();
            this.graphView = new EvlaTix.ProductionPlanPlugin.ProductionPlanGraphView();
            this.graphView2 = new EvlaTix.ProductionPlanPlugin.ProductionPlanGraphView();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.linerPanel19.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trkBarChangeZoomScale)).BeginInit();
            this.outputMenu.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Controls.Add(this.mcSelectCtrl);
            this.pnlConfig.Size = new System.Drawing.Size(250, 716);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel19);
            this.pnlTool.Size = new System.Drawing.Size(1742, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.grid);
            this.pnlMain.Controls.Add(this.splitter2);
            this.pnlMain.Controls.Add(this.graphView2);
            this.pnlMain.Controls.Add(this.splitter1);
            this.pnlMain.Controls.Add(this.graphView);
            this.pnlMain.Size = new System.Drawing.Size(1482, 806);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel12);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(260, 844);
            this.pnlBottom.Size = new System.Drawing.Size(1482, 0);
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 81);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2024, 7, 5, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 7, 29, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(238, 106);
            this.dateRangeCtrl.TabIndex = 57;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // mcSelectCtrl
            // 
            this.mcSelectCtrl.AutoSize = true;
            this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcSelectCtrl.CanMultiSelect = false;
            this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcSelectCtrl.Location = new System.Drawing.Point(6, 6);
            this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcSelectCtrl.Name = "mcSelectCtrl";
            this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcSelectCtrl.SelectedUpperLimit = int.MaxValue;
            this.mcSelectCtrl.Size = new System.Drawing.Size(238, 75);
            this.mcSelectCtrl.TabIndex = 56;
            this.mcSelectCtrl.Text = "||設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.btnRefresh);
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 0);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(250, 60);
            this.linerPanel12.TabIndex = 4;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            // 
            // btnRefresh
            // 
            this.btnRefresh.BackColor = System.Drawing.Color.Transparent;
            this.btnRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefresh.BackgroundImage")));
            this.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefresh.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel12.SetHorizontalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefresh.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(50, 5);
            this.btnRefresh.Margin = new System.Windows.Forms.Padding(4);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(150, 50);
            this.btnRefresh.TabIndex = 0;
            this.btnRefresh.Text = "||更新||";
            this.linerPanel12.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // btnExcelImport
            // 
            this.btnExcelImport.AutoSize = true;
            this.btnExcelImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelImport.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelImport.BackgroundImage")));
            this.btnExcelImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelImport.BackgroundSize = 0;
            this.btnExcelImport.DisabledImage = null;
            this.btnExcelImport.EnabledImage = null;
            this.btnExcelImport.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelImport.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelImport.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnExcelImport, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnExcelImport.Location = new System.Drawing.Point(0, 2);
            this.btnExcelImport.Name = "btnExcelImport";
            this.btnExcelImport.Size = new System.Drawing.Size(142, 26);
            this.btnExcelImport.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnExcelImport.TabIndex = 2;
            this.btnExcelImport.Text = "||EXCELインポート||";
            this.btnExcelImport.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnExcelImport, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnExcelImport.Click += new System.EventHandler(this.btnExcelImport_Click);
            // 
            // linerPanel19
            // 
            this.linerPanel19.Controls.Add(this.chbxSecondGraphVisible);
            this.linerPanel19.Controls.Add(this.linerPanelSeparator4);
            this.linerPanel19.Controls.Add(this.lblZoomPercentage);
            this.linerPanel19.Controls.Add(this.trkBarChangeZoomScale);
            this.linerPanel19.Controls.Add(this.lblZoom);
            this.linerPanel19.Controls.Add(this.lblIsReadOnly);
            this.linerPanel19.Controls.Add(this.linerPanelSeparator5);
            this.linerPanel19.Controls.Add(this.btnBarcodeOutput);
            this.linerPanel19.Controls.Add(this.btnInvoiceOutput);
            this.linerPanel19.Controls.Add(this.linerPanelSeparator3);
            this.linerPanel19.Controls.Add(this.btnCancel);
            this.linerPanel19.Controls.Add(this.btnSave);
            this.linerPanel19.Controls.Add(this.linerPanelSeparator2);
            this.linerPanel19.Controls.Add(this.btnPlanDelete);
            this.linerPanel19.Controls.Add(this.btnPlanAdd);
            this.linerPanel19.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel19.Controls.Add(this.btnExcelExport);
            this.linerPanel19.Controls.Add(this.btnExcelImport);
            this.linerPanel19.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel19.Header.FontSize = 0F;
            this.linerPanel19.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel19.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel19.Header.Text = "";
            this.linerPanel19.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel19.Header.Visible = false;
            this.linerPanel19.Header.Width = 150;
            this.linerPanel19.Location = new System.Drawing.Point(2, 2);
            this.linerPanel19.Name = "linerPanel19";
            this.linerPanel19.Size = new System.Drawing.Size(1738, 30);
            this.linerPanel19.TabIndex = 4;
            this.linerPanel19.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel19.UnderlineVisible = false;
            // 
            // chbxSecondGraphVisible
            // 
            this.chbxSecondGraphVisible.AutoSize = true;
            this.chbxSecondGraphVisible.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chbxSecondGraphVisible.BackgroundImage")));
            this.chbxSecondGraphVisible.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chbxSecondGraphVisible.FillColor = System.Drawing.Color.Transparent;
            this.chbxSecondGraphVisible.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel19.SetHorizontalDock(this.chbxSecondGraphVisible, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chbxSecondGraphVisible.Location = new System.Drawing.Point(1498, 5);
            this.chbxSecondGraphVisible.Name = "chbxSecondGraphVisible";
            this.chbxSecondGraphVisible.PressColorRate = 80;
            this.chbxSecondGraphVisible.Size = new System.Drawing.Size(116, 20);
            this.chbxSecondGraphVisible.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.chbxSecondGraphVisible.TabIndex = 21;
            this.chbxSecondGraphVisible.Text = "||2グラフ表示||";
            this.chbxSecondGraphVisible.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.chbxSecondGraphVisible, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chbxSecondGraphVisible.CheckedChanged += new System.EventHandler(this.chbxSecondGraphVisible_CheckedChanged);
            // 
            // linerPanelSeparator4
            // 
            this.linerPanel19.SetHorizontalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator4.Location = new System.Drawing.Point(1488, 0);
            this.linerPanelSeparator4.Name = "linerPanelSeparator4";
            this.linerPanelSeparator4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator4.SeparatorWidth = 0;
            this.linerPanelSeparator4.Size = new System.Drawing.Size(10, 30);
            this.linerPanelSeparator4.TabIndex = 22;
            this.linerPanel19.SetVerticalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblZoomPercentage
            // 
            this.lblZoomPercentage.ForeColor2 = System.Drawing.Color.Empty;
            this.lblZoomPercentage.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel19.SetHorizontalDock(this.lblZoomPercentage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblZoomPercentage.Location = new System.Drawing.Point(1428, 5);
            this.lblZoomPercentage.Name = "lblZoomPercentage";
            this.lblZoomPercentage.ShadowColor = System.Drawing.Color.Empty;
            this.lblZoomPercentage.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblZoomPercentage.Size = new System.Drawing.Size(60, 20);
            this.lblZoomPercentage.TabIndex = 20;
            this.lblZoomPercentage.Text = "100%";
            this.lblZoomPercentage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel19.SetVerticalDock(this.lblZoomPercentage, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.lblZoomPercentage.WordWrap = true;
            // 
            // trkBarChangeZoomScale
            // 
            this.linerPanel19.SetHorizontalDock(this.trkBarChangeZoomScale, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.trkBarChangeZoomScale.LargeChange = 10;
            this.trkBarChangeZoomScale.Location = new System.Drawing.Point(1262, 0);
            this.trkBarChangeZoomScale.Maximum = 150;
            this.trkBarChangeZoomScale.Minimum = 10;
            this.trkBarChangeZoomScale.Name = "trkBarChangeZoomScale";
            this.trkBarChangeZoomScale.ScaledLargeChange = 10D;
            this.trkBarChangeZoomScale.ScaledMaximum = 150D;
            this.trkBarChangeZoomScale.ScaledMinimum = 10D;
            this.trkBarChangeZoomScale.ScaledSmallChange = 10D;
            this.trkBarChangeZoomScale.ScaledTickFrequency = 10D;
            this.trkBarChangeZoomScale.ScaledValue = 100D;
            this.trkBarChangeZoomScale.ScalingRate = 1D;
            this.trkBarChangeZoomScale.Size = new System.Drawing.Size(166, 45);
            this.trkBarChangeZoomScale.SmallChange = 10;
            this.trkBarChangeZoomScale.TabIndex = 19;
            this.trkBarChangeZoomScale.TickFrequency = 10;
            this.trkBarChangeZoomScale.Value = 100;
            this.linerPanel19.SetVerticalDock(this.trkBarChangeZoomScale, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.trkBarChangeZoomScale.ValueChanged += new System.EventHandler(this.trkBarChangeZoomScale_ValueChanged);
            // 
            // lblZoom
            // 
            this.lblZoom.AutoSize = true;
            this.lblZoom.ForeColor2 = System.Drawing.Color.Empty;
            this.lblZoom.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel19.SetHorizontalDock(this.lblZoom, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblZoom.Location = new System.Drawing.Point(1200, 7);
            this.lblZoom.Name = "lblZoom";
            this.lblZoom.ShadowColor = System.Drawing.Color.Empty;
            this.lblZoom.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblZoom.Size = new System.Drawing.Size(62, 16);
            this.lblZoom.TabIndex = 17;
            this.lblZoom.Text = "||ズーム||";
            this.linerPanel19.SetVerticalDock(this.lblZoom, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.lblZoom.WordWrap = true;
            // 
            // lblIsReadOnly
            // 
            this.lblIsReadOnly.AutoSize = true;
            this.linerPanel19.SetHorizontalDock(this.lblIsReadOnly, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblIsReadOnly.Location = new System.Drawing.Point(1651, 7);
            this.lblIsReadOnly.Name = "lblIsReadOnly";
            this.lblIsReadOnly.Size = new System.Drawing.Size(87, 16);
            this.lblIsReadOnly.TabIndex = 13;
            this.lblIsReadOnly.Text = "||編集不可||";
            this.linerPanel19.SetVerticalDock(this.lblIsReadOnly, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator5
            // 
            this.linerPanel19.SetHorizontalDock(this.linerPanelSeparator5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator5.Location = new System.Drawing.Point(1190, 0);
            this.linerPanelSeparator5.Name = "linerPanelSeparator5";
            this.linerPanelSeparator5.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator5.SeparatorWidth = 0;
            this.linerPanelSeparator5.Size = new System.Drawing.Size(10, 30);
            this.linerPanelSeparator5.TabIndex = 14;
            this.linerPanel19.SetVerticalDock(this.linerPanelSeparator5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnBarcodeOutput
            // 
            this.btnBarcodeOutput.AutoSize = true;
            this.btnBarcodeOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnBarcodeOutput.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnBarcodeOutput.BackgroundImage")));
            this.btnBarcodeOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnBarcodeOutput.BackgroundSize = 0;
            this.btnBarcodeOutput.DisabledImage = null;
            this.btnBarcodeOutput.EnabledImage = null;
            this.btnBarcodeOutput.FillColor = System.Drawing.Color.Transparent;
            this.btnBarcodeOutput.FillColor2 = System.Drawing.Color.Transparent;
            this.btnBarcodeOutput.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnBarcodeOutput, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnBarcodeOutput.Location = new System.Drawing.Point(1014, 2);
            this.btnBarcodeOutput.Name = "btnBarcodeOutput";
            this.btnBarcodeOutput.Size = new System.Drawing.Size(176, 26);
            this.btnBarcodeOutput.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnBarcodeOutput.TabIndex = 12;
            this.btnBarcodeOutput.Text = "||出来高バーコード出力||";
            this.btnBarcodeOutput.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnBarcodeOutput, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnBarcodeOutput.Click += new System.EventHandler(this.btnBarcodeOutput_Click);
            // 
            // btnInvoiceOutput
            // 
            this.btnInvoiceOutput.AutoSize = true;
            this.btnInvoiceOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnInvoiceOutput.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnInvoiceOutput.BackgroundImage")));
            this.btnInvoiceOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnInvoiceOutput.BackgroundSize = 0;
            this.btnInvoiceOutput.DisabledImage = null;
            this.btnInvoiceOutput.EnabledImage = null;
            this.btnInvoiceOutput.FillColor = System.Drawing.Color.Transparent;
            this.btnInvoiceOutput.FillColor2 = System.Drawing.Color.Transparent;
            this.btnInvoiceOutput.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnInvoiceOutput, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnInvoiceOutput.Location = new System.Drawing.Point(901, 2);
            this.btnInvoiceOutput.Name = "btnInvoiceOutput";
            this.btnInvoiceOutput.Size = new System.Drawing.Size(113, 26);
            this.btnInvoiceOutput.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnInvoiceOutput.TabIndex = 11;
            this.btnInvoiceOutput.Text = "||現品票出力||";
            this.btnInvoiceOutput.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnInvoiceOutput, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnInvoiceOutput.Click += new System.EventHandler(this.btnInvoiceOutput_Click);
            // 
            // linerPanelSeparator3
            // 
            this.linerPanel19.SetHorizontalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator3.Location = new System.Drawing.Point(891, 0);
            this.linerPanelSeparator3.Name = "linerPanelSeparator3";
            this.linerPanelSeparator3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator3.SeparatorWidth = 0;
            this.linerPanelSeparator3.Size = new System.Drawing.Size(10, 30);
            this.linerPanelSeparator3.TabIndex = 10;
            this.linerPanel19.SetVerticalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCancel
            // 
            this.btnCancel.AutoSize = true;
            this.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnCancel.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.Cancel15;
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCancel.Location = new System.Drawing.Point(717, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(174, 26);
            this.btnCancel.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnCancel.TabIndex = 9;
            this.btnCancel.Text = "||編集結果キャンセル||";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnSave
            // 
            this.btnSave.AutoSize = true;
            this.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSave.BackgroundImage")));
            this.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSave.BackgroundSize = 0;
            this.btnSave.DisabledImage = null;
            this.btnSave.EnabledImage = null;
            this.btnSave.FillColor = System.Drawing.Color.Transparent;
            this.btnSave.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSave.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSave.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.Ok15;
            this.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSave.Location = new System.Drawing.Point(573, 2);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(144, 26);
            this.btnSave.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnSave.TabIndex = 8;
            this.btnSave.Text = "||編集結果保存||";
            this.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSave.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnSave, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // linerPanelSeparator2
            // 
            this.linerPanel19.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(563, 0);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator2.SeparatorWidth = 0;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(10, 30);
            this.linerPanelSeparator2.TabIndex = 7;
            this.linerPanel19.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnPlanDelete
            // 
            this.btnPlanDelete.AutoSize = true;
            this.btnPlanDelete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnPlanDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPlanDelete.BackgroundImage")));
            this.btnPlanDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPlanDelete.BackgroundSize = 0;
            this.btnPlanDelete.DisabledImage = null;
            this.btnPlanDelete.EnabledImage = null;
            this.btnPlanDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnPlanDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPlanDelete.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnPlanDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnPlanDelete.Location = new System.Drawing.Point(434, 2);
            this.btnPlanDelete.Name = "btnPlanDelete";
            this.btnPlanDelete.Size = new System.Drawing.Size(129, 26);
            this.btnPlanDelete.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnPlanDelete.TabIndex = 6;
            this.btnPlanDelete.Text = "||生産計画削除||";
            this.btnPlanDelete.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnPlanDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnPlanDelete.Click += new System.EventHandler(this.btnPlanDelete_Click);
            // 
            // btnPlanAdd
            // 
            this.btnPlanAdd.AutoSize = true;
            this.btnPlanAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnPlanAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPlanAdd.BackgroundImage")));
            this.btnPlanAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPlanAdd.BackgroundSize = 0;
            this.btnPlanAdd.DisabledImage = null;
            this.btnPlanAdd.EnabledImage = null;
            this.btnPlanAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnPlanAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPlanAdd.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnPlanAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnPlanAdd.Location = new System.Drawing.Point(305, 2);
            this.btnPlanAdd.Name = "btnPlanAdd";
            this.btnPlanAdd.Size = new System.Drawing.Size(129, 26);
            this.btnPlanAdd.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnPlanAdd.TabIndex = 5;
            this.btnPlanAdd.Text = "||生産計画追加||";
            this.btnPlanAdd.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnPlanAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnPlanAdd.Click += new System.EventHandler(this.btnPlanAdd_Click);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel19.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(295, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 0;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(10, 30);
            this.linerPanelSeparator1.TabIndex = 4;
            this.linerPanel19.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnExcelExport
            // 
            this.btnExcelExport.AutoSize = true;
            this.btnExcelExport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelExport.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelExport.BackgroundImage")));
            this.btnExcelExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelExport.BackgroundSize = 0;
            this.btnExcelExport.DisabledImage = null;
            this.btnExcelExport.EnabledImage = null;
            this.btnExcelExport.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelExport.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelExport.FlatAppearance.BorderSize = 0;
            this.linerPanel19.SetHorizontalDock(this.btnExcelExport, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnExcelExport.Location = new System.Drawing.Point(142, 2);
            this.btnExcelExport.Name = "btnExcelExport";
            this.btnExcelExport.Size = new System.Drawing.Size(153, 26);
            this.btnExcelExport.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnExcelExport.TabIndex = 3;
            this.btnExcelExport.Text = "||EXCELエクスポート||";
            this.btnExcelExport.UseVisualStyleBackColor = true;
            this.linerPanel19.SetVerticalDock(this.btnExcelExport, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnExcelExport.Click += new System.EventHandler(this.btnExcelExport_Click);
            // 
            // splitter1
            // 
            this.splitter1.BackColor = System.Drawing.Color.Transparent;
            this.splitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter1.BackgroundImage")));
            this.splitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitter1.CanExpand = true;
            this.splitter1.Cursor = System.Windows.Forms.Cursors.HSplit;
            this.splitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.splitter1.Location = new System.Drawing.Point(0, -32768);
            this.splitter1.MinSize = 0;
            this.splitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitter1.Name = "splitter1";
            this.splitter1.Size = new System.Drawing.Size(1482, 10);
            this.splitter1.TabIndex = 4;
            this.splitter1.TabStop = false;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // outputMenu
            // 
            this.outputMenu.Font = new System.Drawing.Font("Meiryo UI", 12F);
            this.outputMenu.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.outputMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.print1dMenu,
            this.outputImage1dMenu,
            this.printQrMenu,
            this.outputImageQrMenu});
            this.outputMenu.Name = "cntMenu";
            this.outputMenu.Size = new System.Drawing.Size(256, 108);
            // 
            // print1dMenu
            // 
            this.print1dMenu.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.Print1D;
            this.print1dMenu.Name = "print1dMenu";
            this.print1dMenu.Size = new System.Drawing.Size(255, 26);
            this.print1dMenu.Text = "||印刷 (バーコード)||";
            this.print1dMenu.Click += new System.EventHandler(this.printMenu_Click);
            // 
            // outputImage1dMenu
            // 
            this.outputImage1dMenu.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.File1D;
            this.outputImage1dMenu.Name = "outputImage1dMenu";
            this.outputImage1dMenu.Size = new System.Drawing.Size(255, 26);
            this.outputImage1dMenu.Text = "||画像出力 (バーコード)||";
            this.outputImage1dMenu.Click += new System.EventHandler(this.outputImageMenu_Click);
            // 
            // printQrMenu
            // 
            this.printQrMenu.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.Print2D;
            this.printQrMenu.Name = "printQrMenu";
            this.printQrMenu.Size = new System.Drawing.Size(255, 26);
            this.printQrMenu.Text = "||印刷 (QR)||";
            this.printQrMenu.Click += new System.EventHandler(this.printQrMenu_Click);
            // 
            // outputImageQrMenu
            // 
            this.outputImageQrMenu.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.File2D;
            this.outputImageQrMenu.Name = "outputImageQrMenu";
            this.outputImageQrMenu.Size = new System.Drawing.Size(255, 26);
            this.outputImageQrMenu.Text = "||画像出力 (QR)||";
            this.outputImageQrMenu.Click += new System.EventHandler(this.outputImageQrMenu_Click);
            // 
            // splitter2
            // 
            this.splitter2.BackColor = System.Drawing.Color.Transparent;
            this.splitter2.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter2.BackgroundImage")));
            this.splitter2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitter2.CanExpand = true;
            this.splitter2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.splitter2.Location = new System.Drawing.Point(0, -32768);
            this.splitter2.MinSize = 0;
            this.splitter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitter2.Name = "splitter2";
            this.splitter2.Size = new System.Drawing.Size(1482, 10);
            this.splitter2.TabIndex = 5;
            this.splitter2.TabStop = false;
            // 
            // grid
            // 
            this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grid.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.grid.Location = new System.Drawing.Point(0, 0);
            this.grid.Margin = new System.Windows.Forms.Padding(9, 7, 9, 7);
            this.grid.Name = "grid";
            this.grid.Size = new System.Drawing.Size(1482, 0);
            this.grid.TabIndex = 0;
            this.grid.ZoomScale = 1F;
            this.grid.CtlChange += new System.EventHandler(this.ctl_CtlChange);
            // 
            // graphView
            // 
            this.graphView.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.graphView.Location = new System.Drawing.Point(0, -32768);
            this.graphView.Margin = new System.Windows.Forms.Padding(46506056, 367060, 46506056, 367060);
            this.graphView.Name = "graphView";
            this.graphView.Size = new System.Drawing.Size(1482, 53212);
            this.graphView.TabIndex = 4;
            // 
            // graphView2
            // 
            this.graphView2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.graphView2.Location = new System.Drawing.Point(0, -32768);
            this.graphView2.Margin = new System.Windows.Forms.Padding(69759088, 489413, 69759088, 489413);
            this.graphView2.Name = "graphView2";
            this.graphView2.Size = new System.Drawing.Size(1482, 53212);
            this.graphView2.TabIndex = 6;
            // 
            // ProductionPlanForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1742, 844);
            this.ConfigTitle = "||検索条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ProductionPlanForm";
            this.Text = "||生産管理||";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.ProductionPlanForm_FormClosing);
            this.Load += new System.EventHandler(this.ProductionPlanForm_Load);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel12.ResumeLayout(false);
            this.linerPanel19.ResumeLayout(false);
            this.linerPanel19.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.trkBarChangeZoomScale)).EndInit();
            this.outputMenu.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private ProductionPlanGrid grid;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl dateRangeCtrl;
        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl mcSelectCtrl;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private EvlaTix.KMLib.Controls.PrimaryButton btnRefresh;
        private EvlaTix.KMLib.Controls.KmButton btnExcelImport;
        private Ralvero.Common.UI.LinerPanel linerPanel19;
        private EvlaTix.KMLib.Controls.KmButton btnExcelExport;
        private EvlaTix.KMLib.Controls.KmButton btnPlanDelete;
        private EvlaTix.KMLib.Controls.KmButton btnPlanAdd;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator2;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private EvlaTix.KMLib.Controls.KmButton btnSave;
        private EvlaTix.KMLib.Controls.KmButton btnBarcodeOutput;
        private EvlaTix.KMLib.Controls.KmButton btnInvoiceOutput;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator3;
        private EvlaTix.KMLib.Controls.KmSplitter splitter1;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.ContextMenuStrip outputMenu;
        private System.Windows.Forms.ToolStripMenuItem print1dMenu;
        private System.Windows.Forms.ToolStripMenuItem outputImage1dMenu;
        private System.Windows.Forms.Label lblIsReadOnly;
        private System.Windows.Forms.ToolStripMenuItem printQrMenu;
        private System.Windows.Forms.ToolStripMenuItem outputImageQrMenu;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator5;
        private Ralvero.Common.UI.LabelEx lblZoom;
        private Ralvero.Common.UI.TrackBarEx trkBarChangeZoomScale;
        private Ralvero.Common.UI.LabelEx lblZoomPercentage;
        private ProductionPlanGraphView graphView;
        private EvlaTix.KMLib.Controls.KmSplitter splitter2;
        private ProductionPlanGraphView graphView2;
        private EvlaTix.KMLib.Controls.KmCheckBox chbxSecondGraphVisible;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator4;
    }
}
