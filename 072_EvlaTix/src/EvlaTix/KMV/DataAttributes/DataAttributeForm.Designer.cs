namespace EvlaTix.KMV.DataAttributes
{
	partial class DataAttributeForm
	{
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		private Ralvero.Common.UI.LinerPanel linerPanel1;

		private EvlaTix.KMLib.Controls.KmButton btnClose;

		private Ralvero.Common.UI.LinerPanel linerPanel2;

		private System.Windows.Forms.Panel panel3;

		private EvlaTix.KMLib.Controls.KmButton btnDelete;

		private System.Windows.Forms.Panel panel2;

		private EvlaTix.KMLib.Controls.KmButton btnEdit;

		private System.Windows.Forms.Panel panel1;

		private EvlaTix.KMLib.Controls.KmButton btnAdd;

		private EvlaTix.KMLib.Controls.KmDataGridView dgv;

		private EvlaTix.KMLib.Controls.KmButton btnShareConfig;

		private EvlaTix.KMLib.Controls.KmButton btnListOut;

		private System.Windows.Forms.Panel panel4;
		
		private System.Windows.Forms.DataGridViewTextBoxColumn clmAttributeName;

		private System.Windows.Forms.DataGridViewTextBoxColumn clmCreateUser;

		private System.Windows.Forms.DataGridViewTextBoxColumn clmComment;

		private System.Windows.Forms.DataGridViewTextBoxColumn clmPartsFormat;

		private System.Windows.Forms.DataGridViewTextBoxColumn Column1;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
		protected override void Dispose(bool disposing)
		{
			if ((disposing) && (this.components != null))
			{
				this.components.Dispose();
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DataAttributeForm));
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.btnListOut = new EvlaTix.KMLib.Controls.KmButton();
			this.panel4 = new System.Windows.Forms.Panel();
			this.btnShareConfig = new EvlaTix.KMLib.Controls.KmButton();
			this.panel3 = new System.Windows.Forms.Panel();
			this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
			this.panel2 = new System.Windows.Forms.Panel();
			this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
			this.panel1 = new System.Windows.Forms.Panel();
			this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
			this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmAttributeName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmCreateUser = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmComment = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPartsFormat = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.Column1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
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
			this.pnlMenu.Location = new System.Drawing.Point(0, 486);
			this.pnlMenu.Size = new System.Drawing.Size(955, 40);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.dgv);
			this.pnlMain.Location = new System.Drawing.Point(0, 63);
			this.pnlMain.Size = new System.Drawing.Size(955, 419);
			// 
			// pnlTool
			// 
			this.pnlTool.Controls.Add(this.linerPanel2);
			this.pnlTool.Size = new System.Drawing.Size(955, 55);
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
			this.linerPanel1.Location = new System.Drawing.Point(742, 2);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(211, 36);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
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
			this.btnClose.Location = new System.Drawing.Point(113, 0);
			this.btnClose.Name = "btnClose";
			this.btnClose.Size = new System.Drawing.Size(98, 36);
			this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Single;
			this.btnClose.TabIndex = 0;
			this.btnClose.Text = "||閉じる||";
			this.btnClose.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.btnListOut);
			this.linerPanel2.Controls.Add(this.panel4);
			this.linerPanel2.Controls.Add(this.btnShareConfig);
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
			this.linerPanel2.Size = new System.Drawing.Size(951, 51);
			this.linerPanel2.TabIndex = 0;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// btnListOut
			// 
			this.btnListOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnListOut.BackgroundImage")));
			this.btnListOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnListOut.BackgroundSize = 0;
			this.btnListOut.DisabledImage = null;
			this.btnListOut.EnabledImage = null;
			this.btnListOut.FillColor = System.Drawing.Color.Transparent;
			this.btnListOut.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.btnListOut, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnListOut.Location = new System.Drawing.Point(657, 0);
			this.btnListOut.Name = "btnListOut";
			this.btnListOut.Size = new System.Drawing.Size(142, 51);
			this.btnListOut.Style = Ralvero.Common.UI.ButtonStyle.Single;
			this.btnListOut.TabIndex = 8;
			this.btnListOut.Text = "||一覧出力||";
			this.btnListOut.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnListOut, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnListOut.Click += new System.EventHandler(this.btnListOut_Click);
			// 
			// panel4
			// 
			this.linerPanel2.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.panel4.Location = new System.Drawing.Point(799, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(10, 51);
			this.panel4.TabIndex = 7;
			this.linerPanel2.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// btnShareConfig
			// 
			this.btnShareConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnShareConfig.BackgroundImage")));
			this.btnShareConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnShareConfig.BackgroundSize = 0;
			this.btnShareConfig.DisabledImage = null;
			this.btnShareConfig.EnabledImage = null;
			this.btnShareConfig.FillColor = System.Drawing.Color.Transparent;
			this.btnShareConfig.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.btnShareConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnShareConfig.Location = new System.Drawing.Point(809, 0);
			this.btnShareConfig.Name = "btnShareConfig";
			this.btnShareConfig.Size = new System.Drawing.Size(142, 51);
			this.btnShareConfig.Style = Ralvero.Common.UI.ButtonStyle.Single;
			this.btnShareConfig.TabIndex = 6;
			this.btnShareConfig.Text = "||共有設定||";
			this.btnShareConfig.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnShareConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnShareConfig.Click += new System.EventHandler(this.btnShareConfig_Click);
			// 
			// panel3
			// 
			this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel3.Location = new System.Drawing.Point(428, 0);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(10, 51);
			this.panel3.TabIndex = 5;
			this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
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
			this.btnDelete.Location = new System.Drawing.Point(292, 0);
			this.btnDelete.Name = "btnDelete";
			this.btnDelete.Size = new System.Drawing.Size(136, 51);
			this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Single;
			this.btnDelete.TabIndex = 2;
			this.btnDelete.Text = "||削除||";
			this.btnDelete.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
			// 
			// panel2
			// 
			this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel2.Location = new System.Drawing.Point(282, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(10, 51);
			this.panel2.TabIndex = 3;
			this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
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
			this.btnEdit.Location = new System.Drawing.Point(146, 0);
			this.btnEdit.Name = "btnEdit";
			this.btnEdit.Size = new System.Drawing.Size(136, 51);
			this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Single;
			this.btnEdit.TabIndex = 4;
			this.btnEdit.Text = "||編集||";
			this.btnEdit.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
			// 
			// panel1
			// 
			this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel1.Location = new System.Drawing.Point(136, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(10, 51);
			this.panel1.TabIndex = 1;
			this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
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
			this.btnAdd.Size = new System.Drawing.Size(136, 51);
			this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Single;
			this.btnAdd.TabIndex = 0;
			this.btnAdd.Text = "||追加||";
			this.btnAdd.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
			// 
			// dgv
			// 
			this.dgv.AllowUserToAddRows = false;
			this.dgv.AllowUserToDeleteRows = false;
			this.dgv.AllowUserToResizeColumns = false;
			this.dgv.AllowUserToResizeRows = false;
			this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
			this.clmAttributeName,
			this.clmCreateUser,
			this.clmComment,
			this.clmPartsFormat,
			this.Column1});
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
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Normal;
			this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgv.MultiSelect = false;
			this.dgv.Name = "dgv";
			this.dgv.ReadOnlyCellSkip = false;
			this.dgv.RowHeadersVisible = false;
			this.dgv.RowTemplate.Height = 21;
			this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.dgv.Size = new System.Drawing.Size(955, 419);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewSortOption1;
			this.dgv.TabIndex = 0;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Custom;
			this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
			// 
			// clmAttributeName
			// 
			this.clmAttributeName.FillWeight = 150F;
			this.clmAttributeName.HeaderText = "||属性名||";
			this.clmAttributeName.Name = "clmAttributeName";
			this.clmAttributeName.ReadOnly = true;
			this.clmAttributeName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.clmAttributeName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.clmAttributeName.Width = 150;
			// 
			// clmCreateUser
			// 
			this.clmCreateUser.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			this.clmCreateUser.DefaultCellStyle = dataGridViewCellStyle1;
			this.clmCreateUser.HeaderText = "||作成者||";
			this.clmCreateUser.Name = "clmCreateUser";
			this.clmCreateUser.ReadOnly = true;
			this.clmCreateUser.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.clmCreateUser.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.clmCreateUser.Width = 150;
			// 
			// clmComment
			// 
			this.clmComment.FillWeight = 200F;
			this.clmComment.HeaderText = "||対象コメント||";
			this.clmComment.Name = "clmComment";
			this.clmComment.ReadOnly = true;
			this.clmComment.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.clmComment.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.clmComment.Width = 87;
			// 
			// clmPartsFormat
			// 
			this.clmPartsFormat.HeaderText = "||品番フォーマット||";
			this.clmPartsFormat.Name = "clmPartsFormat";
			this.clmPartsFormat.ReadOnly = true;
			this.clmPartsFormat.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.clmPartsFormat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// Column1
			// 
			this.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.Column1.HeaderText = "";
			this.Column1.Name = "Column1";
			// 
			// DataAttributeForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(955, 526);
			this.Name = "DataAttributeForm";
			this.ShowInTaskbar = true;
			this.Text = "||データ属性/共有設定||";
			this.ToolPanelHeight = 55;
			this.ToolPanelVisible = true;
			this.Load += new System.EventHandler(this.DataAttributeForm_Load);
			this.pnlMenu.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.pnlTool.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
			this.ResumeLayout(false);

		}

		#endregion

	}
}
