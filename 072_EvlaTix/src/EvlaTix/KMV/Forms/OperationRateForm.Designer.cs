namespace EvlaTix.KMV.Forms
{
    partial class OperationRateForm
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(OperationRateForm));
            this.dtpEnd = new System.Windows.Forms.DateTimePicker();
            this.dtpStart = new System.Windows.Forms.DateTimePicker();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.btnRefresh = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.dgvReport = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.pnlSort = new System.Windows.Forms.Panel();
            this.pnlOrder = new System.Windows.Forms.Panel();
            this.radioSortDesc = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.radioSortAsc = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnSortSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSort = new Ralvero.Common.UI.LinerPanel();
            this.lblSortColumn2 = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.picDate = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.pnlMcSearch = new System.Windows.Forms.Panel();
            this.pnlMcSelect = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.labelSelectedMc = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.btnClmVisible = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnExcelOut = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.cboValueType = new System.Windows.Forms.ComboBox();
            this.machineSelectView = new EvlaTix.KMLib.Controls.MachineMajorTypeSelectView();
            this.editor1 = new Ralvero.Common.UI.Editor(this.components);
            this.editor2 = new Ralvero.Common.UI.Editor(this.components);
            this.btnConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvReport)).BeginInit();
            this.pnlSort.SuspendLayout();
            this.pnlOrder.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanelSort.SuspendLayout();
            this.panel5.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.pnlMcSearch.SuspendLayout();
            this.pnlMcSelect.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlSort);
            this.pnlConfig.Controls.Add(this.caption3);
            this.pnlConfig.Controls.Add(this.panel5);
            this.pnlConfig.Controls.Add(this.pnlMcSearch);
            this.pnlConfig.Size = new System.Drawing.Size(190, 633);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnConfig);
            this.pnlTool.Controls.Add(this.btnExcelOut);
            this.pnlTool.Controls.Add(this.btnClmVisible);
            this.pnlTool.Size = new System.Drawing.Size(1184, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgvReport);
            this.pnlMain.Controls.Add(this.linerPanel6);
            this.pnlMain.Location = new System.Drawing.Point(200, 38);
            this.pnlMain.Size = new System.Drawing.Size(984, 723);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            this.pnlConfigTool.Size = new System.Drawing.Size(190, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Size = new System.Drawing.Size(1184, 0);
            // 
            // dtpEnd
            // 
            this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.linerPanel3.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpEnd.Location = new System.Drawing.Point(10, -1);
            this.dtpEnd.Margin = new System.Windows.Forms.Padding(0);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(168, 22);
            this.dtpEnd.TabIndex = 3;
            this.linerPanel3.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dtpEnd.Validated += new System.EventHandler(this.ctl1_Change);
            // 
            // dtpStart
            // 
            this.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.linerPanel1.SetHorizontalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dtpStart.Location = new System.Drawing.Point(10, -1);
            this.dtpStart.Margin = new System.Windows.Forms.Padding(0);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(168, 22);
            this.dtpStart.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dtpStart.Validated += new System.EventHandler(this.ctl1_Change);
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 0);
            this.caption4.Margin = new System.Windows.Forms.Padding(0);
            this.caption4.Name = "caption4";
            this.caption4.Padding = new System.Windows.Forms.Padding(3);
            this.caption4.Size = new System.Drawing.Size(178, 26);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption4.TabIndex = 0;
            this.caption4.TabStop = false;
            this.caption4.Text = "||対象期間||";
            // 
            // btnRefresh
            // 
            this.btnRefresh.BackColor = System.Drawing.Color.Transparent;
            this.btnRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefresh.BackgroundImage")));
            this.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefresh.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnRefresh.Image = global::EvlaTix.KMV.Properties.Resources.Refresh24;
            this.btnRefresh.Location = new System.Drawing.Point(20, 5);
            this.btnRefresh.Margin = new System.Windows.Forms.Padding(4);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(150, 50);
            this.btnRefresh.TabIndex = 0;
            this.btnRefresh.Text = "||更新||";
            this.linerPanel5.SetVerticalDock(this.btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // dgvReport
            // 
            this.dgvReport.AllowUserToAddRows = false;
            this.dgvReport.AllowUserToDeleteRows = false;
            this.dgvReport.AllowUserToResizeRows = false;
            this.dgvReport.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvReport.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvReport.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvReport.ColumnHeadersVisible = false;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvReport.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvReport.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvReport.DoubleBuffered = true;
            this.dgvReport.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.dgvReport.HideSelection = false;
            this.dgvReport.Location = new System.Drawing.Point(0, 32);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = true;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvReport.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvReport.MultiSelect = false;
            this.dgvReport.Name = "dgvReport";
            this.dgvReport.ReadOnly = true;
            this.dgvReport.ReadOnlyCellSkip = false;
            this.dgvReport.RowHeadersVisible = false;
            this.dgvReport.RowTemplate.Height = 24;
            this.dgvReport.Size = new System.Drawing.Size(984, 691);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvReport.SortOption = dataGridViewSortOption1;
            this.dgvReport.TabIndex = 0;
            this.dgvReport.UseEditMenu = false;
            this.dgvReport.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Report;
            this.dgvReport.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvReport_CellDoubleClick);
            this.dgvReport.SortCompare += new System.Windows.Forms.DataGridViewSortCompareEventHandler(this.dgvReport_SortCompare);
            // 
            // pnlSort
            // 
            this.pnlSort.AutoSize = true;
            this.pnlSort.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlSort.Controls.Add(this.pnlOrder);
            this.pnlSort.Controls.Add(this.linerPanel2);
            this.pnlSort.Controls.Add(this.linerPanelSort);
            this.pnlSort.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSort.Location = new System.Drawing.Point(6, 200);
            this.pnlSort.Name = "pnlSort";
            this.pnlSort.Size = new System.Drawing.Size(178, 120);
            this.pnlSort.TabIndex = 21;
            // 
            // pnlOrder
            // 
            this.pnlOrder.AutoSize = true;
            this.pnlOrder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlOrder.Controls.Add(this.radioSortDesc);
            this.pnlOrder.Controls.Add(this.radioSortAsc);
            this.pnlOrder.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlOrder.Location = new System.Drawing.Point(0, 60);
            this.pnlOrder.Name = "pnlOrder";
            this.pnlOrder.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlOrder.Size = new System.Drawing.Size(178, 60);
            this.pnlOrder.TabIndex = 1;
            // 
            // radioSortDesc
            // 
            this.radioSortDesc.Dock = System.Windows.Forms.DockStyle.Top;
            this.radioSortDesc.Location = new System.Drawing.Point(10, 30);
            this.radioSortDesc.Name = "radioSortDesc";
            this.radioSortDesc.Size = new System.Drawing.Size(168, 30);
            this.radioSortDesc.TabIndex = 0;
            this.radioSortDesc.TabStop = true;
            this.radioSortDesc.Text = "||降順||";
            this.radioSortDesc.UseVisualStyleBackColor = true;
            this.radioSortDesc.CheckedChanged += new System.EventHandler(this.ctl1_Change);
            // 
            // radioSortAsc
            // 
            this.radioSortAsc.Dock = System.Windows.Forms.DockStyle.Top;
            this.radioSortAsc.Location = new System.Drawing.Point(10, 0);
            this.radioSortAsc.Name = "radioSortAsc";
            this.radioSortAsc.Size = new System.Drawing.Size(168, 30);
            this.radioSortAsc.TabIndex = 1;
            this.radioSortAsc.TabStop = true;
            this.radioSortAsc.Text = "||昇順||";
            this.radioSortAsc.UseVisualStyleBackColor = true;
            this.radioSortAsc.CheckedChanged += new System.EventHandler(this.ctl1_Change);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnSortSelect);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 30);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel2.Size = new System.Drawing.Size(178, 30);
            this.linerPanel2.TabIndex = 23;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnSortSelect
            // 
            this.btnSortSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSortSelect.BackgroundImage")));
            this.btnSortSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSortSelect.BackgroundSize = 0;
            this.btnSortSelect.DisabledImage = null;
            this.btnSortSelect.EnabledImage = null;
            this.btnSortSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnSortSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSortSelect.FlatAppearance.BorderSize = 0;
            this.linerPanel2.SetHorizontalDock(this.btnSortSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnSortSelect.Location = new System.Drawing.Point(58, 0);
            this.btnSortSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnSortSelect.Name = "btnSortSelect";
            this.btnSortSelect.Size = new System.Drawing.Size(120, 30);
            this.btnSortSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSortSelect.TabIndex = 4;
            this.btnSortSelect.Text = "||選択||";
            this.btnSortSelect.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnSortSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnSortSelect.Click += new System.EventHandler(this.btnSortSelect_Click);
            // 
            // linerPanelSort
            // 
            this.linerPanelSort.Controls.Add(this.lblSortColumn2);
            this.linerPanelSort.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanelSort.Header.FontSize = 0F;
            this.linerPanelSort.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanelSort.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanelSort.Header.Text = "";
            this.linerPanelSort.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanelSort.Header.Visible = false;
            this.linerPanelSort.Header.Width = 150;
            this.linerPanelSort.Location = new System.Drawing.Point(0, 0);
            this.linerPanelSort.Name = "linerPanelSort";
            this.linerPanelSort.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanelSort.Size = new System.Drawing.Size(178, 30);
            this.linerPanelSort.TabIndex = 0;
            this.linerPanelSort.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSort.UnderlineVisible = false;
            // 
            // lblSortColumn2
            // 
            this.linerPanelSort.SetHorizontalDock(this.lblSortColumn2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblSortColumn2.Location = new System.Drawing.Point(10, 0);
            this.lblSortColumn2.Name = "lblSortColumn2";
            this.lblSortColumn2.Size = new System.Drawing.Size(168, 31);
            this.lblSortColumn2.TabIndex = 3;
            this.lblSortColumn2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanelSort.SetVerticalDock(this.lblSortColumn2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(6, 174);
            this.caption3.Margin = new System.Windows.Forms.Padding(0);
            this.caption3.Name = "caption3";
            this.caption3.Padding = new System.Windows.Forms.Padding(3);
            this.caption3.Size = new System.Drawing.Size(178, 26);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 22;
            this.caption3.TabStop = false;
            this.caption3.Text = "||ソート列||";
            // 
            // panel5
            // 
            this.panel5.AutoSize = true;
            this.panel5.Controls.Add(this.linerPanel3);
            this.panel5.Controls.Add(this.linerPanel8);
            this.panel5.Controls.Add(this.linerPanel1);
            this.panel5.Controls.Add(this.caption4);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(6, 92);
            this.panel5.Margin = new System.Windows.Forms.Padding(0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(178, 82);
            this.panel5.TabIndex = 2;
            // 
            // linerPanel3
            // 
            this.linerPanel3.AutoSize = true;
            this.linerPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel3.Controls.Add(this.dtpEnd);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 61);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel3.Size = new System.Drawing.Size(178, 21);
            this.linerPanel3.TabIndex = 24;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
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
            this.linerPanel8.Location = new System.Drawing.Point(0, 47);
            this.linerPanel8.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel8.Size = new System.Drawing.Size(178, 14);
            this.linerPanel8.TabIndex = 44;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // picDate
            // 
            this.picDate.DarkModeImageInvert = true;
            this.linerPanel8.SetHorizontalDock(this.picDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.picDate.Image = global::EvlaTix.KMV.Properties.Resources.ArrowBottom14B;
            this.picDate.Location = new System.Drawing.Point(87, 0);
            this.picDate.Margin = new System.Windows.Forms.Padding(0);
            this.picDate.Name = "picDate";
            this.picDate.Size = new System.Drawing.Size(14, 14);
            this.picDate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picDate.TabIndex = 4;
            this.picDate.TabStop = false;
            this.linerPanel8.SetVerticalDock(this.picDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.dtpStart);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 26);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel1.Size = new System.Drawing.Size(178, 21);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // pnlMcSearch
            // 
            this.pnlMcSearch.AutoSize = true;
            this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
            this.pnlMcSearch.Controls.Add(this.linerPanel4);
            this.pnlMcSearch.Controls.Add(this.caption2);
            this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSearch.Location = new System.Drawing.Point(6, 6);
            this.pnlMcSearch.Name = "pnlMcSearch";
            this.pnlMcSearch.Size = new System.Drawing.Size(178, 86);
            this.pnlMcSearch.TabIndex = 1;
            // 
            // pnlMcSelect
            // 
            this.pnlMcSelect.Controls.Add(this.btnMcSelect);
            this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSelect.Location = new System.Drawing.Point(0, 56);
            this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMcSelect.Name = "pnlMcSelect";
            this.pnlMcSelect.Size = new System.Drawing.Size(178, 30);
            this.pnlMcSelect.TabIndex = 1;
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.FlatAppearance.BorderSize = 0;
            this.btnMcSelect.Location = new System.Drawing.Point(58, 0);
            this.btnMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(120, 30);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMcSelect.TabIndex = 1;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.labelSelectedMc);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 26);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel4.Size = new System.Drawing.Size(178, 30);
            this.linerPanel4.TabIndex = 24;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // labelSelectedMc
            // 
            this.linerPanel4.SetHorizontalDock(this.labelSelectedMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.labelSelectedMc.Location = new System.Drawing.Point(10, 0);
            this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedMc.Name = "labelSelectedMc";
            this.labelSelectedMc.Size = new System.Drawing.Size(168, 30);
            this.labelSelectedMc.TabIndex = 3;
            this.labelSelectedMc.Text = "||選択設備名||";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.labelSelectedMc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.labelSelectedMc.DoubleClick += new System.EventHandler(this.labelSelectedMc_DoubleClick);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 0);
            this.caption2.Margin = new System.Windows.Forms.Padding(0);
            this.caption2.Name = "caption2";
            this.caption2.Padding = new System.Windows.Forms.Padding(3);
            this.caption2.Size = new System.Drawing.Size(178, 26);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 0;
            this.caption2.TabStop = false;
            this.caption2.Text = "||設備||";
            // 
            // btnClmVisible
            // 
            this.btnClmVisible.AutoSize = true;
            this.btnClmVisible.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnClmVisible.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisible.BackgroundImage")));
            this.btnClmVisible.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClmVisible.BackgroundSize = 0;
            this.btnClmVisible.DisabledImage = null;
            this.btnClmVisible.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnClmVisible.EnabledImage = null;
            this.btnClmVisible.FillColor = System.Drawing.Color.Transparent;
            this.btnClmVisible.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClmVisible.FlatAppearance.BorderSize = 0;
            this.btnClmVisible.Image = global::EvlaTix.KMV.Properties.Resources.Select20;
            this.btnClmVisible.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClmVisible.Location = new System.Drawing.Point(2, 2);
            this.btnClmVisible.Margin = new System.Windows.Forms.Padding(4);
            this.btnClmVisible.Name = "btnClmVisible";
            this.btnClmVisible.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnClmVisible.Size = new System.Drawing.Size(153, 30);
            this.btnClmVisible.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClmVisible.TabIndex = 0;
            this.btnClmVisible.Text = "||列表示設定||";
            this.btnClmVisible.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClmVisible.UseVisualStyleBackColor = true;
            this.btnClmVisible.Click += new System.EventHandler(this.btnClmVisible_Click);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnRefresh);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 0);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(190, 60);
            this.linerPanel5.TabIndex = 1;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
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
            this.btnExcelOut.FlatAppearance.BorderSize = 0;
            this.btnExcelOut.Image = global::EvlaTix.KMV.Properties.Resources.Excel20;
            this.btnExcelOut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOut.Location = new System.Drawing.Point(155, 2);
            this.btnExcelOut.Margin = new System.Windows.Forms.Padding(4);
            this.btnExcelOut.Name = "btnExcelOut";
            this.btnExcelOut.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnExcelOut.Size = new System.Drawing.Size(153, 30);
            this.btnExcelOut.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelOut.TabIndex = 1;
            this.btnExcelOut.Text = "||EXCEL出力||";
            this.btnExcelOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOut.UseVisualStyleBackColor = true;
            this.btnExcelOut.Click += new System.EventHandler(this.btnExcelOut_Click);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.cboValueType);
            this.linerPanel6.Controls.Add(this.machineSelectView);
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
            this.linerPanel6.Size = new System.Drawing.Size(984, 32);
            this.linerPanel6.TabIndex = 1;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // cboValueType
            // 
            this.cboValueType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboValueType.FormattingEnabled = true;
            this.linerPanel6.SetHorizontalDock(this.cboValueType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboValueType.Location = new System.Drawing.Point(249, 4);
            this.cboValueType.Name = "cboValueType";
            this.cboValueType.Size = new System.Drawing.Size(250, 24);
            this.cboValueType.TabIndex = 4;
            this.linerPanel6.SetVerticalDock(this.cboValueType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboValueType.SelectedIndexChanged += new System.EventHandler(this.ctl2_Change);
            // 
            // machineSelectView
            // 
            this.machineSelectView.AutoSize = true;
            this.machineSelectView.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.machineSelectView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.machineSelectView, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.machineSelectView.Location = new System.Drawing.Point(0, 4);
            this.machineSelectView.MajorFilterEnabled = true;
            this.machineSelectView.Margin = new System.Windows.Forms.Padding(4);
            this.machineSelectView.MinimumSize = new System.Drawing.Size(0, 24);
            this.machineSelectView.Name = "machineSelectView";
            this.machineSelectView.Padding = new System.Windows.Forms.Padding(8, 0, 8, 0);
            this.machineSelectView.Size = new System.Drawing.Size(249, 24);
            this.machineSelectView.TabIndex = 3;
            this.linerPanel6.SetVerticalDock(this.machineSelectView, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.machineSelectView.SelectionChanged += new System.EventHandler(this.ctl2_Change);
            // 
            // editor1
            // 
            this.editor1.ConfigToCtl += new System.EventHandler(this.editor1_ConfigToCtl);
            this.editor1.CtlToConfig += new System.EventHandler(this.editor1_CtlToConfig);
            this.editor1.Validate += new System.EventHandler(this.editor1_Validate);
            // 
            // editor2
            // 
            this.editor2.ConfigToCtl += new System.EventHandler(this.editor2_ConfigToCtl);
            this.editor2.CtlToConfig += new System.EventHandler(this.editor2_CtlToConfig);
            this.editor2.Validate += new System.EventHandler(this.editor2_Validate);
            // 
            // btnConfig
            // 
            this.btnConfig.AutoSize = true;
            this.btnConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnConfig.BackgroundImage")));
            this.btnConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnConfig.BackgroundSize = 0;
            this.btnConfig.DisabledImage = null;
            this.btnConfig.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnConfig.EnabledImage = null;
            this.btnConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.btnConfig.FlatAppearance.BorderSize = 0;
            this.btnConfig.Image = global::EvlaTix.KMV.Properties.Resources.Edit20;
            this.btnConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnConfig.Location = new System.Drawing.Point(308, 2);
            this.btnConfig.Margin = new System.Windows.Forms.Padding(4);
            this.btnConfig.Name = "btnConfig";
            this.btnConfig.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnConfig.Size = new System.Drawing.Size(121, 30);
            this.btnConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnConfig.TabIndex = 2;
            this.btnConfig.Text = "||色設定||";
            this.btnConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnConfig.UseVisualStyleBackColor = true;
            this.btnConfig.Click += new System.EventHandler(this.btnConfig_Click);
            // 
            // OperationRateForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1184, 761);
            this.ConfigPanelWidth = 190;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(5, 6, 5, 6);
            this.Name = "OperationRateForm";
            this.Text = "||日次集計モニタ||";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.OperationRateReportForm_FormClosing);
            this.Load += new System.EventHandler(this.OperationRateReportForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvReport)).EndInit();
            this.pnlSort.ResumeLayout(false);
            this.pnlSort.PerformLayout();
            this.pnlOrder.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanelSort.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picDate)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSelect.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.DateTimePicker dtpEnd;
        private System.Windows.Forms.DateTimePicker dtpStart;
        private Ralvero.Common.UI.Caption caption4;
        private EvlaTix.KMLib.Controls.PrimaryButton btnRefresh;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel pnlMcSearch;
        private System.Windows.Forms.Panel pnlMcSelect;
        private System.Windows.Forms.Label labelSelectedMc;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvReport;
        private Ralvero.Common.UI.Caption caption2;
        private EvlaTix.KMLib.Controls.KmButton btnClmVisible;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel pnlSort;
        private System.Windows.Forms.Panel pnlOrder;
        private EvlaTix.KMLib.Controls.KmRadioButton radioSortDesc;
        private EvlaTix.KMLib.Controls.KmRadioButton radioSortAsc;
        private Ralvero.Common.UI.LinerPanel linerPanelSort;
        private EvlaTix.KMLib.Controls.KmButton btnSortSelect;
        private System.Windows.Forms.Label lblSortColumn2;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private EvlaTix.KMLib.Controls.KmPictureBox picDate;
        private EvlaTix.KMLib.Controls.KmButton btnExcelOut;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private EvlaTix.KMLib.Controls.MachineMajorTypeSelectView machineSelectView;
        private Ralvero.Common.UI.Editor editor1;
        private System.Windows.Forms.ComboBox cboValueType;
        private Ralvero.Common.UI.Editor editor2;
        private EvlaTix.KMLib.Controls.KmButton btnConfig;
        private System.Windows.Forms.Timer timer1;
    }
}
