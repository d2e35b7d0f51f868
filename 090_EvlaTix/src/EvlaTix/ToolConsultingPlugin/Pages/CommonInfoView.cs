using System.Collections.Generic;
using GalleVio;
using System.Windows.Forms;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
	/// <summary>What all items of a consulting share: the client, the tool maker, the machine and the process</summary>
	class CommonInfoView : UserControl
	{
		readonly InfoGrid grid = new InfoGrid { Dock = DockStyle.Fill, Name = "grid" };

		ConsultingSeq Seq { get; set; }

		public CommonInfoView()
		{
			Height = 220;
			Controls.Add(grid);
			grid.Init(Gui.VeryDarkBackColor);
			grid.ColumnCount = 2;
			grid.InitHeaderColumn(grid.Columns[0]);
			grid.Columns[0].Width = 160;
			grid.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
		}

		public void Init(ConsultingSeq seq)
		{
			Seq = seq;
			Draw();
		}

		List<(string Name, string Value)> Rows()
		{
			var info = Seq.Info;
			return new List<(string, string)>
			{
				(ResStr(1), $"{info.Mc.Company} {info.Client.UserName}"),
				(ResStr(2), $"{info.Maker.Company} {info.Maker.UserName}"),
				(ResStr(3), info.Mc.McStr(" - ")),
				(ResStr(4), info.Mc.ShankType),
				(ResStr(5), info.Process.Valid ? info.Process.StartDate.ToYYMMDD_HHMMSS() : ""),
				(ResStr(6), $"{info.Process.MainPrgNo} {info.Process.ProcessName}"),
				(ResStr(7), $"{info.Process.WorkPartsNo} {info.Process.WorkPartsName}"),
				(ResStr(8), info.Process.Material),
			};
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
		}

		public void WriteExcel(ExcelWorksheet sheet, ref int rowNo)
		{
			foreach (var (name, value) in Rows())
			{
				rowNo++;
				sheet.Cells[rowNo, 1].Value = name;
				sheet.Cells[rowNo, 2].Value = value;
			}
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CommonInfoView), no);
	}
}
