namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
    partial class ManageProjectPage
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ManageProjectPage));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlName = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnSearch = new EvlaTix.KMLib.Controls.KmButton();
            this.txtSearchName = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colProjectName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCreateDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colUpdateDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colImageCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAnnotated = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colState = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBeginDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCompDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDummy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.btnResult = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlName.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Controls.Add(this.linerPanel4);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(800, 600);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(800, 183);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pnlName);
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(100, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 183);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Half);
            // 
            // pnlName
            // 
            this.pnlName.AutoSize = true;
            this.pnlName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlName.Controls.Add(this.linerPanel3);
            this.pnlName.Controls.Add(this.label4);
            this.pnlName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlName.Location = new System.Drawing.Point(0, 90);
            this.pnlName.Name = "pnlName";
            this.pnlName.Size = new System.Drawing.Size(600, 61);
            this.pnlName.TabIndex = 21;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnSearch);
            this.linerPanel3.Controls.Add(this.txtSearchName);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 16);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(600, 45);
            this.linerPanel3.TabIndex = 19;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnSearch
            // 
            this.btnSearch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSearch.BackgroundImage")));
            this.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSearch.BackgroundSize = 0;
            this.btnSearch.DisabledImage = null;
            this.btnSearch.EnabledImage = null;
            this.btnSearch.FillColor = System.Drawing.Color.Transparent;
            this.btnSearch.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel3.SetHorizontalDock(this.btnSearch, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnSearch.Location = new System.Drawing.Point(520, 2);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(80, 40);
            this.btnSearch.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnSearch.TabIndex = 20;
            this.btnSearch.Text = "||検索||";
            this.linerPanel3.SetVerticalDock(this.btnSearch, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);
            // 
            // txtSearchName
            // 
            this.txtSearchName.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.txtSearchName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtSearchName.Location = new System.Drawing.Point(0, 7);
            this.txtSearchName.Name = "txtSearchName";
            this.txtSearchName.Size = new System.Drawing.Size(520, 31);
            this.txtSearchName.TabIndex = 18;
            this.linerPanel3.SetVerticalDock(this.txtSearchName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtSearchName.Validated += new System.EventHandler(this.ctl_CtlChange);
            this.txtSearchName.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtSearchName_KeyDown);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(108, 16);
            this.label4.TabIndex = 16;
            this.label4.Text = "||プロジェクト名||";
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
            this.label2.Text = "||プロジェクトを選択して行いたい操作をしてください。||";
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
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colProjectName,
            this.colCreateDate,
            this.colUpdateDate,
            this.colImageCount,
            this.colAnnotated,
            this.colState,
            this.colBeginDate,
            this.colCompDate,
            this.colDummy});
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.linerPanel2.SetHorizontalDock(this.dgv, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.ColumnHeader;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(800, 289);
            dataGridViewSortOption1.ValueEmptyIsLast = true;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 22;
            this.dgv.UseEditMenu = false;
            this.linerPanel2.SetVerticalDock(this.dgv, Ralvero.Common.UI.LinerPanelVerticalDock.Half);
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.KmLight;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // colProjectName
            // 
            this.colProjectName.HeaderText = "||プロジェクト名||";
            this.colProjectName.MinimumWidth = 150;
            this.colProjectName.Name = "colProjectName";
            this.colProjectName.ReadOnly = true;
            this.colProjectName.Width = 150;
            // 
            // colCreateDate
            // 
            this.colCreateDate.HeaderText = "||作成日時||";
            this.colCreateDate.MinimumWidth = 170;
            this.colCreateDate.Name = "colCreateDate";
            this.colCreateDate.ReadOnly = true;
            this.colCreateDate.Width = 170;
            // 
            // colUpdateDate
            // 
            this.colUpdateDate.HeaderText = "||更新日時||";
            this.colUpdateDate.MinimumWidth = 170;
            this.colUpdateDate.Name = "colUpdateDate";
            this.colUpdateDate.ReadOnly = true;
            this.colUpdateDate.Width = 170;
            // 
            // colImageCount
            // 
            this.colImageCount.HeaderText = "||画像数||";
            this.colImageCount.MinimumWidth = 100;
            this.colImageCount.Name = "colImageCount";
            this.colImageCount.ReadOnly = true;
            // 
            // colAnnotated
            // 
            this.colAnnotated.HeaderText = "||アノテーション||";
            this.colAnnotated.MinimumWidth = 120;
            this.colAnnotated.Name = "colAnnotated";
            this.colAnnotated.ReadOnly = true;
            this.colAnnotated.Width = 120;
            // 
            // colState
            // 
            this.colState.HeaderText = "||学習状態||";
            this.colState.MinimumWidth = 100;
            this.colState.Name = "colState";
            this.colState.ReadOnly = true;
            // 
            // colBeginDate
            // 
            this.colBeginDate.HeaderText = "||学習開始日時||";
            this.colBeginDate.MinimumWidth = 170;
            this.colBeginDate.Name = "colBeginDate";
            this.colBeginDate.ReadOnly = true;
            this.colBeginDate.Width = 170;
            // 
            // colCompDate
            // 
            this.colCompDate.HeaderText = "||学習完了日時||";
            this.colCompDate.MinimumWidth = 170;
            this.colCompDate.Name = "colCompDate";
            this.colCompDate.ReadOnly = true;
            this.colCompDate.Width = 170;
            // 
            // colDummy
            // 
            this.colDummy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colDummy.HeaderText = "";
            this.colDummy.Name = "colDummy";
            this.colDummy.ReadOnly = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.dgv);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 183);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(800, 289);
            this.linerPanel2.TabIndex = 20;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnDelete);
            this.linerPanel4.Controls.Add(this.btnResult);
            this.linerPanel4.Controls.Add(this.btnEdit);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 472);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(800, 128);
            this.linerPanel4.TabIndex = 21;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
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
            this.btnDelete.Font = new System.Drawing.Font("MS UI Gothic", 15.75F);
            this.linerPanel4.SetHorizontalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDelete.Location = new System.Drawing.Point(580, 24);
            this.btnDelete.Margin = new System.Windows.Forms.Padding(10);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(220, 80);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnDelete.TabIndex = 8;
            this.btnDelete.Text = "||プロジェクト削除||";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnResult
            // 
            this.btnResult.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnResult.BackgroundImage")));
            this.btnResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnResult.BackgroundSize = 0;
            this.btnResult.DisabledImage = null;
            this.btnResult.EnabledImage = null;
            this.btnResult.FillColor = System.Drawing.Color.Transparent;
            this.btnResult.FillColor2 = System.Drawing.Color.Transparent;
            this.btnResult.Font = new System.Drawing.Font("MS UI Gothic", 15.75F);
            this.linerPanel4.SetHorizontalDock(this.btnResult, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnResult.Location = new System.Drawing.Point(290, 24);
            this.btnResult.Margin = new System.Windows.Forms.Padding(10);
            this.btnResult.Name = "btnResult";
            this.btnResult.Size = new System.Drawing.Size(220, 80);
            this.btnResult.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnResult.TabIndex = 6;
            this.btnResult.Text = "||学習結果||";
            this.btnResult.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnResult, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnResult.Click += new System.EventHandler(this.btnResult_Click);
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
            this.btnEdit.Font = new System.Drawing.Font("MS UI Gothic", 15.75F);
            this.linerPanel4.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnEdit.Location = new System.Drawing.Point(0, 24);
            this.btnEdit.Margin = new System.Windows.Forms.Padding(10);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(220, 80);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Button;
            this.btnEdit.TabIndex = 5;
            this.btnEdit.Text = "||プロジェクト編集||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // ManageProjectPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ManageProjectPage";
            this.Size = new System.Drawing.Size(900, 600);
            this.Load += new System.EventHandler(this.ManageProjectPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlName.ResumeLayout(false);
            this.pnlName.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel2.ResumeLayout(false);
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
        private System.Windows.Forms.Panel pnlName;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtSearchName;
        private System.Windows.Forms.Label label4;
        private KMLib.Controls.KmButton btnSearch;
        private KMLib.Controls.KmDataGridView dgv;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.DataGridViewTextBoxColumn colProjectName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCreateDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn colUpdateDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn colImageCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn colAnnotated;
        private System.Windows.Forms.DataGridViewTextBoxColumn colState;
        private System.Windows.Forms.DataGridViewTextBoxColumn colBeginDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCompDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDummy;
        private KMLib.Controls.KmButton btnDelete;
        private KMLib.Controls.KmButton btnResult;
        private KMLib.Controls.KmButton btnEdit;
    }
}
