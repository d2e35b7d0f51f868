/*
 * Sets up a read-only data grid for showing rows of information, built on KmDataGridView. Init
 * sets the grid's look from a caller-given background color and turns off user interaction.
 * InitHeaderColumn gives chosen columns their own centered style with a different font.
 */
using EvlaTix.KMLib.Controls;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
	internal class InfoGrid : KmDataGridView
	{
		public void Init(Color backColor)
		{
			this.Font = FontMixIn.CreateSizeChangedFont(this.Font, 11);

			// Rows added later copy this template, so each row is DefaultRowHeight (25) high.
			this.RowTemplate.Height = this.DefaultRowHeight;
			this.BorderStyle = BorderStyle.None;
			this.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal;
			this.BackgroundColor = backColor;
			DataGridViewCellStyleMixIn.SetColors(this.DefaultCellStyle, backColor);
            this.GridColor = Gui.LittleLightBackColor;

			// The grid only shows data: editing, adding, deleting, reordering and resizing are
			// off, and headers and scroll bars are hidden.
			this.ReadOnly = true;
			this.VisualStyle = DataGridViewVisualStyle.Default;
			this.AllowDrop = false;
			this.AllowUserToAddRows = false;
			this.AllowUserToDeleteRows = false;
			this.AllowUserToOrderColumns = false;
			this.AllowUserToResizeColumns = false;
			this.AllowUserToResizeRows = false;
			this.ColumnHeadersVisible = false;
			this.RowHeadersVisible = false;
			this.ShowCellErrors = false;
			this.ShowEditingIcon = false;
			this.ShowRowErrors = false;
			this.ScrollBars = ScrollBars.None;
		}

		public void InitHeaderColumn(DataGridViewColumn col)
		{
			this.InitHeaderCellStyle(col.DefaultCellStyle);
		}

		/// <summary>
		/// Changes the passed style in place, so every cell using it is affected.
		/// </summary>
		public void InitHeaderCellStyle(DataGridViewCellStyle style)
		{
			style.Font = new Font(ControlMixIn.ForcedFontName, 9.0f);
			DataGridViewCellStyleMixIn.SetColors(style, Gui.BackColor);
			style.Alignment = DataGridViewContentAlignment.MiddleCenter;
		}

		public int DefaultRowHeight { get { return 25; } }
	}
}
