namespace EvlaTix.KMV.DataAttributes
{
    partial class DataAttributeEditForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DataAttributeEditForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.txtAttributeName = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnRemove = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmComment = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMatch = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.btnFormatRemove = new EvlaTix.KMLib.Controls.KmButton();
            this.btnFormatAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.dgvPartsFormat = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmPartsFormat = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.label2 = new System.Windows.Forms.Label();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPartsFormat)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel2);
            this.pnlMenu.Location = new System.Drawing.Point(0, 531);
            this.pnlMenu.Size = new System.Drawing.Size(581, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgvPartsFormat);
            this.pnlMain.Controls.Add(this.linerPanel4);
            this.pnlMain.Controls.Add(this.label2);
            this.pnlMain.Controls.Add(this.caption2);
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Controls.Add(this.linerPanel3);
            this.pnlMain.Controls.Add(this.caption1);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(581, 523);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.txtAttributeName);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(581, 38);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // txtAttributeName
            // 
            this.linerPanel1.SetHorizontalDock(this.txtAttributeName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtAttributeName.Location = new System.Drawing.Point(175, 8);
            this.txtAttributeName.Name = "txtAttributeName";
            this.txtAttributeName.Size = new System.Drawing.Size(232, 23);
            this.txtAttributeName.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.txtAttributeName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtAttributeName.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(175, 38);
            this.label1.TabIndex = 0;
            this.label1.Text = "||属性名称||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnOk);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Controls.Add(this.btnCancel);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(2, 2);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(577, 36);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnOk, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnOk.Location = new System.Drawing.Point(355, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(106, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnOk, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(461, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new System.Drawing.Point(471, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(106, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 38);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(581, 31);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 1;
            this.caption1.TabStop = false;
            this.caption1.Text = "||対象コメント||";
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnRemove);
            this.linerPanel3.Controls.Add(this.btnAdd);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 69);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(581, 31);
            this.linerPanel3.TabIndex = 2;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnRemove
            // 
            this.btnRemove.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRemove.BackgroundImage")));
            this.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRemove.BackgroundSize = 0;
            this.btnRemove.DisabledImage = null;
            this.btnRemove.EnabledImage = null;
            this.btnRemove.FillColor = System.Drawing.Color.Transparent;
            this.btnRemove.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRemove.FlatAppearance.BorderSize = 0;
            this.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel3.SetHorizontalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRemove.Image = ((System.Drawing.Image)(resources.GetObject("btnRemove.Image")));
            this.btnRemove.Location = new System.Drawing.Point(36, 0);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(36, 31);
            this.btnRemove.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRemove.TabIndex = 3;
            this.btnRemove.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
            // 
            // btnAdd
            // 
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.FlatAppearance.BorderSize = 0;
            this.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel3.SetHorizontalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAdd.Image = ((System.Drawing.Image)(resources.GetObject("btnAdd.Image")));
            this.btnAdd.Location = new System.Drawing.Point(0, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(36, 31);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 2;
            this.btnAdd.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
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
            this.clmComment,
            this.clmMatch});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 100);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(581, 150);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 3;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            this.dgv.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValidated);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // clmComment
            // 
            this.clmComment.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmComment.HeaderText = "||コメント||";
            this.clmComment.Name = "clmComment";
            this.clmComment.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmMatch
            // 
            this.clmMatch.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmMatch.FillWeight = 50F;
            this.clmMatch.HeaderText = "||一致方法||";
            this.clmMatch.Name = "clmMatch";
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnFormatRemove);
            this.linerPanel4.Controls.Add(this.btnFormatAdd);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 342);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(581, 31);
            this.linerPanel4.TabIndex = 4;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // btnFormatRemove
            // 
            this.btnFormatRemove.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnFormatRemove.BackgroundImage")));
            this.btnFormatRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnFormatRemove.BackgroundSize = 0;
            this.btnFormatRemove.DisabledImage = null;
            this.btnFormatRemove.EnabledImage = null;
            this.btnFormatRemove.FillColor = System.Drawing.Color.Transparent;
            this.btnFormatRemove.FillColor2 = System.Drawing.Color.Transparent;
            this.btnFormatRemove.FlatAppearance.BorderSize = 0;
            this.btnFormatRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnFormatRemove, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnFormatRemove.Image = ((System.Drawing.Image)(resources.GetObject("btnFormatRemove.Image")));
            this.btnFormatRemove.Location = new System.Drawing.Point(36, 0);
            this.btnFormatRemove.Name = "btnFormatRemove";
            this.btnFormatRemove.Size = new System.Drawing.Size(36, 31);
            this.btnFormatRemove.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnFormatRemove.TabIndex = 3;
            this.btnFormatRemove.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnFormatRemove, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnFormatRemove.Click += new System.EventHandler(this.btnFormatRemove_Click);
            // 
            // btnFormatAdd
            // 
            this.btnFormatAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnFormatAdd.BackgroundImage")));
            this.btnFormatAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnFormatAdd.BackgroundSize = 0;
            this.btnFormatAdd.DisabledImage = null;
            this.btnFormatAdd.EnabledImage = null;
            this.btnFormatAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnFormatAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnFormatAdd.FlatAppearance.BorderSize = 0;
            this.btnFormatAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnFormatAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnFormatAdd.Image = ((System.Drawing.Image)(resources.GetObject("btnFormatAdd.Image")));
            this.btnFormatAdd.Location = new System.Drawing.Point(0, 0);
            this.btnFormatAdd.Name = "btnFormatAdd";
            this.btnFormatAdd.Size = new System.Drawing.Size(36, 31);
            this.btnFormatAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnFormatAdd.TabIndex = 2;
            this.btnFormatAdd.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnFormatAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnFormatAdd.Click += new System.EventHandler(this.btnFormatAdd_Click);
            // 
            // dgvPartsFormat
            // 
            this.dgvPartsFormat.AllowUserToAddRows = false;
            this.dgvPartsFormat.AllowUserToDeleteRows = false;
            this.dgvPartsFormat.AllowUserToResizeColumns = false;
            this.dgvPartsFormat.AllowUserToResizeRows = false;
            this.dgvPartsFormat.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvPartsFormat.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvPartsFormat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPartsFormat.ColumnHeadersVisible = false;
            this.dgvPartsFormat.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmPartsFormat});
            this.dgvPartsFormat.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvPartsFormat.DoubleBuffered = true;
            this.dgvPartsFormat.HideSelection = false;
            this.dgvPartsFormat.Location = new System.Drawing.Point(0, 373);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvPartsFormat.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvPartsFormat.MultiSelect = false;
            this.dgvPartsFormat.Name = "dgvPartsFormat";
            this.dgvPartsFormat.ReadOnlyCellSkip = false;
            this.dgvPartsFormat.RowHeadersVisible = false;
            this.dgvPartsFormat.RowTemplate.Height = 21;
            this.dgvPartsFormat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgvPartsFormat.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvPartsFormat.Size = new System.Drawing.Size(581, 150);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvPartsFormat.SortOption = dataGridViewSortOption2;
            this.dgvPartsFormat.TabIndex = 5;
            this.dgvPartsFormat.UseEditMenu = false;
            this.dgvPartsFormat.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            this.dgvPartsFormat.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvPartsFormat_CellValidated);
            this.dgvPartsFormat.SelectionChanged += new System.EventHandler(this.dgvPartsFormat_SelectionChanged);
            // 
            // clmPartsFormat
            // 
            this.clmPartsFormat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmPartsFormat.HeaderText = "Column1";
            this.clmPartsFormat.Name = "clmPartsFormat";
            this.clmPartsFormat.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmPartsFormat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 250);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(581, 31);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 6;
            this.caption2.TabStop = false;
            this.caption2.Text = "||品番フォーマット||";
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Location = new System.Drawing.Point(0, 281);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(581, 61);
            this.label2.TabIndex = 7;
            this.label2.Text = "||フォーマットは\u3000# _ -\u3000が使用可能です\r\n#は半角英数字１文字を表します。\r\n例）品番ABC-123を認識させるためには\u3000###-###\u3000と入力します||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // DataAttributeEditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(581, 571);
            this.Name = "DataAttributeEditForm";
            this.Text = "*";
            this.Load += new System.EventHandler(this.DataAttributeEditForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPartsFormat)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.TextBox txtAttributeName;
        private System.Windows.Forms.Label label1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private EvlaTix.KMLib.Controls.KmButton btnRemove;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmComment;
        private System.Windows.Forms.DataGridViewComboBoxColumn clmMatch;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvPartsFormat;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsFormat;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private EvlaTix.KMLib.Controls.KmButton btnFormatRemove;
        private EvlaTix.KMLib.Controls.KmButton btnFormatAdd;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Label label2;
    }
}
