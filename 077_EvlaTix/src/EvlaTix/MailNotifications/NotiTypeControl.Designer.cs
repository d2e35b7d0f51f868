namespace EvlaTix.MailNotifications
{
    partial class NotiTypeControl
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(NotiTypeControl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle3 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption3 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle4 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption4 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.chk = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlProcessConfig = new Ralvero.Common.UI.PanelEx();
            this.panel2 = new Ralvero.Common.UI.PanelEx();
            this.dgvProcess = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmProcess = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.pnlAlarmConfig = new Ralvero.Common.UI.PanelEx();
            this.panel3 = new Ralvero.Common.UI.PanelEx();
            this.dgvAlarm = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmAlarmNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlEnOceanSensorType = new Ralvero.Common.UI.PanelEx();
            this.pnlEnOceanSensorTypeInner = new Ralvero.Common.UI.PanelEx();
            this.dgvEnOceanSensorType = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmEnOceanUse = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.pnlPcOffConfig = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label5 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.numPowerOffDays = new Ralvero.Common.UI.NumericBox();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlAi = new System.Windows.Forms.Panel();
            this.chkAiForAdmin = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkAiForUser = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlImageJudgeType = new Ralvero.Common.UI.PanelEx();
            this.pnlImageJudgeTypeInner = new Ralvero.Common.UI.PanelEx();
            this.dgvImageJudgeType = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.clmImageJudgeTypeUse = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.linerPanel1.SuspendLayout();
            this.pnlProcessConfig.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvProcess)).BeginInit();
            this.pnlAlarmConfig.SuspendLayout();
            this.panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvAlarm)).BeginInit();
            this.pnlEnOceanSensorType.SuspendLayout();
            this.pnlEnOceanSensorTypeInner.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvEnOceanSensorType)).BeginInit();
            this.pnlPcOffConfig.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlAi.SuspendLayout();
            this.pnlImageJudgeType.SuspendLayout();
            this.pnlImageJudgeTypeInner.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvImageJudgeType)).BeginInit();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.Controls.Add(this.panelEx1);
            this.linerPanel1.Controls.Add(this.chk);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(412, 23);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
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
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.linerPanel1.SetHorizontalDock(this.panelEx1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panelEx1.Location = new System.Drawing.Point(120, 0);
            this.panelEx1.Margin = new System.Windows.Forms.Padding(0);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(292, 23);
            this.panelEx1.TabIndex = 1;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            this.linerPanel1.SetVerticalDock(this.panelEx1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // chk
            // 
            this.chk.AutoSize = true;
            this.chk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chk.BackgroundImage")));
            this.chk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chk.FillColor = System.Drawing.Color.Transparent;
            this.chk.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.chk, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chk.Location = new System.Drawing.Point(0, 0);
            this.chk.Name = "chk";
            this.chk.PressColorRate = 80;
            this.chk.Size = new System.Drawing.Size(120, 23);
            this.chk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chk.TabIndex = 0;
            this.chk.Text = "kmCheckBox1";
            this.chk.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.chk, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.chk.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // pnlProcessConfig
            // 
            this.pnlProcessConfig.AutoScrollControlIntoView = true;
            this.pnlProcessConfig.AutoSize = true;
            this.pnlProcessConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlProcessConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlProcessConfig.BorderColor = System.Drawing.Color.Black;
            this.pnlProcessConfig.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlProcessConfig.BorderWidth = 0;
            this.pnlProcessConfig.Controls.Add(this.panel2);
            this.pnlProcessConfig.Curvature = 0;
            this.pnlProcessConfig.Cutting = 0;
            this.pnlProcessConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessConfig.FillColor = System.Drawing.Color.Transparent;
            this.pnlProcessConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlProcessConfig.FillColor2Position = 0.5F;
            this.pnlProcessConfig.FillColor3 = System.Drawing.Color.Empty;
            this.pnlProcessConfig.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlProcessConfig.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlProcessConfig.Location = new System.Drawing.Point(0, 23);
            this.pnlProcessConfig.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlProcessConfig.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlProcessConfig.MouseWheelEnabled = true;
            this.pnlProcessConfig.Name = "pnlProcessConfig";
            this.pnlProcessConfig.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlProcessConfig.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProcessConfig.SeparatorWidth = 1;
            this.pnlProcessConfig.ShowHSeparator = false;
            this.pnlProcessConfig.ShowVSeparator = false;
            this.pnlProcessConfig.Size = new System.Drawing.Size(412, 144);
            this.pnlProcessConfig.TabIndex = 1;
            this.pnlProcessConfig.UseCurvatureLeftBottom = true;
            this.pnlProcessConfig.UseCurvatureLeftTop = true;
            this.pnlProcessConfig.UseCurvatureRightBottom = true;
            this.pnlProcessConfig.UseCurvatureRightTop = true;
            this.pnlProcessConfig.UseCuttingLeftBottom = true;
            this.pnlProcessConfig.UseCuttingLeftTop = true;
            this.pnlProcessConfig.UseCuttingRightBottom = true;
            this.pnlProcessConfig.UseCuttingRightTop = true;
            this.pnlProcessConfig.Visible = false;
            // 
            // panel2
            // 
            this.panel2.AutoScrollControlIntoView = true;
            this.panel2.AutoSize = true;
            this.panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel2.BackColor = System.Drawing.Color.Transparent;
            this.panel2.BorderColor = System.Drawing.Color.Black;
            this.panel2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panel2.BorderWidth = 1;
            this.panel2.Controls.Add(this.dgvProcess);
            this.panel2.Controls.Add(this.caption1);
            this.panel2.Curvature = 0;
            this.panel2.Cutting = 0;
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.FillColor = System.Drawing.Color.Transparent;
            this.panel2.FillColor2 = System.Drawing.Color.Transparent;
            this.panel2.FillColor2Position = 0.5F;
            this.panel2.FillColor3 = System.Drawing.Color.Empty;
            this.panel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panel2.Location = new System.Drawing.Point(20, 0);
            this.panel2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panel2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panel2.MouseWheelEnabled = true;
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(1);
            this.panel2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panel2.SeparatorWidth = 1;
            this.panel2.ShowHSeparator = false;
            this.panel2.ShowVSeparator = false;
            this.panel2.Size = new System.Drawing.Size(392, 144);
            this.panel2.TabIndex = 1;
            this.panel2.UseCurvatureLeftBottom = true;
            this.panel2.UseCurvatureLeftTop = true;
            this.panel2.UseCurvatureRightBottom = true;
            this.panel2.UseCurvatureRightTop = true;
            this.panel2.UseCuttingLeftBottom = true;
            this.panel2.UseCuttingLeftTop = true;
            this.panel2.UseCuttingRightBottom = true;
            this.panel2.UseCuttingRightTop = true;
            // 
            // dgvProcess
            // 
            this.dgvProcess.AllowUserToResizeColumns = false;
            this.dgvProcess.AllowUserToResizeRows = false;
            this.dgvProcess.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvProcess.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvProcess.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
            this.dgvProcess.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvProcess.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvProcess.ColumnHeadersVisible = false;
            this.dgvProcess.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmProcess});
            this.dgvProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvProcess.DoubleBuffered = true;
            this.dgvProcess.HideSelection = false;
            this.dgvProcess.Location = new System.Drawing.Point(1, 21);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvProcess.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvProcess.Name = "dgvProcess";
            this.dgvProcess.ReadOnlyCellSkip = false;
            this.dgvProcess.RowHeadersVisible = false;
            this.dgvProcess.RowTemplate.Height = 21;
            this.dgvProcess.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dgvProcess.ShowCellErrors = false;
            this.dgvProcess.ShowEditingIcon = false;
            this.dgvProcess.ShowRowErrors = false;
            this.dgvProcess.Size = new System.Drawing.Size(390, 122);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvProcess.SortOption = dataGridViewSortOption1;
            this.dgvProcess.TabIndex = 1;
            this.dgvProcess.UseEditMenu = false;
            this.dgvProcess.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            this.dgvProcess.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.kmDataGridView1_CellValidated);
            // 
            // clmProcess
            // 
            this.clmProcess.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmProcess.HeaderText = "Column1";
            this.clmProcess.Name = "clmProcess";
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(1, 1);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(390, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Line;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||プログラム名称\u3000または\u3000[品番],[工程名]||";
            // 
            // pnlAlarmConfig
            // 
            this.pnlAlarmConfig.AutoScrollControlIntoView = true;
            this.pnlAlarmConfig.AutoSize = true;
            this.pnlAlarmConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlAlarmConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlAlarmConfig.BorderColor = System.Drawing.Color.Black;
            this.pnlAlarmConfig.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlAlarmConfig.BorderWidth = 0;
            this.pnlAlarmConfig.Controls.Add(this.panel3);
            this.pnlAlarmConfig.Curvature = 0;
            this.pnlAlarmConfig.Cutting = 0;
            this.pnlAlarmConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAlarmConfig.FillColor = System.Drawing.Color.Transparent;
            this.pnlAlarmConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlAlarmConfig.FillColor2Position = 0.5F;
            this.pnlAlarmConfig.FillColor3 = System.Drawing.Color.Empty;
            this.pnlAlarmConfig.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlAlarmConfig.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlAlarmConfig.Location = new System.Drawing.Point(0, 167);
            this.pnlAlarmConfig.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlAlarmConfig.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlAlarmConfig.MouseWheelEnabled = true;
            this.pnlAlarmConfig.Name = "pnlAlarmConfig";
            this.pnlAlarmConfig.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlAlarmConfig.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAlarmConfig.SeparatorWidth = 1;
            this.pnlAlarmConfig.ShowHSeparator = false;
            this.pnlAlarmConfig.ShowVSeparator = false;
            this.pnlAlarmConfig.Size = new System.Drawing.Size(412, 133);
            this.pnlAlarmConfig.TabIndex = 2;
            this.pnlAlarmConfig.UseCurvatureLeftBottom = true;
            this.pnlAlarmConfig.UseCurvatureLeftTop = true;
            this.pnlAlarmConfig.UseCurvatureRightBottom = true;
            this.pnlAlarmConfig.UseCurvatureRightTop = true;
            this.pnlAlarmConfig.UseCuttingLeftBottom = true;
            this.pnlAlarmConfig.UseCuttingLeftTop = true;
            this.pnlAlarmConfig.UseCuttingRightBottom = true;
            this.pnlAlarmConfig.UseCuttingRightTop = true;
            this.pnlAlarmConfig.Visible = false;
            // 
            // panel3
            // 
            this.panel3.AutoScrollControlIntoView = true;
            this.panel3.AutoSize = true;
            this.panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel3.BackColor = System.Drawing.Color.Transparent;
            this.panel3.BorderColor = System.Drawing.Color.Black;
            this.panel3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panel3.BorderWidth = 1;
            this.panel3.Controls.Add(this.dgvAlarm);
            this.panel3.Controls.Add(this.caption2);
            this.panel3.Curvature = 0;
            this.panel3.Cutting = 0;
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.FillColor = System.Drawing.Color.Transparent;
            this.panel3.FillColor2 = System.Drawing.Color.Transparent;
            this.panel3.FillColor2Position = 0.5F;
            this.panel3.FillColor3 = System.Drawing.Color.Empty;
            this.panel3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panel3.Location = new System.Drawing.Point(20, 0);
            this.panel3.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panel3.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panel3.MouseWheelEnabled = true;
            this.panel3.Name = "panel3";
            this.panel3.Padding = new System.Windows.Forms.Padding(1);
            this.panel3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panel3.SeparatorWidth = 1;
            this.panel3.ShowHSeparator = false;
            this.panel3.ShowVSeparator = false;
            this.panel3.Size = new System.Drawing.Size(392, 133);
            this.panel3.TabIndex = 1;
            this.panel3.UseCurvatureLeftBottom = true;
            this.panel3.UseCurvatureLeftTop = true;
            this.panel3.UseCurvatureRightBottom = true;
            this.panel3.UseCurvatureRightTop = true;
            this.panel3.UseCuttingLeftBottom = true;
            this.panel3.UseCuttingLeftTop = true;
            this.panel3.UseCuttingRightBottom = true;
            this.panel3.UseCuttingRightTop = true;
            // 
            // dgvAlarm
            // 
            this.dgvAlarm.AllowUserToResizeColumns = false;
            this.dgvAlarm.AllowUserToResizeRows = false;
            this.dgvAlarm.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvAlarm.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvAlarm.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
            this.dgvAlarm.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvAlarm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvAlarm.ColumnHeadersVisible = false;
            this.dgvAlarm.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmAlarmNo});
            this.dgvAlarm.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvAlarm.DoubleBuffered = true;
            this.dgvAlarm.HideSelection = false;
            this.dgvAlarm.Location = new System.Drawing.Point(1, 21);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvAlarm.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvAlarm.Name = "dgvAlarm";
            this.dgvAlarm.ReadOnlyCellSkip = false;
            this.dgvAlarm.RowHeadersVisible = false;
            this.dgvAlarm.RowTemplate.Height = 21;
            this.dgvAlarm.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dgvAlarm.ShowCellErrors = false;
            this.dgvAlarm.ShowEditingIcon = false;
            this.dgvAlarm.ShowRowErrors = false;
            this.dgvAlarm.Size = new System.Drawing.Size(390, 111);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvAlarm.SortOption = dataGridViewSortOption2;
            this.dgvAlarm.TabIndex = 2;
            this.dgvAlarm.UseEditMenu = false;
            this.dgvAlarm.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            this.dgvAlarm.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.kmDataGridView1_CellValidated);
            // 
            // clmAlarmNo
            // 
            this.clmAlarmNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmAlarmNo.HeaderText = "Column1";
            this.clmAlarmNo.Name = "clmAlarmNo";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(1, 1);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(390, 20);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Line;
            this.caption2.TabIndex = 0;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象アラーム番号||";
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // pnlEnOceanSensorType
            // 
            this.pnlEnOceanSensorType.AutoScrollControlIntoView = true;
            this.pnlEnOceanSensorType.AutoSize = true;
            this.pnlEnOceanSensorType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlEnOceanSensorType.BackColor = System.Drawing.Color.Transparent;
            this.pnlEnOceanSensorType.BorderColor = System.Drawing.Color.Black;
            this.pnlEnOceanSensorType.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlEnOceanSensorType.BorderWidth = 0;
            this.pnlEnOceanSensorType.Controls.Add(this.pnlEnOceanSensorTypeInner);
            this.pnlEnOceanSensorType.Curvature = 0;
            this.pnlEnOceanSensorType.Cutting = 0;
            this.pnlEnOceanSensorType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlEnOceanSensorType.FillColor = System.Drawing.Color.Transparent;
            this.pnlEnOceanSensorType.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlEnOceanSensorType.FillColor2Position = 0.5F;
            this.pnlEnOceanSensorType.FillColor3 = System.Drawing.Color.Empty;
            this.pnlEnOceanSensorType.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlEnOceanSensorType.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlEnOceanSensorType.Location = new System.Drawing.Point(0, 300);
            this.pnlEnOceanSensorType.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlEnOceanSensorType.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlEnOceanSensorType.MouseWheelEnabled = true;
            this.pnlEnOceanSensorType.Name = "pnlEnOceanSensorType";
            this.pnlEnOceanSensorType.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlEnOceanSensorType.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlEnOceanSensorType.SeparatorWidth = 1;
            this.pnlEnOceanSensorType.ShowHSeparator = false;
            this.pnlEnOceanSensorType.ShowVSeparator = false;
            this.pnlEnOceanSensorType.Size = new System.Drawing.Size(412, 133);
            this.pnlEnOceanSensorType.TabIndex = 3;
            this.pnlEnOceanSensorType.UseCurvatureLeftBottom = true;
            this.pnlEnOceanSensorType.UseCurvatureLeftTop = true;
            this.pnlEnOceanSensorType.UseCurvatureRightBottom = true;
            this.pnlEnOceanSensorType.UseCurvatureRightTop = true;
            this.pnlEnOceanSensorType.UseCuttingLeftBottom = true;
            this.pnlEnOceanSensorType.UseCuttingLeftTop = true;
            this.pnlEnOceanSensorType.UseCuttingRightBottom = true;
            this.pnlEnOceanSensorType.UseCuttingRightTop = true;
            this.pnlEnOceanSensorType.Visible = false;
            // 
            // pnlEnOceanSensorTypeInner
            // 
            this.pnlEnOceanSensorTypeInner.AutoScrollControlIntoView = true;
            this.pnlEnOceanSensorTypeInner.AutoSize = true;
            this.pnlEnOceanSensorTypeInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlEnOceanSensorTypeInner.BackColor = System.Drawing.Color.Transparent;
            this.pnlEnOceanSensorTypeInner.BorderColor = System.Drawing.Color.Black;
            this.pnlEnOceanSensorTypeInner.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlEnOceanSensorTypeInner.BorderWidth = 1;
            this.pnlEnOceanSensorTypeInner.Controls.Add(this.dgvEnOceanSensorType);
            this.pnlEnOceanSensorTypeInner.Controls.Add(this.caption3);
            this.pnlEnOceanSensorTypeInner.Curvature = 0;
            this.pnlEnOceanSensorTypeInner.Cutting = 0;
            this.pnlEnOceanSensorTypeInner.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlEnOceanSensorTypeInner.FillColor = System.Drawing.Color.Transparent;
            this.pnlEnOceanSensorTypeInner.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlEnOceanSensorTypeInner.FillColor2Position = 0.5F;
            this.pnlEnOceanSensorTypeInner.FillColor3 = System.Drawing.Color.Empty;
            this.pnlEnOceanSensorTypeInner.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlEnOceanSensorTypeInner.Location = new System.Drawing.Point(20, 0);
            this.pnlEnOceanSensorTypeInner.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlEnOceanSensorTypeInner.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlEnOceanSensorTypeInner.MouseWheelEnabled = true;
            this.pnlEnOceanSensorTypeInner.Name = "pnlEnOceanSensorTypeInner";
            this.pnlEnOceanSensorTypeInner.Padding = new System.Windows.Forms.Padding(1);
            this.pnlEnOceanSensorTypeInner.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlEnOceanSensorTypeInner.SeparatorWidth = 1;
            this.pnlEnOceanSensorTypeInner.ShowHSeparator = false;
            this.pnlEnOceanSensorTypeInner.ShowVSeparator = false;
            this.pnlEnOceanSensorTypeInner.Size = new System.Drawing.Size(392, 133);
            this.pnlEnOceanSensorTypeInner.TabIndex = 1;
            this.pnlEnOceanSensorTypeInner.UseCurvatureLeftBottom = true;
            this.pnlEnOceanSensorTypeInner.UseCurvatureLeftTop = true;
            this.pnlEnOceanSensorTypeInner.UseCurvatureRightBottom = true;
            this.pnlEnOceanSensorTypeInner.UseCurvatureRightTop = true;
            this.pnlEnOceanSensorTypeInner.UseCuttingLeftBottom = true;
            this.pnlEnOceanSensorTypeInner.UseCuttingLeftTop = true;
            this.pnlEnOceanSensorTypeInner.UseCuttingRightBottom = true;
            this.pnlEnOceanSensorTypeInner.UseCuttingRightTop = true;
            // 
            // dgvEnOceanSensorType
            // 
            this.dgvEnOceanSensorType.AllowUserToAddRows = false;
            this.dgvEnOceanSensorType.AllowUserToDeleteRows = false;
            this.dgvEnOceanSensorType.AllowUserToResizeColumns = false;
            this.dgvEnOceanSensorType.AllowUserToResizeRows = false;
            this.dgvEnOceanSensorType.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvEnOceanSensorType.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvEnOceanSensorType.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            this.dgvEnOceanSensorType.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvEnOceanSensorType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvEnOceanSensorType.ColumnHeadersVisible = false;
            this.dgvEnOceanSensorType.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmEnOceanUse});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvEnOceanSensorType.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvEnOceanSensorType.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvEnOceanSensorType.DoubleBuffered = true;
            this.dgvEnOceanSensorType.HideSelection = false;
            this.dgvEnOceanSensorType.Location = new System.Drawing.Point(1, 21);
            dataGridViewMouseOverCellStyle3.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvEnOceanSensorType.MouseOverCellStyle = dataGridViewMouseOverCellStyle3;
            this.dgvEnOceanSensorType.Name = "dgvEnOceanSensorType";
            this.dgvEnOceanSensorType.ReadOnlyCellSkip = false;
            this.dgvEnOceanSensorType.RowHeadersVisible = false;
            this.dgvEnOceanSensorType.RowTemplate.Height = 26;
            this.dgvEnOceanSensorType.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dgvEnOceanSensorType.ShowCellErrors = false;
            this.dgvEnOceanSensorType.ShowEditingIcon = false;
            this.dgvEnOceanSensorType.ShowRowErrors = false;
            this.dgvEnOceanSensorType.Size = new System.Drawing.Size(390, 111);
            dataGridViewSortOption3.ValueEmptyIsLast = false;
            this.dgvEnOceanSensorType.SortOption = dataGridViewSortOption3;
            this.dgvEnOceanSensorType.TabIndex = 2;
            this.dgvEnOceanSensorType.UseEditMenu = false;
            this.dgvEnOceanSensorType.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.CheckList;
            this.dgvEnOceanSensorType.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.kmDataGridView1_CellValidated);
            // 
            // clmEnOceanUse
            // 
            this.clmEnOceanUse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.NullValue = false;
            this.clmEnOceanUse.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmEnOceanUse.HeaderText = "Column1";
            this.clmEnOceanUse.Name = "clmEnOceanUse";
            this.clmEnOceanUse.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(1, 1);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(390, 20);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Line;
            this.caption3.TabIndex = 0;
            this.caption3.TabStop = false;
            this.caption3.Text = "||対象センサ||";
            // 
            // pnlPcOffConfig
            // 
            this.pnlPcOffConfig.AutoSize = true;
            this.pnlPcOffConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPcOffConfig.Controls.Add(this.linerPanel4);
            this.pnlPcOffConfig.Controls.Add(this.linerPanel3);
            this.pnlPcOffConfig.Controls.Add(this.linerPanel2);
            this.pnlPcOffConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPcOffConfig.Location = new System.Drawing.Point(0, 433);
            this.pnlPcOffConfig.Name = "pnlPcOffConfig";
            this.pnlPcOffConfig.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlPcOffConfig.Size = new System.Drawing.Size(412, 69);
            this.pnlPcOffConfig.TabIndex = 4;
            this.pnlPcOffConfig.Visible = false;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label5);
            this.linerPanel4.Controls.Add(this.label6);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(20, 49);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(392, 20);
            this.linerPanel4.TabIndex = 4;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(14, 4);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(244, 13);
            this.label5.TabIndex = 1;
            this.label5.Text = "||0日の場合は電源断で即通知が行われます||";
            this.linerPanel4.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 4);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(14, 13);
            this.label6.TabIndex = 2;
            this.label6.Text = " ";
            this.linerPanel4.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.label3);
            this.linerPanel3.Controls.Add(this.label4);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(20, 29);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(392, 20);
            this.linerPanel3.TabIndex = 3;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(14, -3);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(340, 26);
            this.label3.TabIndex = 1;
            this.label3.Text = "||設定した日数電源断が継続した場合にメール通知が行われます\r\n||";
            this.linerPanel3.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 4);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(14, 13);
            this.label4.TabIndex = 2;
            this.label4.Text = "*";
            this.linerPanel3.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label2);
            this.linerPanel2.Controls.Add(this.numPowerOffDays);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(20, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(392, 29);
            this.linerPanel2.TabIndex = 2;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(158, 7);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(38, 15);
            this.label2.TabIndex = 2;
            this.label2.Text = "||日||";
            this.linerPanel2.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // numPowerOffDays
            // 
            this.numPowerOffDays.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.numPowerOffDays, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numPowerOffDays.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numPowerOffDays.Location = new System.Drawing.Point(128, 3);
            this.numPowerOffDays.Name = "numPowerOffDays";
            this.numPowerOffDays.Size = new System.Drawing.Size(30, 22);
            this.numPowerOffDays.TabIndex = 1;
            this.numPowerOffDays.Text = "99";
            this.numPowerOffDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.numPowerOffDays.Value = new decimal(new int[] {
            99,
            0,
            0,
            0});
            this.linerPanel2.SetVerticalDock(this.numPowerOffDays, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numPowerOffDays.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 7);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(128, 15);
            this.label1.TabIndex = 0;
            this.label1.Text = "||継続電源断日数||";
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlAi
            // 
            this.pnlAi.AutoSize = true;
            this.pnlAi.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlAi.Controls.Add(this.chkAiForAdmin);
            this.pnlAi.Controls.Add(this.chkAiForUser);
            this.pnlAi.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAi.Location = new System.Drawing.Point(0, 502);
            this.pnlAi.Name = "pnlAi";
            this.pnlAi.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlAi.Size = new System.Drawing.Size(412, 52);
            this.pnlAi.TabIndex = 5;
            this.pnlAi.Visible = false;
            // 
            // chkAiForAdmin
            // 
            this.chkAiForAdmin.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAiForAdmin.BackgroundImage")));
            this.chkAiForAdmin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAiForAdmin.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkAiForAdmin.FillColor = System.Drawing.Color.Transparent;
            this.chkAiForAdmin.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAiForAdmin.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.chkAiForAdmin.Location = new System.Drawing.Point(20, 26);
            this.chkAiForAdmin.Name = "chkAiForAdmin";
            this.chkAiForAdmin.PressColorRate = 80;
            this.chkAiForAdmin.Size = new System.Drawing.Size(392, 26);
            this.chkAiForAdmin.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkAiForAdmin.TabIndex = 7;
            this.chkAiForAdmin.Text = "||管理者向け通知 (上記以外)||";
            this.chkAiForAdmin.UseVisualStyleBackColor = true;
            this.chkAiForAdmin.CheckedChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // chkAiForUser
            // 
            this.chkAiForUser.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAiForUser.BackgroundImage")));
            this.chkAiForUser.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAiForUser.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkAiForUser.FillColor = System.Drawing.Color.Transparent;
            this.chkAiForUser.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAiForUser.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.chkAiForUser.Location = new System.Drawing.Point(20, 0);
            this.chkAiForUser.Name = "chkAiForUser";
            this.chkAiForUser.PressColorRate = 80;
            this.chkAiForUser.Size = new System.Drawing.Size(392, 26);
            this.chkAiForUser.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkAiForUser.TabIndex = 6;
            this.chkAiForUser.Text = "||作業者向け通知 (AI異常度オーバー)||";
            this.chkAiForUser.UseVisualStyleBackColor = true;
            this.chkAiForUser.CheckedChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // pnlImageJudgeType
            // 
            this.pnlImageJudgeType.AutoScrollControlIntoView = true;
            this.pnlImageJudgeType.AutoSize = true;
            this.pnlImageJudgeType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlImageJudgeType.BackColor = System.Drawing.Color.Transparent;
            this.pnlImageJudgeType.BorderColor = System.Drawing.Color.Black;
            this.pnlImageJudgeType.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlImageJudgeType.BorderWidth = 0;
            this.pnlImageJudgeType.Controls.Add(this.pnlImageJudgeTypeInner);
            this.pnlImageJudgeType.Curvature = 0;
            this.pnlImageJudgeType.Cutting = 0;
            this.pnlImageJudgeType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlImageJudgeType.FillColor = System.Drawing.Color.Transparent;
            this.pnlImageJudgeType.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlImageJudgeType.FillColor2Position = 0.5F;
            this.pnlImageJudgeType.FillColor3 = System.Drawing.Color.Empty;
            this.pnlImageJudgeType.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlImageJudgeType.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlImageJudgeType.Location = new System.Drawing.Point(0, 554);
            this.pnlImageJudgeType.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlImageJudgeType.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlImageJudgeType.MouseWheelEnabled = true;
            this.pnlImageJudgeType.Name = "pnlImageJudgeType";
            this.pnlImageJudgeType.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.pnlImageJudgeType.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlImageJudgeType.SeparatorWidth = 1;
            this.pnlImageJudgeType.ShowHSeparator = false;
            this.pnlImageJudgeType.ShowVSeparator = false;
            this.pnlImageJudgeType.Size = new System.Drawing.Size(412, 133);
            this.pnlImageJudgeType.TabIndex = 6;
            this.pnlImageJudgeType.UseCurvatureLeftBottom = true;
            this.pnlImageJudgeType.UseCurvatureLeftTop = true;
            this.pnlImageJudgeType.UseCurvatureRightBottom = true;
            this.pnlImageJudgeType.UseCurvatureRightTop = true;
            this.pnlImageJudgeType.UseCuttingLeftBottom = true;
            this.pnlImageJudgeType.UseCuttingLeftTop = true;
            this.pnlImageJudgeType.UseCuttingRightBottom = true;
            this.pnlImageJudgeType.UseCuttingRightTop = true;
            this.pnlImageJudgeType.Visible = false;
            // 
            // pnlImageJudgeTypeInner
            // 
            this.pnlImageJudgeTypeInner.AutoScrollControlIntoView = true;
            this.pnlImageJudgeTypeInner.AutoSize = true;
            this.pnlImageJudgeTypeInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlImageJudgeTypeInner.BackColor = System.Drawing.Color.Transparent;
            this.pnlImageJudgeTypeInner.BorderColor = System.Drawing.Color.Black;
            this.pnlImageJudgeTypeInner.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlImageJudgeTypeInner.BorderWidth = 1;
            this.pnlImageJudgeTypeInner.Controls.Add(this.dgvImageJudgeType);
            this.pnlImageJudgeTypeInner.Controls.Add(this.caption4);
            this.pnlImageJudgeTypeInner.Curvature = 0;
            this.pnlImageJudgeTypeInner.Cutting = 0;
            this.pnlImageJudgeTypeInner.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlImageJudgeTypeInner.FillColor = System.Drawing.Color.Transparent;
            this.pnlImageJudgeTypeInner.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlImageJudgeTypeInner.FillColor2Position = 0.5F;
            this.pnlImageJudgeTypeInner.FillColor3 = System.Drawing.Color.Empty;
            this.pnlImageJudgeTypeInner.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlImageJudgeTypeInner.Location = new System.Drawing.Point(20, 0);
            this.pnlImageJudgeTypeInner.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlImageJudgeTypeInner.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlImageJudgeTypeInner.MouseWheelEnabled = true;
            this.pnlImageJudgeTypeInner.Name = "pnlImageJudgeTypeInner";
            this.pnlImageJudgeTypeInner.Padding = new System.Windows.Forms.Padding(1);
            this.pnlImageJudgeTypeInner.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlImageJudgeTypeInner.SeparatorWidth = 1;
            this.pnlImageJudgeTypeInner.ShowHSeparator = false;
            this.pnlImageJudgeTypeInner.ShowVSeparator = false;
            this.pnlImageJudgeTypeInner.Size = new System.Drawing.Size(392, 133);
            this.pnlImageJudgeTypeInner.TabIndex = 1;
            this.pnlImageJudgeTypeInner.UseCurvatureLeftBottom = true;
            this.pnlImageJudgeTypeInner.UseCurvatureLeftTop = true;
            this.pnlImageJudgeTypeInner.UseCurvatureRightBottom = true;
            this.pnlImageJudgeTypeInner.UseCurvatureRightTop = true;
            this.pnlImageJudgeTypeInner.UseCuttingLeftBottom = true;
            this.pnlImageJudgeTypeInner.UseCuttingLeftTop = true;
            this.pnlImageJudgeTypeInner.UseCuttingRightBottom = true;
            this.pnlImageJudgeTypeInner.UseCuttingRightTop = true;
            // 
            // dgvImageJudgeType
            // 
            this.dgvImageJudgeType.AllowUserToAddRows = false;
            this.dgvImageJudgeType.AllowUserToDeleteRows = false;
            this.dgvImageJudgeType.AllowUserToResizeColumns = false;
            this.dgvImageJudgeType.AllowUserToResizeRows = false;
            this.dgvImageJudgeType.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvImageJudgeType.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvImageJudgeType.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            this.dgvImageJudgeType.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvImageJudgeType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvImageJudgeType.ColumnHeadersVisible = false;
            this.dgvImageJudgeType.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmImageJudgeTypeUse});
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvImageJudgeType.DefaultCellStyle = dataGridViewCellStyle3;
            this.dgvImageJudgeType.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvImageJudgeType.DoubleBuffered = true;
            this.dgvImageJudgeType.HideSelection = false;
            this.dgvImageJudgeType.Location = new System.Drawing.Point(1, 21);
            dataGridViewMouseOverCellStyle4.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle4.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle4.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle4.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvImageJudgeType.MouseOverCellStyle = dataGridViewMouseOverCellStyle4;
            this.dgvImageJudgeType.Name = "dgvImageJudgeType";
            this.dgvImageJudgeType.ReadOnlyCellSkip = false;
            this.dgvImageJudgeType.RowHeadersVisible = false;
            this.dgvImageJudgeType.RowTemplate.Height = 26;
            this.dgvImageJudgeType.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dgvImageJudgeType.ShowCellErrors = false;
            this.dgvImageJudgeType.ShowEditingIcon = false;
            this.dgvImageJudgeType.ShowRowErrors = false;
            this.dgvImageJudgeType.Size = new System.Drawing.Size(390, 111);
            dataGridViewSortOption4.ValueEmptyIsLast = false;
            this.dgvImageJudgeType.SortOption = dataGridViewSortOption4;
            this.dgvImageJudgeType.TabIndex = 2;
            this.dgvImageJudgeType.UseEditMenu = false;
            this.dgvImageJudgeType.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.CheckList;
            this.dgvImageJudgeType.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.kmDataGridView1_CellValidated);
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(1, 1);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(390, 20);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Line;
            this.caption4.TabIndex = 0;
            this.caption4.TabStop = false;
            this.caption4.Text = "||対象画像判定タイプ||";
            // 
            // clmImageJudgeTypeUse
            // 
            this.clmImageJudgeTypeUse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle4.NullValue = false;
            this.clmImageJudgeTypeUse.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmImageJudgeTypeUse.HeaderText = "Column1";
            this.clmImageJudgeTypeUse.Name = "clmImageJudgeTypeUse";
            this.clmImageJudgeTypeUse.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // NotiTypeControl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlImageJudgeType);
            this.Controls.Add(this.pnlAi);
            this.Controls.Add(this.pnlPcOffConfig);
            this.Controls.Add(this.pnlEnOceanSensorType);
            this.Controls.Add(this.pnlAlarmConfig);
            this.Controls.Add(this.pnlProcessConfig);
            this.Controls.Add(this.linerPanel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "NotiTypeControl";
            this.Size = new System.Drawing.Size(412, 815);
            this.Load += new System.EventHandler(this.NotiTypeControl_Load);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.pnlProcessConfig.ResumeLayout(false);
            this.pnlProcessConfig.PerformLayout();
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvProcess)).EndInit();
            this.pnlAlarmConfig.ResumeLayout(false);
            this.pnlAlarmConfig.PerformLayout();
            this.panel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvAlarm)).EndInit();
            this.pnlEnOceanSensorType.ResumeLayout(false);
            this.pnlEnOceanSensorType.PerformLayout();
            this.pnlEnOceanSensorTypeInner.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvEnOceanSensorType)).EndInit();
            this.pnlPcOffConfig.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlAi.ResumeLayout(false);
            this.pnlImageJudgeType.ResumeLayout(false);
            this.pnlImageJudgeType.PerformLayout();
            this.pnlImageJudgeTypeInner.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvImageJudgeType)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.PanelEx pnlProcessConfig;
        private Ralvero.Common.UI.PanelEx panel2;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvProcess;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.PanelEx pnlAlarmConfig;
        private Ralvero.Common.UI.PanelEx panel3;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvAlarm;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcess;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAlarmNo;
        private EvlaTix.KMLib.Controls.KmCheckBox chk;
        private Ralvero.Common.UI.PanelEx pnlEnOceanSensorType;
        private Ralvero.Common.UI.PanelEx pnlEnOceanSensorTypeInner;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvEnOceanSensorType;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn clmEnOceanUse;
        private System.Windows.Forms.Panel pnlPcOffConfig;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.NumericBox numPowerOffDays;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Panel pnlAi;
        private EvlaTix.KMLib.Controls.KmCheckBox chkAiForAdmin;
        private EvlaTix.KMLib.Controls.KmCheckBox chkAiForUser;
        private Ralvero.Common.UI.PanelEx pnlImageJudgeType;
        private Ralvero.Common.UI.PanelEx pnlImageJudgeTypeInner;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvImageJudgeType;
        private Ralvero.Common.UI.Caption caption4;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn clmImageJudgeTypeUse;
    }
}
