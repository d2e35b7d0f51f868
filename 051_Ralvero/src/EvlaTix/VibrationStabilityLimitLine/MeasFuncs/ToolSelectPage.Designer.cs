namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
	partial class ToolSelectPage
	{
		/// <summary> 
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolSelectPage));
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.lblDetail = new System.Windows.Forms.Label();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnSelectMc = new EvlaTix.KMLib.Controls.KmButton();
			this.lblMcInfo = new System.Windows.Forms.Label();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.dgvTool = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmToolNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmSubCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmToolMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmToolModelNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.panel2 = new System.Windows.Forms.Panel();
			this.pnlMain.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvTool)).BeginInit();
			this.linerPanel3.SuspendLayout();
			this.panel2.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.linerPanel3);
			this.pnlMain.Controls.Add(this.lblDetail);
			this.pnlMain.Size = new System.Drawing.Size(893, 632);
			this.pnlMain.TabIndex = 1;
			// 
			// lblDetail
			// 
			this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblDetail.Location = new System.Drawing.Point(0, 0);
			this.lblDetail.Name = "lblDetail";
			this.lblDetail.Size = new System.Drawing.Size(893, 57);
			this.lblDetail.TabIndex = 4;
			this.lblDetail.Text = "||測定の対象とする設備と工具を選択してください。||";
			this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnSelectMc);
			this.linerPanel1.Controls.Add(this.lblMcInfo);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 30);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(850, 80);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnSelectMc
			// 
			this.btnSelectMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMc.BackgroundImage")));
			this.btnSelectMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSelectMc.BackgroundSize = 0;
			this.btnSelectMc.DisabledImage = null;
			this.btnSelectMc.EnabledImage = null;
			this.btnSelectMc.FillColor = System.Drawing.Color.Transparent;
			this.btnSelectMc.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel1.SetHorizontalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnSelectMc.Location = new System.Drawing.Point(686, 18);
			this.btnSelectMc.Name = "btnSelectMc";
			this.btnSelectMc.Size = new System.Drawing.Size(164, 45);
			this.btnSelectMc.Style = Ralvero.Common.UI.ButtonStyle.CustomImage;
			this.btnSelectMc.TabIndex = 2;
			this.btnSelectMc.Text = "||設備選択||";
			this.btnSelectMc.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.btnSelectMc.Click += new System.EventHandler(this.btnSelectMc_Click);
			// 
			// lblMcInfo
			// 
			this.lblMcInfo.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblMcInfo.Location = new System.Drawing.Point(0, 0);
			this.lblMcInfo.Name = "lblMcInfo";
			this.lblMcInfo.Size = new System.Drawing.Size(686, 80);
			this.lblMcInfo.TabIndex = 3;
			this.lblMcInfo.Text = "***";
			this.lblMcInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.SetVerticalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(850, 30);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Bar;
			this.caption1.TabIndex = 2;
			this.caption1.TabStop = false;
			this.caption1.Text = "||対象設備||";
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.dgvTool);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 140);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(850, 435);
			this.linerPanel2.TabIndex = 3;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// dgvTool
			// 
			this.dgvTool.AllowUserToAddRows = false;
			this.dgvTool.AllowUserToDeleteRows = false;
			this.dgvTool.AllowUserToResizeColumns = false;
			this.dgvTool.AllowUserToResizeRows = false;
			this.dgvTool.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvTool.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgvTool.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			this.dgvTool.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
			this.dgvTool.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvTool.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmToolNo,
            this.clmCategory,
            this.clmSubCategory,
            this.clmToolMaker,
            this.clmToolModelNo});
			this.dgvTool.DoubleBuffered = true;
			this.dgvTool.HideSelection = false;
			this.linerPanel2.SetHorizontalDock(this.dgvTool, Ralvero.Common.UI.LinerPanelHorizontalDock.Middle);
			this.dgvTool.Location = new System.Drawing.Point(34, 0);
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
			this.dgvTool.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgvTool.MultiSelect = false;
			this.dgvTool.Name = "dgvTool";
			this.dgvTool.ReadOnlyCellSkip = false;
			this.dgvTool.RowHeadersVisible = false;
			this.dgvTool.RowTemplate.Height = 25;
			this.dgvTool.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.dgvTool.Size = new System.Drawing.Size(783, 435);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgvTool.SortOption = dataGridViewSortOption1;
			this.dgvTool.TabIndex = 0;
			this.dgvTool.UseEditMenu = false;
			this.linerPanel2.SetVerticalDock(this.dgvTool, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.dgvTool.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.SelectionRow;
			this.dgvTool.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvTool_CellDoubleClick);
			this.dgvTool.SelectionChanged += new System.EventHandler(this.dgvTool_SelectionChanged);
			// 
			// clmToolNo
			// 
			this.clmToolNo.HeaderText = "||工具番号||";
			this.clmToolNo.Name = "clmToolNo";
			this.clmToolNo.ReadOnly = true;
			this.clmToolNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// clmCategory
			// 
			this.clmCategory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmCategory.FillWeight = 70F;
			this.clmCategory.HeaderText = "||カテゴリ大分類||";
			this.clmCategory.Name = "clmCategory";
			this.clmCategory.ReadOnly = true;
			this.clmCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// clmSubCategory
			// 
			this.clmSubCategory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmSubCategory.FillWeight = 70F;
			this.clmSubCategory.HeaderText = "||カテゴリ小分類||";
			this.clmSubCategory.Name = "clmSubCategory";
			this.clmSubCategory.ReadOnly = true;
			this.clmSubCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// clmToolMaker
			// 
			this.clmToolMaker.HeaderText = "||工具メーカー||";
			this.clmToolMaker.Name = "clmToolMaker";
			this.clmToolMaker.ReadOnly = true;
			this.clmToolMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.clmToolMaker.Width = 120;
			// 
			// clmToolModelNo
			// 
			this.clmToolModelNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmToolModelNo.HeaderText = "||工具型番||";
			this.clmToolModelNo.Name = "clmToolModelNo";
			this.clmToolModelNo.ReadOnly = true;
			this.clmToolModelNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(0, 110);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(850, 30);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Bar;
			this.caption2.TabIndex = 6;
			this.caption2.TabStop = false;
			this.caption2.Text = "||対象工具||";
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.panel2);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 57);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(893, 575);
			this.linerPanel3.TabIndex = 1;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.linerPanel2);
			this.panel2.Controls.Add(this.caption2);
			this.panel2.Controls.Add(this.linerPanel1);
			this.panel2.Controls.Add(this.caption1);
			this.linerPanel3.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Middle);
			this.panel2.Location = new System.Drawing.Point(21, 0);
			this.panel2.MinimumSize = new System.Drawing.Size(850, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(850, 575);
			this.panel2.TabIndex = 0;
			this.linerPanel3.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// ToolSelectPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "ToolSelectPage";
			this.Size = new System.Drawing.Size(993, 632);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgvTool)).EndInit();
			this.linerPanel3.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
		private System.Windows.Forms.Label lblDetail;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private Ralvero.Common.UI.Caption caption1;
		private EvlaTix.KMLib.Controls.KmButton btnSelectMc;
		private System.Windows.Forms.Label lblMcInfo;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private Ralvero.Common.UI.Caption caption2;
		private EvlaTix.KMLib.Controls.KmDataGridView dgvTool;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmToolNo;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmCategory;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmSubCategory;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmToolMaker;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmToolModelNo;
	}
}
