namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    partial class McAccident2RequestForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewCellStyle4 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewCellStyle7 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption3 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2RequestForm));
            this.panel15 = new System.Windows.Forms.Panel();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.pnlRightPane = new System.Windows.Forms.Panel();
            this.pnlMails = new EvlaTix.KMV.Controls.CheckablePanel();
            this.dgvMail = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmMail = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel25 = new Ralvero.Common.UI.LinerPanel();
            this.btnMailDel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnMailAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlLeftPane = new System.Windows.Forms.Panel();
            this.linerPanel22 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel23 = new Ralvero.Common.UI.LinerPanel();
            this.txtNotices = new System.Windows.Forms.TextBox();
            this.panel11 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.dgvPhotos = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colThumb = new System.Windows.Forms.DataGridViewImageColumn();
            this.colFileName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDel = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnAddPhoto = new EvlaTix.KMLib.Controls.KmButton();
            this.panel20 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel21 = new Ralvero.Common.UI.LinerPanel();
            this.cboOperation = new System.Windows.Forms.ComboBox();
            this.panel8 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.tableLayoutPanel5 = new System.Windows.Forms.TableLayoutPanel();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblOccuredDate = new System.Windows.Forms.Label();
            this.btnOccuredDate = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel20 = new Ralvero.Common.UI.LinerPanel();
            this.panel9 = new System.Windows.Forms.Panel();
            this.panel13 = new System.Windows.Forms.Panel();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.txtSubject = new System.Windows.Forms.TextBox();
            this.panel19 = new System.Windows.Forms.Panel();
            this.pnlClientInfo = new Ralvero.Common.UI.LinerPanel();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
            this.txtClientName = new System.Windows.Forms.TextBox();
            this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
            this.txtClientCenter = new System.Windows.Forms.TextBox();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.txtClientGroup = new System.Windows.Forms.TextBox();
            this.panel14 = new System.Windows.Forms.Panel();
            this.textBox7 = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel15 = new Ralvero.Common.UI.LinerPanel();
            this.tableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
            this.linerPanel16 = new Ralvero.Common.UI.LinerPanel();
            this.lblClientName = new System.Windows.Forms.Label();
            this.linerPanel17 = new Ralvero.Common.UI.LinerPanel();
            this.lblClientCenter = new System.Windows.Forms.Label();
            this.linerPanel18 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel19 = new Ralvero.Common.UI.LinerPanel();
            this.lblClientGroup = new System.Windows.Forms.Label();
            this.panel10 = new System.Windows.Forms.Panel();
            this.textBox12 = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblMcInfo = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnSelectMc = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel26 = new Ralvero.Common.UI.LinerPanel();
            this.panel18 = new System.Windows.Forms.Panel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.pnlRightPane.SuspendLayout();
            this.pnlMails.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMail)).BeginInit();
            this.linerPanel25.SuspendLayout();
            this.pnlLeftPane.SuspendLayout();
            this.linerPanel22.SuspendLayout();
            this.linerPanel23.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPhotos)).BeginInit();
            this.panel5.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel21.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.tableLayoutPanel5.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.pnlClientInfo.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.linerPanel14.SuspendLayout();
            this.linerPanel13.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.panel14.SuspendLayout();
            this.linerPanel15.SuspendLayout();
            this.tableLayoutPanel4.SuspendLayout();
            this.linerPanel16.SuspendLayout();
            this.linerPanel17.SuspendLayout();
            this.linerPanel18.SuspendLayout();
            this.linerPanel19.SuspendLayout();
            this.panel10.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel26.SuspendLayout();
            this.panel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.panel15);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 637);
            this.pnlMenu.Size = new System.Drawing.Size(1184, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Size = new System.Drawing.Size(1184, 629);
            // 
            // panel15
            // 
            this.panel15.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel15.Location = new System.Drawing.Point(1072, 2);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(10, 36);
            this.panel15.TabIndex = 2;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 3;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tableLayoutPanel1.Controls.Add(this.pnlRightPane, 2, 0);
            this.tableLayoutPanel1.Controls.Add(this.pnlLeftPane, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.linerPanel26, 1, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(1178, 623);
            this.tableLayoutPanel1.TabIndex = 7;
            // 
            // pnlRightPane
            // 
            this.pnlRightPane.AutoScroll = true;
            this.pnlRightPane.Controls.Add(this.pnlMails);
            this.pnlRightPane.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlRightPane.Location = new System.Drawing.Point(830, 3);
            this.pnlRightPane.MinimumSize = new System.Drawing.Size(500, 0);
            this.pnlRightPane.Name = "pnlRightPane";
            this.pnlRightPane.Size = new System.Drawing.Size(500, 617);
            this.pnlRightPane.TabIndex = 36;
            // 
            // pnlMails
            // 
            this.pnlMails.AutoSize = true;
            this.pnlMails.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMails.Controls.Add(this.dgvMail);
            this.pnlMails.Controls.Add(this.linerPanel25);
            this.pnlMails.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMails.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMails.Location = new System.Drawing.Point(0, 0);
            this.pnlMails.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMails.Name = "pnlMails";
            this.pnlMails.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMails.Size = new System.Drawing.Size(500, 617);
            this.pnlMails.TabIndex = 52;
            this.pnlMails.Text = "||通知先メールアドレス||";
            this.pnlMails.TitleCheckBoxVisible = false;
            this.pnlMails.TitleChecked = true;
            // 
            // dgvMail
            // 
            this.dgvMail.AllowUserToAddRows = false;
            this.dgvMail.AllowUserToDeleteRows = false;
            this.dgvMail.AllowUserToResizeColumns = false;
            this.dgvMail.AllowUserToResizeRows = false;
            this.dgvMail.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvMail.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvMail.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
            this.dgvMail.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvMail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvMail.ColumnHeadersVisible = false;
            this.dgvMail.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmMail});
            this.dgvMail.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvMail.DoubleBuffered = true;
            this.dgvMail.HideSelection = false;
            this.dgvMail.Location = new System.Drawing.Point(10, 70);
            this.dgvMail.MaximumSize = new System.Drawing.Size(0, 520);
            dataGridViewCellStyle4.BackColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle4.ColumnFrozenIgnore = false;
            dataGridViewCellStyle4.ForeColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle4.RowFrozenIgnore = false;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle4.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvMail.MouseOverCellStyle = dataGridViewCellStyle4;
            this.dgvMail.Name = "dgvMail";
            this.dgvMail.ReadOnly = true;
            this.dgvMail.ReadOnlyCellSkip = false;
            this.dgvMail.RowHeadersVisible = false;
            this.dgvMail.RowTemplate.Height = 26;
            this.dgvMail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvMail.Size = new System.Drawing.Size(490, 520);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvMail.SortOption = dataGridViewSortOption2;
            this.dgvMail.TabIndex = 0;
            this.dgvMail.UseEditMenu = false;
            this.dgvMail.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.FillGauge;
            // 
            // clmMail
            // 
            this.clmMail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmMail.HeaderText = "clmMail";
            this.clmMail.Name = "clmMail";
            this.clmMail.ReadOnly = true;
            this.clmMail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // linerPanel25
            // 
            this.linerPanel25.Controls.Add(this.btnMailDel);
            this.linerPanel25.Controls.Add(this.btnMailAdd);
            this.linerPanel25.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel25.Header
            // 
            this.linerPanel25.Header.FontSize = 0F;
            this.linerPanel25.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel25.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel25.Header.Text = "";
            this.linerPanel25.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel25.Header.Visible = false;
            this.linerPanel25.Header.Width = 150;
            this.linerPanel25.Location = new System.Drawing.Point(10, 32);
            this.linerPanel25.Name = "linerPanel25";
            this.linerPanel25.Size = new System.Drawing.Size(490, 38);
            this.linerPanel25.TabIndex = 1;
            this.linerPanel25.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel25.UnderlineVisible = false;
            // 
            // btnMailDel
            // 
            this.btnMailDel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMailDel.BackgroundImage")));
            this.btnMailDel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMailDel.BackgroundSize = 0;
            this.btnMailDel.DisabledImage = null;
            this.btnMailDel.EnabledImage = null;
            this.btnMailDel.FillColor = System.Drawing.Color.Transparent;
            this.btnMailDel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMailDel.FlatAppearance.BorderSize = 0;
            this.btnMailDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel25.SetHorizontalDock(this.btnMailDel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMailDel.Image = global::EvlaTix.McAccidentStatusPlugin.Properties.Resources.Remove20;
            this.btnMailDel.Location = new System.Drawing.Point(38, 0);
            this.btnMailDel.Name = "btnMailDel";
            this.btnMailDel.Size = new System.Drawing.Size(38, 38);
            this.btnMailDel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMailDel.TabIndex = 1;
            this.btnMailDel.UseVisualStyleBackColor = true;
            this.linerPanel25.SetVerticalDock(this.btnMailDel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMailDel.Click += new System.EventHandler(this.btnMailDel_Click);
            // 
            // btnMailAdd
            // 
            this.btnMailAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMailAdd.BackgroundImage")));
            this.btnMailAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMailAdd.BackgroundSize = 0;
            this.btnMailAdd.DisabledImage = null;
            this.btnMailAdd.EnabledImage = null;
            this.btnMailAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnMailAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMailAdd.FlatAppearance.BorderSize = 0;
            this.btnMailAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel25.SetHorizontalDock(this.btnMailAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMailAdd.Image = global::EvlaTix.McAccidentStatusPlugin.Properties.Resources.Add20;
            this.btnMailAdd.Location = new System.Drawing.Point(0, 0);
            this.btnMailAdd.Name = "btnMailAdd";
            this.btnMailAdd.Size = new System.Drawing.Size(38, 38);
            this.btnMailAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMailAdd.TabIndex = 0;
            this.btnMailAdd.UseVisualStyleBackColor = true;
            this.linerPanel25.SetVerticalDock(this.btnMailAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMailAdd.Click += new System.EventHandler(this.btnMailAdd_Click);
            // 
            // pnlLeftPane
            // 
            this.pnlLeftPane.AutoScroll = true;
            this.pnlLeftPane.Controls.Add(this.linerPanel22);
            this.pnlLeftPane.Controls.Add(this.panel11);
            this.pnlLeftPane.Controls.Add(this.linerPanel3);
            this.pnlLeftPane.Controls.Add(this.panel20);
            this.pnlLeftPane.Controls.Add(this.linerPanel1);
            this.pnlLeftPane.Controls.Add(this.panel8);
            this.pnlLeftPane.Controls.Add(this.linerPanel2);
            this.pnlLeftPane.Controls.Add(this.panel13);
            this.pnlLeftPane.Controls.Add(this.linerPanel11);
            this.pnlLeftPane.Controls.Add(this.panel19);
            this.pnlLeftPane.Controls.Add(this.pnlClientInfo);
            this.pnlLeftPane.Controls.Add(this.linerPanel15);
            this.pnlLeftPane.Controls.Add(this.panel7);
            this.pnlLeftPane.Controls.Add(this.linerPanel6);
            this.pnlLeftPane.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlLeftPane.Location = new System.Drawing.Point(3, 3);
            this.pnlLeftPane.Name = "pnlLeftPane";
            this.pnlLeftPane.Size = new System.Drawing.Size(811, 617);
            this.pnlLeftPane.TabIndex = 36;
            // 
            // linerPanel22
            // 
            this.linerPanel22.Controls.Add(this.linerPanel23);
            this.linerPanel22.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel22.Header
            // 
            this.linerPanel22.Header.FontSize = 0F;
            this.linerPanel22.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel22.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel22.Header.Text = "||伝達事項||";
            this.linerPanel22.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel22.Header.Visible = true;
            this.linerPanel22.Header.Width = 150;
            this.linerPanel22.Location = new System.Drawing.Point(0, 448);
            this.linerPanel22.Name = "linerPanel22";
            this.linerPanel22.Size = new System.Drawing.Size(811, 130);
            this.linerPanel22.TabIndex = 53;
            this.linerPanel22.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel22.UnderlineVisible = false;
            // 
            // linerPanel23
            // 
            this.linerPanel23.Controls.Add(this.txtNotices);
            // 
            // linerPanel23.Header
            // 
            this.linerPanel23.Header.FontSize = 0F;
            this.linerPanel23.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel23.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel23.Header.Text = "";
            this.linerPanel23.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel23.Header.Visible = false;
            this.linerPanel23.Header.Width = 150;
            this.linerPanel22.SetHorizontalDock(this.linerPanel23, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel23.Location = new System.Drawing.Point(150, 0);
            this.linerPanel23.Name = "linerPanel23";
            this.linerPanel23.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.linerPanel23.Size = new System.Drawing.Size(661, 130);
            this.linerPanel23.TabIndex = 30;
            this.linerPanel23.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel23.UnderlineVisible = false;
            this.linerPanel22.SetVerticalDock(this.linerPanel23, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtNotices
            // 
            this.linerPanel23.SetHorizontalDock(this.txtNotices, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtNotices.Location = new System.Drawing.Point(3, 0);
            this.txtNotices.Multiline = true;
            this.txtNotices.Name = "txtNotices";
            this.txtNotices.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.txtNotices.Size = new System.Drawing.Size(655, 130);
            this.txtNotices.TabIndex = 23;
            this.linerPanel23.SetVerticalDock(this.txtNotices, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.txtNotices.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel11
            // 
            this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel11.Location = new System.Drawing.Point(0, 438);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(811, 10);
            this.panel11.TabIndex = 54;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.panel4);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel3.Header
            // 
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "||写真添付||";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = true;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 296);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(811, 142);
            this.linerPanel3.TabIndex = 50;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.dgvPhotos);
            this.panel4.Controls.Add(this.panel5);
            this.linerPanel3.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel4.Location = new System.Drawing.Point(150, 0);
            this.panel4.Name = "panel4";
            this.panel4.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.panel4.Size = new System.Drawing.Size(661, 142);
            this.panel4.TabIndex = 32;
            this.linerPanel3.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // dgvPhotos
            // 
            this.dgvPhotos.AllowUserToAddRows = false;
            this.dgvPhotos.AllowUserToDeleteRows = false;
            this.dgvPhotos.AllowUserToResizeColumns = false;
            this.dgvPhotos.AllowUserToResizeRows = false;
            this.dgvPhotos.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvPhotos.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvPhotos.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle5;
            this.dgvPhotos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPhotos.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colThumb,
            this.colFileName,
            this.colDel});
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle6.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvPhotos.DefaultCellStyle = dataGridViewCellStyle6;
            this.dgvPhotos.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvPhotos.DoubleBuffered = true;
            this.dgvPhotos.HideSelection = false;
            this.dgvPhotos.Location = new System.Drawing.Point(3, 35);
            dataGridViewCellStyle7.BackColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle7.ColumnFrozenIgnore = false;
            dataGridViewCellStyle7.ForeColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle7.RowFrozenIgnore = false;
            dataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle7.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgvPhotos.MouseOverCellStyle = dataGridViewCellStyle7;
            this.dgvPhotos.MultiSelect = false;
            this.dgvPhotos.Name = "dgvPhotos";
            this.dgvPhotos.ReadOnlyCellSkip = false;
            this.dgvPhotos.RowHeadersVisible = false;
            this.dgvPhotos.RowTemplate.Height = 30;
            this.dgvPhotos.ShowCellErrors = false;
            this.dgvPhotos.ShowEditingIcon = false;
            this.dgvPhotos.ShowRowErrors = false;
            this.dgvPhotos.Size = new System.Drawing.Size(655, 107);
            dataGridViewSortOption3.ValueEmptyIsLast = true;
            this.dgvPhotos.SortOption = dataGridViewSortOption3;
            this.dgvPhotos.TabIndex = 28;
            this.dgvPhotos.UseEditMenu = false;
            this.dgvPhotos.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.FillGauge;
            this.dgvPhotos.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvPhotos_CellContentClick);
            // 
            // colThumb
            // 
            this.colThumb.FillWeight = 50F;
            this.colThumb.HeaderText = "colThumb";
            this.colThumb.MinimumWidth = 64;
            this.colThumb.Name = "colThumb";
            this.colThumb.ReadOnly = true;
            this.colThumb.Width = 64;
            // 
            // colFileName
            // 
            this.colFileName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colFileName.HeaderText = "colFileName";
            this.colFileName.MinimumWidth = 100;
            this.colFileName.Name = "colFileName";
            this.colFileName.ReadOnly = true;
            // 
            // colDel
            // 
            this.colDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.colDel.HeaderText = "colDel";
            this.colDel.MinimumWidth = 64;
            this.colDel.Name = "colDel";
            this.colDel.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.colDel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.colDel.Width = 64;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.btnAddPhoto);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(3, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(655, 35);
            this.panel5.TabIndex = 27;
            // 
            // btnAddPhoto
            // 
            this.btnAddPhoto.AutoSize = true;
            this.btnAddPhoto.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddPhoto.BackgroundImage")));
            this.btnAddPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddPhoto.BackgroundSize = 0;
            this.btnAddPhoto.DisabledImage = null;
            this.btnAddPhoto.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnAddPhoto.EnabledImage = null;
            this.btnAddPhoto.FillColor = System.Drawing.Color.Transparent;
            this.btnAddPhoto.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAddPhoto.Location = new System.Drawing.Point(0, 0);
            this.btnAddPhoto.Name = "btnAddPhoto";
            this.btnAddPhoto.Size = new System.Drawing.Size(100, 35);
            this.btnAddPhoto.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAddPhoto.TabIndex = 27;
            this.btnAddPhoto.Text = "||写真追加||";
            this.btnAddPhoto.UseVisualStyleBackColor = true;
            this.btnAddPhoto.Click += new System.EventHandler(this.btnAddPhoto_Click);
            // 
            // panel20
            // 
            this.panel20.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel20.Location = new System.Drawing.Point(0, 286);
            this.panel20.Name = "panel20";
            this.panel20.Size = new System.Drawing.Size(811, 10);
            this.panel20.TabIndex = 52;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.linerPanel21);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel1.Header
            // 
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "||稼働状況||";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = true;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 241);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(811, 45);
            this.linerPanel1.TabIndex = 49;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel21
            // 
            this.linerPanel21.Controls.Add(this.cboOperation);
            // 
            // linerPanel21.Header
            // 
            this.linerPanel21.Header.FontSize = 0F;
            this.linerPanel21.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel21.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel21.Header.Text = "";
            this.linerPanel21.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel21.Header.Visible = false;
            this.linerPanel21.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.linerPanel21, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel21.Location = new System.Drawing.Point(150, 0);
            this.linerPanel21.Name = "linerPanel21";
            this.linerPanel21.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.linerPanel21.Size = new System.Drawing.Size(661, 45);
            this.linerPanel21.TabIndex = 30;
            this.linerPanel21.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel21.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.linerPanel21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboOperation
            // 
            this.cboOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboOperation.FormattingEnabled = true;
            this.linerPanel21.SetHorizontalDock(this.cboOperation, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboOperation.Location = new System.Drawing.Point(3, 10);
            this.cboOperation.Name = "cboOperation";
            this.cboOperation.Size = new System.Drawing.Size(200, 24);
            this.cboOperation.TabIndex = 0;
            this.linerPanel21.SetVerticalDock(this.cboOperation, Ralvero.Common.UI.LinerPanelVerticalDock.StretchMiddle);
            this.cboOperation.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel8
            // 
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Location = new System.Drawing.Point(0, 231);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(811, 10);
            this.panel8.TabIndex = 42;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.tableLayoutPanel5);
            this.linerPanel2.Controls.Add(this.panel9);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel2.Header
            // 
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||故障発生日時||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 186);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(811, 45);
            this.linerPanel2.TabIndex = 41;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // tableLayoutPanel5
            // 
            this.tableLayoutPanel5.ColumnCount = 2;
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel5.Controls.Add(this.linerPanel9, 0, 0);
            this.tableLayoutPanel5.Controls.Add(this.linerPanel10, 1, 0);
            this.linerPanel2.SetHorizontalDock(this.tableLayoutPanel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tableLayoutPanel5.Location = new System.Drawing.Point(153, 0);
            this.tableLayoutPanel5.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel5.Name = "tableLayoutPanel5";
            this.tableLayoutPanel5.RowCount = 1;
            this.tableLayoutPanel5.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel5.Size = new System.Drawing.Size(658, 45);
            this.tableLayoutPanel5.TabIndex = 32;
            this.linerPanel2.SetVerticalDock(this.tableLayoutPanel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.linerPanel4);
            this.linerPanel9.Controls.Add(this.btnOccuredDate);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel9.Header
            // 
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(3, 3);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Size = new System.Drawing.Size(204, 39);
            this.linerPanel9.TabIndex = 41;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblOccuredDate);
            // 
            // linerPanel4.Header
            // 
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel9.SetHorizontalDock(this.linerPanel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel4.Size = new System.Drawing.Size(164, 39);
            this.linerPanel4.TabIndex = 42;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = true;
            this.linerPanel9.SetVerticalDock(this.linerPanel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblOccuredDate
            // 
            this.linerPanel4.SetHorizontalDock(this.lblOccuredDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblOccuredDate.Location = new System.Drawing.Point(0, 0);
            this.lblOccuredDate.Margin = new System.Windows.Forms.Padding(0);
            this.lblOccuredDate.Name = "lblOccuredDate";
            this.lblOccuredDate.Size = new System.Drawing.Size(164, 38);
            this.lblOccuredDate.TabIndex = 30;
            this.lblOccuredDate.Text = "0000/00/00 00:00";
            this.lblOccuredDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.lblOccuredDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnOccuredDate
            // 
            this.btnOccuredDate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOccuredDate.BackgroundImage")));
            this.btnOccuredDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOccuredDate.BackgroundSize = 0;
            this.btnOccuredDate.DisabledImage = null;
            this.btnOccuredDate.EnabledImage = null;
            this.btnOccuredDate.FillColor = System.Drawing.Color.Transparent;
            this.btnOccuredDate.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel9.SetHorizontalDock(this.btnOccuredDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnOccuredDate.Image = global::EvlaTix.McAccidentStatusPlugin.Properties.Resources.calendar24;
            this.btnOccuredDate.Location = new System.Drawing.Point(164, 0);
            this.btnOccuredDate.Name = "btnOccuredDate";
            this.btnOccuredDate.Size = new System.Drawing.Size(40, 39);
            this.btnOccuredDate.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOccuredDate.TabIndex = 31;
            this.btnOccuredDate.UseVisualStyleBackColor = true;
            this.linerPanel9.SetVerticalDock(this.btnOccuredDate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOccuredDate.Click += new System.EventHandler(this.btnOccuredDate_Click);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.linerPanel20);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel10.Header
            // 
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(213, 3);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(442, 39);
            this.linerPanel10.TabIndex = 40;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // linerPanel20
            // 
            // 
            // linerPanel20.Header
            // 
            this.linerPanel20.Header.FontSize = 0F;
            this.linerPanel20.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel20.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel20.Header.Text = "";
            this.linerPanel20.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel20.Header.Visible = false;
            this.linerPanel20.Header.Width = 150;
            this.linerPanel10.SetHorizontalDock(this.linerPanel20, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel20.Location = new System.Drawing.Point(0, 0);
            this.linerPanel20.Name = "linerPanel20";
            this.linerPanel20.Size = new System.Drawing.Size(442, 39);
            this.linerPanel20.TabIndex = 30;
            this.linerPanel20.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel20.UnderlineVisible = false;
            this.linerPanel10.SetVerticalDock(this.linerPanel20, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel9
            // 
            this.linerPanel2.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel9.Location = new System.Drawing.Point(150, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(3, 45);
            this.panel9.TabIndex = 27;
            this.linerPanel2.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel13
            // 
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 176);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(811, 10);
            this.panel13.TabIndex = 40;
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.linerPanel7);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel11.Header
            // 
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "||故障件名||";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = true;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(0, 131);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(811, 45);
            this.linerPanel11.TabIndex = 39;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.txtSubject);
            // 
            // linerPanel7.Header
            // 
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel11.SetHorizontalDock(this.linerPanel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel7.Location = new System.Drawing.Point(150, 0);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.linerPanel7.Size = new System.Drawing.Size(661, 45);
            this.linerPanel7.TabIndex = 30;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            this.linerPanel11.SetVerticalDock(this.linerPanel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtSubject
            // 
            this.linerPanel7.SetHorizontalDock(this.txtSubject, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtSubject.Location = new System.Drawing.Point(3, 11);
            this.txtSubject.Name = "txtSubject";
            this.txtSubject.Size = new System.Drawing.Size(655, 23);
            this.txtSubject.TabIndex = 23;
            this.linerPanel7.SetVerticalDock(this.txtSubject, Ralvero.Common.UI.LinerPanelVerticalDock.StretchMiddle);
            this.txtSubject.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel19
            // 
            this.panel19.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel19.Location = new System.Drawing.Point(0, 121);
            this.panel19.Name = "panel19";
            this.panel19.Size = new System.Drawing.Size(811, 10);
            this.panel19.TabIndex = 51;
            // 
            // pnlClientInfo
            // 
            this.pnlClientInfo.Controls.Add(this.tableLayoutPanel3);
            this.pnlClientInfo.Controls.Add(this.panel14);
            this.pnlClientInfo.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // pnlClientInfo.Header
            // 
            this.pnlClientInfo.Header.FontSize = 0F;
            this.pnlClientInfo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlClientInfo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlClientInfo.Header.Text = "||依頼部門情報||";
            this.pnlClientInfo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlClientInfo.Header.Visible = true;
            this.pnlClientInfo.Header.Width = 150;
            this.pnlClientInfo.Location = new System.Drawing.Point(0, 88);
            this.pnlClientInfo.Name = "pnlClientInfo";
            this.pnlClientInfo.Size = new System.Drawing.Size(811, 33);
            this.pnlClientInfo.TabIndex = 47;
            this.pnlClientInfo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlClientInfo.UnderlineVisible = false;
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 3;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel3.Controls.Add(this.linerPanel14, 2, 0);
            this.tableLayoutPanel3.Controls.Add(this.linerPanel13, 0, 0);
            this.tableLayoutPanel3.Controls.Add(this.linerPanel8, 1, 0);
            this.pnlClientInfo.SetHorizontalDock(this.tableLayoutPanel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tableLayoutPanel3.Location = new System.Drawing.Point(150, 0);
            this.tableLayoutPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(661, 33);
            this.tableLayoutPanel3.TabIndex = 31;
            this.pnlClientInfo.SetVerticalDock(this.tableLayoutPanel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel14
            // 
            this.linerPanel14.Controls.Add(this.txtClientName);
            this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel14.Header
            // 
            this.linerPanel14.Header.FontSize = 0F;
            this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel14.Header.Text = "";
            this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel14.Header.Visible = false;
            this.linerPanel14.Header.Width = 150;
            this.linerPanel14.Location = new System.Drawing.Point(443, 3);
            this.linerPanel14.Name = "linerPanel14";
            this.linerPanel14.Size = new System.Drawing.Size(215, 27);
            this.linerPanel14.TabIndex = 42;
            this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel14.UnderlineVisible = false;
            // 
            // txtClientName
            // 
            this.linerPanel14.SetHorizontalDock(this.txtClientName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtClientName.Location = new System.Drawing.Point(0, 2);
            this.txtClientName.Name = "txtClientName";
            this.txtClientName.Size = new System.Drawing.Size(215, 23);
            this.txtClientName.TabIndex = 23;
            this.linerPanel14.SetVerticalDock(this.txtClientName, Ralvero.Common.UI.LinerPanelVerticalDock.StretchMiddle);
            this.txtClientName.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel13
            // 
            this.linerPanel13.Controls.Add(this.txtClientCenter);
            this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel13.Header
            // 
            this.linerPanel13.Header.FontSize = 0F;
            this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel13.Header.Text = "";
            this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.Header.Visible = false;
            this.linerPanel13.Header.Width = 150;
            this.linerPanel13.Location = new System.Drawing.Point(3, 3);
            this.linerPanel13.Name = "linerPanel13";
            this.linerPanel13.Size = new System.Drawing.Size(214, 27);
            this.linerPanel13.TabIndex = 41;
            this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel13.UnderlineVisible = false;
            // 
            // txtClientCenter
            // 
            this.linerPanel13.SetHorizontalDock(this.txtClientCenter, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtClientCenter.Location = new System.Drawing.Point(0, 2);
            this.txtClientCenter.Name = "txtClientCenter";
            this.txtClientCenter.Size = new System.Drawing.Size(214, 23);
            this.txtClientCenter.TabIndex = 23;
            this.linerPanel13.SetVerticalDock(this.txtClientCenter, Ralvero.Common.UI.LinerPanelVerticalDock.StretchMiddle);
            this.txtClientCenter.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.linerPanel12);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel8.Header
            // 
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(223, 3);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(214, 27);
            this.linerPanel8.TabIndex = 40;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.txtClientGroup);
            // 
            // linerPanel12.Header
            // 
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel8.SetHorizontalDock(this.linerPanel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel12.Location = new System.Drawing.Point(0, 0);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(214, 27);
            this.linerPanel12.TabIndex = 30;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            this.linerPanel8.SetVerticalDock(this.linerPanel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtClientGroup
            // 
            this.linerPanel12.SetHorizontalDock(this.txtClientGroup, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtClientGroup.Location = new System.Drawing.Point(0, 2);
            this.txtClientGroup.Name = "txtClientGroup";
            this.txtClientGroup.Size = new System.Drawing.Size(214, 23);
            this.txtClientGroup.TabIndex = 23;
            this.linerPanel12.SetVerticalDock(this.txtClientGroup, Ralvero.Common.UI.LinerPanelVerticalDock.StretchMiddle);
            this.txtClientGroup.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // panel14
            // 
            this.panel14.AutoSize = true;
            this.panel14.Controls.Add(this.textBox7);
            this.panel14.Controls.Add(this.label4);
            this.pnlClientInfo.SetHorizontalDock(this.panel14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel14.Location = new System.Drawing.Point(150, 0);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(0, 33);
            this.panel14.TabIndex = 30;
            this.pnlClientInfo.SetVerticalDock(this.panel14, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // textBox7
            // 
            this.textBox7.Dock = System.Windows.Forms.DockStyle.Top;
            this.textBox7.Location = new System.Drawing.Point(0, 28);
            this.textBox7.Name = "textBox7";
            this.textBox7.Size = new System.Drawing.Size(0, 23);
            this.textBox7.TabIndex = 27;
            // 
            // label4
            // 
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(0, 28);
            this.label4.TabIndex = 26;
            this.label4.Text = "||センタ||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // linerPanel15
            // 
            this.linerPanel15.Controls.Add(this.tableLayoutPanel4);
            this.linerPanel15.Controls.Add(this.panel10);
            this.linerPanel15.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel15.Header
            // 
            this.linerPanel15.Header.FontSize = 0F;
            this.linerPanel15.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel15.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel15.Header.Text = "";
            this.linerPanel15.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel15.Header.Visible = true;
            this.linerPanel15.Header.Width = 150;
            this.linerPanel15.Location = new System.Drawing.Point(0, 55);
            this.linerPanel15.Name = "linerPanel15";
            this.linerPanel15.Size = new System.Drawing.Size(811, 33);
            this.linerPanel15.TabIndex = 48;
            this.linerPanel15.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel15.UnderlineVisible = false;
            // 
            // tableLayoutPanel4
            // 
            this.tableLayoutPanel4.ColumnCount = 3;
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
            this.tableLayoutPanel4.Controls.Add(this.linerPanel16, 2, 0);
            this.tableLayoutPanel4.Controls.Add(this.linerPanel17, 0, 0);
            this.tableLayoutPanel4.Controls.Add(this.linerPanel18, 1, 0);
            this.linerPanel15.SetHorizontalDock(this.tableLayoutPanel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.tableLayoutPanel4.Location = new System.Drawing.Point(150, 0);
            this.tableLayoutPanel4.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel4.Name = "tableLayoutPanel4";
            this.tableLayoutPanel4.RowCount = 1;
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel4.Size = new System.Drawing.Size(661, 33);
            this.tableLayoutPanel4.TabIndex = 31;
            this.linerPanel15.SetVerticalDock(this.tableLayoutPanel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel16
            // 
            this.linerPanel16.Controls.Add(this.lblClientName);
            this.linerPanel16.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel16.Header
            // 
            this.linerPanel16.Header.FontSize = 0F;
            this.linerPanel16.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel16.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel16.Header.Text = "";
            this.linerPanel16.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel16.Header.Visible = false;
            this.linerPanel16.Header.Width = 150;
            this.linerPanel16.Location = new System.Drawing.Point(443, 3);
            this.linerPanel16.Name = "linerPanel16";
            this.linerPanel16.Size = new System.Drawing.Size(215, 27);
            this.linerPanel16.TabIndex = 42;
            this.linerPanel16.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel16.UnderlineVisible = false;
            // 
            // lblClientName
            // 
            this.lblClientName.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel16.SetHorizontalDock(this.lblClientName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblClientName.Location = new System.Drawing.Point(0, 0);
            this.lblClientName.Name = "lblClientName";
            this.lblClientName.Size = new System.Drawing.Size(215, 27);
            this.lblClientName.TabIndex = 33;
            this.lblClientName.Text = "||依頼者||";
            this.lblClientName.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.linerPanel16.SetVerticalDock(this.lblClientName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel17
            // 
            this.linerPanel17.Controls.Add(this.lblClientCenter);
            this.linerPanel17.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel17.Header
            // 
            this.linerPanel17.Header.FontSize = 0F;
            this.linerPanel17.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel17.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel17.Header.Text = "";
            this.linerPanel17.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel17.Header.Visible = false;
            this.linerPanel17.Header.Width = 150;
            this.linerPanel17.Location = new System.Drawing.Point(3, 3);
            this.linerPanel17.Name = "linerPanel17";
            this.linerPanel17.Size = new System.Drawing.Size(214, 27);
            this.linerPanel17.TabIndex = 41;
            this.linerPanel17.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel17.UnderlineVisible = false;
            // 
            // lblClientCenter
            // 
            this.lblClientCenter.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel17.SetHorizontalDock(this.lblClientCenter, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblClientCenter.Location = new System.Drawing.Point(0, 0);
            this.lblClientCenter.Name = "lblClientCenter";
            this.lblClientCenter.Size = new System.Drawing.Size(214, 27);
            this.lblClientCenter.TabIndex = 29;
            this.lblClientCenter.Text = "||センタ||";
            this.lblClientCenter.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.linerPanel17.SetVerticalDock(this.lblClientCenter, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel18
            // 
            this.linerPanel18.Controls.Add(this.linerPanel19);
            this.linerPanel18.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel18.Header
            // 
            this.linerPanel18.Header.FontSize = 0F;
            this.linerPanel18.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel18.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel18.Header.Text = "";
            this.linerPanel18.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel18.Header.Visible = false;
            this.linerPanel18.Header.Width = 150;
            this.linerPanel18.Location = new System.Drawing.Point(223, 3);
            this.linerPanel18.Name = "linerPanel18";
            this.linerPanel18.Size = new System.Drawing.Size(214, 27);
            this.linerPanel18.TabIndex = 40;
            this.linerPanel18.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel18.UnderlineVisible = false;
            // 
            // linerPanel19
            // 
            this.linerPanel19.Controls.Add(this.lblClientGroup);
            // 
            // linerPanel19.Header
            // 
            this.linerPanel19.Header.FontSize = 0F;
            this.linerPanel19.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel19.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel19.Header.Text = "";
            this.linerPanel19.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel19.Header.Visible = false;
            this.linerPanel19.Header.Width = 150;
            this.linerPanel18.SetHorizontalDock(this.linerPanel19, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel19.Location = new System.Drawing.Point(0, 0);
            this.linerPanel19.Name = "linerPanel19";
            this.linerPanel19.Size = new System.Drawing.Size(214, 27);
            this.linerPanel19.TabIndex = 30;
            this.linerPanel19.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel19.UnderlineVisible = false;
            this.linerPanel18.SetVerticalDock(this.linerPanel19, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblClientGroup
            // 
            this.lblClientGroup.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel19.SetHorizontalDock(this.lblClientGroup, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblClientGroup.Location = new System.Drawing.Point(0, 0);
            this.lblClientGroup.Name = "lblClientGroup";
            this.lblClientGroup.Size = new System.Drawing.Size(214, 27);
            this.lblClientGroup.TabIndex = 31;
            this.lblClientGroup.Text = "||班||";
            this.lblClientGroup.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.linerPanel19.SetVerticalDock(this.lblClientGroup, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel10
            // 
            this.panel10.AutoSize = true;
            this.panel10.Controls.Add(this.textBox12);
            this.panel10.Controls.Add(this.label5);
            this.linerPanel15.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(150, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(0, 33);
            this.panel10.TabIndex = 30;
            this.linerPanel15.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // textBox12
            // 
            this.textBox12.Dock = System.Windows.Forms.DockStyle.Top;
            this.textBox12.Location = new System.Drawing.Point(0, 28);
            this.textBox12.Name = "textBox12";
            this.textBox12.Size = new System.Drawing.Size(0, 23);
            this.textBox12.TabIndex = 27;
            // 
            // label5
            // 
            this.label5.Dock = System.Windows.Forms.DockStyle.Top;
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(0, 28);
            this.label5.TabIndex = 26;
            this.label5.Text = "||センタ||";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel7
            // 
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 45);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(811, 10);
            this.panel7.TabIndex = 33;
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblMcInfo);
            this.linerPanel6.Controls.Add(this.panel3);
            this.linerPanel6.Controls.Add(this.btnSelectMc);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel6.Header
            // 
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(811, 45);
            this.linerPanel6.TabIndex = 31;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblMcInfo
            // 
            this.lblMcInfo.AutoSize = true;
            this.lblMcInfo.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel6.SetHorizontalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcInfo.Location = new System.Drawing.Point(150, 13);
            this.lblMcInfo.Name = "lblMcInfo";
            this.lblMcInfo.Size = new System.Drawing.Size(39, 19);
            this.lblMcInfo.TabIndex = 24;
            this.lblMcInfo.Text = "***";
            this.linerPanel6.SetVerticalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelVerticalDock.StretchMiddle);
            // 
            // panel3
            // 
            this.linerPanel6.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(130, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(20, 45);
            this.panel3.TabIndex = 26;
            this.linerPanel6.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnSelectMc
            // 
            this.btnSelectMc.AutoSize = true;
            this.btnSelectMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMc.BackgroundImage")));
            this.btnSelectMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMc.BackgroundSize = 0;
            this.btnSelectMc.DisabledImage = null;
            this.btnSelectMc.EnabledImage = null;
            this.btnSelectMc.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMc.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel6.SetHorizontalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSelectMc.Location = new System.Drawing.Point(0, 0);
            this.btnSelectMc.MinimumSize = new System.Drawing.Size(130, 0);
            this.btnSelectMc.Name = "btnSelectMc";
            this.btnSelectMc.Size = new System.Drawing.Size(130, 45);
            this.btnSelectMc.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSelectMc.TabIndex = 25;
            this.btnSelectMc.Text = "||設備選択||";
            this.btnSelectMc.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnSelectMc.Click += new System.EventHandler(this.btnSelectMc_Click);
            // 
            // linerPanel26
            // 
            this.linerPanel26.Controls.Add(this.panel18);
            this.linerPanel26.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // linerPanel26.Header
            // 
            this.linerPanel26.Header.FontSize = 0F;
            this.linerPanel26.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel26.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel26.Header.Text = "";
            this.linerPanel26.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel26.Header.Visible = false;
            this.linerPanel26.Header.Width = 150;
            this.linerPanel26.Location = new System.Drawing.Point(820, 3);
            this.linerPanel26.Name = "linerPanel26";
            this.linerPanel26.Size = new System.Drawing.Size(4, 617);
            this.linerPanel26.TabIndex = 31;
            this.linerPanel26.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel26.UnderlineVisible = false;
            // 
            // panel18
            // 
            this.panel18.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.linerPanel26.SetHorizontalDock(this.panel18, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel18.Location = new System.Drawing.Point(1, 0);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(2, 617);
            this.panel18.TabIndex = 0;
            this.linerPanel26.SetVerticalDock(this.panel18, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnOk
            // 
            this.btnOk.AutoSize = true;
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Location = new System.Drawing.Point(972, 2);
            this.btnOk.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(100, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "||新規登録||";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.AutoSize = true;
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(1082, 2);
            this.btnCancel.MinimumSize = new System.Drawing.Size(100, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(100, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.tableLayoutPanel1);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(3);
            this.panel2.Size = new System.Drawing.Size(1184, 629);
            this.panel2.TabIndex = 42;
            // 
            // McAccident2RequestForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1184, 677);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "McAccident2RequestForm";
            this.Text = "||故障修理状況追加||";
            this.Load += new System.EventHandler(this.McAccident2RequestForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMenu.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.pnlRightPane.ResumeLayout(false);
            this.pnlRightPane.PerformLayout();
            this.pnlMails.ResumeLayout(false);
            this.pnlMails.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMail)).EndInit();
            this.linerPanel25.ResumeLayout(false);
            this.pnlLeftPane.ResumeLayout(false);
            this.linerPanel22.ResumeLayout(false);
            this.linerPanel22.PerformLayout();
            this.linerPanel23.ResumeLayout(false);
            this.linerPanel23.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.panel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPhotos)).EndInit();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel21.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.tableLayoutPanel5.ResumeLayout(false);
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel11.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            this.pnlClientInfo.ResumeLayout(false);
            this.pnlClientInfo.PerformLayout();
            this.tableLayoutPanel3.ResumeLayout(false);
            this.linerPanel14.ResumeLayout(false);
            this.linerPanel14.PerformLayout();
            this.linerPanel13.ResumeLayout(false);
            this.linerPanel13.PerformLayout();
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel12.ResumeLayout(false);
            this.linerPanel12.PerformLayout();
            this.panel14.ResumeLayout(false);
            this.panel14.PerformLayout();
            this.linerPanel15.ResumeLayout(false);
            this.linerPanel15.PerformLayout();
            this.tableLayoutPanel4.ResumeLayout(false);
            this.linerPanel16.ResumeLayout(false);
            this.linerPanel17.ResumeLayout(false);
            this.linerPanel18.ResumeLayout(false);
            this.linerPanel19.ResumeLayout(false);
            this.panel10.ResumeLayout(false);
            this.panel10.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.linerPanel26.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel panel15;
        private Ralvero.Common.UI.Editor editor;
        private KMLib.Controls.KmButton btnCancel;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel pnlLeftPane;
        private System.Windows.Forms.Panel panel8;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel13;
        private Ralvero.Common.UI.LinerPanel linerPanel11;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Panel panel3;
        private KMLib.Controls.KmButton btnSelectMc;
        private System.Windows.Forms.Label lblMcInfo;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private KMLib.Controls.KmButton btnAddPhoto;
        private KMLib.Controls.KmDataGridView dgvPhotos;
        private Ralvero.Common.UI.LinerPanel linerPanel22;
        private Ralvero.Common.UI.LinerPanel linerPanel23;
        private System.Windows.Forms.TextBox txtNotices;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.Panel pnlRightPane;
        private KMV.Controls.CheckablePanel pnlMails;
        private KMLib.Controls.KmDataGridView dgvMail;
        private Ralvero.Common.UI.LinerPanel linerPanel25;
        private KMLib.Controls.KmButton btnMailDel;
        private KMLib.Controls.KmButton btnMailAdd;
        private Ralvero.Common.UI.LinerPanel linerPanel26;
        private System.Windows.Forms.Panel panel18;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMail;
        private System.Windows.Forms.DataGridViewImageColumn colThumb;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFileName;
        private Ralvero.Common.UI.DataGridViewButtonExColumn colDel;
        private KMLib.Controls.KmButton btnOk;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.ComboBox cboOperation;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel21;
        private Ralvero.Common.UI.LinerPanel pnlClientInfo;
        private System.Windows.Forms.Panel panel14;
        private System.Windows.Forms.TextBox textBox7;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Panel panel19;
        private System.Windows.Forms.Panel panel20;
        private System.Windows.Forms.TextBox txtSubject;
        private Ralvero.Common.UI.LinerPanel linerPanel15;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.TextBox textBox12;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private Ralvero.Common.UI.LinerPanel linerPanel14;
        private System.Windows.Forms.TextBox txtClientName;
        private Ralvero.Common.UI.LinerPanel linerPanel13;
        private System.Windows.Forms.TextBox txtClientCenter;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private System.Windows.Forms.TextBox txtClientGroup;
        private Ralvero.Common.UI.LinerPanel linerPanel9;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel4;
        private Ralvero.Common.UI.LinerPanel linerPanel16;
        private System.Windows.Forms.Label lblClientName;
        private Ralvero.Common.UI.LinerPanel linerPanel17;
        private System.Windows.Forms.Label lblClientCenter;
        private Ralvero.Common.UI.LinerPanel linerPanel18;
        private Ralvero.Common.UI.LinerPanel linerPanel19;
        private System.Windows.Forms.Label lblClientGroup;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel5;
        private System.Windows.Forms.Label lblOccuredDate;
        private Ralvero.Common.UI.LinerPanel linerPanel20;
        private System.Windows.Forms.Panel panel9;
        private KMLib.Controls.KmButton btnOccuredDate;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
    }
}
