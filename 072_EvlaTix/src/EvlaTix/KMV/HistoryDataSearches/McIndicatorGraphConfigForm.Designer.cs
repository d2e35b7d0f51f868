namespace EvlaTix.KMV.HistoryDataSearches
{
	partial class McIndicatorGraphConfigForm
	{
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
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
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McIndicatorGraphConfigForm));
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
			this.panel1 = new System.Windows.Forms.Panel();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.dgvDispValue = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmVisible = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
			this.clmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.panel4 = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.bolYIsAuto = new Ralvero.Common.UI.BoolBox();
			this.panel2 = new System.Windows.Forms.Panel();
			this.label1 = new System.Windows.Forms.Label();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.numYMax = new Ralvero.Common.UI.NumericBox();
			this.label4 = new System.Windows.Forms.Label();
			this.numYMin = new Ralvero.Common.UI.NumericBox();
			this.panel3 = new System.Windows.Forms.Panel();
			this.label3 = new System.Windows.Forms.Label();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.pnlMenu.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvDispValue)).BeginInit();
			this.linerPanel2.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.SuspendLayout();
			//
			// pnlMenu
			//
			this.pnlMenu.Controls.Add(this.btnOk);
			this.pnlMenu.Controls.Add(this.panel1);
			this.pnlMenu.Controls.Add(this.btnCancel);
			this.pnlMenu.Location = new System.Drawing.Point(0, 259);
			this.pnlMenu.Size = new System.Drawing.Size(577, 40);
			//
			// pnlMain
			//
			this.pnlMain.Controls.Add(this.linerPanel3);
			this.pnlMain.Controls.Add(this.linerPanel2);
			this.pnlMain.Controls.Add(this.caption2);
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Controls.Add(this.caption1);
			this.pnlMain.Size = new System.Drawing.Size(577, 251);
			//
			// btnCancel
			//
			this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
			this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCancel.BackgroundSize = 0;
			this.btnCancel.DisabledImage = null;
			this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnCancel.EnabledImage = null;
			this.btnCancel.FillColor = System.Drawing.Color.Transparent;
			this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCancel.Location = new System.Drawing.Point(465, 2);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(110, 36);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Back;
			this.btnCancel.TabIndex = 0;
			this.btnCancel.Text = "||キャンセル||";
			this.btnCancel.UseVisualStyleBackColor = true;
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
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
			this.btnOk.Location = new System.Drawing.Point(345, 2);
			this.btnOk.Name = "btnOk";
			this.btnOk.Size = new System.Drawing.Size(110, 36);
			this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Back;
			this.btnOk.TabIndex = 1;
			this.btnOk.Text = "OK";
			this.btnOk.UseVisualStyleBackColor = true;
			this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
			//
			// panel1
			//
			this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
			this.panel1.Location = new System.Drawing.Point(455, 2);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(10, 36);
			this.panel1.TabIndex = 2;
			//
			// caption1
			//
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(577, 35);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Back;
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||グラフ表示値||";
			//
			// linerPanel1
			//
			this.linerPanel1.AutoSize = true;
			this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel1.Controls.Add(this.dgvDispValue);
			this.linerPanel1.Controls.Add(this.panel4);
			this.linerPanel1.Controls.Add(this.label2);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 35);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(577, 106);
			this.linerPanel1.TabIndex = 1;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			//
			// dgvDispValue
			//
			this.dgvDispValue.AllowUserToAddRows = false;
			this.dgvDispValue.AllowUserToDeleteRows = false;
			this.dgvDispValue.AllowUserToResizeColumns = false;
			this.dgvDispValue.AllowUserToResizeRows = false;
			this.dgvDispValue.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvDispValue.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgvDispValue.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgvDispValue.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvDispValue.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmVisible,
            this.clmName});
			this.dgvDispValue.DoubleBuffered = true;
			this.dgvDispValue.HideSelection = false;
			this.linerPanel1.SetHorizontalDock(this.dgvDispValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.dgvDispValue.Location = new System.Drawing.Point(156, 0);
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
			this.dgvDispValue.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgvDispValue.MultiSelect = false;
			this.dgvDispValue.Name = "dgvDispValue";
			this.dgvDispValue.ReadOnlyCellSkip = false;
			this.dgvDispValue.RowHeadersVisible = false;
			this.dgvDispValue.RowTemplate.Height = 25;
			this.dgvDispValue.ScrollBars = System.Windows.Forms.ScrollBars.None;
			this.dgvDispValue.Size = new System.Drawing.Size(409, 103);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgvDispValue.SortOption = dataGridViewSortOption1;
			this.dgvDispValue.TabIndex = 0;
			this.dgvDispValue.UseEditMenu = false;
			this.linerPanel1.SetVerticalDock(this.dgvDispValue, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.dgvDispValue.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.AAA;
			//
			// clmVisible
			//
			this.clmVisible.HeaderText = "||表示||";
			this.clmVisible.IsSwitchOnlyByGlyph = false;
			this.clmVisible.Name = "clmVisible";
			this.clmVisible.Width = 80;
			//
			// clmName
			//
			this.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmName.HeaderText = "||名称||";
			this.clmName.Name = "clmName";
			this.clmName.ReadOnly = true;
			this.clmName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			//
			// panel4
			//
			this.linerPanel1.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.panel4.Location = new System.Drawing.Point(146, 31);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(10, 44);
			this.panel4.TabIndex = 2;
			this.linerPanel1.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			//
			// label2
			//
			this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.label2.Location = new System.Drawing.Point(0, 36);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(146, 35);
			this.label2.TabIndex = 1;
			this.label2.Text = "||表示値||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			//
			// linerPanel2
			//
			this.linerPanel2.Controls.Add(this.bolYIsAuto);
			this.linerPanel2.Controls.Add(this.panel2);
			this.linerPanel2.Controls.Add(this.label1);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 176);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(577, 30);
			this.linerPanel2.TabIndex = 2;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			//
			// bolYIsAuto
			//
			this.bolYIsAuto.FalseText = "||指定||";
			this.linerPanel2.SetHorizontalDock(this.bolYIsAuto, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.bolYIsAuto.IsVertical = false;
			this.bolYIsAuto.Location = new System.Drawing.Point(156, 0);
			this.bolYIsAuto.Name = "bolYIsAuto";
			this.bolYIsAuto.ReversArrange = false;
			this.bolYIsAuto.Size = new System.Drawing.Size(248, 30);
			this.bolYIsAuto.Style = Ralvero.Common.UI.BoolBoxStyle.Back;
			this.bolYIsAuto.TabIndex = 2;
			this.bolYIsAuto.TrueText = "||自動||";
			this.bolYIsAuto.Value = true;
			this.linerPanel2.SetVerticalDock(this.bolYIsAuto, Ralvero.Common.UI.LinerPanelVerticalDock.Far);
			this.bolYIsAuto.ValueChanged += new System.EventHandler(this.ctrl_change);
			//
			// panel2
			//
			this.linerPanel2.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.panel2.Location = new System.Drawing.Point(146, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(10, 30);
			this.panel2.TabIndex = 1;
			this.linerPanel2.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Far);
			//
			// label1
			//
			this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(146, 30);
			this.label1.TabIndex = 0;
			this.label1.Text = "||Y軸最大最小||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Far);
			//
			// caption2
			//
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(0, 141);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(577, 35);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Back;
			this.caption2.TabIndex = 3;
			this.caption2.TabStop = false;
			this.caption2.Text = "||Y軸設定||";
			//
			// linerPanel3
			//
			this.linerPanel3.Controls.Add(this.numYMax);
			this.linerPanel3.Controls.Add(this.label4);
			this.linerPanel3.Controls.Add(this.numYMin);
			this.linerPanel3.Controls.Add(this.panel3);
			this.linerPanel3.Controls.Add(this.label3);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 206);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(577, 30);
			this.linerPanel3.TabIndex = 4;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			//
			// numYMax
			//
			this.linerPanel3.SetHorizontalDock(this.numYMax, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.numYMax.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numYMax.Location = new System.Drawing.Point(271, 4);
			this.numYMax.Name = "numYMax";
			this.numYMax.Size = new System.Drawing.Size(100, 23);
			this.numYMax.TabIndex = 3;
			this.numYMax.Text = "0";
			this.numYMax.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel3.SetVerticalDock(this.numYMax, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.numYMax.Validated += new System.EventHandler(this.ctrl_change);
			//
			// label4
			//
			this.label4.AutoSize = true;
			this.linerPanel3.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.label4.Location = new System.Drawing.Point(256, 7);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(15, 16);
			this.label4.TabIndex = 4;
			this.label4.Text = "-";
			this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel3.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			//
			// numYMin
			//
			this.linerPanel3.SetHorizontalDock(this.numYMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.numYMin.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.numYMin.Location = new System.Drawing.Point(156, 4);
			this.numYMin.Name = "numYMin";
			this.numYMin.Size = new System.Drawing.Size(100, 23);
			this.numYMin.TabIndex = 2;
			this.numYMin.Text = "0";
			this.numYMin.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
			this.linerPanel3.SetVerticalDock(this.numYMin, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.numYMin.Validated += new System.EventHandler(this.ctrl_change);
			//
			// panel3
			//
			this.linerPanel3.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.panel3.Location = new System.Drawing.Point(146, 0);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(10, 30);
			this.panel3.TabIndex = 1;
			this.linerPanel3.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Far);
			//
			// label3
			//
			this.linerPanel3.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Near);
			this.label3.Location = new System.Drawing.Point(0, 0);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(146, 30);
			this.label3.TabIndex = 0;
			this.label3.Text = "||Y軸指定値||";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel3.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Far);
			//
			// editor
			//
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			//
			// McIndicatorGraphConfigForm
			//
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(577, 299);
			this.Name = "McIndicatorGraphConfigForm";
			this.Text = "||グラフ設定||";
			this.Load += new System.EventHandler(this.McIndicatorGraphConfigForm_Load);
			this.pnlMenu.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.pnlMain.PerformLayout();
			this.linerPanel1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgvDispValue)).EndInit();
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			this.ResumeLayout(false);
		}

		#endregion

		private EvlaTix.KMLib.Controls.KmButton btnCancel;
		private EvlaTix.KMLib.Controls.KmButton btnOk;
		private System.Windows.Forms.Panel panel1;
		private Ralvero.Common.UI.Caption caption1;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.KmDataGridView dgvDispValue;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private Ralvero.Common.UI.BoolBox bolYIsAuto;
		private System.Windows.Forms.Label label1;
		private Ralvero.Common.UI.Caption caption2;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private Ralvero.Common.UI.NumericBox numYMax;
		private System.Windows.Forms.Label label4;
		private Ralvero.Common.UI.NumericBox numYMin;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label2;
		private Ralvero.Common.UI.DataGridViewCheckBoxExColumn clmVisible;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmName;
		private Ralvero.Common.UI.Editor editor;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel panel4;
	}
}
