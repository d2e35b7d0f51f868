namespace EvlaTix.ToolMakerShareAnalyze.Forms
{
	partial class ShareGraphForm
	{
		private System.ComponentModel.IContainer components;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private EvlaTix.KMLib.Controls.KmButton btnExcelOut;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private System.Windows.Forms.ComboBox cboTargetUser;
		private System.Windows.Forms.Panel panel1;
		private Ralvero.Common.UI.Caption caption1;
		private EvlaTix.KMLib.Controls.KmDataGridView dgv;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmHeader1;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmHeader2;
		private Ralvero.Common.UI.DataGridViewMultiHBarChartColumn clmValue;
		private Ralvero.Common.UI.Editor editor;
		private System.Windows.Forms.Panel panel2;
		private Ralvero.Common.UI.LegendView legendView;
		private System.Windows.Forms.ToolTip toolTip;
		private System.Windows.Forms.Panel panel3;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private Ralvero.Common.UI.BoolBox bolOtherEnabled;
		private System.Windows.Forms.Label label1;
		private Ralvero.Common.UI.BoolBox bolMajorCategoryEnabled;
		private System.Windows.Forms.Label label2;

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ShareGraphForm));
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.btnExcelOut = new EvlaTix.KMLib.Controls.KmButton();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.cboTargetUser = new System.Windows.Forms.ComboBox();
			this.panel1 = new System.Windows.Forms.Panel();
			this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmHeader1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmHeader2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmValue = new Ralvero.Common.UI.DataGridViewMultiHBarChartColumn();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.panel2 = new System.Windows.Forms.Panel();
			this.legendView = new Ralvero.Common.UI.LegendView();
			this.toolTip = new System.Windows.Forms.ToolTip(this.components);
			this.panel3 = new System.Windows.Forms.Panel();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.bolMajorCategoryEnabled = new Ralvero.Common.UI.BoolBox();
			this.label2 = new System.Windows.Forms.Label();
			this.bolOtherEnabled = new Ralvero.Common.UI.BoolBox();
			this.label1 = new System.Windows.Forms.Label();
			this.pnlConfig.SuspendLayout();
			this.pnlTool.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlConfigTool.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
			this.panel2.SuspendLayout();
			this.panel3.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
			this.pnlConfig.Controls.Add(this.linerPanel3);
			this.pnlConfig.Controls.Add(this.caption1);
			this.pnlConfig.Size = new System.Drawing.Size(250, 546);
			// 
			// pnlTool
			// 
			this.pnlTool.Controls.Add(this.linerPanel2);
			this.pnlTool.Size = new System.Drawing.Size(1023, 34);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.dgv);
			this.pnlMain.Controls.Add(this.panel2);
			this.pnlMain.Controls.Add(this.panel3);
			this.pnlMain.Size = new System.Drawing.Size(763, 646);
			// 
			// pnlConfigTool
			// 
			this.pnlConfigTool.Controls.Add(this.linerPanel1);
			this.pnlConfigTool.Size = new System.Drawing.Size(250, 70);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 684);
			this.pnlBottom.Size = new System.Drawing.Size(1023, 0);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnUpdate);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 0);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(250, 70);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnUpdate
			// 
			this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
			this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnUpdate.Image = null;
			this.btnUpdate.Location = new System.Drawing.Point(33, 10);
			this.btnUpdate.Name = "btnUpdate";
			this.btnUpdate.Size = new System.Drawing.Size(185, 50);
			this.btnUpdate.TabIndex = 0;
			this.btnUpdate.Text = "||更新||";
			this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.btnExcelOut);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Left;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(2, 2);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(235, 30);
			this.linerPanel2.TabIndex = 0;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// btnExcelOut
			// 
			this.btnExcelOut.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelOut.BackgroundImage")));
			this.btnExcelOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnExcelOut.BackgroundSize = 0;
			this.btnExcelOut.DisabledImage = null;
			this.btnExcelOut.EnabledImage = null;
			this.btnExcelOut.FillColor = System.Drawing.Color.Transparent;
			this.btnExcelOut.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.btnExcelOut, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnExcelOut.Location = new System.Drawing.Point(0, 0);
			this.btnExcelOut.Name = "btnExcelOut";
			this.btnExcelOut.Size = new System.Drawing.Size(181, 30);
			this.btnExcelOut.Style = Ralvero.Common.UI.ButtonStyle.Bitmap;
			this.btnExcelOut.TabIndex = 0;
			this.btnExcelOut.Text = "||EXCEL出力||";
			this.btnExcelOut.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnExcelOut, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			this.btnExcelOut.Click += new System.EventHandler(this.btnExcelOut_Click);
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(6, 6);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(238, 20);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||検索対象||";
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.cboTargetUser);
			this.linerPanel3.Controls.Add(this.panel1);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(6, 26);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(238, 33);
			this.linerPanel3.TabIndex = 1;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// cboTargetUser
			// 
			this.cboTargetUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTargetUser.FormattingEnabled = true;
			this.linerPanel3.SetHorizontalDock(this.cboTargetUser, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboTargetUser.Location = new System.Drawing.Point(20, 5);
			this.cboTargetUser.Name = "cboTargetUser";
			this.cboTargetUser.Size = new System.Drawing.Size(192, 23);
			this.cboTargetUser.TabIndex = 1;
			this.linerPanel3.SetVerticalDock(this.cboTargetUser, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboTargetUser.SelectedIndexChanged += new System.EventHandler(this.cboTargetUser_SelectedIndexChanged);
			// 
			// panel1
			// 
			this.linerPanel3.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(20, 33);
			this.panel1.TabIndex = 0;
			this.linerPanel3.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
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
			this.dgv.ColumnHeadersVisible = false;
			this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmHeader1,
            this.clmHeader2,
            this.clmValue});
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
			this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgv.DoubleBuffered = true;
			this.dgv.HideSelection = false;
			this.dgv.Location = new System.Drawing.Point(0, 60);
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
			this.dgv.Size = new System.Drawing.Size(763, 586);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewSortOption1;
			this.dgv.TabIndex = 0;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.FilledRoundRect;
			this.dgv.CellToolTipTextNeeded += new System.Windows.Forms.DataGridViewCellToolTipTextNeededEventHandler(this.dgv_CellToolTipTextNeeded);
			// 
			// clmHeader1
			// 
			this.clmHeader1.HeaderText = "Column1";
			this.clmHeader1.Name = "clmHeader1";
			this.clmHeader1.ReadOnly = true;
			this.clmHeader1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.clmHeader1.Width = 250;
			// 
			// clmHeader2
			// 
			this.clmHeader2.HeaderText = "Column2";
			this.clmHeader2.Name = "clmHeader2";
			this.clmHeader2.ReadOnly = true;
			this.clmHeader2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.clmHeader2.Width = 200;
			// 
			// clmValue
			// 
			this.clmValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmValue.HeaderText = "Column3";
			this.clmValue.Name = "clmValue";
			this.clmValue.ReadOnly = true;
			this.clmValue.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.clmValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.legendView);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel2.Location = new System.Drawing.Point(0, 30);
			this.panel2.Name = "panel2";
			this.panel2.Padding = new System.Windows.Forms.Padding(3);
			this.panel2.Size = new System.Drawing.Size(763, 30);
			this.panel2.TabIndex = 1;
			// 
			// legendView
			// 
			this.legendView.CanContainInvisibleSeries = false;
			this.legendView.CheckVisible = false;
			this.legendView.ColorTextEnabled = false;
			this.legendView.Dock = System.Windows.Forms.DockStyle.Fill;
			this.legendView.HighlightForeColor = System.Drawing.Color.Empty;
			this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Left;
			this.legendView.ItemHeight = 30;
			this.legendView.ItemSeparatorSize = 4;
			this.legendView.ItemWidth = 100;
			this.legendView.Location = new System.Drawing.Point(3, 3);
			this.legendView.Margin = new System.Windows.Forms.Padding(0);
			this.legendView.MarkWidth = 20;
			this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
			this.legendView.Name = "legendView";
			this.legendView.Size = new System.Drawing.Size(757, 24);
			this.legendView.TabIndex = 0;
			this.legendView.WordWrap = false;
			// 
			// toolTip
			// 
			this.toolTip.AutoPopDelay = 0;
			this.toolTip.InitialDelay = 500;
			this.toolTip.ReshowDelay = 100;
			// 
			// panel3
			// 
			this.panel3.Controls.Add(this.linerPanel4);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel3.Location = new System.Drawing.Point(0, 0);
			this.panel3.Name = "panel3";
			this.panel3.Padding = new System.Windows.Forms.Padding(3);
			this.panel3.Size = new System.Drawing.Size(763, 30);
			this.panel3.TabIndex = 2;
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.bolMajorCategoryEnabled);
			this.linerPanel4.Controls.Add(this.label2);
			this.linerPanel4.Controls.Add(this.bolOtherEnabled);
			this.linerPanel4.Controls.Add(this.label1);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point(3, 3);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size(757, 24);
			this.linerPanel4.TabIndex = 0;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// bolMajorCategoryEnabled
			// 
			this.bolMajorCategoryEnabled.FalseText = "||小分類||";
			this.linerPanel4.SetHorizontalDock(this.bolMajorCategoryEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.bolMajorCategoryEnabled.IsVertical = false;
			this.bolMajorCategoryEnabled.Location = new System.Drawing.Point(519, 0);
			this.bolMajorCategoryEnabled.Name = "bolMajorCategoryEnabled";
			this.bolMajorCategoryEnabled.ReversArrange = false;
			this.bolMajorCategoryEnabled.Size = new System.Drawing.Size(320, 24);
			this.bolMajorCategoryEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.Label;
			this.bolMajorCategoryEnabled.TabIndex = 3;
			this.bolMajorCategoryEnabled.TrueText = "||大分類||";
			this.bolMajorCategoryEnabled.Value = true;
			this.linerPanel4.SetVerticalDock(this.bolMajorCategoryEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			this.bolMajorCategoryEnabled.ValueChanged += new System.EventHandler(this.ctrl_Change);
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.linerPanel4.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label2.Location = new System.Drawing.Point(432, 4);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(87, 16);
			this.label2.TabIndex = 2;
			this.label2.Text = "||集計単位||";
			this.linerPanel4.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// bolOtherEnabled
			// 
			this.bolOtherEnabled.FalseText = "||含まない||";
			this.linerPanel4.SetHorizontalDock(this.bolOtherEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.bolOtherEnabled.IsVertical = false;
			this.bolOtherEnabled.Location = new System.Drawing.Point(142, 0);
			this.bolOtherEnabled.Name = "bolOtherEnabled";
			this.bolOtherEnabled.ReversArrange = false;
			this.bolOtherEnabled.Size = new System.Drawing.Size(290, 24);
			this.bolOtherEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.Label;
			this.bolOtherEnabled.TabIndex = 1;
			this.bolOtherEnabled.TrueText = "||含む||";
			this.bolOtherEnabled.Value = true;
			this.linerPanel4.SetVerticalDock(this.bolOtherEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			this.bolOtherEnabled.ValueChanged += new System.EventHandler(this.ctrl_Change);
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.linerPanel4.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label1.Location = new System.Drawing.Point(0, 4);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(142, 16);
			this.label1.TabIndex = 0;
			this.label1.Text = "||その他、不明メーカ||";
			this.linerPanel4.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// ShareGraphForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(1023, 684);
			this.ConfigToolPanelHeight = 70;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "ShareGraphForm";
			this.Text = "||工具メーカシェア分析||";
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.ShareGraphForm_FormClosed);
			this.Load += new System.EventHandler(this.ShareGraphForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlTool.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.pnlConfigTool.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
			this.panel2.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel4.PerformLayout();
			this.ResumeLayout(false);

		}

		#endregion
	}
}
