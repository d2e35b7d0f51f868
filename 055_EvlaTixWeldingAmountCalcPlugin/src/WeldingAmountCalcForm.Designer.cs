namespace EvlaTix.WeldingAmountCalcPlugin
{
    partial class WeldingAmountCalcForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(WeldingAmountCalcForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.btnExcelOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnCalc = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.grid = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmWireDiameter = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWireType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmGas = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProtrudingLength = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCurrent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmVolt = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSpeed = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLegLengthRatioV = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLegLengthRatioH = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmArea = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLegLengthV = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLegLengthH = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCalorie = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDelete = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.cboProtrudingLength = new System.Windows.Forms.ComboBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.cboGas = new System.Windows.Forms.ComboBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.cboWireType = new System.Windows.Forms.ComboBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.cboWireDiameter = new System.Windows.Forms.ComboBox();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.label6 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.numSpeed = new Ralvero.Common.UI.NumericBox();
            this.panel5 = new System.Windows.Forms.Panel();
            this.numVolt = new Ralvero.Common.UI.NumericBox();
            this.panel6 = new System.Windows.Forms.Panel();
            this.numCurrent = new Ralvero.Common.UI.NumericBox();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.numLegLengthRatioH = new Ralvero.Common.UI.NumericBox();
            this.panel9 = new System.Windows.Forms.Panel();
            this.numLegLengthRatioV = new Ralvero.Common.UI.NumericBox();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.label9 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.panel10 = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.lblCalorie = new System.Windows.Forms.Label();
            this.label17 = new System.Windows.Forms.Label();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.lblLegLengthH = new System.Windows.Forms.Label();
            this.label15 = new System.Windows.Forms.Label();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.lblLegLengthV = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.lblArea = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.elementHost1 = new System.Windows.Forms.Integration.ElementHost();
            this.areaView = new EvlaTix.WeldingAmountCalcPlugin.AreaView();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.panel4.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.linerPanel6);
            this.pnlConfig.Controls.Add(this.linerPanel7);
            this.pnlConfig.Controls.Add(this.caption3);
            this.pnlConfig.Controls.Add(this.panel10);
            this.pnlConfig.Controls.Add(this.linerPanel4);
            this.pnlConfig.Controls.Add(this.linerPanel3);
            this.pnlConfig.Controls.Add(this.caption2);
            this.pnlConfig.Controls.Add(this.panel7);
            this.pnlConfig.Controls.Add(this.linerPanel2);
            this.pnlConfig.Controls.Add(this.linerPanel1);
            this.pnlConfig.Controls.Add(this.caption1);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(660, 353);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnExcelOutput);
            this.pnlTool.Size = new System.Drawing.Size(1130, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.elementHost1);
            this.pnlMain.Controls.Add(this.linerPanel8);
            this.pnlMain.Location = new System.Drawing.Point(670, 38);
            this.pnlMain.Size = new System.Drawing.Size(460, 413);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            this.pnlConfigTool.Size = new System.Drawing.Size(660, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.BackColor = System.Drawing.SystemColors.Control;
            this.pnlBottom.Controls.Add(this.grid);
            this.pnlBottom.Location = new System.Drawing.Point(0, 461);
            this.pnlBottom.Size = new System.Drawing.Size(1130, 400);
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
            this.btnExcelOutput.FlatAppearance.BorderSize = 0;
            this.btnExcelOutput.Image = ((System.Drawing.Image)(resources.GetObject("btnExcelOutput.Image")));
            this.btnExcelOutput.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOutput.Location = new System.Drawing.Point(2, 2);
            this.btnExcelOutput.Margin = new System.Windows.Forms.Padding(4);
            this.btnExcelOutput.Name = "btnExcelOutput";
            this.btnExcelOutput.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcelOutput.Size = new System.Drawing.Size(154, 30);
            this.btnExcelOutput.Style = Ralvero.Common.UI.ButtonStyle.Color;
            this.btnExcelOutput.TabIndex = 3;
            this.btnExcelOutput.Text = "||EXCEL出力||";
            this.btnExcelOutput.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOutput.UseVisualStyleBackColor = true;
            this.btnExcelOutput.Click += new System.EventHandler(this.btnExcelOutput_Click);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnCalc);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 0);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(660, 60);
            this.linerPanel5.TabIndex = 2;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnCalc
            // 
            this.btnCalc.BackColor = System.Drawing.Color.Transparent;
            this.btnCalc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCalc.BackgroundImage")));
            this.btnCalc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCalc.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.btnCalc, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnCalc.Image = global::EvlaTix.WeldingAmountCalcPlugin.Properties.Resources.Calc24;
            this.btnCalc.Location = new System.Drawing.Point(255, 5);
            this.btnCalc.Margin = new System.Windows.Forms.Padding(4);
            this.btnCalc.Name = "btnCalc";
            this.btnCalc.Size = new System.Drawing.Size(150, 50);
            this.btnCalc.TabIndex = 0;
            this.btnCalc.Text = "||計算||";
            this.linerPanel5.SetVerticalDock(this.btnCalc, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnCalc.Click += new System.EventHandler(this.btnCalc_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // grid
            // 
            this.grid.AllowUserToAddRows = false;
            this.grid.AllowUserToDeleteRows = false;
            this.grid.AllowUserToOrderColumns = true;
            this.grid.AllowUserToResizeColumns = false;
            this.grid.AllowUserToResizeRows = false;
            this.grid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.grid.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmWireDiameter,
            this.clmWireType,
            this.clmGas,
            this.clmProtrudingLength,
            this.clmCurrent,
            this.clmVolt,
            this.clmSpeed,
            this.clmLegLengthRatioV,
            this.clmLegLengthRatioH,
            this.clmArea,
            this.clmLegLengthV,
            this.clmLegLengthH,
            this.clmCalorie,
            this.clmDelete});
            this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grid.DoubleBuffered = true;
            this.grid.HideSelection = false;
            this.grid.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.grid.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.grid.Name = "grid";
            this.grid.ReadOnlyCellSkip = false;
            this.grid.RowHeadersVisible = false;
            this.grid.RowTemplate.Height = 30;
            this.grid.ShowCellErrors = false;
            this.grid.ShowEditingIcon = false;
            this.grid.ShowRowErrors = false;
            this.grid.Size = new System.Drawing.Size(1130, 400);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.grid.SortOption = dataGridViewSortOption1;
            this.grid.TabIndex = 0;
            this.grid.UseEditMenu = false;
            this.grid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.ControlColor;
            this.grid.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grid_CellContentClick);
            // 
            // clmWireDiameter
            // 
            this.clmWireDiameter.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmWireDiameter.HeaderText = "||ワイヤ径||";
            this.clmWireDiameter.Name = "clmWireDiameter";
            this.clmWireDiameter.ReadOnly = true;
            this.clmWireDiameter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmWireDiameter.Width = 53;
            // 
            // clmWireType
            // 
            this.clmWireType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmWireType.HeaderText = "||ワイヤタイプ||";
            this.clmWireType.Name = "clmWireType";
            this.clmWireType.ReadOnly = true;
            this.clmWireType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmWireType.Width = 63;
            // 
            // clmGas
            // 
            this.clmGas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmGas.HeaderText = "||ガス||";
            this.clmGas.Name = "clmGas";
            this.clmGas.ReadOnly = true;
            this.clmGas.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmGas.Width = 42;
            // 
            // clmProtrudingLength
            // 
            this.clmProtrudingLength.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmProtrudingLength.HeaderText = "||突出長さ||";
            this.clmProtrudingLength.Name = "clmProtrudingLength";
            this.clmProtrudingLength.ReadOnly = true;
            this.clmProtrudingLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmProtrudingLength.Width = 63;
            // 
            // clmCurrent
            // 
            this.clmCurrent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmCurrent.HeaderText = "||電流[A]||";
            this.clmCurrent.Name = "clmCurrent";
            this.clmCurrent.ReadOnly = true;
            this.clmCurrent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCurrent.Width = 74;
            // 
            // clmVolt
            // 
            this.clmVolt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmVolt.HeaderText = "||電圧[V]||";
            this.clmVolt.Name = "clmVolt";
            this.clmVolt.ReadOnly = true;
            this.clmVolt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmVolt.Width = 74;
            // 
            // clmSpeed
            // 
            this.clmSpeed.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmSpeed.HeaderText = "||速度[cpm]||";
            this.clmSpeed.Name = "clmSpeed";
            this.clmSpeed.ReadOnly = true;
            this.clmSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmSpeed.Width = 90;
            // 
            // clmLegLengthRatioV
            // 
            this.clmLegLengthRatioV.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmLegLengthRatioV.HeaderText = "||脚長 縦比率||";
            this.clmLegLengthRatioV.Name = "clmLegLengthRatioV";
            this.clmLegLengthRatioV.ReadOnly = true;
            this.clmLegLengthRatioV.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLegLengthRatioV.Width = 82;
            // 
            // clmLegLengthRatioH
            // 
            this.clmLegLengthRatioH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmLegLengthRatioH.HeaderText = "||脚長 横比率||";
            this.clmLegLengthRatioH.Name = "clmLegLengthRatioH";
            this.clmLegLengthRatioH.ReadOnly = true;
            this.clmLegLengthRatioH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLegLengthRatioH.Width = 82;
            // 
            // clmArea
            // 
            this.clmArea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmArea.HeaderText = "||断面積[mm2]||";
            this.clmArea.Name = "clmArea";
            this.clmArea.ReadOnly = true;
            this.clmArea.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmArea.Width = 108;
            // 
            // clmLegLengthV
            // 
            this.clmLegLengthV.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmLegLengthV.HeaderText = "||縦脚長[mm]||";
            this.clmLegLengthV.Name = "clmLegLengthV";
            this.clmLegLengthV.ReadOnly = true;
            this.clmLegLengthV.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLegLengthV.Width = 101;
            // 
            // clmLegLengthH
            // 
            this.clmLegLengthH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmLegLengthH.HeaderText = "||横脚長[mm]||";
            this.clmLegLengthH.Name = "clmLegLengthH";
            this.clmLegLengthH.ReadOnly = true;
            this.clmLegLengthH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLegLengthH.Width = 101;
            // 
            // clmCalorie
            // 
            this.clmCalorie.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmCalorie.HeaderText = "||入熱量[J/cm]||";
            this.clmCalorie.Name = "clmCalorie";
            this.clmCalorie.ReadOnly = true;
            this.clmCalorie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCalorie.Width = 113;
            // 
            // clmDelete
            // 
            this.clmDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.clmDelete.HeaderText = "";
            this.clmDelete.Name = "clmDelete";
            this.clmDelete.ReadOnly = true;
            this.clmDelete.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clmDelete.Width = 50;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(6, 6);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(648, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.ColorMainLarge;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||条件||";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(6, 96);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(648, 20);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.ColorMainLarge;
            this.caption2.TabIndex = 1;
            this.caption2.TabStop = false;
            this.caption2.Text = "||溶接条件||";
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(6, 186);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(648, 20);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.ColorMainLarge;
            this.caption3.TabIndex = 2;
            this.caption3.TabStop = false;
            this.caption3.Text = "||脚長比率||";
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.label4);
            this.linerPanel1.Controls.Add(this.label3);
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(6, 26);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(648, 20);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // label4
            // 
            this.linerPanel1.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(510, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(140, 20);
            this.label4.TabIndex = 3;
            this.label4.Text = "||突出長さ||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label3
            // 
            this.linerPanel1.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(280, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(230, 20);
            this.label3.TabIndex = 2;
            this.label3.Text = "||ガス||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(140, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(140, 20);
            this.label2.TabIndex = 1;
            this.label2.Text = "||ワイヤタイプ||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(140, 20);
            this.label1.TabIndex = 0;
            this.label1.Text = "||ワイヤ径||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.cboProtrudingLength);
            this.linerPanel2.Controls.Add(this.panel3);
            this.linerPanel2.Controls.Add(this.cboGas);
            this.linerPanel2.Controls.Add(this.panel2);
            this.linerPanel2.Controls.Add(this.cboWireType);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Controls.Add(this.cboWireDiameter);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(6, 46);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(648, 30);
            this.linerPanel2.TabIndex = 4;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // cboProtrudingLength
            // 
            this.cboProtrudingLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboProtrudingLength.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboProtrudingLength, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboProtrudingLength.Location = new System.Drawing.Point(510, 4);
            this.cboProtrudingLength.Name = "cboProtrudingLength";
            this.cboProtrudingLength.Size = new System.Drawing.Size(136, 23);
            this.cboProtrudingLength.TabIndex = 3;
            this.linerPanel2.SetVerticalDock(this.cboProtrudingLength, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboProtrudingLength.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel3
            // 
            this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(506, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(4, 30);
            this.panel3.TabIndex = 6;
            this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboGas
            // 
            this.cboGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboGas.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboGas, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboGas.Location = new System.Drawing.Point(280, 4);
            this.cboGas.Name = "cboGas";
            this.cboGas.Size = new System.Drawing.Size(226, 23);
            this.cboGas.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.cboGas, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboGas.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel2
            // 
            this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(276, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(4, 30);
            this.panel2.TabIndex = 5;
            this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboWireType
            // 
            this.cboWireType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboWireType.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboWireType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboWireType.Location = new System.Drawing.Point(140, 4);
            this.cboWireType.Name = "cboWireType";
            this.cboWireType.Size = new System.Drawing.Size(136, 23);
            this.cboWireType.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.cboWireType, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboWireType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(136, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(4, 30);
            this.panel1.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboWireDiameter
            // 
            this.cboWireDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboWireDiameter.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboWireDiameter, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboWireDiameter.Location = new System.Drawing.Point(0, 4);
            this.cboWireDiameter.Name = "cboWireDiameter";
            this.cboWireDiameter.Size = new System.Drawing.Size(136, 23);
            this.cboWireDiameter.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.cboWireDiameter, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.cboWireDiameter.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.label6);
            this.linerPanel3.Controls.Add(this.label7);
            this.linerPanel3.Controls.Add(this.label8);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(6, 116);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(648, 20);
            this.linerPanel3.TabIndex = 5;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // label6
            // 
            this.linerPanel3.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(280, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(140, 20);
            this.label6.TabIndex = 2;
            this.label6.Text = "||速度[cpm]||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label7
            // 
            this.linerPanel3.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(140, 0);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(140, 20);
            this.label7.TabIndex = 1;
            this.label7.Text = "||電圧[V]||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label8
            // 
            this.linerPanel3.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(140, 20);
            this.label8.TabIndex = 0;
            this.label8.Text = "||電流[A]||";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.numSpeed);
            this.linerPanel4.Controls.Add(this.panel5);
            this.linerPanel4.Controls.Add(this.numVolt);
            this.linerPanel4.Controls.Add(this.panel6);
            this.linerPanel4.Controls.Add(this.numCurrent);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(6, 136);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(648, 30);
            this.linerPanel4.TabIndex = 6;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // numSpeed
            // 
            this.numSpeed.CanInputText = false;
            this.linerPanel4.SetHorizontalDock(this.numSpeed, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numSpeed.Location = new System.Drawing.Point(280, 4);
            this.numSpeed.Name = "numSpeed";
            this.numSpeed.RangeLabel = null;
            this.numSpeed.Size = new System.Drawing.Size(136, 22);
            this.numSpeed.TabIndex = 11;
            this.numSpeed.Text = "0";
            this.numSpeed.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numSpeed, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numSpeed.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel5
            // 
            this.linerPanel4.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(276, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(4, 30);
            this.panel5.TabIndex = 5;
            this.linerPanel4.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numVolt
            // 
            this.numVolt.CanInputText = false;
            this.linerPanel4.SetHorizontalDock(this.numVolt, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numVolt.Location = new System.Drawing.Point(140, 4);
            this.numVolt.Name = "numVolt";
            this.numVolt.RangeLabel = null;
            this.numVolt.Size = new System.Drawing.Size(136, 22);
            this.numVolt.TabIndex = 10;
            this.numVolt.Text = "0";
            this.numVolt.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numVolt, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numVolt.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel6
            // 
            this.linerPanel4.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(136, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(4, 30);
            this.panel6.TabIndex = 4;
            this.linerPanel4.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numCurrent
            // 
            this.numCurrent.CanInputText = false;
            this.linerPanel4.SetHorizontalDock(this.numCurrent, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCurrent.Location = new System.Drawing.Point(0, 4);
            this.numCurrent.Name = "numCurrent";
            this.numCurrent.RangeLabel = null;
            this.numCurrent.Size = new System.Drawing.Size(136, 22);
            this.numCurrent.TabIndex = 12;
            this.numCurrent.Text = "0";
            this.numCurrent.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numCurrent, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numCurrent.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.numLegLengthRatioH);
            this.linerPanel6.Controls.Add(this.panel9);
            this.linerPanel6.Controls.Add(this.numLegLengthRatioV);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(6, 226);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(648, 30);
            this.linerPanel6.TabIndex = 8;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // numLegLengthRatioH
            // 
            this.numLegLengthRatioH.CanInputText = false;
            this.linerPanel6.SetHorizontalDock(this.numLegLengthRatioH, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numLegLengthRatioH.Location = new System.Drawing.Point(140, 4);
            this.numLegLengthRatioH.Name = "numLegLengthRatioH";
            this.numLegLengthRatioH.RangeLabel = null;
            this.numLegLengthRatioH.Size = new System.Drawing.Size(136, 22);
            this.numLegLengthRatioH.TabIndex = 13;
            this.numLegLengthRatioH.Text = "0";
            this.numLegLengthRatioH.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel6.SetVerticalDock(this.numLegLengthRatioH, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numLegLengthRatioH.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel9
            // 
            this.linerPanel6.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(136, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(4, 30);
            this.panel9.TabIndex = 4;
            this.linerPanel6.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numLegLengthRatioV
            // 
            this.numLegLengthRatioV.CanInputText = false;
            this.linerPanel6.SetHorizontalDock(this.numLegLengthRatioV, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numLegLengthRatioV.Location = new System.Drawing.Point(0, 4);
            this.numLegLengthRatioV.Name = "numLegLengthRatioV";
            this.numLegLengthRatioV.RangeLabel = null;
            this.numLegLengthRatioV.Size = new System.Drawing.Size(136, 22);
            this.numLegLengthRatioV.TabIndex = 14;
            this.numLegLengthRatioV.Text = "0";
            this.numLegLengthRatioV.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel6.SetVerticalDock(this.numLegLengthRatioV, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numLegLengthRatioV.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.label9);
            this.linerPanel7.Controls.Add(this.label10);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(6, 206);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(648, 20);
            this.linerPanel7.TabIndex = 7;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // label9
            // 
            this.linerPanel7.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label9.Location = new System.Drawing.Point(140, 0);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(140, 20);
            this.label9.TabIndex = 1;
            this.label9.Text = "||横||";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label10
            // 
            this.linerPanel7.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label10.Location = new System.Drawing.Point(0, 0);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(140, 20);
            this.label10.TabIndex = 0;
            this.label10.Text = "||縦||";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel7
            // 
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(6, 76);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(648, 20);
            this.panel7.TabIndex = 9;
            // 
            // panel10
            // 
            this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel10.Location = new System.Drawing.Point(6, 166);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(648, 20);
            this.panel10.TabIndex = 10;
            // 
            // linerPanel8
            // 
            this.linerPanel8.AutoSize = true;
            this.linerPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel8.Controls.Add(this.panel4);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 260);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(460, 153);
            this.linerPanel8.TabIndex = 0;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.linerPanel12);
            this.panel4.Controls.Add(this.linerPanel11);
            this.panel4.Controls.Add(this.linerPanel10);
            this.panel4.Controls.Add(this.linerPanel9);
            this.linerPanel8.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel4.Location = new System.Drawing.Point(90, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(280, 150);
            this.panel4.TabIndex = 0;
            this.linerPanel8.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.lblCalorie);
            this.linerPanel12.Controls.Add(this.label17);
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 105);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel12.Size = new System.Drawing.Size(280, 35);
            this.linerPanel12.TabIndex = 4;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = true;
            // 
            // lblCalorie
            // 
            this.lblCalorie.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel12.SetHorizontalDock(this.lblCalorie, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblCalorie.Location = new System.Drawing.Point(160, 0);
            this.lblCalorie.Name = "lblCalorie";
            this.lblCalorie.Size = new System.Drawing.Size(120, 34);
            this.lblCalorie.TabIndex = 1;
            this.lblCalorie.Text = "***";
            this.lblCalorie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.SetVerticalDock(this.lblCalorie, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label17
            // 
            this.label17.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel12.SetHorizontalDock(this.label17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label17.Location = new System.Drawing.Point(0, 0);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(160, 34);
            this.label17.TabIndex = 0;
            this.label17.Text = "||入熱量[J/cm]||";
            this.label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.SetVerticalDock(this.label17, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.lblLegLengthH);
            this.linerPanel11.Controls.Add(this.label15);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = false;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(0, 70);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel11.Size = new System.Drawing.Size(280, 35);
            this.linerPanel11.TabIndex = 3;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = true;
            // 
            // lblLegLengthH
            // 
            this.lblLegLengthH.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel11.SetHorizontalDock(this.lblLegLengthH, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblLegLengthH.Location = new System.Drawing.Point(160, 0);
            this.lblLegLengthH.Name = "lblLegLengthH";
            this.lblLegLengthH.Size = new System.Drawing.Size(120, 34);
            this.lblLegLengthH.TabIndex = 1;
            this.lblLegLengthH.Text = "***";
            this.lblLegLengthH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.SetVerticalDock(this.lblLegLengthH, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label15
            // 
            this.label15.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel11.SetHorizontalDock(this.label15, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label15.Location = new System.Drawing.Point(0, 0);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(160, 34);
            this.label15.TabIndex = 0;
            this.label15.Text = "||横脚長[mm]||";
            this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.SetVerticalDock(this.label15, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.lblLegLengthV);
            this.linerPanel10.Controls.Add(this.label13);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 35);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel10.Size = new System.Drawing.Size(280, 35);
            this.linerPanel10.TabIndex = 2;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = true;
            // 
            // lblLegLengthV
            // 
            this.lblLegLengthV.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.SetHorizontalDock(this.lblLegLengthV, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblLegLengthV.Location = new System.Drawing.Point(160, 0);
            this.lblLegLengthV.Name = "lblLegLengthV";
            this.lblLegLengthV.Size = new System.Drawing.Size(120, 34);
            this.lblLegLengthV.TabIndex = 1;
            this.lblLegLengthV.Text = "***";
            this.lblLegLengthV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.SetVerticalDock(this.lblLegLengthV, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label13
            // 
            this.label13.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel10.SetHorizontalDock(this.label13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label13.Location = new System.Drawing.Point(0, 0);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(160, 34);
            this.label13.TabIndex = 0;
            this.label13.Text = "||縦脚長[mm]||";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.SetVerticalDock(this.label13, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.lblArea);
            this.linerPanel9.Controls.Add(this.label5);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 0);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel9.Size = new System.Drawing.Size(280, 35);
            this.linerPanel9.TabIndex = 1;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = true;
            // 
            // lblArea
            // 
            this.lblArea.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.lblArea, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblArea.Location = new System.Drawing.Point(160, 0);
            this.lblArea.Name = "lblArea";
            this.lblArea.Size = new System.Drawing.Size(120, 34);
            this.lblArea.TabIndex = 1;
            this.lblArea.Text = "***";
            this.lblArea.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.SetVerticalDock(this.lblArea, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label5
            // 
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(160, 34);
            this.label5.TabIndex = 0;
            this.label5.Text = "||断面積[mm2]||";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // elementHost1
            // 
            this.elementHost1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.elementHost1.Location = new System.Drawing.Point(0, 0);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(460, 260);
            this.elementHost1.TabIndex = 1;
            this.elementHost1.Text = "elementHost1";
            this.elementHost1.Child = this.areaView;
            // 
            // WeldingAmountCalcForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BottomSplitterVisible = true;
            this.ClientSize = new System.Drawing.Size(1130, 861);
            this.ConfigPanelWidth = 660;
            this.ConfigTitleVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "WeldingAmountCalcForm";
            this.Text = "||溶接量算出||";
            this.Load += new System.EventHandler(this.WelderProductivityForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.pnlConfigTool.ResumeLayout(false);
            this.pnlBottom.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.linerPanel12.ResumeLayout(false);
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel9.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private EvlaTix.KMLib.Controls.KmButton btnExcelOutput;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.PrimaryButton btnCalc;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmDataGridView grid;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox cboProtrudingLength;
        private System.Windows.Forms.ComboBox cboGas;
        private System.Windows.Forms.ComboBox cboWireType;
        private System.Windows.Forms.ComboBox cboWireDiameter;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label8;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.NumericBox numSpeed;
        private Ralvero.Common.UI.NumericBox numVolt;
        private Ralvero.Common.UI.NumericBox numCurrent;
        private Ralvero.Common.UI.NumericBox numLegLengthRatioH;
        private Ralvero.Common.UI.NumericBox numLegLengthRatioV;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWireDiameter;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWireType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmGas;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProtrudingLength;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCurrent;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmVolt;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSpeed;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLegLengthRatioV;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLegLengthRatioH;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmArea;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLegLengthV;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLegLengthH;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCalorie;
        private Ralvero.Common.UI.DataGridViewButtonExColumn clmDelete;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private System.Windows.Forms.Label lblCalorie;
        private System.Windows.Forms.Label label17;
        private Ralvero.Common.UI.LinerPanel linerPanel11;
        private System.Windows.Forms.Label lblLegLengthH;
        private System.Windows.Forms.Label label15;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private System.Windows.Forms.Label lblLegLengthV;
        private System.Windows.Forms.Label label13;
        private Ralvero.Common.UI.LinerPanel linerPanel9;
        private System.Windows.Forms.Label lblArea;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Integration.ElementHost elementHost1;
        private AreaView areaView;
    }
}
