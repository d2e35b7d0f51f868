using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.EnOceanSensorDataPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
	partial class SensorDataGridView
	{
		private KmDataGridView dgv;
		private DataGridViewTextBoxColumn colDateTime;
		private DataGridViewTextBoxColumn colOpeType;
	
		private void InitializeComponent()
		{
			DataGridViewCellStyle dataGridViewCellStyle = new DataGridViewCellStyle();
			DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle = new DataGridViewMouseOverCellStyle();
			DataGridViewSortOption dataGridViewSortOption = new DataGridViewSortOption();
			this.dgv = new KmDataGridView();
			this.colDateTime = new DataGridViewTextBoxColumn();
			this.colOpeType = new DataGridViewTextBoxColumn();
			((ISupportInitialize)(this.dgv)).BeginInit();
			this.SuspendLayout();
			// 
			// dgv
			// 
			this.dgv.AllowUserToAddRows = false;
			this.dgv.AllowUserToDeleteRows = false;
			this.dgv.AllowUserToResizeColumns = false;
			this.dgv.AllowUserToResizeRows = false;
			this.dgv.BorderColor = SystemColors.ControlDarkDark;
			this.dgv.BorderStyle = BorderStyle.None;
			this.dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgv.Columns.AddRange(new DataGridViewColumn[] {
            this.colDateTime,
            this.colOpeType});
			dataGridViewCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle.BackColor = SystemColors.Window;
			dataGridViewCellStyle.Font = new Font("Meiryo UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle.ForeColor = SystemColors.ControlText;
			dataGridViewCellStyle.SelectionBackColor = SystemColors.Highlight;
			dataGridViewCellStyle.SelectionForeColor = SystemColors.HighlightText;
			dataGridViewCellStyle.WrapMode = DataGridViewTriState.True;
			this.dgv.DefaultCellStyle = dataGridViewCellStyle;
			this.dgv.Dock = DockStyle.Fill;
			this.dgv.DoubleBuffered = true;
			this.dgv.EnableHeadersVisualStyles = false;
			this.dgv.Font = new Font("Meiryo UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
			this.dgv.HideSelection = true;
			this.dgv.Location = new Point(0, 0);
			dataGridViewMouseOverCellStyle.BackColor = Color.Empty;
			dataGridViewMouseOverCellStyle.ColumnFrozenIgnore = false;
			dataGridViewMouseOverCellStyle.ForeColor = Color.Empty;
			dataGridViewMouseOverCellStyle.RowFrozenIgnore = false;
			dataGridViewMouseOverCellStyle.SelectionBackColor = Color.Empty;
			dataGridViewMouseOverCellStyle.SelectionForeColor = Color.Empty;
			dataGridViewMouseOverCellStyle.Target = DataGridViewMouseOverCellStyleTarget.Default;
			this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle;
			this.dgv.Name = "dgv";
			this.dgv.ReadOnlyCellSkip = false;
			this.dgv.RowHeadersVisible = false;
			this.dgv.RowTemplate.Height = 50;
			this.dgv.ShowCellErrors = false;
			this.dgv.ShowEditingIcon = false;
			this.dgv.ShowRowErrors = false;
			this.dgv.Size = new Size(875, 402);
			dataGridViewSortOption.ValueEmptyIsLast = false;
			this.dgv.SortOption = dataGridViewSortOption;
			this.dgv.TabIndex = 1;
			this.dgv.UseEditMenu = false;
			this.dgv.VisualStyle = DataGridViewVisualStyle.Control;
			// 
			// colDateTime
			// 
			this.colDateTime.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			this.colDateTime.HeaderText = "||時間||";
			this.colDateTime.MinimumWidth = 90;
			this.colDateTime.Name = "colDateTime";
			this.colDateTime.ReadOnly = true;
			this.colDateTime.Resizable = DataGridViewTriState.False;
			this.colDateTime.SortMode = DataGridViewColumnSortMode.NotSortable;
			// 
			// colOpeType
			// 
			this.colOpeType.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			this.colOpeType.HeaderText = "||稼働状況||";
			this.colOpeType.MinimumWidth = 90;
			this.colOpeType.Name = "colOpeType";
			this.colOpeType.ReadOnly = true;
			this.colOpeType.Resizable = DataGridViewTriState.False;
			this.colOpeType.SortMode = DataGridViewColumnSortMode.NotSortable;
			// 
			// SensorDataGridView
			// 
			this.AutoScaleMode = AutoScaleMode.None;
			this.Controls.Add(this.dgv);
			this.Size = new Size(875, 402);
			((ISupportInitialize)(this.dgv)).EndInit();
			this.ResumeLayout(false);
		}
	}
}
