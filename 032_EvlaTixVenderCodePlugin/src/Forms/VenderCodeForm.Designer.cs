namespace EvlaTix.VenderCodePlugin.Forms
{
    partial class VenderCodeForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(VenderCodeForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnRemove = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnEditCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEditEnd = new EvlaTix.KMLib.Controls.KmButton();
            this.btnWriteToExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnReadFromExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEditStart = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmVenderCode = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmVenderCodeType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.editingStateLabelCtrl = new EvlaTix.KMLib.Controls.EditingStateLabelCtrl();
            this.pnlBorder2 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 618);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel1);
            this.pnlTool.Controls.Add(this.editingStateLabelCtrl);
            this.pnlTool.Size = new System.Drawing.Size(884, 45);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Location = new System.Drawing.Point(0, 49);
            this.pnlMain.Size = new System.Drawing.Size(884, 663);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Controls.Add(this.panel2);
            this.pnlBottom.Location = new System.Drawing.Point(0, 716);
            this.pnlBottom.Size = new System.Drawing.Size(884, 45);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel3);
            this.linerPanel1.Controls.Add(this.btnRemove);
            this.linerPanel1.Controls.Add(this.btnAdd);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.btnEditCancel);
            this.linerPanel1.Controls.Add(this.btnEditEnd);
            this.linerPanel1.Controls.Add(this.btnWriteToExcel);
            this.linerPanel1.Controls.Add(this.btnReadFromExcel);
            this.linerPanel1.Controls.Add(this.btnEditStart);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(2, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(750, 41);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel3
            // 
            this.linerPanel1.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(941, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 41);
            this.panel3.TabIndex = 6;
            this.linerPanel1.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.linerPanel1.SetHorizontalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRemove.Location = new System.Drawing.Point(808, 0);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(133, 41);
            this.btnRemove.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRemove.TabIndex = 3;
            this.btnRemove.Text = "||条件削除||";
            this.btnRemove.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.linerPanel1.SetHorizontalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAdd.Location = new System.Drawing.Point(675, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(133, 41);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 2;
            this.btnAdd.Text = "||条件追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(665, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 41);
            this.panel1.TabIndex = 4;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnEditCancel
            // 
            this.btnEditCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditCancel.BackgroundImage")));
            this.btnEditCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditCancel.BackgroundSize = 0;
            this.btnEditCancel.DisabledImage = null;
            this.btnEditCancel.EnabledImage = null;
            this.btnEditCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnEditCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnEditCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditCancel.Location = new System.Drawing.Point(532, 0);
            this.btnEditCancel.Name = "btnEditCancel";
            this.btnEditCancel.Size = new System.Drawing.Size(133, 41);
            this.btnEditCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEditCancel.TabIndex = 1;
            this.btnEditCancel.Text = "||編集キャンセル||";
            this.btnEditCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEditCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEditCancel.Click += new System.EventHandler(this.btnEditCancel_Click);
            // 
            // btnEditEnd
            // 
            this.btnEditEnd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditEnd.BackgroundImage")));
            this.btnEditEnd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditEnd.BackgroundSize = 0;
            this.btnEditEnd.DisabledImage = null;
            this.btnEditEnd.EnabledImage = null;
            this.btnEditEnd.FillColor = System.Drawing.Color.Transparent;
            this.btnEditEnd.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnEditEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditEnd.Location = new System.Drawing.Point(399, 0);
            this.btnEditEnd.Name = "btnEditEnd";
            this.btnEditEnd.Size = new System.Drawing.Size(133, 41);
            this.btnEditEnd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEditEnd.TabIndex = 5;
            this.btnEditEnd.Text = "||編集完了||";
            this.btnEditEnd.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEditEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEditEnd.Click += new System.EventHandler(this.btnEditEnd_Click);
            // 
            // btnWriteToExcel
            // 
            this.btnWriteToExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWriteToExcel.BackgroundImage")));
            this.btnWriteToExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWriteToExcel.BackgroundSize = 0;
            this.btnWriteToExcel.DisabledImage = null;
            this.btnWriteToExcel.EnabledImage = null;
            this.btnWriteToExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnWriteToExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnWriteToExcel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnWriteToExcel.Location = new System.Drawing.Point(266, 0);
            this.btnWriteToExcel.Name = "btnWriteToExcel";
            this.btnWriteToExcel.Size = new System.Drawing.Size(133, 41);
            this.btnWriteToExcel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnWriteToExcel.TabIndex = 7;
            this.btnWriteToExcel.Text = "||EXCEL出力||";
            this.btnWriteToExcel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnWriteToExcel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnWriteToExcel.Click += new System.EventHandler(this.btnWriteToExcel_Click);
            // 
            // btnReadFromExcel
            // 
            this.btnReadFromExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnReadFromExcel.BackgroundImage")));
            this.btnReadFromExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnReadFromExcel.BackgroundSize = 0;
            this.btnReadFromExcel.DisabledImage = null;
            this.btnReadFromExcel.EnabledImage = null;
            this.btnReadFromExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnReadFromExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnReadFromExcel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnReadFromExcel.Location = new System.Drawing.Point(133, 0);
            this.btnReadFromExcel.Name = "btnReadFromExcel";
            this.btnReadFromExcel.Size = new System.Drawing.Size(133, 41);
            this.btnReadFromExcel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnReadFromExcel.TabIndex = 9;
            this.btnReadFromExcel.Text = "||EXCEL入力||";
            this.btnReadFromExcel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnReadFromExcel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnReadFromExcel.Click += new System.EventHandler(this.btnReadFromExcel_Click);
            // 
            // btnEditStart
            // 
            this.btnEditStart.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEditStart.BackgroundImage")));
            this.btnEditStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEditStart.BackgroundSize = 0;
            this.btnEditStart.DisabledImage = null;
            this.btnEditStart.EnabledImage = null;
            this.btnEditStart.FillColor = System.Drawing.Color.Transparent;
            this.btnEditStart.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnEditStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditStart.Location = new System.Drawing.Point(0, 0);
            this.btnEditStart.Name = "btnEditStart";
            this.btnEditStart.Size = new System.Drawing.Size(133, 41);
            this.btnEditStart.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEditStart.TabIndex = 0;
            this.btnEditStart.Text = "||編集||";
            this.btnEditStart.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEditStart, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEditStart.Click += new System.EventHandler(this.btnEditStart_Click);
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
            this.clmVenderCode,
            this.clmVenderCodeType,
            this.clmCountry,
            this.clmCompany,
            this.clmFactory});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 0);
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
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(884, 663);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
            this.dgv.CellBeginEdit += new System.Windows.Forms.DataGridViewCellCancelEventHandler(this.dgv_CellBeginEdit);
            this.dgv.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellEndEdit);
            this.dgv.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgv_CellFormatting);
            this.dgv.ColumnHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_ColumnHeaderMouseClick);
            // 
            // clmVenderCode
            // 
            this.clmVenderCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmVenderCode.FillWeight = 20.61856F;
            this.clmVenderCode.HeaderText = "||ベンダーコード||";
            this.clmVenderCode.Name = "clmVenderCode";
            this.clmVenderCode.Width = 200;
            // 
            // clmVenderCodeType
            // 
            this.clmVenderCodeType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmVenderCodeType.HeaderText = "||対象||";
            this.clmVenderCodeType.Name = "clmVenderCodeType";
            this.clmVenderCodeType.Width = 120;
            // 
            // clmCountry
            // 
            this.clmCountry.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmCountry.FillWeight = 338.1443F;
            this.clmCountry.HeaderText = "||国名||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.Width = 120;
            // 
            // clmCompany
            // 
            this.clmCompany.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmCompany.FillWeight = 20.61856F;
            this.clmCompany.HeaderText = "||社名||";
            this.clmCompany.Name = "clmCompany";
            // 
            // clmFactory
            // 
            this.clmFactory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmFactory.FillWeight = 20.61856F;
            this.clmFactory.HeaderText = "||工場名||";
            this.clmFactory.Name = "clmFactory";
            // 
            // editingStateLabelCtrl
            // 
            this.editingStateLabelCtrl.Dock = System.Windows.Forms.DockStyle.Right;
            this.editingStateLabelCtrl.IsEditing = false;
            this.editingStateLabelCtrl.Location = new System.Drawing.Point(752, 2);
            this.editingStateLabelCtrl.Margin = new System.Windows.Forms.Padding(162, 49, 162, 49);
            this.editingStateLabelCtrl.Name = "editingStateLabelCtrl";
            this.editingStateLabelCtrl.Size = new System.Drawing.Size(130, 41);
            this.editingStateLabelCtrl.TabIndex = 1;
            // 
            // pnlBorder2
            // 
            this.pnlBorder2.BackColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBorder2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBorder2.Location = new System.Drawing.Point(0, 712);
            this.pnlBorder2.Name = "pnlBorder2";
            this.pnlBorder2.Size = new System.Drawing.Size(884, 4);
            this.pnlBorder2.TabIndex = 7;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnClose);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(2, 2);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(880, 41);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnClose.Location = new System.Drawing.Point(747, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(133, 41);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClose.TabIndex = 3;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.linerPanel2);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(2);
            this.panel2.Size = new System.Drawing.Size(884, 45);
            this.panel2.TabIndex = 4;
            // 
            // VenderCodeForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(884, 761);
            this.ConfigPanelVisible = false;
            this.ConfigTitleVisible = false;
            this.Controls.Add(this.pnlBorder2);
            this.Name = "VenderCodeForm";
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "||ベンダーコード設定||";
            this.ToolPanelHeight = 45;
            this.Load += new System.EventHandler(this.VenderCodeForm_Load);
            this.Shown += new System.EventHandler(this.VenderCodeForm_Shown);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlBorder2, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlBottom.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel2.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnEditStart;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private EvlaTix.KMLib.Controls.EditingStateLabelCtrl editingStateLabelCtrl;
        private EvlaTix.KMLib.Controls.KmButton btnRemove;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnEditCancel;
        private EvlaTix.KMLib.Controls.KmButton btnEditEnd;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmVenderCode;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmVenderCodeType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.Panel pnlBorder2;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private EvlaTix.KMLib.Controls.KmButton btnClose;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.KMLib.Controls.KmButton btnReadFromExcel;
        private EvlaTix.KMLib.Controls.KmButton btnWriteToExcel;
        private System.Windows.Forms.Panel panel3;
    }
}
