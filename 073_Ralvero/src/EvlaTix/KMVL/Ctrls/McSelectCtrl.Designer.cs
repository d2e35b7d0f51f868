using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System.Windows.Forms;

namespace EvlaTix.KMVL.Ctrls
{
	partial class McSelectCtrl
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

		#region コンポーネント デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McSelectCtrl));
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.panel1 = new System.Windows.Forms.Panel();
			this.dgvProcessList = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.clmStartDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPartsNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmMainPg = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.panel3 = new System.Windows.Forms.Panel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.btnSearchProcessList = new EvlaTix.KMLib.Controls.KmButton();
			this.dtpEnd = new System.Windows.Forms.DateTimePicker();
			this.label3 = new System.Windows.Forms.Label();
			this.dtpStart = new System.Windows.Forms.DateTimePicker();
			this.label2 = new System.Windows.Forms.Label();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.lpMcSelect = new Ralvero.Common.UI.LinerPanel();
			this.btnSelectMc = new EvlaTix.KMLib.Controls.KmButton();
			this.lblMcInfo = new System.Windows.Forms.Label();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.lblDetail = new System.Windows.Forms.Label();
			this.pnlMain.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.panel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvProcessList)).BeginInit();
			this.linerPanel5.SuspendLayout();
			this.panel3.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.lpMcSelect.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Controls.Add(this.lblDetail);
			this.pnlMain.Size = new System.Drawing.Size(864, 736);
			this.pnlMain.TabIndex = 1;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.panel1);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 57);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(864, 679);
			this.linerPanel1.TabIndex = 2;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.dgvProcessList);
			this.panel1.Controls.Add(this.linerPanel5);
			this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.MinimumSize = new System.Drawing.Size(850, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(864, 679);
			this.panel1.TabIndex = 0;
			this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// dgvProcessList
			// 
			this.dgvProcessList.AllowUserToAddRows = false;
			this.dgvProcessList.AllowUserToDeleteRows = false;
			this.dgvProcessList.AllowUserToResizeColumns = false;
			this.dgvProcessList.AllowUserToResizeRows = false;
			this.dgvProcessList.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvProcessList.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgvProcessList.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgvProcessList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvProcessList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmStartDate,
            this.clmPartsNum,
            this.clmPartsName,
            this.clmProcessName,
            this.clmMainPg});
			this.dgvProcessList.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgvProcessList.DoubleBuffered = true;
			this.dgvProcessList.HideSelection = false;
			this.dgvProcessList.Location = new System.Drawing.Point(0, 204);
			dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Both;
			this.dgvProcessList.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
			this.dgvProcessList.MultiSelect = false;
			this.dgvProcessList.Name = "dgvProcessList";
			this.dgvProcessList.ReadOnlyCellSkip = false;
			this.dgvProcessList.RowHeadersVisible = false;
			this.dgvProcessList.RowTemplate.DefaultCellStyle.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.dgvProcessList.RowTemplate.Height = 30;
			this.dgvProcessList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.dgvProcessList.Size = new System.Drawing.Size(864, 475);
			dataGridViewSortOption1.ValueEmptyIsLast = false;
			this.dgvProcessList.SortOption = dataGridViewSortOption1;
			this.dgvProcessList.TabIndex = 6;
			this.dgvProcessList.UseEditMenu = false;
			this.dgvProcessList.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.SelsarenVis2021;
			this.dgvProcessList.SelectionChanged += new System.EventHandler(this.dgvProcessList_SelectionChanged);
			this.dgvProcessList.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.dgvProcessList_MouseDoubleClick);
			// 
			// clmStartDate
			// 
			this.clmStartDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmStartDate.HeaderText = "||開始日時||";
			this.clmStartDate.Name = "clmStartDate";
			this.clmStartDate.ReadOnly = true;
			// 
			// clmPartsNum
			// 
			this.clmPartsNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmPartsNum.HeaderText = "||ワーク品番||";
			this.clmPartsNum.Name = "clmPartsNum";
			this.clmPartsNum.ReadOnly = true;
			// 
			// clmPartsName
			// 
			this.clmPartsName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmPartsName.HeaderText = "||ワーク品名||";
			this.clmPartsName.Name = "clmPartsName";
			this.clmPartsName.ReadOnly = true;
			// 
			// clmProcessName
			// 
			this.clmProcessName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmProcessName.HeaderText = "||工程名||";
			this.clmProcessName.Name = "clmProcessName";
			this.clmProcessName.ReadOnly = true;
			// 
			// clmMainPg
			// 
			this.clmMainPg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.clmMainPg.HeaderText = "||メインプログラム||";
			this.clmMainPg.Name = "clmMainPg";
			this.clmMainPg.ReadOnly = true;
			// 
			// linerPanel5
			// 
			this.linerPanel5.AutoSize = true;
			this.linerPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel5.Controls.Add(this.panel3);
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point(0, 0);
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size(864, 204);
			this.linerPanel5.TabIndex = 7;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// panel3
			// 
			this.panel3.AutoSize = true;
			this.panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel3.Controls.Add(this.linerPanel3);
			this.panel3.Controls.Add(this.caption2);
			this.panel3.Controls.Add(this.lpMcSelect);
			this.panel3.Controls.Add(this.caption1);
			this.linerPanel5.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.panel3.Location = new System.Drawing.Point(7, 0);
			this.panel3.MaximumSize = new System.Drawing.Size(850, 0);
			this.panel3.MinimumSize = new System.Drawing.Size(850, 0);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(850, 204);
			this.panel3.TabIndex = 1;
			this.linerPanel5.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.btnSearchProcessList);
			this.linerPanel3.Controls.Add(this.dtpEnd);
			this.linerPanel3.Controls.Add(this.label3);
			this.linerPanel3.Controls.Add(this.dtpStart);
			this.linerPanel3.Controls.Add(this.label2);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 141);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Padding = new System.Windows.Forms.Padding(5, 0, 0, 0);
			this.linerPanel3.Size = new System.Drawing.Size(850, 60);
			this.linerPanel3.TabIndex = 4;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// btnSearchProcessList
			// 
			this.btnSearchProcessList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSearchProcessList.BackgroundImage")));
			this.btnSearchProcessList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSearchProcessList.BackgroundSize = 0;
			this.btnSearchProcessList.DisabledImage = null;
			this.btnSearchProcessList.EnabledImage = null;
			this.btnSearchProcessList.FillColor = System.Drawing.Color.Transparent;
			this.btnSearchProcessList.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel3.SetHorizontalDock(this.btnSearchProcessList, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnSearchProcessList.Location = new System.Drawing.Point(698, 8);
			this.btnSearchProcessList.Name = "btnSearchProcessList";
			this.btnSearchProcessList.Size = new System.Drawing.Size(152, 45);
			this.btnSearchProcessList.Style = Ralvero.Common.UI.ButtonStyle.PictureButton;
			this.btnSearchProcessList.TabIndex = 12;
			this.btnSearchProcessList.Text = "||工程一覧検索||";
			this.btnSearchProcessList.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.btnSearchProcessList, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.btnSearchProcessList.Click += new System.EventHandler(this.btnSearchProcessList_Click);
			// 
			// dtpEnd
			// 
			this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			this.linerPanel3.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.dtpEnd.Location = new System.Drawing.Point(305, 19);
			this.dtpEnd.Name = "dtpEnd";
			this.dtpEnd.Size = new System.Drawing.Size(122, 23);
			this.dtpEnd.TabIndex = 11;
			this.linerPanel3.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.dtpEnd.Validated += new System.EventHandler(this.ctrl_Change);
			// 
			// label3
			// 
			this.linerPanel3.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.label3.Location = new System.Drawing.Point(279, 0);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(26, 60);
			this.label3.TabIndex = 10;
			this.label3.Text = "||～||";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel3.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// dtpStart
			// 
			this.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			this.linerPanel3.SetHorizontalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.dtpStart.Location = new System.Drawing.Point(157, 19);
			this.dtpStart.Name = "dtpStart";
			this.dtpStart.Size = new System.Drawing.Size(122, 23);
			this.dtpStart.TabIndex = 9;
			this.linerPanel3.SetVerticalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.dtpStart.Validated += new System.EventHandler(this.ctrl_Change);
			// 
			// label2
			// 
			this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.label2.Location = new System.Drawing.Point(5, 0);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(152, 60);
			this.label2.TabIndex = 0;
			this.label2.Text = "||検索期間||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(0, 111);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(850, 30);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Standard;
			this.caption2.TabIndex = 3;
			this.caption2.TabStop = false;
			this.caption2.Text = "||対象工程||";
			// 
			// lpMcSelect
			// 
			this.lpMcSelect.Controls.Add(this.btnSelectMc);
			this.lpMcSelect.Controls.Add(this.lblMcInfo);
			this.lpMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.lpMcSelect.Header.FontSize = 0F;
			this.lpMcSelect.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lpMcSelect.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.lpMcSelect.Header.Text = "";
			this.lpMcSelect.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lpMcSelect.Header.Visible = false;
			this.lpMcSelect.Header.Width = 150;
			this.lpMcSelect.Location = new System.Drawing.Point(0, 30);
			this.lpMcSelect.Name = "lpMcSelect";
			this.lpMcSelect.Padding = new System.Windows.Forms.Padding(5, 3, 0, 3);
			this.lpMcSelect.Size = new System.Drawing.Size(850, 81);
			this.lpMcSelect.TabIndex = 2;
			this.lpMcSelect.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.lpMcSelect.UnderlineVisible = false;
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
			this.lpMcSelect.SetHorizontalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
			this.btnSelectMc.Location = new System.Drawing.Point(698, 18);
			this.btnSelectMc.Name = "btnSelectMc";
			this.btnSelectMc.Size = new System.Drawing.Size(152, 45);
			this.btnSelectMc.Style = Ralvero.Common.UI.ButtonStyle.PictureButton;
			this.btnSelectMc.TabIndex = 1;
			this.btnSelectMc.Text = "||設備選択||";
			this.btnSelectMc.UseVisualStyleBackColor = true;
			this.lpMcSelect.SetVerticalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.btnSelectMc.Click += new System.EventHandler(this.btnSelectMc_Click);
			// 
			// lblMcInfo
			// 
			this.lblMcInfo.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lpMcSelect.SetHorizontalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.lblMcInfo.Location = new System.Drawing.Point(5, 3);
			this.lblMcInfo.Name = "lblMcInfo";
			this.lblMcInfo.Size = new System.Drawing.Size(693, 75);
			this.lblMcInfo.TabIndex = 0;
			this.lblMcInfo.Text = "***";
			this.lblMcInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lpMcSelect.SetVerticalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(850, 30);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Standard;
			this.caption1.TabIndex = 1;
			this.caption1.TabStop = false;
			this.caption1.Text = "||対象設備||";
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// lblDetail
			// 
			this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblDetail.Location = new System.Drawing.Point(0, 0);
			this.lblDetail.Name = "lblDetail";
			this.lblDetail.Size = new System.Drawing.Size(864, 57);
			this.lblDetail.TabIndex = 3;
			this.lblDetail.Text = "***";
			this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// McSelectCtrl
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "McSelectCtrl";
			this.Size = new System.Drawing.Size(964, 736);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvProcessList)).EndInit();
			this.linerPanel5.ResumeLayout(false);
			this.linerPanel5.PerformLayout();
			this.panel3.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.lpMcSelect.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		#endregion

		private LinerPanel linerPanel1;
		protected LinerPanel lpMcSelect;
		private Label lblMcInfo;
		private Ralvero.Common.UI.Caption caption1;
		private Ralvero.Common.UI.Editor editor;
		private KmButton btnSelectMc;
		private Panel panel1;
		private LinerPanel linerPanel5;
		private Panel panel3;
		private Label lblDetail;
		private KmDataGridView dgvProcessList;
		private DataGridViewTextBoxColumn clmStartDate;
		private DataGridViewTextBoxColumn clmPartsNum;
		private DataGridViewTextBoxColumn clmPartsName;
		private DataGridViewTextBoxColumn clmProcessName;
		private DataGridViewTextBoxColumn clmMainPg;
		private LinerPanel linerPanel3;
		private DateTimePicker dtpEnd;
		private Label label3;
		private DateTimePicker dtpStart;
		private Label label2;
		private Caption caption2;
		private KmButton btnSearchProcessList;
	}
}
