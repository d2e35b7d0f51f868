namespace EvlaTix.InHouseAppEditorPlugin
{
    partial class MainForm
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
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle8 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnMoveDown = new EvlaTix.KMLib.Controls.KmButton();
            this.btnMoveUp = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.ImageCol = new System.Windows.Forms.DataGridViewImageColumn();
            this.AppNameJpCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.SummaryJpCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.AppNameEnCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.SummaryEnCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.UrlCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 721);
            this.pnlMenu.Size = new System.Drawing.Size(1384, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Location = new System.Drawing.Point(0, 63);
            this.pnlMain.Size = new System.Drawing.Size(1384, 654);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel2);
            this.pnlTool.Size = new System.Drawing.Size(1384, 55);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnClose);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(1182, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(200, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnMoveDown);
            this.linerPanel2.Controls.Add(this.btnMoveUp);
            this.linerPanel2.Controls.Add(this.panel3);
            this.linerPanel2.Controls.Add(this.btnDelete);
            this.linerPanel2.Controls.Add(this.panel2);
            this.linerPanel2.Controls.Add(this.btnEdit);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Controls.Add(this.btnAdd);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(2, 2);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(1380, 51);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // panel3
            // 
            this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(475, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(20, 51);
            this.panel3.TabIndex = 12;
            this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnMoveDown
            // 
            this.btnMoveDown.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMoveDown.BackgroundImage")));
            this.btnMoveDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMoveDown.BackgroundSize = 0;
            this.btnMoveDown.DisabledImage = null;
            this.btnMoveDown.EnabledImage = null;
            this.btnMoveDown.FillColor = System.Drawing.Color.Transparent;
            this.btnMoveDown.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnMoveDown, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMoveDown.Image = global::EvlaTix.InHouseAppEditorPlugin.Properties.Resources.down20;
            this.btnMoveDown.Location = new System.Drawing.Point(650, 0);
            this.btnMoveDown.Name = "btnMoveDown";
            this.btnMoveDown.Size = new System.Drawing.Size(155, 51);
            this.btnMoveDown.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnMoveDown.TabIndex = 11;
            this.btnMoveDown.Text = "||下に移動||";
            this.btnMoveDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnMoveDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnMoveDown.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnMoveDown, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMoveDown.Click += new System.EventHandler(this.btnMoveDown_Click);
            // 
            // btnMoveUp
            // 
            this.btnMoveUp.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMoveUp.BackgroundImage")));
            this.btnMoveUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMoveUp.BackgroundSize = 0;
            this.btnMoveUp.DisabledImage = null;
            this.btnMoveUp.EnabledImage = null;
            this.btnMoveUp.FillColor = System.Drawing.Color.Transparent;
            this.btnMoveUp.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnMoveUp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMoveUp.Image = global::EvlaTix.InHouseAppEditorPlugin.Properties.Resources.up20;
            this.btnMoveUp.Location = new System.Drawing.Point(495, 0);
            this.btnMoveUp.Name = "btnMoveUp";
            this.btnMoveUp.Size = new System.Drawing.Size(155, 51);
            this.btnMoveUp.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnMoveUp.TabIndex = 10;
            this.btnMoveUp.Text = "||上に移動||";
            this.btnMoveUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnMoveUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnMoveUp.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnMoveUp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMoveUp.Click += new System.EventHandler(this.btnMoveUp_Click);
            // 
            // panel2
            // 
            this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(315, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(5, 51);
            this.panel2.TabIndex = 9;
            this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnDelete
            // 
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDelete.Location = new System.Drawing.Point(320, 0);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(155, 51);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnDelete.TabIndex = 3;
            this.btnDelete.Text = "||削除||";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(155, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(5, 51);
            this.panel1.TabIndex = 8;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnEdit
            // 
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEdit.Location = new System.Drawing.Point(160, 0);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(155, 51);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnEdit.TabIndex = 7;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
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
            this.linerPanel2.SetHorizontalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAdd.Location = new System.Drawing.Point(0, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(155, 51);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnAdd.TabIndex = 4;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ImageCol,
            this.AppNameJpCol,
            this.SummaryJpCol,
            this.AppNameEnCol,
            this.SummaryEnCol,
            this.UrlCol});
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
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(1384, 654);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Koma825;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // ImageCol
            // 
            this.ImageCol.HeaderText = "||アイコン||";
            this.ImageCol.MinimumWidth = 80;
            this.ImageCol.Name = "ImageCol";
            this.ImageCol.ReadOnly = true;
            this.ImageCol.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.ImageCol.Width = 80;
            // 
            // AppNameJpCol
            // 
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.AppNameJpCol.DefaultCellStyle = dataGridViewCellStyle4;
            this.AppNameJpCol.HeaderText = "||名称(日)||";
            this.AppNameJpCol.MinimumWidth = 240;
            this.AppNameJpCol.Name = "AppNameJpCol";
            this.AppNameJpCol.ReadOnly = true;
            this.AppNameJpCol.Width = 240;
            // 
            // SummaryJpCol
            // 
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.SummaryJpCol.DefaultCellStyle = dataGridViewCellStyle5;
            this.SummaryJpCol.HeaderText = "||説明文(日)||";
            this.SummaryJpCol.MinimumWidth = 240;
            this.SummaryJpCol.Name = "SummaryJpCol";
            this.SummaryJpCol.ReadOnly = true;
            this.SummaryJpCol.Width = 240;
            // 
            // AppNameEnCol
            // 
            dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.AppNameEnCol.DefaultCellStyle = dataGridViewCellStyle6;
            this.AppNameEnCol.HeaderText = "||名称(英)||";
            this.AppNameEnCol.MinimumWidth = 240;
            this.AppNameEnCol.Name = "AppNameEnCol";
            this.AppNameEnCol.ReadOnly = true;
            this.AppNameEnCol.Width = 240;
            // 
            // SummaryEnCol
            // 
            dataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.SummaryEnCol.DefaultCellStyle = dataGridViewCellStyle8;
            this.SummaryEnCol.HeaderText = "||説明文(英)||";
            this.SummaryEnCol.MinimumWidth = 240;
            this.SummaryEnCol.Name = "SummaryEnCol";
            this.SummaryEnCol.ReadOnly = true;
            this.SummaryEnCol.Width = 240;
            // 
            // UrlCol
            // 
            this.UrlCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.UrlCol.HeaderText = "URL";
            this.UrlCol.MinimumWidth = 411;
            this.UrlCol.Name = "UrlCol";
            this.UrlCol.ReadOnly = true;
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnClose.DisabledImage = null;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnClose.Location = new System.Drawing.Point(102, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(98, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnClose.TabIndex = 1;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // MainForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1384, 761);
            this.Name = "MainForm";
            this.Text = "||社内アプリ一覧||";
            this.ToolPanelHeight = 55;
            this.ToolPanelVisible = true;
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private KMLib.Controls.KmButton btnDelete;
        private KMLib.Controls.KmButton btnClose;
        private KMLib.Controls.KmDataGridView dgv;
        private KMLib.Controls.KmButton btnAdd;
        private KMLib.Controls.KmButton btnEdit;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.DataGridViewImageColumn ImageCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn AppNameJpCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn SummaryJpCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn AppNameEnCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn SummaryEnCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn UrlCol;
        private KMLib.Controls.KmButton btnMoveDown;
        private KMLib.Controls.KmButton btnMoveUp;
        private System.Windows.Forms.Panel panel3;
    }
}
