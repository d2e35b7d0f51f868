using System;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;

using Ralvero.Common;
using Ralvero.Common.UI;
namespace EvlaTix.McAccidentStatusPlugin.Ctrls
{
  partial class McAccident2TableCtrl
  {
    /// <summary>
    /// 必要なデザイナー変数です。
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージリソースが破棄される場合 true、破棄されない場合は false です。</param>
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2TableCtrl));
			Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
			Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
			this.btnAddAccident = new EvlaTix.KMLib.Controls.KmButton();
			this.btnColumnVisibleConfig = new EvlaTix.KMLib.Controls.KmButton();
			this.dgv = new EvlaTix.McAccidentStatusPlugin.Ctrls.KmDataGridViewForIgnoreSelectionChanged();
			this.linerPanel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
			this.SuspendLayout();
			// 
			// linerPanel1
			// 
			this.linerPanel1.BackColor = System.Drawing.SystemColors.Control;
			this.linerPanel1.Controls.Add(this.btnEdit);
			this.linerPanel1.Controls.Add(this.btnAddAccident);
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
			this.linerPanel1.Padding = new System.Windows.Forms.Padding(2);
			this.linerPanel1.Size = new System.Drawing.Size(1175, 34);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnEdit
			// 
			this.btnEdit.AutoSize = true;
			this.btnEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
			this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnEdit.BackgroundSize = 0;
			this.btnEdit.DisabledImage = null;
			this.btnEdit.EnabledImage = null;
			this.btnEdit.FillColor = System.Drawing.Color.Transparent;
			this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
			this.btnEdit.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnEdit.Location = new System.Drawing.Point(171, 2);
			this.btnEdit.Name = "btnEdit";
			this.btnEdit.Size = new System.Drawing.Size(115, 30);
			this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnEdit.TabIndex = 2;
			this.btnEdit.Text = "||状況編集/確認||";
			this.btnEdit.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
			// 
			// btnAddAccident
			// 
			this.btnAddAccident.AutoSize = true;
			this.btnAddAccident.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.btnAddAccident.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddAccident.BackgroundImage")));
			this.btnAddAccident.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnAddAccident.BackgroundSize = 0;
			this.btnAddAccident.DisabledImage = null;
			this.btnAddAccident.EnabledImage = null;
			this.btnAddAccident.FillColor = System.Drawing.Color.Transparent;
			this.btnAddAccident.FillColor2 = System.Drawing.Color.Transparent;
			this.btnAddAccident.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
			this.linerPanel1.SetHorizontalDock(this.btnAddAccident, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnAddAccident.Location = new System.Drawing.Point(94, 2);
			this.btnAddAccident.Name = "btnAddAccident";
			this.btnAddAccident.Size = new System.Drawing.Size(77, 30);
			this.btnAddAccident.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnAddAccident.TabIndex = 1;
			this.btnAddAccident.Text = "||新規追加||";
			this.btnAddAccident.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnAddAccident, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.btnAddAccident.Click += new System.EventHandler(this.btnAdd_Click);
			// 
			// btnColumnVisibleConfig
			// 
			this.btnColumnVisibleConfig.AutoSize = true;
			this.btnColumnVisibleConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.btnColumnVisibleConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnColumnVisibleConfig.BackgroundImage")));
			this.btnColumnVisibleConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnColumnVisibleConfig.BackgroundSize = 0;
			this.btnColumnVisibleConfig.DisabledImage = null;
			this.btnColumnVisibleConfig.EnabledImage = null;
			this.btnColumnVisibleConfig.FillColor = System.Drawing.Color.Transparent;
			this.btnColumnVisibleConfig.FillColor2 = System.Drawing.Color.Transparent;
			this.btnColumnVisibleConfig.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
			this.linerPanel1.SetHorizontalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnColumnVisibleConfig.Location = new System.Drawing.Point(2, 2);
			this.btnColumnVisibleConfig.Name = "btnColumnVisibleConfig";
			this.btnColumnVisibleConfig.Size = new System.Drawing.Size(92, 30);
			this.btnColumnVisibleConfig.Style = Ralvero.Common.UI.ButtonStyle.Default;
			this.btnColumnVisibleConfig.TabIndex = 0;
			this.btnColumnVisibleConfig.Text = "||列表示設定||";
			this.btnColumnVisibleConfig.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnColumnVisibleConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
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
			this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgv.DoubleBuffered = true;
			this.dgv.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.dgv.HideSelection = false;
			this.dgv.Location = new System.Drawing.Point(0, 34);
			dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
			dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
			this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
			this.dgv.MultiSelect = false;
			this.dgv.Name = "dgv";
			this.dgv.ReadOnlyCellSkip = false;
			this.dgv.RowHeadersVisible = false;
			this.dgv.RowTemplate.Height = 25;
			this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.dgv.Size = new System.Drawing.Size(1175, 266);
			dataGridViewSortOption2.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewSortOption2;
			this.dgv.TabIndex = 1;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.BothSystem;
			this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
			this.dgv.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgv_CellFormatting);
			this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
			this.dgv.Sorted += new System.EventHandler(this.dgv_Sorted);
			// 
			// McAccident2TableCtrl
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add(this.dgv);
			this.Controls.Add(this.linerPanel1);
			this.Name = "McAccident2TableCtrl";
			this.Size = new System.Drawing.Size(1175, 300);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
			this.ResumeLayout(false);

    }

    #endregion

    private KmButton btnColumnVisibleConfig;
    private KmButton btnAddAccident;
    private LinerPanel linerPanel1;
    KmButton btnEdit;
		private KmDataGridViewForIgnoreSelectionChanged dgv;
	}


	#region Designer用Class

	class KmDataGridViewForIgnoreSelectionChanged : EvlaTix.KMLib.Controls.KmDataGridView
	{
		public bool IsIgnoreSelectionChanged => IgnoreSelectionChangedCount != 0;

		protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
		{
			IgnoreSelectionChanged(() => base.OnColumnHeaderMouseClick(e));
		}

		public void IgnoreSelectionChanged(System.Action act)
		{
			try
			{
				IgnoreSelectionChangedCount++;
				act();
			}
			finally
			{
				IgnoreSelectionChangedCount--;
			}
		}
		int IgnoreSelectionChangedCount { get; set; }
	}


	#endregion


}
