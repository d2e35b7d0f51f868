namespace EvlaTix.ProgramEvaluationPlugin.Guis
{
    partial class ProgramEvaluationForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProgramEvaluationForm));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            this.btnRevaluationDisplayEnable = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnExcelOut = new EvlaTix.KMLib.Controls.KmButton();
            this.btnConfirmUtilization = new EvlaTix.KMLib.Controls.KmButton();
            this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.btnProgramEval = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.processEndsCtrl = new EvlaTix.KMLib.Controls.ItemsGetAndSelectCtrl();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.btnProcessList = new EvlaTix.KMLib.Controls.KmButton();
            this.lblProcess = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.panel3 = new System.Windows.Forms.Panel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.panel12 = new System.Windows.Forms.Panel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.lpCommentScore = new Ralvero.Common.UI.LinerPanel();
            this.lblCommentScore = new System.Windows.Forms.Label();
            this.lpFeatureScore = new Ralvero.Common.UI.LinerPanel();
            this.lblFeatureScore = new System.Windows.Forms.Label();
            this.lpPrgScore = new Ralvero.Common.UI.LinerPanel();
            this.lblPrgScore = new System.Windows.Forms.Label();
            this.lpCycleTimeScore = new Ralvero.Common.UI.LinerPanel();
            this.lblCycleTimeScore = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.lpTotalScore = new Ralvero.Common.UI.LinerPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblTotalScoreStars = new System.Windows.Forms.Label();
            this.lblTotalScore = new System.Windows.Forms.Label();
            this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.clmCat = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmKey = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmScore = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmX = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.panel3.SuspendLayout();
            this.panel6.SuspendLayout();
            this.lpCommentScore.SuspendLayout();
            this.lpFeatureScore.SuspendLayout();
            this.lpPrgScore.SuspendLayout();
            this.lpCycleTimeScore.SuspendLayout();
            this.lpTotalScore.SuspendLayout();
            this.panel2.SuspendLayout();
            this.checkablePanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.AutoScrollMinSize = new System.Drawing.Size(0, 720);
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.processEndsCtrl);
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Controls.Add(this.mcSelectCtrl);
            this.pnlConfig.Size = new System.Drawing.Size(350, 645);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnRevaluationDisplayEnable);
            this.pnlTool.Controls.Add(this.panel1);
            this.pnlTool.Controls.Add(this.outputShortcutFileCtrl);
            this.pnlTool.Controls.Add(this.btnConfirmUtilization);
            this.pnlTool.Controls.Add(this.btnExcelOut);
            this.pnlTool.Size = new System.Drawing.Size(1732, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Controls.Add(this.panel3);
            this.pnlMain.Location = new System.Drawing.Point(360, 38);
            this.pnlMain.Size = new System.Drawing.Size(1372, 735);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel4);
            this.pnlConfigTool.Size = new System.Drawing.Size(350, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 773);
            this.pnlBottom.Size = new System.Drawing.Size(1732, 0);
            // 
            // btnRevaluationDisplayEnable
            // 
            this.btnRevaluationDisplayEnable.AutoSize = true;
            this.btnRevaluationDisplayEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRevaluationDisplayEnable.BackgroundImage")));
            this.btnRevaluationDisplayEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRevaluationDisplayEnable.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnRevaluationDisplayEnable.FillColor = System.Drawing.Color.Transparent;
            this.btnRevaluationDisplayEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRevaluationDisplayEnable.Location = new System.Drawing.Point(364, 2);
            this.btnRevaluationDisplayEnable.Name = "btnRevaluationDisplayEnable";
            this.btnRevaluationDisplayEnable.PressColorRate = 80;
            this.btnRevaluationDisplayEnable.Size = new System.Drawing.Size(176, 30);
            this.btnRevaluationDisplayEnable.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRevaluationDisplayEnable.TabIndex = 12;
            this.btnRevaluationDisplayEnable.Text = "||再評価値も表示する||";
            this.btnRevaluationDisplayEnable.UseVisualStyleBackColor = true;
            this.btnRevaluationDisplayEnable.CheckedChanged += new System.EventHandler(this.btnRevaluationDisplayEnable_CheckedChanged);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel1.Location = new System.Drawing.Point(344, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(20, 30);
            this.panel1.TabIndex = 13;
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
            this.btnExcelOut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOut.Location = new System.Drawing.Point(2, 2);
            this.btnExcelOut.Name = "btnExcelOut";
            this.btnExcelOut.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcelOut.Size = new System.Drawing.Size(133, 30);
            this.btnExcelOut.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelOut.TabIndex = 14;
            this.btnExcelOut.Text = "||EXCEL出力||";
            this.btnExcelOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOut.UseVisualStyleBackColor = true;
            this.btnExcelOut.Click += new System.EventHandler(this.btnExcelOut_Click);
            // 
            // btnConfirmUtilization
            // 
            this.btnConfirmUtilization.AutoSize = true;
            this.btnConfirmUtilization.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnConfirmUtilization.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnConfirmUtilization.BackgroundImage")));
            this.btnConfirmUtilization.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnConfirmUtilization.BackgroundSize = 0;
            this.btnConfirmUtilization.DisabledImage = null;
            this.btnConfirmUtilization.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnConfirmUtilization.EnabledImage = null;
            this.btnConfirmUtilization.FillColor = System.Drawing.Color.Transparent;
            this.btnConfirmUtilization.FillColor2 = System.Drawing.Color.Transparent;
            this.btnConfirmUtilization.Image = ((System.Drawing.Image)(resources.GetObject("btnConfirmUtilization.Image")));
            this.btnConfirmUtilization.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnConfirmUtilization.Location = new System.Drawing.Point(135, 2);
            this.btnConfirmUtilization.Name = "btnConfirmUtilization";
            this.btnConfirmUtilization.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnConfirmUtilization.Size = new System.Drawing.Size(169, 30);
            this.btnConfirmUtilization.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnConfirmUtilization.TabIndex = 14;
            this.btnConfirmUtilization.Text = "||機能活用確認||";
            this.btnConfirmUtilization.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnConfirmUtilization.UseVisualStyleBackColor = true;
            this.btnConfirmUtilization.Click += new System.EventHandler(this.btnConfirmUtilization_Click);
            // 
            // outputShortcutFileCtrl
            // 
            this.outputShortcutFileCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.outputShortcutFileCtrl.FlatButtonEnabled = false;
            this.outputShortcutFileCtrl.Location = new System.Drawing.Point(304, 2);
            this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
            this.outputShortcutFileCtrl.Size = new System.Drawing.Size(40, 30);
            this.outputShortcutFileCtrl.TabIndex = 15;
            this.outputShortcutFileCtrl.TextVisible = false;
            this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_Click);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnProgramEval);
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
            this.linerPanel4.TabIndex = 4;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // btnProgramEval
            // 
            this.btnProgramEval.BackColor = System.Drawing.Color.Transparent;
            this.btnProgramEval.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProgramEval.BackgroundImage")));
            this.btnProgramEval.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProgramEval.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnProgramEval, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnProgramEval.Image = ((System.Drawing.Image)(resources.GetObject("btnProgramEval.Image")));
            this.btnProgramEval.Location = new System.Drawing.Point(78, 5);
            this.btnProgramEval.Name = "btnProgramEval";
            this.btnProgramEval.Size = new System.Drawing.Size(195, 50);
            this.btnProgramEval.TabIndex = 2;
            this.btnProgramEval.Text = "||プログラム評価||";
            this.linerPanel4.SetVerticalDock(this.btnProgramEval, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnProgramEval.Click += new System.EventHandler(this.btnProgramEval_Click);
            // 
            // processEndsCtrl
            // 
            this.processEndsCtrl.BackColor = System.Drawing.Color.Transparent;
            this.processEndsCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.processEndsCtrl.IsSingleSelection = false;
            this.processEndsCtrl.Location = new System.Drawing.Point(6, 309);
            this.processEndsCtrl.Name = "processEndsCtrl";
            this.processEndsCtrl.Size = new System.Drawing.Size(321, 405);
            this.processEndsCtrl.TabIndex = 17;
            this.processEndsCtrl.Text = "||工程日時一覧||";
            this.processEndsCtrl.GetButtonClick += new System.EventHandler(this.processEndsCtrl_GetButtonClick);
            this.processEndsCtrl.ItemTextDoubleClick += new System.EventHandler<System.Windows.Forms.DataGridViewCellEventArgs>(this.processEndsCtrl_ItemTextDoubleClick);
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
            this.linerPanel7.Location = new System.Drawing.Point(10, 92);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel7.Size = new System.Drawing.Size(311, 30);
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
            this.btnProcessList.Location = new System.Drawing.Point(172, 0);
            this.btnProcessList.Name = "btnProcessList";
            this.btnProcessList.Size = new System.Drawing.Size(139, 30);
            this.btnProcessList.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnProcessList.TabIndex = 0;
            this.btnProcessList.Text = "||工程選択||";
            this.btnProcessList.UseVisualStyleBackColor = true;
            this.linerPanel7.SetVerticalDock(this.btnProcessList, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnProcessList.Click += new System.EventHandler(this.btnProcessList_Click);
            // 
            // lblProcess
            // 
            this.lblProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblProcess.Location = new System.Drawing.Point(10, 32);
            this.lblProcess.Name = "lblProcess";
            this.lblProcess.Size = new System.Drawing.Size(311, 60);
            this.lblProcess.TabIndex = 1;
            this.lblProcess.Text = "***";
            this.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmCat,
            this.clmName,
            this.clmKey,
            this.clmScore,
            this.clmX});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 345);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 120;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(1372, 390);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 15;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.graph);
            this.panel3.Controls.Add(this.panel12);
            this.panel3.Controls.Add(this.panel6);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Padding = new System.Windows.Forms.Padding(10);
            this.panel3.Size = new System.Drawing.Size(1372, 345);
            this.panel3.TabIndex = 17;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            // 
            // 
            // 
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
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            // 
            // 
            // 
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
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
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
            // 
            // 
            // 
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
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            // 
            // 
            // 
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
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            // 
            // 
            // 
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
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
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
            // 
            // 
            // 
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
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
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
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Left;
            // 
            // 
            // 
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            // 
            // 
            // 
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            // 
            // 
            // 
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
            this.graph.Location = new System.Drawing.Point(410, 10);
            this.graph.Name = "graph";
            // 
            // 
            // 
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
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.graph.ShowPosLabel = true;
            this.graph.Size = new System.Drawing.Size(750, 325);
            // 
            // 
            // 
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            // 
            // 
            // 
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.TabIndex = 18;
            // 
            // 
            // 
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
            // 
            // 
            // 
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // panel12
            // 
            this.panel12.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel12.Location = new System.Drawing.Point(400, 10);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(10, 325);
            this.panel12.TabIndex = 16;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.lpCommentScore);
            this.panel6.Controls.Add(this.lpFeatureScore);
            this.panel6.Controls.Add(this.lpPrgScore);
            this.panel6.Controls.Add(this.lpCycleTimeScore);
            this.panel6.Controls.Add(this.panel7);
            this.panel6.Controls.Add(this.lpTotalScore);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel6.Location = new System.Drawing.Point(10, 10);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(390, 325);
            this.panel6.TabIndex = 0;
            // 
            // lpCommentScore
            // 
            this.lpCommentScore.Controls.Add(this.lblCommentScore);
            this.lpCommentScore.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpCommentScore.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpCommentScore.Header.FontSize = 0F;
            this.lpCommentScore.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpCommentScore.Header.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.lpCommentScore.Header.Text = "*CommentScore*";
            this.lpCommentScore.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpCommentScore.Header.Visible = true;
            this.lpCommentScore.Header.Width = 150;
            this.lpCommentScore.Location = new System.Drawing.Point(0, 270);
            this.lpCommentScore.Name = "lpCommentScore";
            this.lpCommentScore.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.lpCommentScore.Size = new System.Drawing.Size(390, 50);
            this.lpCommentScore.TabIndex = 5;
            this.lpCommentScore.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpCommentScore.UnderlineVisible = true;
            // 
            // lblCommentScore
            // 
            this.lblCommentScore.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpCommentScore.SetHorizontalDock(this.lblCommentScore, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblCommentScore.Location = new System.Drawing.Point(150, 0);
            this.lblCommentScore.Name = "lblCommentScore";
            this.lblCommentScore.Size = new System.Drawing.Size(240, 49);
            this.lblCommentScore.TabIndex = 1;
            this.lblCommentScore.Text = "***";
            this.lblCommentScore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpCommentScore.SetVerticalDock(this.lblCommentScore, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpFeatureScore
            // 
            this.lpFeatureScore.Controls.Add(this.lblFeatureScore);
            this.lpFeatureScore.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpFeatureScore.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpFeatureScore.Header.FontSize = 0F;
            this.lpFeatureScore.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpFeatureScore.Header.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.lpFeatureScore.Header.Text = "*FeatureScore*";
            this.lpFeatureScore.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpFeatureScore.Header.Visible = true;
            this.lpFeatureScore.Header.Width = 150;
            this.lpFeatureScore.Location = new System.Drawing.Point(0, 220);
            this.lpFeatureScore.Name = "lpFeatureScore";
            this.lpFeatureScore.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.lpFeatureScore.Size = new System.Drawing.Size(390, 50);
            this.lpFeatureScore.TabIndex = 4;
            this.lpFeatureScore.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpFeatureScore.UnderlineVisible = true;
            // 
            // lblFeatureScore
            // 
            this.lblFeatureScore.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpFeatureScore.SetHorizontalDock(this.lblFeatureScore, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblFeatureScore.Location = new System.Drawing.Point(150, 0);
            this.lblFeatureScore.Name = "lblFeatureScore";
            this.lblFeatureScore.Size = new System.Drawing.Size(240, 49);
            this.lblFeatureScore.TabIndex = 1;
            this.lblFeatureScore.Text = "***";
            this.lblFeatureScore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpFeatureScore.SetVerticalDock(this.lblFeatureScore, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpPrgScore
            // 
            this.lpPrgScore.Controls.Add(this.lblPrgScore);
            this.lpPrgScore.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpPrgScore.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPrgScore.Header.FontSize = 0F;
            this.lpPrgScore.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpPrgScore.Header.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.lpPrgScore.Header.Text = "*PrgScore*";
            this.lpPrgScore.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpPrgScore.Header.Visible = true;
            this.lpPrgScore.Header.Width = 150;
            this.lpPrgScore.Location = new System.Drawing.Point(0, 170);
            this.lpPrgScore.Name = "lpPrgScore";
            this.lpPrgScore.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.lpPrgScore.Size = new System.Drawing.Size(390, 50);
            this.lpPrgScore.TabIndex = 3;
            this.lpPrgScore.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpPrgScore.UnderlineVisible = true;
            // 
            // lblPrgScore
            // 
            this.lblPrgScore.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPrgScore.SetHorizontalDock(this.lblPrgScore, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblPrgScore.Location = new System.Drawing.Point(150, 0);
            this.lblPrgScore.Name = "lblPrgScore";
            this.lblPrgScore.Size = new System.Drawing.Size(240, 49);
            this.lblPrgScore.TabIndex = 1;
            this.lblPrgScore.Text = "***";
            this.lblPrgScore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpPrgScore.SetVerticalDock(this.lblPrgScore, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpCycleTimeScore
            // 
            this.lpCycleTimeScore.Controls.Add(this.lblCycleTimeScore);
            this.lpCycleTimeScore.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpCycleTimeScore.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpCycleTimeScore.Header.FontSize = 0F;
            this.lpCycleTimeScore.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpCycleTimeScore.Header.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.lpCycleTimeScore.Header.Text = "*CycleTime*";
            this.lpCycleTimeScore.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpCycleTimeScore.Header.Visible = true;
            this.lpCycleTimeScore.Header.Width = 150;
            this.lpCycleTimeScore.Location = new System.Drawing.Point(0, 120);
            this.lpCycleTimeScore.Name = "lpCycleTimeScore";
            this.lpCycleTimeScore.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.lpCycleTimeScore.Size = new System.Drawing.Size(390, 50);
            this.lpCycleTimeScore.TabIndex = 1;
            this.lpCycleTimeScore.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpCycleTimeScore.UnderlineVisible = true;
            // 
            // lblCycleTimeScore
            // 
            this.lblCycleTimeScore.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpCycleTimeScore.SetHorizontalDock(this.lblCycleTimeScore, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblCycleTimeScore.Location = new System.Drawing.Point(150, 0);
            this.lblCycleTimeScore.Name = "lblCycleTimeScore";
            this.lblCycleTimeScore.Size = new System.Drawing.Size(240, 49);
            this.lblCycleTimeScore.TabIndex = 1;
            this.lblCycleTimeScore.Text = "***";
            this.lblCycleTimeScore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpCycleTimeScore.SetVerticalDock(this.lblCycleTimeScore, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel7
            // 
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 100);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(390, 20);
            this.panel7.TabIndex = 2;
            // 
            // lpTotalScore
            // 
            this.lpTotalScore.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.lpTotalScore.Controls.Add(this.panel2);
            this.lpTotalScore.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpTotalScore.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpTotalScore.Header.FontSize = 0F;
            this.lpTotalScore.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpTotalScore.Header.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.lpTotalScore.Header.Text = "*TotalScore*";
            this.lpTotalScore.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpTotalScore.Header.Visible = true;
            this.lpTotalScore.Header.Width = 150;
            this.lpTotalScore.Location = new System.Drawing.Point(0, 0);
            this.lpTotalScore.Name = "lpTotalScore";
            this.lpTotalScore.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.lpTotalScore.Size = new System.Drawing.Size(390, 100);
            this.lpTotalScore.TabIndex = 0;
            this.lpTotalScore.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpTotalScore.UnderlineVisible = false;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lblTotalScoreStars);
            this.panel2.Controls.Add(this.lblTotalScore);
            this.lpTotalScore.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel2.Location = new System.Drawing.Point(150, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(240, 99);
            this.panel2.TabIndex = 3;
            this.lpTotalScore.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblTotalScoreStars
            // 
            this.lblTotalScoreStars.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblTotalScoreStars.Font = new System.Drawing.Font("MS UI Gothic", 22.25F);
            this.lblTotalScoreStars.ForeColor = System.Drawing.Color.Yellow;
            this.lblTotalScoreStars.Location = new System.Drawing.Point(0, 53);
            this.lblTotalScoreStars.Name = "lblTotalScoreStars";
            this.lblTotalScoreStars.Size = new System.Drawing.Size(240, 46);
            this.lblTotalScoreStars.TabIndex = 2;
            this.lblTotalScoreStars.Text = "***";
            this.lblTotalScoreStars.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblTotalScore
            // 
            this.lblTotalScore.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTotalScore.Font = new System.Drawing.Font("MS UI Gothic", 26.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTotalScore.Location = new System.Drawing.Point(0, 0);
            this.lblTotalScore.Name = "lblTotalScore";
            this.lblTotalScore.Size = new System.Drawing.Size(240, 53);
            this.lblTotalScore.TabIndex = 1;
            this.lblTotalScore.Text = "***";
            this.lblTotalScore.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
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
            this.mcSelectCtrl.Size = new System.Drawing.Size(321, 75);
            this.mcSelectCtrl.TabIndex = 53;
            this.mcSelectCtrl.Text = "||設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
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
            this.dateRangeCtrl.Max = new System.DateTime(2024, 10, 7, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 11, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(321, 106);
            this.dateRangeCtrl.TabIndex = 50;
            this.dateRangeCtrl.Text = "||対象期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.linerPanel7);
            this.checkablePanel1.Controls.Add(this.lblProcess);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(6, 187);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(321, 122);
            this.checkablePanel1.TabIndex = 54;
            this.checkablePanel1.Text = "||対象工程||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // clmCat
            // 
            this.clmCat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader;
            this.clmCat.HeaderText = "||カテゴリ||";
            this.clmCat.MinimumWidth = 100;
            this.clmCat.Name = "clmCat";
            this.clmCat.ReadOnly = true;
            // 
            // clmName
            // 
            this.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader;
            this.clmName.HeaderText = "||評価内容||";
            this.clmName.MinimumWidth = 100;
            this.clmName.Name = "clmName";
            this.clmName.ReadOnly = true;
            // 
            // clmKey
            // 
            this.clmKey.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.clmKey.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmKey.HeaderText = "||キーワード||";
            this.clmKey.MinimumWidth = 350;
            this.clmKey.Name = "clmKey";
            this.clmKey.ReadOnly = true;
            this.clmKey.Width = 350;
            // 
            // clmScore
            // 
            this.clmScore.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.clmScore.DefaultCellStyle = dataGridViewCellStyle3;
            this.clmScore.FillWeight = 215F;
            this.clmScore.HeaderText = "||点数/配点||";
            this.clmScore.MinimumWidth = 215;
            this.clmScore.Name = "clmScore";
            this.clmScore.ReadOnly = true;
            this.clmScore.Width = 215;
            // 
            // clmX
            // 
            this.clmX.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.clmX.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmX.HeaderText = "||詳細データ||";
            this.clmX.Name = "clmX";
            this.clmX.ReadOnly = true;
            // 
            // ProgramEvaluationForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(1732, 773);
            this.ConfigPanelWidth = 350;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ProgramEvaluationForm";
            this.ShowIcon = false;
            this.Text = "||プログラム評価||";
            this.Load += new System.EventHandler(this.ProgramEvaluationForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.panel3.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.lpCommentScore.ResumeLayout(false);
            this.lpCommentScore.PerformLayout();
            this.lpFeatureScore.ResumeLayout(false);
            this.lpFeatureScore.PerformLayout();
            this.lpPrgScore.ResumeLayout(false);
            this.lpPrgScore.PerformLayout();
            this.lpCycleTimeScore.ResumeLayout(false);
            this.lpCycleTimeScore.PerformLayout();
            this.lpTotalScore.ResumeLayout(false);
            this.lpTotalScore.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.ResumeLayout(false);
        }

        private EvlaTix.KMLib.Controls.KmCheckBox btnRevaluationDisplayEnable;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnExcelOut;
        private EvlaTix.KMLib.Controls.KmButton btnConfirmUtilization;
        private EvlaTix.KMLib.Controls.OutputShortcutFileCtrl outputShortcutFileCtrl;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private EvlaTix.KMLib.Controls.PrimaryButton btnProgramEval;
        private EvlaTix.KMLib.Controls.ItemsGetAndSelectCtrl processEndsCtrl;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private EvlaTix.KMLib.Controls.KmButton btnProcessList;
        private System.Windows.Forms.Label lblProcess;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel12;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel lpCommentScore;
        private System.Windows.Forms.Label lblCommentScore;
        private Ralvero.Common.UI.LinerPanel lpFeatureScore;
        private System.Windows.Forms.Label lblFeatureScore;
        private Ralvero.Common.UI.LinerPanel lpPrgScore;
        private System.Windows.Forms.Label lblPrgScore;
        private Ralvero.Common.UI.LinerPanel lpCycleTimeScore;
        private System.Windows.Forms.Label lblCycleTimeScore;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.LinerPanel lpTotalScore;
        private System.Windows.Forms.Label lblTotalScore;
        private Ralvero.Common.UI.TChartEx graph;
        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl mcSelectCtrl;
        private EvlaTix.KMV.Controls.CheckableDateRangeCtrl dateRangeCtrl;
        private EvlaTix.KMV.Controls.CheckablePanel checkablePanel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label lblTotalScoreStars;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCat;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmKey;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmScore;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmX;
    }
}
