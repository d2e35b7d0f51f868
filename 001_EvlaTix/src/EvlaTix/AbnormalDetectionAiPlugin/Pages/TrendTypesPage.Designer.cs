namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	partial class TrendTypesPage
	{
		/// <summary> 
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を破棄しない場合は false。</param>
		protected override void Dispose( bool disposing )
		{
			if ( disposing && ( components != null ) )
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region コンポーネント デザイナで生成されたコード

		/// <summary> 
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			this.panel1 = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.colCheck = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
			this.lblName = new System.Windows.Forms.Label();
			this.pnlMain.SuspendLayout();
			this.panel1.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add( this.dgv );
			this.pnlMain.Controls.Add( this.lblName );
			this.pnlMain.Controls.Add( this.linerPanel1 );
			this.pnlMain.Size = new System.Drawing.Size( 800, 600 );
			this.pnlMain.TabIndex = 1;
			// 
			// panel1
			// 
			this.panel1.Controls.Add( this.label2 );
			this.linerPanel1.SetHorizontalDock( this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill );
			this.panel1.Location = new System.Drawing.Point( 0, 0 );
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size( 800, 70 );
			this.panel1.TabIndex = 0;
			this.linerPanel1.SetVerticalDock( this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.label2.Font = new System.Drawing.Font( "MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ( (byte)( 128 ) ) );
			this.label2.Location = new System.Drawing.Point( 0, 0 );
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size( 800, 70 );
			this.label2.TabIndex = 3;
			this.label2.Text = "||対象とするデータ項目を選択してください。||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add( this.panel1 );
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			// 
			// 
			// 
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point( 0, 0 );
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size( 800, 70 );
			this.linerPanel1.TabIndex = 2;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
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
			this.dgv.ColumnHeadersVisible = false;
			this.dgv.Columns.AddRange( new System.Windows.Forms.DataGridViewColumn[] {
            this.colCheck} );
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.Font = new System.Drawing.Font( "MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ( (byte)( 128 ) ) );
			dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
			this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgv.DoubleBuffered = true;
			this.dgv.HideSelection = false;
			this.dgv.Location = new System.Drawing.Point( 0, 90 );
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Both;
			this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgv.Name = "dgv";
			this.dgv.ReadOnlyCellSkip = false;
			this.dgv.RowHeadersVisible = false;
			this.dgv.RowTemplate.Height = 40;
			this.dgv.ShowCellErrors = false;
			this.dgv.ShowCellToolTips = false;
			this.dgv.ShowEditingIcon = false;
			this.dgv.ShowRowErrors = false;
			this.dgv.Size = new System.Drawing.Size( 800, 510 );
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewSortOption1;
			this.dgv.TabIndex = 11;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.IXBERIA_Analysis;
			this.dgv.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler( this.dgv_CellClick );
			// 
			// colCheck
			// 
			dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle2.NullValue = false;
			this.colCheck.DefaultCellStyle = dataGridViewCellStyle2;
			this.colCheck.Frozen = true;
			this.colCheck.HeaderText = "";
			this.colCheck.Name = "colCheck";
			this.colCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
			this.colCheck.Width = 300;
			// 
			// lblName
			// 
			this.lblName.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblName.Font = new System.Drawing.Font( "MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ( (byte)( 128 ) ) );
			this.lblName.Location = new System.Drawing.Point( 0, 70 );
			this.lblName.Name = "lblName";
			this.lblName.Size = new System.Drawing.Size( 800, 20 );
			this.lblName.TabIndex = 12;
			this.lblName.Text = "***";
			this.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// TrendTypesPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "TrendTypesPage";
			this.Size = new System.Drawing.Size( 900, 600 );
			this.pnlMain.ResumeLayout( false );
			this.panel1.ResumeLayout( false );
			this.linerPanel1.ResumeLayout( false );
			((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
			this.ResumeLayout( false );

		}

		#endregion

		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Label label2;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.KmDataGridView dgv;
		private Ralvero.Common.UI.DataGridViewCheckBoxExColumn colCheck;
		private System.Windows.Forms.Label lblName;
	}
}
