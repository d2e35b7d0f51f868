namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    partial class AutoForecastNotDistributedForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private KMLib.Controls.KmDataGridView dgv;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnClose;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmVenderCode;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsNo;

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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AutoForecastNotDistributedForm));
            this.dgv = new KMLib.Controls.KmDataGridView();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnClose = new KMLib.Controls.KmButton();
            this.clmVenderCode = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPartsNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 721);
            this.pnlMenu.Size = new System.Drawing.Size(1184, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Size = new System.Drawing.Size(1184, 713);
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
            this.clmVenderCode,
            this.clmCountry,
            this.clmCompany,
            this.clmFactory,
            this.clmPartsNo});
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
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(1184, 713);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 1;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = KMLib.Controls.DataGridViewVisualStyle.KeepColorNotSelected;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnClose);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(2, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1180, 36);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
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
            this.linerPanel1.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnClose.Location = new System.Drawing.Point(1047, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(133, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.StyleA;
            this.btnClose.TabIndex = 3;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // clmVenderCode
            // 
            this.clmVenderCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmVenderCode.FillWeight = 20.61856F;
            this.clmVenderCode.HeaderText = "||ベンダーコード||";
            this.clmVenderCode.Name = "clmVenderCode";
            this.clmVenderCode.ReadOnly = true;
            this.clmVenderCode.Width = 150;
            // 
            // clmCountry
            // 
            this.clmCountry.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmCountry.FillWeight = 338.1443F;
            this.clmCountry.HeaderText = "||国名||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.ReadOnly = true;
            this.clmCountry.Width = 120;
            // 
            // clmCompany
            // 
            this.clmCompany.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmCompany.FillWeight = 20.61856F;
            this.clmCompany.HeaderText = "||社名||";
            this.clmCompany.Name = "clmCompany";
            this.clmCompany.ReadOnly = true;
            this.clmCompany.Width = 180;
            // 
            // clmFactory
            // 
            this.clmFactory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmFactory.FillWeight = 20.61856F;
            this.clmFactory.HeaderText = "||工場名||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            this.clmFactory.Width = 200;
            // 
            // clmPartsNo
            // 
            this.clmPartsNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.clmPartsNo.HeaderText = "||ワーク品番||";
            this.clmPartsNo.Name = "clmPartsNo";
            this.clmPartsNo.ReadOnly = true;
            this.clmPartsNo.Width = 200;
            // 
            // AutoForecastNotDistributedForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1184, 761);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "AutoForecastNotDistributedForm";
            this.Text = "||品番コメントなし一覧||";
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
