namespace EvlaTix.ToolConsultingPlugin.Pages
{
	partial class ShareInfoView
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
			if(disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}



		#region コンポーネント デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。
		/// このメソッドの内容をコード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.grid = new EvlaTix.ToolConsultingPlugin.Pages.InfoGrid();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
			this.linerPanel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// grid
			// 
			this.grid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.grid.DoubleBuffered = true;
			this.grid.HideSelection = false;
			this.linerPanel1.SetHorizontalDock(this.grid, Ralvero.Common.UI.LinerPanelHorizontalDock.left_grow);
			this.grid.Location = new System.Drawing.Point(92, 0);
			dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.none;
			this.grid.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
			this.grid.Name = "grid";
			this.grid.ReadOnlyCellSkip = false;
			this.grid.RowTemplate.Height = 21;
			this.grid.Size = new System.Drawing.Size(300, 60);
			dataGridViewSortOption2.ValueEmptyIsLast = false;
			this.grid.SortOption = dataGridViewSortOption2;
			this.grid.TabIndex = 1;
			this.grid.UseEditMenu = false;
			this.linerPanel1.SetVerticalDock(this.grid, Ralvero.Common.UI.LinerPanelVerticalDock.top);
			this.grid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.A01;
			// 
			// linerPanel1
			// 
			this.linerPanel1.AutoSize = true;
			this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel1.Controls.Add(this.grid);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(8, 8);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(484, 63);
			this.linerPanel1.TabIndex = 2;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// ShareInfoView
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.AutoSize = true;
			this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.Controls.Add(this.linerPanel1);
			this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.MinimumSize = new System.Drawing.Size(500, 0);
			this.Name = "ShareInfoView";
			this.Padding = new System.Windows.Forms.Padding(8);
			this.Size = new System.Drawing.Size(500, 79);
			((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
			this.linerPanel1.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion

		private InfoGrid grid;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
	}
}
