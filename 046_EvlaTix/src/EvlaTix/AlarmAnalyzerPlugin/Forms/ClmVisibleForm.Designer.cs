namespace EvlaTix.AlarmAnalyzerPlugin.Forms {
	partial class ClmVisibleForm {
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を破棄しない場合は false</param>
		protected override void Dispose( bool disposing) {
			if ( disposing && ( components != null)) {
				components.Dispose();
			}
			base.Dispose( disposing);
		}
		#region ウィンドウ コード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ClmVisibleForm));
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.dgvVisibles = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.CheckColumn = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
			this.NameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.pnlMenu.SuspendLayout();
			this.pnlMain.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvVisibles)).BeginInit();
			this.SuspendLayout();
			// 
			// pnlMenu
			// 
			this.pnlMenu.Controls.Add(this.btnOk);
			this.pnlMenu.Controls.Add(this.btnCancel);
			this.pnlMenu.Location = new System.Drawing.Point(0, 410);
			this.pnlMenu.Size = new System.Drawing.Size(511, 40);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.dgvVisibles);
			this.pnlMain.Size = new System.Drawing.Size(511, 402);
			// 
			// btnOk
			// 
			this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
			this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnOk.BackgroundSize = 0;
			this.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.btnOk.DisabledImage = null;
			this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnOk.EnabledImage = null;
			this.btnOk.FillColor = System.Drawing.Color.Transparent;
			this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
			this.btnOk.Image = ((System.Drawing.Image)(resources.GetObject("btnOk.Image")));
			this.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnOk.Location = new System.Drawing.Point(229, 2);
			this.btnOk.Margin = new System.Windows.Forms.Padding(4);
			this.btnOk.Name = "btnOk";
			this.btnOk.Size = new System.Drawing.Size(140, 36);
			this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.ButtonGeneric;
			this.btnOk.TabIndex = 2;
			this.btnOk.Text = "OK";
			this.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnOk.UseVisualStyleBackColor = true;
			this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
			this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCancel.BackgroundSize = 0;
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.DisabledImage = null;
			this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnCancel.EnabledImage = null;
			this.btnCancel.FillColor = System.Drawing.Color.Transparent;
			this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCancel.Image = ((System.Drawing.Image)(resources.GetObject("btnCancel.Image")));
			this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnCancel.Location = new System.Drawing.Point(369, 2);
			this.btnCancel.Margin = new System.Windows.Forms.Padding(4);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(140, 36);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.ButtonGeneric;
			this.btnCancel.TabIndex = 3;
			this.btnCancel.Text = "||キャンセル||";
			this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnCancel.UseVisualStyleBackColor = true;
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// dgvVisibles
			// 
			this.dgvVisibles.AllowUserToAddRows = false;
			this.dgvVisibles.AllowUserToDeleteRows = false;
			this.dgvVisibles.AllowUserToResizeColumns = false;
			this.dgvVisibles.AllowUserToResizeRows = false;
			this.dgvVisibles.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvVisibles.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgvVisibles.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
			this.dgvVisibles.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgvVisibles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvVisibles.ColumnHeadersVisible = false;
			this.dgvVisibles.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.CheckColumn,
            this.NameColumn});
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			this.dgvVisibles.DefaultCellStyle = dataGridViewCellStyle1;
			this.dgvVisibles.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgvVisibles.DoubleBuffered = true;
			this.dgvVisibles.HideSelection = false;
			this.dgvVisibles.Location = new System.Drawing.Point(0, 0);
			this.dgvVisibles.Margin = new System.Windows.Forms.Padding(4);
			dataGridViewCellStyle2.BackColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.ColumnFrozenIgnore = false;
			dataGridViewCellStyle2.ForeColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.RowFrozenIgnore = false;
			dataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.MouseOverCell;
			this.dgvVisibles.MouseOverCellStyle = dataGridViewCellStyle2;
			this.dgvVisibles.Name = "dgvVisibles";
			this.dgvVisibles.ReadOnlyCellSkip = false;
			this.dgvVisibles.RowHeadersVisible = false;
			this.dgvVisibles.RowTemplate.Height = 28;
			this.dgvVisibles.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.dgvVisibles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.dgvVisibles.Size = new System.Drawing.Size(511, 402);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgvVisibles.SortOption = dataGridViewSortOption1;
			this.dgvVisibles.TabIndex = 1;
			this.dgvVisibles.UseEditMenu = false;
			this.dgvVisibles.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Linear;
			this.dgvVisibles.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvVisibles_CellClick);
			this.dgvVisibles.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvVisibles_CellContentClick);
			// 
			// CheckColumn
			// 
			this.CheckColumn.HeaderText = "||表示有無||";
			this.CheckColumn.Name = "CheckColumn";
			this.CheckColumn.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.CheckColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
			this.CheckColumn.Width = 50;
			// 
			// NameColumn
			// 
			this.NameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.NameColumn.HeaderText = "||列名||";
			this.NameColumn.Name = "NameColumn";
			this.NameColumn.ReadOnly = true;
			this.NameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			// 
			// ClmVisibleForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(511, 450);
			this.Name = "ClmVisibleForm";
			this.Text = "||列選択||";
			this.Load += new System.EventHandler(this.ClmVisibleForm_Load);
			this.pnlMenu.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgvVisibles)).EndInit();
			this.ResumeLayout(false);

		}

		#endregion

		private EvlaTix.KMLib.Controls.KmButton btnOk;
		private EvlaTix.KMLib.Controls.KmButton btnCancel;
		private KMLib.Controls.KmDataGridView dgvVisibles;
        private Ralvero.Common.UI.DataGridViewCheckBoxExColumn CheckColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn NameColumn;
    }
}
