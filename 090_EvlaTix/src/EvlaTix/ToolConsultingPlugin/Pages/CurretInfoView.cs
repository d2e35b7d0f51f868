using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
	/// <summary>The current state of an item (its tool, theme, target and cost), now or as a history entry kept it</summary>
	class CurretInfoView : UserControl
	{
		readonly InfoGrid grid = new InfoGrid { Dock = DockStyle.Fill, Name = "grid" };

		ConsultingSeq Seq { get; set; }

		ToolConsultingItemInfo Item { get; set; }

		ToolConsultingCurrentHistory History { get; set; }

		public CurretInfoView()
		{
			Height = 260;
			Controls.Add(grid);
			grid.Init(Gui.VeryDarkBackColor);
			grid.ColumnCount = 2;
			grid.InitHeaderColumn(grid.Columns[0]);
			grid.Columns[0].Width = 160;
			grid.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			grid.Columns[1].DefaultCellStyle.WrapMode = DataGridViewTriState.True;
		}

		public void Init(ConsultingSeq seq, ToolConsultingItemInfo item, ToolConsultingCurrentHistory history)
		{
			Seq = seq;
			Item = item;
			History = history;
			Draw();
		}

		ToolConsultingCurrentInfo Current => History?.Current ?? Item.Current;

		List<(string Name, string Value)> Rows()
		{
			var rows = new List<(string, string)>
			{
				(ResStr(1), Current.Tool.No < 0 ? "" : $"{Current.Tool.No} {Current.Tool.Name}"),
				(ResStr(2), Current.Theme),
				(ResStr(3), Current.TargetValue),
			};
			if (Current.Cost.Enable) rows.Add((ResStr(4), Seq.GetCurrentCostSummary(Current)));
			rows.Add((ResStr(5), Current.Files.JoinStr("\n", x => x.Name)));
			return rows;
		}

		public void Draw()
		{
			if (Seq == null) return;
			var rows = Rows();
			grid.RowCount = rows.Count;
			for (var i = 0; i < rows.Count; i++)
			{
				grid[0, i].Value = rows[i].Name;
				grid[1, i].Value = rows[i].Value;
			}
			grid.ResizeAutoHeight();
		}

		/// <summary>The rows in two columns of the sheet from (offsetRow, offsetCol), offsetRow moved past them</summary>
		public void WriteExcel(ExcelWorksheet sheet, ref int offsetRow, ref int offsetCol)
		{
			foreach (var (name, value) in Rows())
			{
				offsetRow++;
				sheet.Cells[offsetRow, offsetCol + 1].Value = name;
				sheet.Cells[offsetRow, offsetCol + 2].Value = value;
			}
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get("CurrentInfoView", no);
	}
}
