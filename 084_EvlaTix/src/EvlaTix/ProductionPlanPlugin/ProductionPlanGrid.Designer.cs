namespace EvlaTix.ProductionPlanPlugin
{
	partial class ProductionPlanGrid
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProductionPlanGrid));
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
			this.grid = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.pnlHeader = new System.Windows.Forms.Panel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.chkDetailVisible = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.colSelect = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colId = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colOrderNo = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colHeader1 = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colValue1 = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colPlanCount = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colHeader2 = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colValue2 = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colFinishCount = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colNgCount = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colHeader3 = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colValue3 = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colComment = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colProgress = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colDayHeader = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			this.colSum = new Ralvero.Common.UI.DataGridViewTextBoxExColumn();
			((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
			this.pnlHeader.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.SuspendLayout();
			// 
			// grid
			// 
			this.grid.AllowUserToAddRows = false;
			this.grid.AllowUserToDeleteRows = false;
			this.grid.AllowUserToResizeColumns = false;
			this.grid.AllowUserToResizeRows = false;
			this.grid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.grid.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.grid.ColumnHeadersVisible = false;
			this.grid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
			this.colSelect,
			this.colId,
			this.colOrderNo,
			this.colHeader1,
			this.colValue1,
			this.colPlanCount,
			this.colHeader2,
			this.colValue2,
			this.colFinishCount,
			this.colNgCount,
			this.colHeader3,
			this.colValue3,
			this.colComment,
			this.colProgress,
			this.colDayHeader,
			this.colSum});
			this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
			this.grid.DoubleBuffered = true;
			this.grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
			this.grid.HideSelection = false;
			this.grid.Location = new System.Drawing.Point(0, 0);
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = true;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = true;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
			this.grid.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.grid.Name = "grid";
			this.grid.ReadOnlyCellSkip = false;
			this.grid.RowHeadersVisible = false;
			this.grid.RowTemplate.Height = 35;
			this.grid.ShowCellErrors = false;
			this.grid.ShowEditingIcon = false;
			this.grid.ShowRowErrors = false;
			this.grid.Size = new System.Drawing.Size(801, 488);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.grid.SortOption = dataGridViewSortOption1;
			this.grid.TabIndex = 0;
			this.grid.UseEditMenu = false;
			this.grid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
			this.grid.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this.ctl_CtlChange);
			this.grid.CellMouseDown += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.grid_CellMouseDown);
			this.grid.CurrentCellChanged += new System.EventHandler(this.grid_CurrentCellChanged);
			this.grid.DataError += new System.Windows.Forms.DataGridViewDataErrorEventHandler(this.grid_DataError);
			// 
			// pnlHeader
			// 
			this.pnlHeader.Controls.Add(this.linerPanel3);
			this.pnlHeader.Location = new System.Drawing.Point(300, 194);
			this.pnlHeader.Name = "pnlHeader";
			this.pnlHeader.Size = new System.Drawing.Size(200, 100);
			this.pnlHeader.TabIndex = 5;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.chkDetailVisible);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 74);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(200, 26);
			this.linerPanel3.TabIndex = 0;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// chkDetailVisible
			// 
			this.chkDetailVisible.AutoSize = true;
			this.chkDetailVisible.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkDetailVisible.BackgroundImage")));
			this.chkDetailVisible.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkDetailVisible.FillColor = System.Drawing.Color.Transparent;
			this.chkDetailVisible.FillColor2 = System.Drawing.Color.Transparent;
			this.chkDetailVisible.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
			this.linerPanel3.SetHorizontalDock(this.chkDetailVisible, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.chkDetailVisible.Location = new System.Drawing.Point(0, 5);
			this.chkDetailVisible.Name = "chkDetailVisible";
			this.chkDetailVisible.PressColorRate = 80;
			this.chkDetailVisible.Size = new System.Drawing.Size(90, 17);
			this.chkDetailVisible.Style = Ralvero.Common.UI.ButtonStyle.Standard;
			this.chkDetailVisible.TabIndex = 0;
			this.chkDetailVisible.Text = "||詳細表示||";
			this.chkDetailVisible.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.chkDetailVisible, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.chkDetailVisible.CheckedChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// colSelect
			// 
			this.colSelect.Frozen = true;
			this.colSelect.HeaderText = "Select";
			this.colSelect.Name = "colSelect";
			this.colSelect.ReadOnly = true;
			this.colSelect.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colSelect.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.colSelect.Width = 10;
			// 
			// colId
			// 
			this.colId.Frozen = true;
			this.colId.HeaderText = "ID";
			this.colId.Name = "colId";
			this.colId.ReadOnly = true;
			this.colId.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colOrderNo
			// 
			this.colOrderNo.Frozen = true;
			this.colOrderNo.HeaderText = "OrderNo";
			this.colOrderNo.Name = "colOrderNo";
			this.colOrderNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colOrderNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colHeader1
			// 
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
			this.colHeader1.DefaultCellStyle = dataGridViewCellStyle1;
			this.colHeader1.Frozen = true;
			this.colHeader1.HeaderText = "Header1";
			this.colHeader1.Name = "colHeader1";
			this.colHeader1.ReadOnly = true;
			this.colHeader1.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colHeader1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colValue1
			// 
			this.colValue1.Frozen = true;
			this.colValue1.HeaderText = "Value1";
			this.colValue1.Name = "colValue1";
			this.colValue1.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colValue1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colPlanCount
			// 
			this.colPlanCount.Frozen = true;
			this.colPlanCount.HeaderText = "PlanCount";
			this.colPlanCount.Name = "colPlanCount";
			this.colPlanCount.ReadOnly = true;
			this.colPlanCount.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colPlanCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.colPlanCount.Width = 120;
			// 
			// colHeader2
			// 
			dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
			this.colHeader2.DefaultCellStyle = dataGridViewCellStyle2;
			this.colHeader2.Frozen = true;
			this.colHeader2.HeaderText = "Header2";
			this.colHeader2.Name = "colHeader2";
			this.colHeader2.ReadOnly = true;
			this.colHeader2.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colHeader2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colValue2
			// 
			this.colValue2.Frozen = true;
			this.colValue2.HeaderText = "Value2";
			this.colValue2.Name = "colValue2";
			this.colValue2.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colValue2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colFinishCount
			// 
			this.colFinishCount.Frozen = true;
			this.colFinishCount.HeaderText = "FinishCount";
			this.colFinishCount.Name = "colFinishCount";
			this.colFinishCount.ReadOnly = true;
			this.colFinishCount.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colFinishCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.colFinishCount.Width = 120;
			// 
			// colNgCount
			// 
			this.colNgCount.Frozen = true;
			this.colNgCount.HeaderText = "NgCount";
			this.colNgCount.Name = "colNgCount";
			this.colNgCount.ReadOnly = true;
			this.colNgCount.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colNgCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			this.colNgCount.Width = 120;
			// 
			// colHeader3
			// 
			dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
			this.colHeader3.DefaultCellStyle = dataGridViewCellStyle3;
			this.colHeader3.Frozen = true;
			this.colHeader3.HeaderText = "Header3";
			this.colHeader3.Name = "colHeader3";
			this.colHeader3.ReadOnly = true;
			this.colHeader3.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colHeader3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colValue3
			// 
			this.colValue3.Frozen = true;
			this.colValue3.HeaderText = "Value3";
			this.colValue3.Name = "colValue3";
			this.colValue3.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colValue3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colComment
			// 
			this.colComment.Frozen = true;
			this.colComment.HeaderText = "Comment";
			this.colComment.Name = "colComment";
			this.colComment.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colComment.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colProgress
			// 
			this.colProgress.Frozen = true;
			this.colProgress.HeaderText = "Progress";
			this.colProgress.Name = "colProgress";
			this.colProgress.ReadOnly = true;
			this.colProgress.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colProgress.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colDayHeader
			// 
			dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
			this.colDayHeader.DefaultCellStyle = dataGridViewCellStyle4;
			this.colDayHeader.Frozen = true;
			this.colDayHeader.HeaderText = "DayHeader";
			this.colDayHeader.Name = "colDayHeader";
			this.colDayHeader.ReadOnly = true;
			this.colDayHeader.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colDayHeader.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// colSum
			// 
			this.colSum.HeaderText = "Sum";
			this.colSum.Name = "colSum";
			this.colSum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.colSum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// ProductionPlanGrid
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.pnlHeader);
			this.Controls.Add(this.grid);
			this.Name = "ProductionPlanGrid";
			this.Size = new System.Drawing.Size(801, 488);
			((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
			this.pnlHeader.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			this.ResumeLayout(false);
		}

		private EvlaTix.KMLib.Controls.KmDataGridView grid;
		private System.Windows.Forms.Panel pnlHeader;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private EvlaTix.KMLib.Controls.KmCheckBox chkDetailVisible;
		private Ralvero.Common.UI.Editor editor;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colSelect;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colId;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colOrderNo;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colHeader1;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colValue1;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colPlanCount;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colHeader2;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colValue2;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colFinishCount;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colNgCount;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colHeader3;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colValue3;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colComment;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colProgress;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colDayHeader;
		private Ralvero.Common.UI.DataGridViewTextBoxExColumn colSum;
	}
}
