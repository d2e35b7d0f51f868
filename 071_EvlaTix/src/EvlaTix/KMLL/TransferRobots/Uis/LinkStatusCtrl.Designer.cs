namespace EvlaTix.KMLL.TransferRobots.Uis
{
    partial class LinkStatusCtrl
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

        #region Component Designer generated code

        private void InitializeComponent()
        {
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(LinkStatusCtrl));
            this.panel7 = new System.Windows.Forms.Panel();
            this.pnlNoneConfig = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.pnlLinkInfo = new System.Windows.Forms.Panel();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.dgvLinkInfo = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStopMin = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lpOrderReset = new Ralvero.Common.UI.LinerPanel();
            this.btnOrderReset = new EvlaTix.KMLib.Controls.KmButton();
            this.panel12 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblExecOrder = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.lblUpdateDate = new System.Windows.Forms.Label();
            this.panel13 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel11 = new System.Windows.Forms.Panel();
            this.panel9 = new System.Windows.Forms.Panel();
            this.panel10 = new System.Windows.Forms.Panel();
            this.dgvTargetInfo = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmKey = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmValue = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblTargetNone = new System.Windows.Forms.Label();
            this.caption6 = new Ralvero.Common.UI.Caption();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.btnToNextMc = new EvlaTix.KMLib.Controls.KmButton();
            this.panel7.SuspendLayout();
            this.pnlNoneConfig.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.pnlLinkInfo.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.panel8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvLinkInfo)).BeginInit();
            this.lpOrderReset.SuspendLayout();
            this.panel12.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.panel11.SuspendLayout();
            this.panel9.SuspendLayout();
            this.panel10.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvTargetInfo)).BeginInit();
            this.SuspendLayout();
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.pnlNoneConfig);
            this.panel7.Controls.Add(this.pnlLinkInfo);
            this.panel7.Controls.Add(this.caption3);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(622, 244);
            this.panel7.TabIndex = 4;
            // 
            // pnlNoneConfig
            // 
            this.pnlNoneConfig.Controls.Add(this.linerPanel8);
            this.pnlNoneConfig.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlNoneConfig.Location = new System.Drawing.Point(0, 30);
            this.pnlNoneConfig.Name = "pnlNoneConfig";
            this.pnlNoneConfig.Size = new System.Drawing.Size(622, 214);
            this.pnlNoneConfig.TabIndex = 5;
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.label2);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 0);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(622, 214);
            this.linerPanel8.TabIndex = 0;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 24F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.label2.Location = new System.Drawing.Point(110, 74);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(402, 66);
            this.label2.TabIndex = 0;
            this.label2.Text = "||有効な連携設定がありません\r\nViewerで設定を行ってください||";
            this.linerPanel8.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlLinkInfo
            // 
            this.pnlLinkInfo.Controls.Add(this.tableLayoutPanel3);
            this.pnlLinkInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlLinkInfo.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlLinkInfo.Location = new System.Drawing.Point(0, 30);
            this.pnlLinkInfo.Name = "pnlLinkInfo";
            this.pnlLinkInfo.Size = new System.Drawing.Size(622, 214);
            this.pnlLinkInfo.TabIndex = 4;
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 2;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.Controls.Add(this.panel8, 0, 0);
            this.tableLayoutPanel3.Controls.Add(this.panel11, 1, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(622, 214);
            this.tableLayoutPanel3.TabIndex = 6;
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.dgvLinkInfo);
            this.panel8.Controls.Add(this.lpOrderReset);
            this.panel8.Controls.Add(this.panel12);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel8.Location = new System.Drawing.Point(3, 3);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(305, 208);
            this.panel8.TabIndex = 0;
            // 
            // dgvLinkInfo
            // 
            this.dgvLinkInfo.AllowUserToAddRows = false;
            this.dgvLinkInfo.AllowUserToDeleteRows = false;
            this.dgvLinkInfo.AllowUserToResizeColumns = false;
            this.dgvLinkInfo.AllowUserToResizeRows = false;
            this.dgvLinkInfo.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvLinkInfo.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvLinkInfo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvLinkInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvLinkInfo.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmNo,
            this.clmMcName,
            this.clmStopMin});
            this.dgvLinkInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvLinkInfo.DoubleBuffered = true;
            this.dgvLinkInfo.HideSelection = true;
            this.dgvLinkInfo.Location = new System.Drawing.Point(0, 50);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvLinkInfo.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvLinkInfo.MultiSelect = false;
            this.dgvLinkInfo.Name = "dgvLinkInfo";
            this.dgvLinkInfo.ReadOnlyCellSkip = true;
            this.dgvLinkInfo.RowHeadersVisible = false;
            this.dgvLinkInfo.RowTemplate.Height = 25;
            this.dgvLinkInfo.Size = new System.Drawing.Size(305, 118);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvLinkInfo.SortOption = dataGridViewSortOption1;
            this.dgvLinkInfo.TabIndex = 3;
            this.dgvLinkInfo.UseEditMenu = false;
            this.dgvLinkInfo.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
            // 
            // clmNo
            // 
            this.clmNo.HeaderText = "No.";
            this.clmNo.Name = "clmNo";
            this.clmNo.ReadOnly = true;
            this.clmNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmNo.Width = 50;
            // 
            // clmMcName
            // 
            this.clmMcName.HeaderText = "||設備名||";
            this.clmMcName.Name = "clmMcName";
            this.clmMcName.ReadOnly = true;
            this.clmMcName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmMcName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStopMin
            // 
            this.clmStopMin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmStopMin.HeaderText = "||停止情報||";
            this.clmStopMin.Name = "clmStopMin";
            this.clmStopMin.ReadOnly = true;
            this.clmStopMin.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStopMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // lpOrderReset
            // 
            this.lpOrderReset.Controls.Add(this.btnToNextMc);
            this.lpOrderReset.Controls.Add(this.btnOrderReset);
            this.lpOrderReset.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lpOrderReset.Header.FontSize = 0F;
            this.lpOrderReset.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpOrderReset.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpOrderReset.Header.Text = "";
            this.lpOrderReset.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpOrderReset.Header.Visible = false;
            this.lpOrderReset.Header.Width = 150;
            this.lpOrderReset.Location = new System.Drawing.Point(0, 168);
            this.lpOrderReset.Name = "lpOrderReset";
            this.lpOrderReset.Padding = new System.Windows.Forms.Padding(3);
            this.lpOrderReset.Size = new System.Drawing.Size(305, 40);
            this.lpOrderReset.TabIndex = 6;
            this.lpOrderReset.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpOrderReset.UnderlineVisible = false;
            // 
            // btnOrderReset
            // 
            this.btnOrderReset.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOrderReset.BackgroundImage")));
            this.btnOrderReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOrderReset.BackgroundSize = 0;
            this.btnOrderReset.DisabledImage = null;
            this.btnOrderReset.EnabledImage = null;
            this.btnOrderReset.FillColor = System.Drawing.Color.Transparent;
            this.btnOrderReset.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOrderReset.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpOrderReset.SetHorizontalDock(this.btnOrderReset, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnOrderReset.Location = new System.Drawing.Point(6, 3);
            this.btnOrderReset.Name = "btnOrderReset";
            this.btnOrderReset.Size = new System.Drawing.Size(142, 34);
            this.btnOrderReset.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOrderReset.TabIndex = 0;
            this.btnOrderReset.Text = "||実行順リセット||";
            this.btnOrderReset.UseVisualStyleBackColor = true;
            this.lpOrderReset.SetVerticalDock(this.btnOrderReset, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOrderReset.Click += new System.EventHandler(this.btnOrderReset_Click);
            // 
            // panel12
            // 
            this.panel12.AutoSize = true;
            this.panel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel12.Controls.Add(this.linerPanel1);
            this.panel12.Controls.Add(this.linerPanel7);
            this.panel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel12.Location = new System.Drawing.Point(0, 0);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(305, 50);
            this.panel12.TabIndex = 5;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblExecOrder);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.label4);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 25);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(305, 25);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblExecOrder
            // 
            this.linerPanel1.SetHorizontalDock(this.lblExecOrder, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblExecOrder.Location = new System.Drawing.Point(109, 0);
            this.lblExecOrder.Name = "lblExecOrder";
            this.lblExecOrder.Size = new System.Drawing.Size(196, 25);
            this.lblExecOrder.TabIndex = 3;
            this.lblExecOrder.Text = "**";
            this.lblExecOrder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.lblExecOrder, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(99, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 25);
            this.panel1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.linerPanel1.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(99, 25);
            this.label4.TabIndex = 0;
            this.label4.Text = "||実行順||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.lblUpdateDate);
            this.linerPanel7.Controls.Add(this.panel13);
            this.linerPanel7.Controls.Add(this.label1);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 0);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(305, 25);
            this.linerPanel7.TabIndex = 0;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // lblUpdateDate
            // 
            this.linerPanel7.SetHorizontalDock(this.lblUpdateDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblUpdateDate.Location = new System.Drawing.Point(109, 0);
            this.lblUpdateDate.Name = "lblUpdateDate";
            this.lblUpdateDate.Size = new System.Drawing.Size(196, 25);
            this.lblUpdateDate.TabIndex = 1;
            this.lblUpdateDate.Text = "**";
            this.lblUpdateDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.lblUpdateDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel13
            // 
            this.linerPanel7.SetHorizontalDock(this.panel13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel13.Location = new System.Drawing.Point(99, 0);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(10, 25);
            this.panel13.TabIndex = 2;
            this.linerPanel7.SetVerticalDock(this.panel13, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.linerPanel7.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(99, 25);
            this.label1.TabIndex = 0;
            this.label1.Text = "||更新日時||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel11
            // 
            this.panel11.Controls.Add(this.panel9);
            this.panel11.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel11.Location = new System.Drawing.Point(314, 3);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(305, 208);
            this.panel11.TabIndex = 1;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.panel10);
            this.panel9.Controls.Add(this.caption6);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel9.Location = new System.Drawing.Point(0, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(305, 208);
            this.panel9.TabIndex = 5;
            // 
            // panel10
            // 
            this.panel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel10.Controls.Add(this.dgvTargetInfo);
            this.panel10.Controls.Add(this.lblTargetNone);
            this.panel10.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel10.Location = new System.Drawing.Point(0, 20);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(305, 188);
            this.panel10.TabIndex = 0;
            // 
            // dgvTargetInfo
            // 
            this.dgvTargetInfo.AllowUserToAddRows = false;
            this.dgvTargetInfo.AllowUserToDeleteRows = false;
            this.dgvTargetInfo.AllowUserToResizeColumns = false;
            this.dgvTargetInfo.AllowUserToResizeRows = false;
            this.dgvTargetInfo.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvTargetInfo.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvTargetInfo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvTargetInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvTargetInfo.ColumnHeadersVisible = false;
            this.dgvTargetInfo.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmKey,
            this.clmValue});
            this.dgvTargetInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvTargetInfo.DoubleBuffered = true;
            this.dgvTargetInfo.HideSelection = true;
            this.dgvTargetInfo.Location = new System.Drawing.Point(0, 20);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvTargetInfo.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvTargetInfo.MultiSelect = false;
            this.dgvTargetInfo.Name = "dgvTargetInfo";
            this.dgvTargetInfo.ReadOnlyCellSkip = false;
            this.dgvTargetInfo.RowHeadersVisible = false;
            this.dgvTargetInfo.RowTemplate.Height = 25;
            this.dgvTargetInfo.Size = new System.Drawing.Size(305, 168);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvTargetInfo.SortOption = dataGridViewSortOption2;
            this.dgvTargetInfo.TabIndex = 1;
            this.dgvTargetInfo.UseEditMenu = false;
            this.dgvTargetInfo.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
            // 
            // clmKey
            // 
            this.clmKey.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmKey.HeaderText = "Column1";
            this.clmKey.Name = "clmKey";
            // 
            // clmValue
            // 
            this.clmValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmValue.HeaderText = "Column1";
            this.clmValue.Name = "clmValue";
            // 
            // lblTargetNone
            // 
            this.lblTargetNone.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTargetNone.Location = new System.Drawing.Point(0, 0);
            this.lblTargetNone.Name = "lblTargetNone";
            this.lblTargetNone.Size = new System.Drawing.Size(305, 20);
            this.lblTargetNone.TabIndex = 2;
            this.lblTargetNone.Text = "||対象無し||";
            this.lblTargetNone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // caption6
            // 
            this.caption6.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption6.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption6.Location = new System.Drawing.Point(0, 0);
            this.caption6.Name = "caption6";
            this.caption6.Size = new System.Drawing.Size(305, 20);
            this.caption6.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption6.TabIndex = 0;
            this.caption6.TabStop = false;
            this.caption6.Text = "||現在の対象||";
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(622, 30);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Large;
            this.caption3.TabIndex = 2;
            this.caption3.TabStop = false;
            this.caption3.Text = "||連携情報||";
            // 
            // btnToNextMc
            // 
            this.btnToNextMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToNextMc.BackgroundImage")));
            this.btnToNextMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToNextMc.BackgroundSize = 0;
            this.btnToNextMc.DisabledImage = null;
            this.btnToNextMc.EnabledImage = null;
            this.btnToNextMc.FillColor = System.Drawing.Color.Transparent;
            this.btnToNextMc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnToNextMc.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpOrderReset.SetHorizontalDock(this.btnToNextMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnToNextMc.Location = new System.Drawing.Point(156, 3);
            this.btnToNextMc.Name = "btnToNextMc";
            this.btnToNextMc.Size = new System.Drawing.Size(142, 34);
            this.btnToNextMc.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnToNextMc.TabIndex = 1;
            this.btnToNextMc.Text = "||次の設備へ||";
            this.btnToNextMc.UseVisualStyleBackColor = true;
            this.lpOrderReset.SetVerticalDock(this.btnToNextMc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnToNextMc.Click += new System.EventHandler(this.btnToNextMc_Click);
            // 
            // LinkStatusCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel7);
            this.Name = "LinkStatusCtrl";
            this.Size = new System.Drawing.Size(622, 244);
            this.panel7.ResumeLayout(false);
            this.pnlNoneConfig.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            this.pnlLinkInfo.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.panel8.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvLinkInfo)).EndInit();
            this.lpOrderReset.ResumeLayout(false);
            this.panel12.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.panel11.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.panel10.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvTargetInfo)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.Panel pnlNoneConfig;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel pnlLinkInfo;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.Panel panel8;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvLinkInfo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStopMin;
        private System.Windows.Forms.Panel panel12;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label lblUpdateDate;
        private System.Windows.Forms.Panel panel13;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.Panel panel10;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvTargetInfo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmKey;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmValue;
        private System.Windows.Forms.Label lblTargetNone;
        private Ralvero.Common.UI.Caption caption6;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblExecOrder;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel lpOrderReset;
        private EvlaTix.KMLib.Controls.KmButton btnOrderReset;
        private EvlaTix.KMLib.Controls.KmButton btnToNextMc;
    }
}
