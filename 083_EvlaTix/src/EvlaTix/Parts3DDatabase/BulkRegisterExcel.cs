/*
 * Exports the outcome of a bulk 3D model registration to an Excel workbook with three sheets: a
 * per-file summary, the parts that were registered, and the parts that were not.
 * SetWriteFileWithDialog must run first to choose the target file, because Write does nothing
 * while FileInfo is null. Inside the workbook callback the first existing worksheet is renamed to
 * the summary, and the two detail sheets are added after it. Each sheet is filled from a row list
 * built by one of the Create...Data methods and written by WriteSheet. Once all sheets are filled,
 * each one gets auto-fitted columns and thin borders over its used range.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using OfficeOpenXml.Style;
using Action = Ralvero.Common.Action;

namespace EvlaTix.Parts3DDatabase
{
	public class BulkRegisterExcel
	{
		/// <summary>
		/// One collection per source file, each holding the per-part results; the same list feeds
		/// all three sheets.
		/// </summary>
		private readonly IList<BulkRegisterResultCollection> Results;
			
		private string Extension => "xlsx";

		private string FileName => "RegisterParts3DModelResult_" + DateTimeMixIn.ToYYMMDD(DateTime.Now, true);

		private string SummerySheetName => "Summery";

		private string RegisteredSheetName => "Registered";

		private string NotRegisteredSheetName => "NOT_Registered";

		public FileInfo FileInfo { get; private set; }

		public BulkRegisterExcel(IList<BulkRegisterResultCollection> results)
		{
			this.Results = results;
		}

		public void Write(IWin32Window owner)
		{
			// A null FileInfo means no file has been chosen through SetWriteFileWithDialog, so the
			// export ends without any progress or message.
			if (this.FileInfo == null)
			{
				return;
			}
			Skin.Progress(ResStr2(1), delegate ()
			{
				BoolMixIn.IfFalseThenException(ExcelEPPlus.Write(this.FileInfo.FullName, delegate (OfficeOpenXml.ExcelWorkbook book)
				{
					OfficeOpenXml.ExcelWorksheet summerySheet = book.Worksheets.First<OfficeOpenXml.ExcelWorksheet>();
					summerySheet.Name = this.SummerySheetName;
					this.WriteSummerySheet(summerySheet);
					this.WriteRegisteredSheet(book.Worksheets.Add(this.RegisteredSheetName));
					this.WriteNotRegisteredSheet(book.Worksheets.Add(this.NotRegisteredSheetName));
					// Every sheet holds at least its header row, so Dimension has a used range
					// here even when Results is empty.
					foreach (OfficeOpenXml.ExcelWorksheet sheet in book.Worksheets)
					{
						OfficeOpenXml.ExcelRange range = sheet.Cells[1, 1, sheet.Dimension.End.Row, sheet.Dimension.End.Column];
						range.AutoFitColumns();
						range.Style.Border.Top.Style = ExcelBorderStyle.Thin;
						range.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
						range.Style.Border.Left.Style = ExcelBorderStyle.Thin;
						range.Style.Border.Right.Style = ExcelBorderStyle.Thin;
					}
					return;
				}));
				return;
			});
			Toast.Show(ResStr2(2));
		}

		private void WriteSummerySheet(OfficeOpenXml.ExcelWorksheet sheet)
		{
			this.WriteSheet(sheet, this.CreateSummeryData());
			// Colours the Registered and NOT Registered header cells to match the black and red
			// tabs of the two detail sheets.
			sheet.Cells[1, 2].Style.SetColor(Color.White, Color.Black);
			sheet.Cells[1, 3].Style.SetColor(Color.White, Color.Red);
		}

		private void WriteRegisteredSheet(OfficeOpenXml.ExcelWorksheet sheet)
		{
			this.WriteSheet(sheet, this.CreateRegisteredData());
			this.SetHeaderColor(sheet, Color.White, Color.Black);
			sheet.TabColor = Color.Black;
		}

		private void WriteNotRegisteredSheet(OfficeOpenXml.ExcelWorksheet sheet)
		{
			this.WriteSheet(sheet, this.CreateNotRegisteredData());
			this.SetHeaderColor(sheet, Color.White, Color.Red);
			sheet.TabColor = Color.Red;
		}

		private void SetHeaderColor(OfficeOpenXml.ExcelWorksheet sheet, Color fontColor, Color backColor)
		{
			sheet.Cells[1, 1, 1, sheet.Dimension.End.Column].Style.SetColor(fontColor, backColor);
		}

		/// <summary>
		/// Converts zero-based list positions to EPPlus's one-based cells, so data[0][0] lands in
		/// A1 and data[2][1] lands in B3; rows may differ in length.
		/// </summary>
		private void WriteSheet(OfficeOpenXml.ExcelWorksheet sheet, List<IList<string>> data)
		{
			foreach (int row in data.Indexes<IList<string>>())
			{
				foreach (int column in data[row].Indexes<string>())
				{
					sheet.WriteCell(row + 1, column + 1, data[row][column], false);
				}
			}
		}

		private List<IList<string>> CreateSummeryData()
		{
			string[] header = new string[]
			{
				"File Name",
				"Registered",
				"NOT Registered",
				"Annotation"
			};
			List<IList<string>> ret = new List<IList<string>>();
			ret.Add(header);
			foreach (BulkRegisterResultCollection result in this.Results)
			{
				ret.Add(new string[]
				{
					result.FileName,
					result.SuccessCount.ToString(),
					result.FailCount.ToString(),
					result.Message
				});
			}
			return ret;
		}

		private List<IList<string>> CreateRegisteredData()
		{
			string[] header = new string[]
			{
				"PartsNum",
				"File Name"
			};
			List<IList<string>> ret = new List<IList<string>>();
			ret.Add(header);
			// Flattens all collections into one list, so a part that appears under several files
			// gives one row per file.
			foreach (BulkRegisterResultCollection results in this.Results)
			{
				foreach (BulkRegisterResult result in results)
				{
					if (result.Success)
					{
						ret.Add(new string[]
						{
							result.PartsNum,
							result.FileName
						});
					}
				}
			}
			return ret;
		}

		private List<IList<string>> CreateNotRegisteredData()
		{
			string[] header = new string[]
			{
				"PartsNum",
				"File Name",
				"Annotation"
			};
			List<IList<string>> ret = new List<IList<string>>();
			ret.Add(header);
			foreach (BulkRegisterResultCollection results in this.Results)
			{
				foreach (BulkRegisterResult result in results)
				{
					// Failed rows carry FailReason, the same value whose presence made Success
					// false.
					if (!result.Success)
					{
						ret.Add(new string[]
						{
							result.PartsNum,
							result.FileName,
							result.FailReason
						});
					}
				}
			}
			return ret;
		}

		/// <summary>
		/// Proposes a dated default name in the viewer's document folder and stores whatever file
		/// the dialog returns, for Write to use later.
		/// </summary>
		public void SetWriteFileWithDialog(Form owner)
		{
			FileInfo file = DirectoryInfoMixIn.GetFile(StringMixIn.ToDir(Program.Viewer.DocPath), this.FileName + "." + this.Extension);
			this.FileInfo = KmSaveFileDialogMixIn.SelectWriteFileAndOpen(file, owner, this.Extension);
		}

		private static string ResStr2(int no)
		{
			return Parts3DExcel.ResStr.Get("BulkRegisterExcel", no);
		}
	}
}
