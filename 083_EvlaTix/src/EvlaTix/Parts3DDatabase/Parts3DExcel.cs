/*
 * Exports all part numbers together with their registered 3D model files to an Excel workbook.
 * Write asks for a target file and fills the first worksheet with one row per part from
 * GetWriteData. It then lets PartsInfoExcelSeq append a second sheet with names and materials.
 * CreateRowDataList builds the rows lazily by collecting every file path recorded for a part, and
 * GetHeader sizes the header row to the part with the most files.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.Parts3DDatabase.Resources;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using OfficeOpenXml.Style;
using Action = Ralvero.Common.Action;

namespace EvlaTix.Parts3DDatabase
{
	internal class Parts3DExcel
	{
		/// <summary>
		/// Shared resource lookup, also used by BulkRegisterExcel for its own messages.
		/// </summary>
		public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

		private readonly IList<PartsNums> AllNumList;
			
		private readonly IList<Parts3DData> Parts3DDatas;
			
		private string Extension => "xlsx";

		private string FileName => "Parts3DModelDB_" + DateTimeMixIn.ToYYMMDD(DateTime.Now, true);

		private string SheetName => "ModelFile";

		public Parts3DExcel(IList<PartsNums> allNumList, IList<Parts3DData> parts3DDatas)
		{
			this.AllNumList = allNumList;
			this.Parts3DDatas = parts3DDatas;
		}

		public void Write(Control owner)
		{
			FileInfo srcFile = DirectoryInfoMixIn.GetFile(StringMixIn.ToDir(Program.Viewer.DocPath), this.FileName + "." + this.Extension);
			FileInfo file = KmSaveFileDialogMixIn.SelectWriteFileAndOpen(srcFile, owner, this.Extension);
			// A null file ends the export before any progress bar or message is shown.
			if (file == null)
			{
				return;
			}
			Skin.Progress(ResStr2(1), delegate ()
			{
				BoolMixIn.IfFalseThenException(ExcelEPPlus.Write(file.FullName, delegate (OfficeOpenXml.ExcelWorkbook book)
				{
					List<List<string>> writeData = this.GetWriteData();
					OfficeOpenXml.ExcelWorksheet sheet = book.Worksheets.First<OfficeOpenXml.ExcelWorksheet>();
					foreach (int row in writeData.Indexes<List<string>>())
					{
						foreach (int column in writeData[row].Indexes<string>())
						{
							sheet.WriteCell(row + 1, column + 1, writeData[row][column], false);
						}
					}
					sheet.Name = this.SheetName;
					OfficeOpenXml.ExcelRange range = sheet.Cells[1, 1, sheet.Dimension.End.Row, sheet.Dimension.End.Column];
					range.AutoFitColumns();
					range.Style.Border.Top.Style = ExcelBorderStyle.Thin;
					range.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
					range.Style.Border.Left.Style = ExcelBorderStyle.Thin;
					range.Style.Border.Right.Style = ExcelBorderStyle.Thin;
					PartsInfoExcelSeq.CreatePartsInfoSheet(this.AllNumList, book);
				}));
			});
			Toast.Show(ResStr2(2));
		}

		private List<List<string>> GetWriteData()
		{
			// Materialised once because the rows are enumerated twice, once for the header width
			// and once for the output; otherwise the lazy CreateRowDataList would rescan
			// Parts3DDatas. For example, if one part has 2 files and another has none, the header
			// gets File1 and File2 columns and the second part's row holds only its two leading
			// cells.
			List<RowData> rows = this.CreateRowDataList().ToList<RowData>();
			return (from x in this.GetHeader(rows.MaxOrDefault((RowData x) => x.CadFileNames.Count, 0)).Concat(rows)
				select x.ToStringList()).ToList<List<string>>();
		}

		private IEnumerable<RowData> GetHeader(int cadFileMaxCount)
		{
			yield return new RowData
			{
				PartsNum = "PartsNum",
				Presence = "3D Model Presence",
				CadFileNames = Enumerable.Range(1, cadFileMaxCount).Select((int i) => $"3D CAD File{i} Name").ToList()
			};
		}

		private IEnumerable<RowData> CreateRowDataList()
		{
			foreach (PartsNums partsNum in this.AllNumList)
			{
				// Scans all model data for each part, so the cost grows with the number of parts
				// times the number of models.
				List<string> paths = (from x in this.Parts3DDatas
					where x.PartsNum == partsNum.PartsNum
					select x.FilePath).ToList();
				// Presence is "P" when at least one path exists and "NoData" otherwise;
				// CadFileNames keeps the paths in Parts3DDatas order.
				RowData ret = new RowData
				{
					PartsNum = partsNum.PartsNum,
					Presence = (paths.Any() ? "P" : "NoData"),
					CadFileNames = paths
				};
				yield return ret;
			}
		}

		private static string ResStr2(int no)
		{
			return ResStr.Get("Parts3DExcel", no);
		}

		private class RowData
		{
			public string PartsNum { get; set; }

			public string Presence { get; set; }

			public List<string> CadFileNames { get; set; } = new List<string>();

			/// <summary>
			/// Yields PartsNum, then Presence, then one cell per file name, in that order.
			/// </summary>
			public List<string> ToStringList()
			{
				return (from x in new List<string> { this.PartsNum, this.Presence }.Concat(this.CadFileNames)
					select x).ToList();
			}
		}
	}
}
