/*
 * Writes and reads a parts information sheet that holds part number, name and material.
 * CreatePartsInfoSheet appends the sheet to a workbook during export. ImportExcel reads such a
 * workbook back in two passes: CheckHeader finds the columns of the three headers in row 1, and
 * ReadExcel then reads the data rows and merges repeated part numbers. ToUpdateData matches the
 * result against the given part numbers and writes changed names and materials into those objects.
 * It returns update arguments only for parts that actually changed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib.Mc;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using OfficeOpenXml;
using OfficeOpenXml.Style;
using Action = Ralvero.Common.Action;

namespace EvlaTix.Parts3DDatabase
{
	/// <summary>
	/// Column numbers of the three headers; each one stays at ErrIndex until CheckHeader finds it.
	/// </summary>
	class PartsInfoHeaderIndex
	{
		public const int ErrIndex = -1;

		public int PartsNum { get; set; } = ErrIndex;

		public int PartsName { get; set; } = ErrIndex;

		public int Material { get; set; } = ErrIndex;

		/// <summary>
		/// True while any of the three columns is still unknown; CheckHeader loops on it, and
		/// ReadExcel rejects the file if it is still true afterwards.
		/// </summary>
		public bool HasErr => 
			this.PartsNum <= ErrIndex ||
			this.PartsName <= ErrIndex ||
			this.Material <= ErrIndex;
	}

	static class PartsInfoExcelSeq
	{
		private const string PartsNumHeader = "PartNumber";

		private const string PartsNameHeader = "PartName";

		private const string MaterialHeader = "Material";

		/// <summary>
		/// A cell holding exactly this value is read as empty by ToInputData.
		/// </summary>
		private const string InvalidExcelValue = "*";

		private static string SheetName => "PartsInfos";

		public static void CreatePartsInfoSheet(IList<PartsNums> baseData, ExcelWorkbook wb)
		{
			ExcelWorksheet sheet = wb.Worksheets.Add(PartsInfoExcelSeq.SheetName);
			List<string> headers = new List<string>{ PartsInfoExcelSeq.PartsNumHeader, PartsInfoExcelSeq.PartsNameHeader, PartsInfoExcelSeq.MaterialHeader };
			for (int i = 0; i < headers.Count; i++)
			{
				sheet.WriteCell(1, i + 1, headers[i], false);
			}
			for (int i2 = 0; i2 < baseData.Count; i2++)
			{
				int row = i2 + 2;
				PartsNums parts = baseData[i2];
				sheet.WriteCell(row, 1, parts.PartsNum, false);
				sheet.WriteCell(row, 2, parts.PartsName, false);
				sheet.WriteCell(row, 3, parts.PartsMaterial, false);
			}
			// Explicitly sized range covering the header and data rows; with two parts it spans
			// A1:C3.
			ExcelRange range = sheet.Cells[1, 1, baseData.Count + 1, headers.Count];
			range.AutoFitColumns();
			range.Style.Border.Top.Style = ExcelBorderStyle.Thin;
			range.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
			range.Style.Border.Left.Style = ExcelBorderStyle.Thin;
			range.Style.Border.Right.Style = ExcelBorderStyle.Thin;
		}

		public static List<UpdatePartsNumInfoArgs> ImportExcel(string excelPath, List<PartsNums> targetNums)
		{
			List<PartsInfoForExcel> excelInfos = PartsInfoExcelSeq.ReadExcel(excelPath);
			return PartsInfoExcelSeq.ToUpdateData(excelInfos, targetNums);
		}

		private static ExcelWorksheet GetTargetSheet(ExcelWorkbook wb)
		{
			// The sheet-name match ignores case; when no PartsInfos sheet exists, the sheet at
			// index 1 of Sheets(wb) is used instead.
			ExcelWorksheet sheet = EPPlusMixIn.Sheets(wb).FirstOrDefault((ExcelWorksheet x) => x.Name.EqualsIgnoreCase(PartsInfoExcelSeq.SheetName));
			if (sheet == null)
			{
				sheet = EPPlusMixIn.Sheets(wb)[1];
			}
			return sheet;
		}

		private static PartsInfoHeaderIndex CheckHeader(string excelPath)
		{
			PartsInfoHeaderIndex index = new PartsInfoHeaderIndex();
			if ((ExcelEPPlus.Read(excelPath, delegate (ExcelWorkbook wb)
			{
				ExcelWorksheet sheet = GetTargetSheet(wb);
				int col = 1;
				// Scans row 1 from left to right until all three headers are found; empty cells in
				// columns 1 to 3 are skipped, but the first empty cell past column 3 ends the
				// scan, so headers to its right are not read.
				while (index.HasErr)
				{
					string headerCellString = sheet.Cells[1, col].GetValueOrDefault("").Trim();
					if (col > 3 && headerCellString.IsNullOrEmpty())
					{
						break;
					}
					// Copied so each delegate captures this column's number rather than col, which
					// is incremented afterwards.
					int localIndex = col;
					headerCellString.Switch().Case((string x) => x.EqualsIgnoreCase(PartsInfoExcelSeq.PartsNumHeader), delegate
					{
						// A header that has already been found keeps its first column, so
						// duplicate headers further right are ignored.
						if (index.PartsNum > -1)
						{
							return;
						}
						index.PartsNum = localIndex;
					}).Case((string x) => x.EqualsIgnoreCase(PartsInfoExcelSeq.PartsNameHeader), delegate
					{
						if (index.PartsName > -1)
						{
							return;
						}
						index.PartsName = localIndex;
					}).Case((string x) => x.EqualsIgnoreCase(PartsInfoExcelSeq.MaterialHeader), delegate
					{
						if (index.Material > -1)
						{
							return;
						}
						index.Material = localIndex;
					});
					col++;
				}
			})).Not())
			{
				// A false result from ExcelEPPlus.Read aborts the import.
				Program.ThrowException();
			}
			return index;
		}

		private static List<PartsInfoForExcel> ReadExcel(string excelPath)
		{
			List<PartsInfoForExcel> ret = new List<PartsInfoForExcel>();
			PartsInfoHeaderIndex headerInfo = PartsInfoExcelSeq.CheckHeader(excelPath);
			if (headerInfo.HasErr)
			{
				// Missing headers abort the import with a message naming all three expected
				// headers.
				Program.ThrowException(string.Format(ResStr(1), PartsInfoExcelSeq.PartsNumHeader, PartsInfoExcelSeq.PartsNameHeader, PartsInfoExcelSeq.MaterialHeader));
			}
			if (ExcelEPPlus.Read(excelPath, delegate (ExcelWorkbook wb)
			{
				ExcelWorksheet sheet = GetTargetSheet(wb);
				// Data starts just below the header row and ends at the first row whose trimmed
				// part number is empty.
				int row = 2;
				while (true)
				{
					// Part numbers are trimmed and upper-cased; names and materials are kept raw
					// until ToInputData processes them.
					string pNum = sheet.Cells[row, headerInfo.PartsNum].GetValueOrDefault("").Trim().ToUpper();
					string pName = sheet.Cells[row, headerInfo.PartsName].GetValueOrDefault("");
					string material = sheet.Cells[row, headerInfo.Material].GetValueOrDefault("");
					if (pNum.IsNullOrEmpty())
					{
						break;
					}
					// Rows that repeat a part number, as judged by PartsNumSeq.EqualsPartsNum,
					// merge into the first entry, where the first non-empty name and material win.
					// For example, rows (A1, *, Steel) and (A1, Bolt, Iron) give name Bolt and
					// material Steel.
					PartsInfoForExcel excelInfo = ret.FirstOrDefault((PartsInfoForExcel x) => PartsNumSeq.EqualsPartsNum(x.PartsNum, pNum));
					if (excelInfo == null)
					{
						excelInfo = new PartsInfoForExcel
						{
							PartsNum = pNum
						};
						ret.Add(excelInfo);
					}
					if (excelInfo.DataIsComp.Not())
					{
						string tempPartsName = PartsInfoExcelSeq.ToInputData(pName);
						if (tempPartsName.IsNullOrEmpty().Not() && excelInfo.PartsName.IsNullOrEmpty())
						{
							excelInfo.PartsName = tempPartsName;
						}
						string tempMaterial = PartsInfoExcelSeq.ToInputData(material);
						if (tempMaterial.IsNullOrEmpty().Not() && excelInfo.Material.IsNullOrEmpty())
						{
							excelInfo.Material = tempMaterial;
						}
					}
					row++;
				}
			}).Not())
			{
				Program.ThrowException();
			}
			return ret;
		}

		/// <summary>
		/// Null or empty input becomes "". The "*" marker is checked before trimming, so " * " is
		/// trimmed to "*" and kept.
		/// </summary>
		private static string ToInputData(string value)
		{
			if (value.IsNullOrEmpty())
			{
				return "";
			}
			if (value.Equals(PartsInfoExcelSeq.InvalidExcelValue))
			{
				value = "";
			}
			value = value.Trim();
			return value;
		}

		private static List<UpdatePartsNumInfoArgs> ToUpdateData(List<PartsInfoForExcel> excelInfos, List<PartsNums> targetNums)
		{
			List<UpdatePartsNumInfoArgs> ret = new List<UpdatePartsNumInfoArgs>();
			foreach (PartsInfoForExcel excelInfo in excelInfos)
			{
				// Excel rows whose part number is not in targetNums are dropped.
				PartsNums updateData = targetNums.FirstOrDefault((PartsNums x) => PartsNumSeq.EqualsPartsNum(x.PartsNum, excelInfo.PartsNum));
				if (updateData != null)
				{
					bool isUpdate = false;
					// Empty Excel values never clear existing data, and a difference in letter
					// case alone does not count as a change.
					if (excelInfo.PartsName.IsNullOrEmpty().Not() && excelInfo.PartsName.EqualsIgnoreCase(updateData.PartsName).Not())
					{
						// The matching PartsNums object in targetNums is modified in place and is
						// also referenced by the returned argument.
						updateData.PartsName = excelInfo.PartsName;
						isUpdate = true;
					}
					if (excelInfo.Material.IsNullOrEmpty().Not() && excelInfo.Material.EqualsIgnoreCase(updateData.PartsMaterial).Not())
					{
						updateData.PartsMaterial = excelInfo.Material;
						isUpdate = true;
					}
					if (isUpdate.Not())
					{
						continue;
					}
					ret.Add(new UpdatePartsNumInfoArgs
					{
						TargetNums = updateData,
						Material = updateData.PartsMaterial,
						PartsName = updateData.PartsName
					});
				}
			}
			return ret;
		}

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("PartsInfoExcelSeq", no);
		}
	}
}
