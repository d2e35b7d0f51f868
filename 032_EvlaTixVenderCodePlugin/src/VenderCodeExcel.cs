/*
 * Saves a list of vender code entries to the first worksheet of an xlsx workbook and reads them
 * back into entries. The two Select methods show save and open dialogs and turn the chosen path
 * into a FileInfo for Write or Read. Write puts a header row and then one row per entry into four
 * text-formatted columns, shades the header and draws borders around the used range. Read checks
 * the A1 header, builds one entry per later row stamped with the viewer's login id, works out the
 * location category from the Factory cell, and keeps only rows that Test accepts.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using OfficeOpenXml;
using OfficeOpenXml.Style;

namespace EvlaTix.VenderCodePlugin
{
	internal static class VenderCodeExcel
	{
		private static string Extension
		{
			get
			{
				return "xlsx";
			}	
		}

		private static string VenderCode
		{
			get
			{
				return "VenderCode";
			}	
		}

		private static string DefaultWriteFilePath
		{
			get
			{
				// The default name joins the app name with the current date and time, so each
				// export suggests a new file in the viewer's document folder.
				return Path.Combine(Program.Viewer.DocPath,
				                    ViewerPlugin.AppName + "_" + DateTimeMixIn.ToYYMMDD(DateTime.Now, true) + "_" + DateTimeMixIn.ToHHMMSS(DateTime.Now, true) + "." + Extension);
			}	
		}
		
		#region SelectWriteFile
		
		public static FileInfo SelectWriteFile(IWin32Window owner)
		{
			var ret = StringMixIn.ToFile(KmSaveFileDialog.ShowAndOpen(owner as Control, Extension, DefaultWriteFilePath));
			return ret;
		}
		
		#endregion

		#region SelectReadFile

		public static FileInfo SelectReadFile(IWin32Window owner)
		{
			var ret = StringMixIn.ToFile(Ralvero.Common.Utils.SelectReadFile(owner, Extension, "", true));
			return ret;
		}

		#endregion

		#region Write

		public static void Write(FileInfo fileInfo, IList<VenderCodeInfo> venderCodeInfos)
		{
			// A null file, such as one passed straight from SelectWriteFile, makes Write do
			// nothing and leaves no workbook behind.
			if (fileInfo == null)
			{
				return;
			}
			
			var value = ExcelEPPlus.Write(fileInfo.FullName, book =>
			                           	{
			                           		var sheet = book.Worksheets.First();
			                           		var headerCount = 0;
			                           		
			                           		for (int i = 1; i <= 4; i++)
			                           		{
			                           			// Columns 1 to 4 use the Excel text format "@", so
			                           			// codes such as "007" keep their leading zeros
			                           			// instead of turning into numbers.
			                           			sheet.Column(i).Style.Numberformat.Format = "@";
			                           		}
			                           		
			                           		var headers = new string[]{VenderCode, "Country", "Company", "Factory"};
			                           		// With one header row, the entry at index 0 goes to
			                           		// row 2, index 1 to row 3, and so on.
			                           		headerCount = 1;
			                           		sheet.WriteHorizontally(1, 1, headers);
			                           		
			                           		foreach (var index in venderCodeInfos.Indexes())
			                           		{
			                           			var item = venderCodeInfos[index];
			                           			var row = index + 1 + headerCount;
			                           			sheet.Cells[row, 1].Value = item.VenderCode;
			                           			sheet.Cells[row, 2].Value = item.Country;
			                           			sheet.Cells[row, 3].Value = item.Company;
			                           			sheet.Cells[row, 4].Value = item.Factory;
			                           		}
			                           		
			                           		// This is read after the data is written, so Dimension
			                           		// covers every used column; row 1 is always filled, so
			                           		// Dimension is set even for an empty list.
			                           		var headerCells = sheet.Cells[1, 1, headerCount, sheet.Dimension.End.Column];
			                           		headerCells.Style.Fill.PatternType = ExcelFillStyle.Solid;
			                           		headerCells.Style.Fill.BackgroundColor.SetColor(Color.LightGray);
			                           		
			                           		var cells = sheet.Cells[1, 1, sheet.Dimension.End.Row, sheet.Dimension.End.Column];
			                           		// Columns are auto-fitted while the font is 15 and
			                           		// then set back to 11, so every column ends up wider
			                           		// than its 11-point text and gets some padding.
			                           		cells.Style.Font.Size = 15;
			                           		cells.AutoFitColumns();
			                           		cells.Style.Font.Size = 11;
			                           		
			                           		cells.Style.Border.Top.Style = ExcelBorderStyle.Thin;
			                           		cells.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
			                           		cells.Style.Border.Left.Style = ExcelBorderStyle.Thin;
			                           		cells.Style.Border.Right.Style = ExcelBorderStyle.Thin;
			                           	});
			// The result of ExcelEPPlus.Write is handled here by IfFalseThenException and is not
			// returned to the caller.
			value.IfFalseThenException();
		}

		#endregion

		#region Read

		public static List<VenderCodeInfo> Read(FileInfo fileInfo)
		{
			var ret = new List<VenderCodeInfo>();

			// Unlike Write, this method has no null check, so a null fileInfo throws a
			// NullReferenceException.
			ExcelEPPlus.Read(fileInfo.FullName, book =>
			                 {
			                 	var sheet = book.Worksheets.First();
			                 	
			                 	var headerRow = 1;
			                 	// A1 must exactly match the header that Write puts out; an empty
			                 	// A1 reads as "" and fails the check as well.
			                 	if (sheet.ReadCell(headerRow, 1, "") != VenderCode)
			                 	{
			                 		throw new Exception(ResStr(1));
			                 	}
			                 	
			                 	var firstDataRow = 2;
			                 	// Blank rows inside the used range become all-empty entries, and
			                 	// Test then drops them.
			                 	var lastDataRow = sheet.Dimension.End.Row;
			                 	for (int i = firstDataRow; i <= lastDataRow; i++)
			                 	{
			                 		var venderCodeInfo = new VenderCodeInfo
			                 		{
			                 			UserId = Program.Viewer.LoginId,
			                 			VenderCode = sheet.ReadCell(i, 1, ""),
			                 			Country = sheet.ReadCell(i, 2, ""),
			                 			Company = sheet.ReadCell(i, 3, ""),
			                 			Factory = sheet.ReadCell(i, 4, ""),
			                 		};
			                 		// Text in the Factory cell makes the category Factory;
			                 		// otherwise it is Company, even for a row that has only a
			                 		// Country.
			                 		venderCodeInfo.McLocationCategoryType = venderCodeInfo.Factory.IsNullOrWhiteSpace() ?  McLocationCategoryType.Company :  McLocationCategoryType.Factory;
			                 		if (Test(venderCodeInfo))
			                 		{
			                 			ret.Add(venderCodeInfo);
			                 		}
			                 	}
			                 });
			return ret;
		}

		#endregion
		
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("VenderCodeExcel", no);
		}
		
		/// <summary>
		/// Building and Line are not checked; a row with only Country filled still passes.
		/// </summary>
		internal static bool Test(VenderCodeInfo item)
		{
			return
				new string[] {item.VenderCode, item.Country, item.Company, item.Factory}.
				All(x => x.IsNullOrWhiteSpace()).Not(); // At least one is being filled in
		}
	}
}
