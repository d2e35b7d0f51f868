namespace EvlaTix.KMV.DataAttributes
{
    partial class AllDataShareForm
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

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AllDataShareForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            btnClose = new EvlaTix.KMLib.Controls.KmButton();
            panel1 = new System.Windows.Forms.Panel();
            dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            clmShareSrc = new System.Windows.Forms.DataGridViewTextBoxColumn();
            clmShareDest = new System.Windows.Forms.DataGridViewTextBoxColumn();
            linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            btnRefresh = new EvlaTix.KMLib.Controls.KmButton();
            btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            panel2 = new System.Windows.Forms.Panel();
            btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            pnlMenu.SuspendLayout();
            pnlMain.SuspendLayout();
            panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)dgv).BeginInit();
            linerPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMenu
            // 
            pnlMenu.Controls.Add(btnClose);
            pnlMenu.Location = new System.Drawing.Point(0, 410);
            pnlMenu.Size = new System.Drawing.Size(537, 40);
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(panel1);
            pnlMain.Size = new System.Drawing.Size(537, 402);
            // 
            // btnClose
            // 
            btnClose.BackgroundImage = (System.Drawing.Image)resources.GetObject("btnClose.BackgroundImage");
            btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            btnClose.BackgroundSize = 0;
            btnClose.DisabledImage = null;
            btnClose.Dock = System.Windows.Forms.DockStyle.Right;
            btnClose.EnabledImage = null;
            btnClose.FillColor = System.Drawing.Color.Transparent;
            btnClose.FillColor2 = System.Drawing.Color.Transparent;
            btnClose.Location = new System.Drawing.Point(429, 2);
            btnClose.Name = "btnClose";
            btnClose.Size = new System.Drawing.Size(106, 36);
            btnClose.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            btnClose.TabIndex = 3;
            btnClose.Text = "||閉じる||";
            btnClose.UseVisualStyleBackColor = true;
            btnClose.Click += btnClose_Click;
            // 
            // panel1
            // 
            panel1.Controls.Add(dgv);
            panel1.Controls.Add(linerPanel1);
            panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            panel1.Location = new System.Drawing.Point(0, 0);
            panel1.Name = "panel1";
            panel1.Size = new System.Drawing.Size(537, 402);
            panel1.TabIndex = 0;
            // 
            // dgv
            // 
            dgv.AllowUserToAddRows = false;
            dgv.AllowUserToDeleteRows = false;
            dgv.AllowUserToResizeColumns = false;
            dgv.AllowUserToResizeRows = false;
            dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { clmShareSrc, clmShareDest });
            dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            dgv.DoubleBuffered = true;
            dgv.HideSelection = false;
            dgv.Location = new System.Drawing.Point(0, 40);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Default;
            dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            dgv.Name = "dgv";
            dgv.ReadOnlyCellSkip = false;
            dgv.RowHeadersVisible = false;
            dgv.RowTemplate.Height = 21;
            dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            dgv.Size = new System.Drawing.Size(537, 362);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            dgv.SortOption = dataGridViewSortOption1;
            dgv.TabIndex = 1;
            dgv.UseEditMenu = false;
            dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Custom;
            dgv.SelectionChanged += dgv_SelectionChanged;
            // 
            // clmShareSrc
            // 
            clmShareSrc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            clmShareSrc.DefaultCellStyle = dataGridViewCellStyle1;
            clmShareSrc.HeaderText = "||共有元||";
            clmShareSrc.Name = "clmShareSrc";
            clmShareSrc.ReadOnly = true;
            clmShareSrc.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // clmShareDest
            // 
            clmShareDest.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            clmShareDest.DefaultCellStyle = dataGridViewCellStyle2;
            clmShareDest.HeaderText = "||共有先||";
            clmShareDest.Name = "clmShareDest";
            clmShareDest.ReadOnly = true;
            clmShareDest.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(btnRefresh);
            linerPanel1.Controls.Add(btnDelete);
            linerPanel1.Controls.Add(panel2);
            linerPanel1.Controls.Add(btnAdd);
            linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new System.Drawing.Point(0, 0);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Padding = new System.Windows.Forms.Padding(2);
            linerPanel1.Size = new System.Drawing.Size(537, 40);
            linerPanel1.TabIndex = 0;
            linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
            // 
            // btnRefresh
            // 
            btnRefresh.BackgroundImage = (System.Drawing.Image)resources.GetObject("btnRefresh.BackgroundImage");
            btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            btnRefresh.BackgroundSize = 0;
            btnRefresh.DisabledImage = null;
            btnRefresh.EnabledImage = null;
            btnRefresh.FillColor = System.Drawing.Color.Transparent;
            btnRefresh.FillColor2 = System.Drawing.Color.Transparent;
            linerPanel1.SetHorizontalDock(btnRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            btnRefresh.Image = Properties.Resources.Refresh24;
            btnRefresh.Location = new System.Drawing.Point(499, 2);
            btnRefresh.Name = "btnRefresh";
            btnRefresh.Size = new System.Drawing.Size(36, 36);
            btnRefresh.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            btnRefresh.TabIndex = 6;
            btnRefresh.UseVisualStyleBackColor = true;
            linerPanel1.SetVerticalDock(btnRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            btnRefresh.Click += btnRefresh_Click;
            // 
            // btnDelete
            // 
            btnDelete.BackgroundImage = (System.Drawing.Image)resources.GetObject("btnDelete.BackgroundImage");
            btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            btnDelete.BackgroundSize = 0;
            btnDelete.DisabledImage = null;
            btnDelete.EnabledImage = null;
            btnDelete.FillColor = System.Drawing.Color.Transparent;
            btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            linerPanel1.SetHorizontalDock(btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            btnDelete.Location = new System.Drawing.Point(118, 2);
            btnDelete.Name = "btnDelete";
            btnDelete.Size = new System.Drawing.Size(106, 36);
            btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            btnDelete.TabIndex = 5;
            btnDelete.Text = "||削除||";
            btnDelete.UseVisualStyleBackColor = true;
            linerPanel1.SetVerticalDock(btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            btnDelete.Click += btnDelete_Click;
            // 
            // panel2
            // 
            linerPanel1.SetHorizontalDock(panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            panel2.Location = new System.Drawing.Point(108, 2);
            panel2.Name = "panel2";
            panel2.Size = new System.Drawing.Size(10, 36);
            panel2.TabIndex = 0;
            linerPanel1.SetVerticalDock(panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnAdd
            // 
            btnAdd.BackgroundImage = (System.Drawing.Image)resources.GetObject("btnAdd.BackgroundImage");
            btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            btnAdd.BackgroundSize = 0;
            btnAdd.DisabledImage = null;
            btnAdd.EnabledImage = null;
            btnAdd.FillColor = System.Drawing.Color.Transparent;
            btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            linerPanel1.SetHorizontalDock(btnAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            btnAdd.Location = new System.Drawing.Point(2, 2);
            btnAdd.Name = "btnAdd";
            btnAdd.Size = new System.Drawing.Size(106, 36);
            btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            btnAdd.TabIndex = 4;
            btnAdd.Text = "||追加||";
            btnAdd.UseVisualStyleBackColor = true;
            linerPanel1.SetVerticalDock(btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            btnAdd.Click += btnAdd_Click;
            // 
            // AllDataShareForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(537, 450);
            Name = "AllDataShareForm";
            Text = "||全データ共有設定||";
            Load += AllDataShareForm_Load;
            pnlMenu.ResumeLayout(false);
            pnlMain.ResumeLayout(false);
            panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)dgv).EndInit();
            linerPanel1.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion
        private KMLib.Controls.KmButton btnClose;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnDelete;
        private System.Windows.Forms.Panel panel2;
        private KMLib.Controls.KmButton btnAdd;
        private KMLib.Controls.KmButton btnRefresh;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmShareSrc;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmShareDest;
        private KMLib.Controls.KmDataGridView dgv;
    }
}
