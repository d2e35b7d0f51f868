/*
 * Writes a ManMachineAllResult to an Excel workbook through EPPlus as three sheets. The Config
 * sheet holds the date range, the closing span and each work config's program names. The Chart
 * sheet holds the legend and chart pictures side by side. The Data sheet holds, for each machine,
 * the median duration per man-machine category followed by one column per multi-work. Each sheet
 * is first built as a Csv of rows and then laid out by Write from cell A1.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.WorkerDataLinkages;
using GalleVio;
using OfficeOpenXml;
using OfficeOpenXml.Drawing;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace EvlaTix.WorkerLinkagePlugin
{
	public static class ManMachineExcelSeq
	{
		public static void WriteToExcel(this ManMachineAllResult result, string filePath, Bitmap chartImg, Bitmap legendImg)
			=> ExcelEPPlus.Write(
				filePath,
				book =>
				{
					// Config reuses the workbook's first worksheet, so one must already exist; the
					// other two sheets are created with a blank name that their writers then
					// replace.
					WriteConfigSheet(book.Worksheets.First(), "Config", result);
					WriteChartSheet(EPPlusMixIn.Add(book.Worksheets, ""), "Chart", chartImg, legendImg);
					WriteDataSheet(EPPlusMixIn.Add(book.Worksheets, ""), "Data", result);
				});

		private static void WriteConfigSheet(ExcelWorksheet sheet, string name, ManMachineAllResult result)
		{
			sheet.Name = name;

			var csv = new Csv();
			csv.Add(ResStr(1), result.Config.StartDate.ToYYMMDD_HHMM());
			csv.Add(ResStr(2), result.Config.EndDate.ToYYMMDD_HHMM());
			// The closing span is written as a plain number of seconds, e.g. five minutes gives
			// 300.
			csv.Add(ResStr(3), result.Config.ClosingTimeSpan.TotalSeconds);

			foreach(var (_, conf) in result.Config.WorkConfigs)
			{
				// There is one row per work config: three labels interleaved with the machine name
				// and parts code, followed by every main program name.
				var head = new List<string>() { ResStr(4), conf.McName, ResStr(5), conf.PartsCode, ResStr(6) };
				csv.Add(head.Concat(conf.MainPrgNameList).ToList());
			}

			Write(sheet, csv);
		}

		private static void WriteChartSheet(ExcelWorksheet sheet, string name, Bitmap chartImg, Bitmap legendImg)
		{
			sheet.Name = name;
			// Mono's bitmaps have no resolution (0 dpi), on which EPPlus never finishes placing a picture
			foreach (var img in new[] { chartImg, legendImg }.Where(x => x.HorizontalResolution <= 0)) img.SetResolution(96, 96);
			// The legend keeps the default anchor, and the chart is then shifted right so that it
			// does not cover the legend.
			sheet.Drawings.AddPicture("Legend", legendImg);
			var chartPic = sheet.Drawings.AddPicture("Chart", chartImg);
			// Assumes about 64 pixels per column, plus one spare column, e.g. a 200 px legend
			// gives 200 / 64 = 3, then + 1 = 4 columns.
			int addingCol = legendImg.Width / (128 / 2) + 1;
			// Both anchors move by the same amount, so the chart keeps its width.
			chartPic.From.Column += addingCol;
			chartPic.To.Column += addingCol;
		}

		private static void WriteDataSheet(ExcelWorksheet sheet, string name, ManMachineAllResult result)
		{
			sheet.Name = name;

			var csv = new Csv();
			// Every machine appends its own block of rows to the one shared Csv, which is never
			// cleared between machines.
			foreach (var (mcId, median) in result.MedianResult)
			{
				string mcName = result.Mcs.ValueOrDefault(mcId)?.Name;

				// The first three cells of each row are the name (or blank), a label and the
				// median value (or blank), so multi-work values line up from column four on.
				var times = new List<string>() { "", ResStr(7), "" };
				var dates = new List<string>() { "", ResStr(8), "" };
				var durations = new List<string>() { "", ResStr(9), "" };
				var workUnitDates = new List<string>() { mcName, ResStr(10), "" };
				var workUnitTimes = new List<string>() { mcName, ResStr(11), "" };
				var medMcResults = new List<string>() { mcName, ResStr(12), median.Duration.ToHHMMSS() };

				// OrderBy on a bool puts false first, so after Reverse the rows run
				// Process_InsideWork, Process_OutsideWork, Process_Other, Process_Unknown,
				// Stop_InsideWork, Stop_OutsideWork, Stop_Other, Stop_MultiWork, Stop_Unknown,
				// then other types, with AreaMcId and AreaId descending within a type; Detail is
				// already grouped by key, so ToDictionary sees each key once.
				var medManMachineResults =
					median.Detail
					.Select(x => new { Key = x.Key, Element = x })
					.OrderBy(x => x.Key.ManMachineType == ManMachineType.Process_InsideWork)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Process_OutsideWork)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Process_Other)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Process_Unknown)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Stop_InsideWork)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Stop_OutsideWork)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Stop_Other)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Stop_MultiWork)
					.ThenBy(x => x.Key.ManMachineType == ManMachineType.Stop_Unknown)
					.ThenBy(x => x.Key.AreaMcId)
					.ThenBy(x => x.Key.AreaInfo?.AreaId)
					.Reverse()
					.ToDictionary(
						keyVal => keyVal.Key,
						keyVal => new List<string> { mcName, keyVal.Key.ToStr(), keyVal.Element.Duration.ToHHMMSS() });

				foreach (var multiWork in result.MultiWorks)
				{
					// Both lookups index by mcId directly, so each multi-work needs an entry for
					// every machine in MedianResult or a KeyNotFoundException is thrown.
					var multiWorkMcResult = multiWork.Result[mcId];
					times.Add(multiWork.MultiBeginDate.ToYYMMDD_HHMMSS());
					dates.Add(multiWork.MultiEndDate.ToYYMMDD_HHMMSS());
					durations.Add(multiWork.MultiDuration.ToHHMMSS());
					workUnitDates.Add(multiWork.WorkUnitDic[mcId].BeginDate.ToYYMMDD_HHMMSS());
					workUnitTimes.Add(multiWork.WorkUnitDic[mcId].EndDate.ToYYMMDD_HHMMSS());
					medMcResults.Add(multiWorkMcResult.Duration.ToHHMMSS());

					foreach(var medManMachineKey in medManMachineResults.Keys)
					{
						var medManMachineResult = medManMachineResults[medManMachineKey];
						// Matching uses key equality; a category missing from this multi-work
						// leaves a blank cell to keep the columns aligned, and a category found
						// only in the multi-work gets no row.
						var multiManMachine = multiWorkMcResult.Detail.FirstOrDefault(x => x.Key == medManMachineKey);
						medManMachineResult.Add(multiManMachine?.Duration.ToHHMMSS() ?? "");
					}
				}

				csv.AddMany(times, dates, durations, workUnitDates, workUnitTimes, medMcResults);
				csv.AddRange(medManMachineResults.Values);

				// Runs once per machine with the Csv built so far, and each pass rewrites from row
				// 1, so the last pass leaves every block; with no medians, the sheet is never
				// written.
				Write(sheet, csv);
			}
		}

		private static void Write(ExcelWorksheet sheet, Csv csv)
		{
			// The index is zero-based, hence the + 1 for Excel's one-based rows.
			foreach (var (items, i) in csv.AndIndex())
			{
				sheet.WriteHorizontally(i + 1, 1, items);
			}

			sheet.Cells[1, 1, sheet.Dimension.End.Row, sheet.Dimension.End.Column].AutoFitColumns();
		}

		/// <summary>
		/// Looks up numbered text in the "ManMachineExcelSeq" resource section.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ManMachineExcelSeq", no);
	}
}
