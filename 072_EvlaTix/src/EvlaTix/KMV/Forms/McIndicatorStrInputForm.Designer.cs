namespace EvlaTix.KMV.Forms
{
	partial class McIndicatorStrInputForm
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

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McIndicatorStrInputForm));
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.dgvInputData = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.ToolNameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.panel1 = new System.Windows.Forms.Panel();
			this.btnSelectIndicatorList = new EvlaTix.KMLib.Controls.KmButton();
			this.pnlMenu.SuspendLayout();
			this.pnlMain.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvInputData)).BeginInit();
			this.panel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMenu
			// 
			this.pnlMenu.Controls.Add(this.btnOk);
			this.pnlMenu.Controls.Add(this.btnCancel);
			this.pnlMenu.Location = new System.Drawing.Point(0, 421);
			this.pnlMenu.Size = new System.Drawing.Size(584, 40);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.dgvInputData);
			this.pnlMain.Controls.Add(this.panel1);
			this.pnlMain.Padding = new System.Windows.Forms.Padding(8, 0, 8, 8);
			this.pnlMain.Size = new System.Drawing.Size(584, 413);
			// 
			// btnOk
			// 
			this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
			this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnOk.BackgroundSize = 0;
			this.btnOk.DisabledImage = null;
			this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnOk.EnabledImage = null;
			this.btnOk.FillColor = System.Drawing.Color.Transparent;
			this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
			this.btnOk.Location = new System.Drawing.Point(282, 2);
			this.btnOk.Margin = new System.Windows.Forms.Padding(4);
			this.btnOk.Name = "btnOk";
			this.btnOk.Size = new System.Drawing.Size(150, 36);
			this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnOk.TabIndex = 0;
			this.btnOk.Text = "OK";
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
			this.btnCancel.Location = new System.Drawing.Point(432, 2);
			this.btnCancel.Margin = new System.Windows.Forms.Padding(4);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(150, 36);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnCancel.TabIndex = 1;
			this.btnCancel.Text = "||キャンセル||";
			this.btnCancel.UseVisualStyleBackColor = true;
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// dgvInputData
			// 
			this.dgvInputData.AllowUserToResizeColumns = false;
			this.dgvInputData.AllowUserToResizeRows = false;
			this.dgvInputData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
			this.dgvInputData.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvInputData.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgvInputData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvInputData.ColumnHeadersVisible = false;
			this.dgvInputData.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ToolNameColumn});
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			this.dgvInputData.DefaultCellStyle = dataGridViewCellStyle1;
			this.dgvInputData.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgvInputData.DoubleBuffered = true;
			this.dgvInputData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
			this.dgvInputData.HideSelection = false;
			this.dgvInputData.Location = new System.Drawing.Point(8, 40);
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
			this.dgvInputData.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgvInputData.MultiSelect = false;
			this.dgvInputData.Name = "dgvInputData";
			this.dgvInputData.ReadOnlyCellSkip = false;
			this.dgvInputData.RowHeadersVisible = false;
			this.dgvInputData.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
			this.dgvInputData.RowTemplate.DividerHeight = 3;
			this.dgvInputData.RowTemplate.Height = 35;
			this.dgvInputData.Size = new System.Drawing.Size(568, 365);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgvInputData.SortOption = dataGridViewSortOption1;
			this.dgvInputData.TabIndex = 5;
			this.dgvInputData.UseEditMenu = false;
			this.dgvInputData.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Default;
			// 
			// ToolNameColumn
			// 
			this.ToolNameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.ToolNameColumn.DataPropertyName = "Value";
			this.ToolNameColumn.HeaderText = "||設備管理指標名||";
			this.ToolNameColumn.Name = "ToolNameColumn";
			this.ToolNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.ToolNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.btnSelectIndicatorList);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(8, 0);
			this.panel1.Name = "panel1";
			this.panel1.Padding = new System.Windows.Forms.Padding(0, 3, 0, 3);
			this.panel1.Size = new System.Drawing.Size(568, 40);
			this.panel1.TabIndex = 6;
			// 
			// btnSelectIndicatorList
			// 
			this.btnSelectIndicatorList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectIndicatorList.BackgroundImage")));
			this.btnSelectIndicatorList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSelectIndicatorList.BackgroundSize = 0;
			this.btnSelectIndicatorList.DisabledImage = null;
			this.btnSelectIndicatorList.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnSelectIndicatorList.EnabledImage = null;
			this.btnSelectIndicatorList.FillColor = System.Drawing.Color.Transparent;
			this.btnSelectIndicatorList.FillColor2 = System.Drawing.Color.Transparent;
			this.btnSelectIndicatorList.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.btnSelectIndicatorList.Location = new System.Drawing.Point(299, 3);
			this.btnSelectIndicatorList.Name = "btnSelectIndicatorList";
			this.btnSelectIndicatorList.Size = new System.Drawing.Size(269, 34);
			this.btnSelectIndicatorList.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnSelectIndicatorList.TabIndex = 0;
			this.btnSelectIndicatorList.Text = "||管理指標一覧から選択||";
			this.btnSelectIndicatorList.UseVisualStyleBackColor = true;
			this.btnSelectIndicatorList.Click += new System.EventHandler(this.btnSelectIndicatorList_Click);
			// 
			// McIndicatorStrInputForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(584, 461);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Name = "McIndicatorStrInputForm";
			this.Text = "||管理指標名||";
			this.Load += new System.EventHandler(this.InputDataGridViewForm_Load);
			this.Shown += new System.EventHandler(this.InputDataGridViewForm_Shown);
			this.pnlMenu.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgvInputData)).EndInit();
			this.panel1.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion

		private EvlaTix.KMLib.Controls.KmButton btnOk;
		private EvlaTix.KMLib.Controls.KmButton btnCancel;
		private EvlaTix.KMLib.Controls.KmDataGridView dgvInputData;
		private System.Windows.Forms.Panel panel1;
		private EvlaTix.KMLib.Controls.KmButton btnSelectIndicatorList;
		private System.Windows.Forms.DataGridViewTextBoxColumn ToolNameColumn;
	}
}
