namespace EvlaTix.ToolLifeMonitor.Forms
{
	partial class ToolLifeValueConfigForm
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose( bool disposing )
		{
			if ( disposing && ( components != null ) ) {
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager( typeof( ToolLifeValueConfigForm ) );
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.panel1 = new System.Windows.Forms.Panel();
			this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
			this.editor = new Ralvero.Common.UI.Editor( this.components );
			this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmHeader = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPercent = new Ralvero.Common.UI.DataGridViewNumericColumn();
			this.clmCount = new Ralvero.Common.UI.DataGridViewNumericColumn();
			this.clmMinute = new Ralvero.Common.UI.DataGridViewNumericColumn();
			this.clmCutForce = new Ralvero.Common.UI.DataGridViewNumericColumn();
			this.pnlMenu.SuspendLayout();
			this.pnlMain.SuspendLayout();
			( (System.ComponentModel.ISupportInitialize)( this.dgv ) ).BeginInit();
			this.SuspendLayout();
			// 
			// pnlMenu
			// 
			this.pnlMenu.Controls.Add( this.btnOk );
			this.pnlMenu.Controls.Add( this.panel1 );
			this.pnlMenu.Controls.Add( this.btnCancel );
			this.pnlMenu.Location = new System.Drawing.Point( 0, 117 );
			this.pnlMenu.Size = new System.Drawing.Size( 764, 35 );
			// 
			// pnlMain
			// 
			this.pnlMain.AutoSize = true;
			this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlMain.Controls.Add( this.dgv );
			this.pnlMain.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMain.Size = new System.Drawing.Size( 764, 103 );
			// 
			// btnCancel
			// 
			this.btnCancel.BackgroundImage = ( (System.Drawing.Image)( resources.GetObject( "btnCancel.BackgroundImage" ) ) );
			this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCancel.BackgroundSize = 0;
			this.btnCancel.DisabledImage = null;
			this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnCancel.EnabledImage = null;
			this.btnCancel.FillColor = System.Drawing.Color.Transparent;
			this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCancel.Location = new System.Drawing.Point( 643, 2 );
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size( 119, 31 );
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnCancel.TabIndex = 0;
			this.btnCancel.Text = "||キャンセル||";
			this.btnCancel.UseVisualStyleBackColor = true;
			this.btnCancel.Click += new System.EventHandler( this.btnCancel_Click );
			// 
			// panel1
			// 
			this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
			this.panel1.Location = new System.Drawing.Point( 633, 2 );
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size( 10, 31 );
			this.panel1.TabIndex = 1;
			// 
			// btnOk
			// 
			this.btnOk.BackgroundImage = ( (System.Drawing.Image)( resources.GetObject( "btnOk.BackgroundImage" ) ) );
			this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnOk.BackgroundSize = 0;
			this.btnOk.DisabledImage = null;
			this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnOk.EnabledImage = null;
			this.btnOk.FillColor = System.Drawing.Color.Transparent;
			this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
			this.btnOk.Location = new System.Drawing.Point( 514, 2 );
			this.btnOk.Name = "btnOk";
			this.btnOk.Size = new System.Drawing.Size( 119, 31 );
			this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnOk.TabIndex = 2;
			this.btnOk.Text = "OK";
			this.btnOk.UseVisualStyleBackColor = true;
			this.btnOk.Click += new System.EventHandler( this.btnOk_Click );
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler( this.editor_ConfigToCtl );
			this.editor.CtlToConfig += new System.EventHandler( this.editor_CtlToConfig );
			this.editor.Validate += new System.EventHandler( this.editor_Validate );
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
			this.dgv.Columns.AddRange( new System.Windows.Forms.DataGridViewColumn[] {
			this.clmHeader,
			this.clmPercent,
			this.clmCount,
			this.clmMinute,
			this.clmCutForce} );
			this.dgv.Dock = System.Windows.Forms.DockStyle.Top;
			this.dgv.DoubleBuffered = true;
			this.dgv.HideSelection = false;
			this.dgv.Location = new System.Drawing.Point( 0, 0 );
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
			this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgv.Name = "dgv";
			this.dgv.ReadOnlyCellSkip = false;
			this.dgv.RowHeadersVisible = false;
			this.dgv.RowTemplate.Height = 25;
			this.dgv.ScrollBars = System.Windows.Forms.ScrollBars.None;
			this.dgv.Size = new System.Drawing.Size( 764, 103 );
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewSortOption1;
			this.dgv.TabIndex = 2;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Input;
			this.dgv.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler( this.dgv_CellValidated );
			// 
			// clmHeader
			// 
			this.clmHeader.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.clmHeader.HeaderText = "";
			this.clmHeader.Name = "clmHeader";
			this.clmHeader.ReadOnly = true;
			// 
			// clmPercent
			// 
			this.clmPercent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmPercent.HeaderText = "||寿命割合[%] 以上||";
			this.clmPercent.Name = "clmPercent";
			this.clmPercent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// clmCount
			// 
			this.clmCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmCount.HeaderText = "||残り寿命個数[個]\u3000以下||";
			this.clmCount.Name = "clmCount";
			this.clmCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// clmMinute
			// 
			this.clmMinute.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmMinute.HeaderText = "||残り寿命時間[分]\u3000以下||";
			this.clmMinute.Name = "clmMinute";
			this.clmMinute.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// clmCutForce
			// 
			this.clmCutForce.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmCutForce.HeaderText = "||残り寿命切削力[KEn]\u3000以下||";
			this.clmCutForce.Name = "clmCutForce";
			this.clmCutForce.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// ToolLifeValueConfigForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.AutoSize = true;
			this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ClientSize = new System.Drawing.Size( 764, 152 );
			this.MinimumSize = new System.Drawing.Size( 780, 0 );
			this.Name = "ToolLifeValueConfigForm";
			this.Text = "||工具寿命表示設定||";
			this.Load += new System.EventHandler( this.ToolLifeValueConfigForm_Load );
			this.pnlMenu.ResumeLayout( false );
			this.pnlMain.ResumeLayout( false );
			( (System.ComponentModel.ISupportInitialize)( this.dgv ) ).EndInit();
			this.ResumeLayout( false );
			this.PerformLayout();
		}

		#endregion

		private EvlaTix.KMLib.Controls.KmButton btnOk;
		private System.Windows.Forms.Panel panel1;
		private EvlaTix.KMLib.Controls.KmButton btnCancel;
		private Ralvero.Common.UI.Editor editor;
		private EvlaTix.KMLib.Controls.KmDataGridView dgv;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmHeader;
		private Ralvero.Common.UI.DataGridViewNumericColumn clmPercent;
		private Ralvero.Common.UI.DataGridViewNumericColumn clmCount;
		private Ralvero.Common.UI.DataGridViewNumericColumn clmMinute;
		private Ralvero.Common.UI.DataGridViewNumericColumn clmCutForce;
	}
}
