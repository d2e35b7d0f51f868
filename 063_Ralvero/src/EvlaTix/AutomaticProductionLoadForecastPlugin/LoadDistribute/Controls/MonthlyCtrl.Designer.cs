namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
	using System.ComponentModel;
	using global::System.Drawing;
	using global::System.Windows.Forms;

	using Ralvero.Common.UI;
	using EvlaTix.KMLib.Controls;

	partial class MonthlyCtrl
	{
		/// <summary> 
		/// 必要なデザイナー変数です。
		/// </summary>
		private IContainer components = null;

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose (bool disposing)
		{
			if (disposing && (components != null)) {
				components.Dispose ();
			}
			base.Dispose (disposing);
		}

		#region コンポーネント デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MonthlyCtrl));
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewCellStyle3 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnColumnVisibleConfig = new EvlaTix.KMLib.Controls.KmButton();
			this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmMcId = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmEqName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmMainPrgName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPartsNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmProcessTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.linerPanel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
			this.SuspendLayout();
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnColumnVisibleConfig);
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
			this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
			this.linerPanel1.Size = new System.Drawing.Size(1024, 40);
			this.linerPanel1.TabIndex = 1;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnColumnVisibleConfig
			// 
			this.btnColumnVisibleConfig.AutoSize = true;
			this.btnColumnVisibleConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnColumnVisibleConfig.BackgroundImage")));
			this.btnColumnVisibleConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnColumnVisibleConfig.BackgroundSize = 0;
			this.btnColumnVisibleConfig.DisabledImage = null;
			this.btnColumnVisibleConfig.EnabledImage = null;
			this.btnColumnVisibleConfig.FillColor = System.Drawing.Color.Transparent;
			this.btnColumnVisibleConfig.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel1.SetHorizontalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnColumnVisibleConfig.Location = new System.Drawing.Point(3, 3);
			this.btnColumnVisibleConfig.Name = "btnColumnVisibleConfig";
			this.btnColumnVisibleConfig.Size = new System.Drawing.Size(89, 34);
			this.btnColumnVisibleConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnColumnVisibleConfig.TabIndex = 0;
			this.btnColumnVisibleConfig.Text = "||列表示設定||";
			this.btnColumnVisibleConfig.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.btnColumnVisibleConfig.Click += new System.EventHandler(this.btnColumnVisibleConfig_Click);
			// 
			// dgv
			// 
			this.dgv.AllowUserToAddRows = false;
			this.dgv.AllowUserToDeleteRows = false;
			this.dgv.AllowUserToResizeRows = false;
			this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgv.ColumnHeadersHeight = 60;
			this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmMcId,
            this.clmEqName,
            this.clmMainPrgName,
            this.clmPartsNum,
            this.clmPartsName,
            this.clmProcessName,
            this.clmProcessTime});
			this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgv.DoubleBuffered = true;
			this.dgv.HideSelection = false;
			this.dgv.Location = new System.Drawing.Point(0, 40);
			dataGridViewCellStyle2.BackColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.ColumnFrozenIgnore = false;
			dataGridViewCellStyle2.ForeColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.RowFrozenIgnore = false;
			dataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Normal;
			this.dgv.MouseOverCellStyle = dataGridViewCellStyle2;
			this.dgv.MultiSelect = false;
			this.dgv.Name = "dgv";
			this.dgv.ReadOnlyCellSkip = false;
			this.dgv.RowHeadersVisible = false;
			this.dgv.RowTemplate.Height = 30;
			this.dgv.Size = new System.Drawing.Size(1024, 797);
			dataGridViewCellStyle3.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewCellStyle3;
			this.dgv.TabIndex = 0;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
			this.dgv.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValidated);
			// 
			// clmMcId
			// 
			this.clmMcId.Frozen = true;
			this.clmMcId.HeaderText = "||設備ID[MCID]||";
			this.clmMcId.Name = "clmMcId";
			this.clmMcId.ReadOnly = true;
			this.clmMcId.Width = 150;
			// 
			// clmEqName
			// 
			this.clmEqName.Frozen = true;
			this.clmEqName.HeaderText = "||設備名||";
			this.clmEqName.Name = "clmEqName";
			this.clmEqName.ReadOnly = true;
			this.clmEqName.Width = 150;
			// 
			// clmMainPrgName
			// 
			this.clmMainPrgName.Frozen = true;
			this.clmMainPrgName.HeaderText = "||メインプログラム||";
			this.clmMainPrgName.Name = "clmMainPrgName";
			this.clmMainPrgName.ReadOnly = true;
			this.clmMainPrgName.Width = 150;
			// 
			// clmPartsNum
			// 
			this.clmPartsNum.Frozen = true;
			this.clmPartsNum.HeaderText = "||ワーク品番||";
			this.clmPartsNum.Name = "clmPartsNum";
			this.clmPartsNum.ReadOnly = true;
			this.clmPartsNum.Width = 150;
			// 
			// clmPartsName
			// 
			this.clmPartsName.Frozen = true;
			this.clmPartsName.HeaderText = "||ワーク品名||";
			this.clmPartsName.Name = "clmPartsName";
			this.clmPartsName.ReadOnly = true;
			this.clmPartsName.Width = 150;
			// 
			// clmProcessName
			// 
			this.clmProcessName.Frozen = true;
			this.clmProcessName.HeaderText = "||工程名||";
			this.clmProcessName.Name = "clmProcessName";
			this.clmProcessName.ReadOnly = true;
			this.clmProcessName.Width = 150;
			// 
			// clmProcessTime
			// 
			this.clmProcessTime.HeaderText = "||加工時間[min]||";
			this.clmProcessTime.Name = "clmProcessTime";
			this.clmProcessTime.ReadOnly = true;
			// 
			// MonthlyCtrl
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.dgv);
			this.Controls.Add(this.linerPanel1);
			this.Name = "MonthlyCtrl";
			this.Size = new System.Drawing.Size(1024, 837);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
			this.ResumeLayout(false);

		}

		#endregion

		private KmDataGridView dgv;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private KmButton btnColumnVisibleConfig;
		private DataGridViewTextBoxColumn clmMcId;
		private DataGridViewTextBoxColumn clmEqName;
		private DataGridViewTextBoxColumn clmMainPrgName;
		private DataGridViewTextBoxColumn clmPartsNum;
		private DataGridViewTextBoxColumn clmPartsName;
		private DataGridViewTextBoxColumn clmProcessName;
		private DataGridViewTextBoxColumn clmProcessTime;
	}
}
