namespace EvlaTix.AbnormalDetectionAiPlugin.Pages {
    partial class ProcessPage {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProcessPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.dgvProcess = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colUse = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.colBegin = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEnd = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSpan = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlCanDividByHour = new System.Windows.Forms.Panel();
            this.blnCanDividByHour = new Ralvero.Common.UI.BoolBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblCount = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblProcess = new System.Windows.Forms.Label();
            this.btnProcess = new EvlaTix.KMLib.Controls.KmButton();
            this.label1 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvProcess)).BeginInit();
            this.pnlCanDividByHour.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel4.SuspendLayout();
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
            // 
            // 
            // 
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
            this.panel1.Controls.Add(this.dgvProcess);
            this.panel1.Controls.Add(this.pnlCanDividByHour);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.linerPanel12);
            this.panel1.Controls.Add(this.panelEx1);
            this.panel1.Controls.Add(this.linerPanel4);
            this.panel1.Controls.Add(this.label1);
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
            // dgvProcess
            // 
            this.dgvProcess.AllowUserToAddRows = false;
            this.dgvProcess.AllowUserToDeleteRows = false;
            this.dgvProcess.AllowUserToResizeColumns = false;
            this.dgvProcess.AllowUserToResizeRows = false;
            this.dgvProcess.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvProcess.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvProcess.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvProcess.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colUse,
            this.colBegin,
            this.colEnd,
            this.colSpan});
            this.dgvProcess.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvProcess.DoubleBuffered = true;
            this.dgvProcess.HideSelection = false;
            this.dgvProcess.Location = new System.Drawing.Point(0, 256);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvProcess.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvProcess.Name = "dgvProcess";
            this.dgvProcess.ReadOnlyCellSkip = false;
            this.dgvProcess.RowHeadersVisible = false;
            this.dgvProcess.RowTemplate.Height = 40;
            this.dgvProcess.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvProcess.ShowCellErrors = false;
            this.dgvProcess.ShowCellToolTips = false;
            this.dgvProcess.ShowEditingIcon = false;
            this.dgvProcess.ShowRowErrors = false;
            this.dgvProcess.Size = new System.Drawing.Size(600, 248);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvProcess.SortOption = dataGridViewSortOption1;
            this.dgvProcess.TabIndex = 11;
            this.dgvProcess.UseEditMenu = false;
            this.dgvProcess.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Special;
            this.dgvProcess.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvProcess_CellValueChanged);
            this.dgvProcess.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // colUse
            // 
            this.colUse.FillWeight = 20F;
            this.colUse.HeaderText = "";
            this.colUse.Name = "colUse";
            this.colUse.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colUse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.colUse.Width = 50;
            // 
            // colBegin
            // 
            this.colBegin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colBegin.HeaderText = "||工程開始日時||";
            this.colBegin.Name = "colBegin";
            this.colBegin.ReadOnly = true;
            this.colBegin.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colEnd
            // 
            this.colEnd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colEnd.HeaderText = "||工程終了日時||";
            this.colEnd.Name = "colEnd";
            this.colEnd.ReadOnly = true;
            this.colEnd.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colSpan
            // 
            this.colSpan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colSpan.HeaderText = "||工程期間||";
            this.colSpan.Name = "colSpan";
            this.colSpan.ReadOnly = true;
            this.colSpan.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // pnlCanDividByHour
            // 
            this.pnlCanDividByHour.AutoSize = true;
            this.pnlCanDividByHour.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlCanDividByHour.Controls.Add(this.blnCanDividByHour);
            this.pnlCanDividByHour.Controls.Add(this.label4);
            this.pnlCanDividByHour.Controls.Add(this.panelEx2);
            this.pnlCanDividByHour.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlCanDividByHour.Location = new System.Drawing.Point(0, 504);
            this.pnlCanDividByHour.Name = "pnlCanDividByHour";
            this.pnlCanDividByHour.Size = new System.Drawing.Size(600, 96);
            this.pnlCanDividByHour.TabIndex = 17;
            // 
            // blnCanDividByHour
            // 
            this.blnCanDividByHour.Dock = System.Windows.Forms.DockStyle.Top;
            this.blnCanDividByHour.FalseText = "||無効||";
            this.blnCanDividByHour.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.blnCanDividByHour.IsVertical = false;
            this.blnCanDividByHour.Location = new System.Drawing.Point(0, 56);
            this.blnCanDividByHour.Name = "blnCanDividByHour";
            this.blnCanDividByHour.ReversArrange = false;
            this.blnCanDividByHour.Size = new System.Drawing.Size(600, 40);
            this.blnCanDividByHour.Style = Ralvero.Common.UI.BoolBoxStyle.Primal;
            this.blnCanDividByHour.TabIndex = 21;
            this.blnCanDividByHour.TrueText = "||有効||";
            this.blnCanDividByHour.Value = true;
            this.blnCanDividByHour.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 40);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(269, 16);
            this.label4.TabIndex = 20;
            this.label4.Text = "||工程を1時間ごとに分割して学習を行う||";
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
            this.panelEx2.Location = new System.Drawing.Point(0, 0);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 40);
            this.panelEx2.TabIndex = 16;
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
            this.linerPanel2.Controls.Add(this.lblCount);
            this.linerPanel2.Controls.Add(this.label3);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 226);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(600, 30);
            this.linerPanel2.TabIndex = 16;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblCount
            // 
            this.lblCount.AutoSize = true;
            this.lblCount.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.lblCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblCount.Location = new System.Drawing.Point(543, 7);
            this.lblCount.Name = "lblCount";
            this.lblCount.Size = new System.Drawing.Size(57, 16);
            this.lblCount.TabIndex = 5;
            this.lblCount.Text = "** / **";
            this.linerPanel2.SetVerticalDock(this.lblCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 7);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(119, 16);
            this.label3.TabIndex = 4;
            this.label3.Text = "||対象工程一覧||";
            this.linerPanel2.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel12
            // 
            this.linerPanel12.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("linerPanel12.BackgroundImage")));
            this.linerPanel12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 206);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(600, 20);
            this.linerPanel12.TabIndex = 14;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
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
            this.panelEx1.Location = new System.Drawing.Point(0, 166);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(600, 40);
            this.panelEx1.TabIndex = 15;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblProcess);
            this.linerPanel4.Controls.Add(this.btnProcess);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 106);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 60);
            this.linerPanel4.TabIndex = 10;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblProcess
            // 
            this.lblProcess.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.lblProcess, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblProcess.Location = new System.Drawing.Point(0, 0);
            this.lblProcess.Name = "lblProcess";
            this.lblProcess.Size = new System.Drawing.Size(450, 60);
            this.lblProcess.TabIndex = 9;
            this.lblProcess.Text = "***\r\n***";
            this.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.lblProcess, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnProcess
            // 
            this.btnProcess.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcess.BackgroundImage")));
            this.btnProcess.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcess.BackgroundSize = 0;
            this.btnProcess.DisabledImage = null;
            this.btnProcess.EnabledImage = null;
            this.btnProcess.FillColor = System.Drawing.Color.Transparent;
            this.btnProcess.FillColor2 = System.Drawing.Color.Transparent;
            this.btnProcess.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnProcess, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnProcess.Location = new System.Drawing.Point(450, 10);
            this.btnProcess.Name = "btnProcess";
            this.btnProcess.Size = new System.Drawing.Size(150, 40);
            this.btnProcess.Style = Ralvero.Common.UI.ButtonStyle.Primal;
            this.btnProcess.TabIndex = 8;
            this.btnProcess.Text = "||選択||";
            this.btnProcess.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnProcess, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnProcess.Click += new System.EventHandler(this.btnProcess_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 90);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(87, 16);
            this.label1.TabIndex = 4;
            this.label1.Text = "||対象工程||";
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
            this.label2.Text = "||対象とする工程を選択してください。||";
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
            // ProcessPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ProcessPage";
            this.Size = new System.Drawing.Size(900, 600);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvProcess)).EndInit();
            this.pnlCanDividByHour.ResumeLayout(false);
            this.pnlCanDividByHour.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label label1;
        private KMLib.Controls.KmButton btnProcess;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblProcess;
        private KMLib.Controls.KmDataGridView dgvProcess;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn colUse;
        private System.Windows.Forms.DataGridViewTextBoxColumn colBegin;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEnd;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSpan;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblCount;
        private System.Windows.Forms.Panel pnlCanDividByHour;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private Ralvero.Common.UI.BoolBox blnCanDividByHour;
        private System.Windows.Forms.Label label4;
    }
}
