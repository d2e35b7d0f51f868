/*
 * Exports a program evaluation result to an Excel workbook through EPPlus. Output(Form) asks for a
 * file path, and Output(ExcelWorkbook) builds a hidden chart-source sheet and then a visible
 * result sheet whose stacked bar chart reads its series from that hidden sheet. The constructors
 * fix the data for the run. From a sequence they take the result, the revaluation result and the
 * cut result; from a cut result they use one result for both and no machine header. IsRevalOutput
 * adds a revaluated score column and a third chart series, and CreateSheet sets column widths from
 * what each sheet build returns.
 */
#region  Using
using System;

using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using OfficeOpenXml.Style;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;

using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio.ProgramEvaluations;
using ProgramEvaluationResultAndConfig = System.ValueTuple<
	GalleVio.ProgramEvaluations.ProgramEvaluationResultItem,
	GalleVio.ProgramEvaluations.ProgramEvaluationConfigItem,
	double
>;
#endregion

namespace EvlaTix.ProgramEvaluationPlugin
{
	partial class ProgramEvaluationExcel
	{
		/// <summary>
		/// Result supplies every table row, while RevaluationResult supplies the revaluated scores
		/// and the increase series.
		/// </summary>
		GalleVio.ProgramEvaluations.ProgramEvaluationResult Result { get; }
		GalleVio.ProgramEvaluations.ProgramEvaluationResult RevaluationResult { get; }
		/// <summary>
		/// When this is null, the result sheet has no machine header rows and its content starts at
		/// row 1.
		/// </summary>
		public EvlaTix.KMLib.Work.CutResult CutResult { get; private set; }
		bool IsRevalOutput { get; }

		public ProgramEvaluationExcel(
			ProgramEvaluationSeq seq,
			bool isRevalOutput)
		{
			Result = seq.Result;
			RevaluationResult = seq.RevaluationResult;
			CutResult = seq.CutResult;
			IsRevalOutput = isRevalOutput;
		}

		public ProgramEvaluationExcel(EvlaTix.KMLib.Work.ICutResult cutResult)
		{
			Result = cutResult.TargetPathResult.GetProgramEvaluationResult();
			// Both properties point to the same result here, so every revaluation increase written
			// to the source sheet is 0.
			RevaluationResult = Result;
			CutResult = null;
			IsRevalOutput = false;
		}

		public void Output(Form form)
		{
			var tpl = System.IO.Path.Combine(Program.Viewer.DocPath, "ProgramEvaluationResult_" + DateTime.Now.ToYYMMDD_HHMM(true) + ".xlsx");
			var output = KmSaveFileDialog.ShowAndOpen(form, "*", tpl);
			// An empty path means no file was chosen, so Program.ThrowCancel is called instead of
			// writing.
			if (output.IsNullOrEmpty())
			{
				Program.ThrowCancel();
			}
			ExcelEPPlus.Write(output, "", book =>
			{
				Skin.Progress(ResStr(1), () =>
				{
					var success = Output(book);
					// Any sheet not in the returned list is deleted, so when Result is invalid and
					// the list is empty, every worksheet is removed.
					book.Worksheets.Where(s => !(success.Contains(s))).ToList().ForEach(s => book.Worksheets.Delete(s));
				});
			}).IfFalseThenException();
		}

		public List<ExcelWorksheet> Output(ExcelWorkbook book)
		{
			var success = new List<ExcelWorksheet>();

			// Result.Valid が有効でないときは何もしない
			if (!Result.Valid)
			{
				return success;
			}

			// The source sheet is built first because the chart on the result sheet references its
			// cells, and VeryHidden keeps it off the sheet tabs while the chart still reads it.
			var gsrcSheet = CreateGraphSourceSheet(book);
			gsrcSheet.Hidden = eWorkSheetHidden.VeryHidden;
			success.Add(gsrcSheet);
			success.Add(CreateResultSheet(book, gsrcSheet));
			return success;
		}

		ExcelWorksheet CreateSheet(ExcelWorkbook book, string name, Func<ExcelWorksheet, List<(int, int)>> action)
		{
			name = book.Worksheets.NewSheetName(name);
			var sheet = book.Worksheets.Add(name);

			sheet.DefaultColWidth = 30;
			// The build fills the sheet and returns (column, width) pairs for the columns that
			// must keep a fixed width.
			var fixedWidths = action(sheet);
			// Only visible columns 1 to 99 are sized. An unlisted column is autofitted between 10
			// and 100 and then widened by 5, so a fit of 20 ends as 25.
			for (int i = 1; i < 100; ++i)
			{
				if (sheet.Column(i).Hidden)
				{
					continue;
				}
				var matches = fixedWidths.Where(x => x.Item1 == i);
				if (matches.Any())
				{
					sheet.Column(i).Width = matches.First().Item2;
				}
				else
				{
					sheet.Column(i).AutoFit(10, 100);
					sheet.Column(i).Width += 5;
				}
			}
			return sheet;
		}

		void WriteCell(ExcelRange cell, int row, int col, object value, bool isHeader = false, bool isWrapText = false)
		{
			// A header also turns on text wrapping, just as isWrapText does.
			cell.WriteCell(row, col, value, isHeader || isWrapText);
			cell.Offset(row, col).Style.Border.BorderAround(ExcelBorderStyle.Thin);
			if (isHeader)
			{
				cell.Offset(row, col).Style.SetColor(Color.Black, Color.WhiteSmoke);
				cell.Offset(row, col).Style.Font.Size = 7.5f;
			}
		}

		void MergeCellAndSetFixedHeight(ExcelWorksheet sheet, ExcelRange cell, int row, int col, int spanNum, bool isHeader = false, int height = 0)
		{
			// The merge covers spanNum + 1 cells, so column offset 4 with span 3 merges offsets 4
			// to 7.
			var merged = cell.GetRange(row, col, row, col + spanNum);
			merged.Merge = true;
			merged.Style.Border.BorderAround(ExcelBorderStyle.Thin);
			// The alignment and height go on the whole sheet row, so they affect every cell in
			// that row and not just the merged range.
			int row2 = cell.Start.Row + row;
			var r = sheet.Row(row2);
			if (!isHeader)
			{
				merged.Style.WrapText = true;
				r.Style.HorizontalAlignment = ExcelHorizontalAlignment.Left;
				r.Style.VerticalAlignment = ExcelVerticalAlignment.Top;
			}
			if (height != 0)
			{
				r.Height = height;
			}
		}

		ExcelWorksheet CreateGraphSourceSheet(ExcelWorkbook book)
		{
			return CreateSheet(book, "srcdata", sheet =>
			{
				var cell = sheet.Cells[1, 1];

				var scoreTable = GetScoreTable();
				// Only the source data is reversed; the visible table on the result sheet keeps
				// the original order.
				scoreTable.Reverse();
				scoreTable.ForEach((row, x) => WriteCell(cell, row, 0, x.Item1, true));
				// The score goes to column B when Item4 is true and to column C otherwise, so each
				// bar shows its score in blue or in gold but never in both.
				scoreTable.ForEach((row, x) => WriteCell(cell, row, 1, x.Item4 ? x.Item2 : 0));
				scoreTable.ForEach((row, x) => WriteCell(cell, row, 2, !x.Item4 ? x.Item2 : 0));
				// Column D holds only the increase of Item3 over Item2, so 60 and 75 give 15,
				// while 60 and 50 give 0.
				scoreTable.ForEach((row, x) => WriteCell(cell, row, 3, Math.Max(x.Item3 - x.Item2, 0)));

				// The empty list lets every column of the source sheet autofit.
				return new List<(int, int)>{};
			});
		}

		ExcelWorksheet CreateResultSheet(ExcelWorkbook book, ExcelWorksheet gsrcSheet)
		{
			return CreateSheet(book, ResStr(2), sheet =>
			{
				var fixedWidths = new List<(int, int)>();
				int shiftRows = 0;
				if (CutResult != null)
				{
					// The machine header uses two rows (labels and values), so the shift of 3
					// leaves one blank row before the chart and tables.
					shiftRows = 3;
					ExcelRange cell = sheet.Cells[1, 1];
					var infos = new []
					{
						(ResStr(3), CutResult.Mc.Country),
						(ResStr(4), CutResult.Mc.Company),
						(ResStr(5), CutResult.Mc.Factory),
						(ResStr(6), CutResult.Mc.Building),
						(ResStr(7), CutResult.Mc.LineName),
						(ResStr(8), CutResult.Mc.Name),
						(ResStr(9), CutResult.GetProcessInfo().ProcessKey),
						(ResStr(10), CutResult.BeginDate.ToYYMMDD_HHMMSS())
					};
					infos.ForEach((index, x) => WriteCell(cell, 0, index, x.Item1, true));
					infos.ForEach((index, x) => WriteCell(cell, 1, index, x.Item2));
				}

				// Each pair holds a result item (Item1, which gives Detail) and a config item
				// (Item2, which gives the category, summary and keywords).
				var itemsAndEtc = Result.GetItemsAndEtc();

				if (!IsRevalOutput)
				{
					//加工パス/ＮＣ情報
					ExcelRange cell = sheet.Cells[17 + shiftRows, 1];
					var names = new[] { ResStr(11), ResStr(12), ResStr(13), ResStr(23), ResStr(15) }.ToList();
					names.ForEach((index, name) => WriteCell(cell, 0, index, name, true));
					// The last header is merged with the next three columns to line up with the
					// detail cells below it.
					MergeCellAndSetFixedHeight(sheet, cell, 0, names.Count - 1, 3, true);
					// Column 3 holds the keywords and keeps a fixed width of 40 instead of being
					// autofitted.
					fixedWidths.Add((cell.Start.Column + 2, 40));

					cell = sheet.Cells[18 + shiftRows, 1];
					itemsAndEtc.ForEach((index, pair) =>
					{
						int col = 0;
						WriteCell(cell, index, col++, pair.Item2.Category.Name());
						WriteCell(cell, index, col++, pair.Item2.Summary.Current);
						WriteCell(cell, index, col++, pair.Item2.Keywords.Select(x => x.Current).JoinStr(Environment.NewLine), false, true);
						WriteCell(cell, index, col++, ProgramEvaluationSeq.GetScoreAndAllocStr(pair));
						WriteCell(cell, index, col, pair.Item1.Detail);
						MergeCellAndSetFixedHeight(sheet, cell, index, col, 3, false, 70);
					});
				}
				else
				{
					//加工パス/ＮＣ情報
					ExcelRange cell = sheet.Cells[17 + shiftRows, 1];
					var names = new[] { ResStr(16), ResStr(17), ResStr(18), ResStr(24), string.Empty, ResStr(20) }.ToList();
					names.ForEach((index, name) => WriteCell(cell, 0, index, name, true));
					// The fourth header spans the score and revaluated score columns, which is why
					// the fifth header text is empty.
					cell.GetRange(0, 3, 0, 4).Merge = true;
					MergeCellAndSetFixedHeight(sheet, cell, 0, names.Count - 1, 3, true);
					fixedWidths.Add((cell.Start.Column + 2, 40));

					cell = sheet.Cells[18 + shiftRows, 1];
					// Revaluated strings are matched to rows by index, not by item, so a row is
					// right only if both results list their items in the same order.
					var revaluatedScoreAndAllocs = RevaluationResult.GetItemsAndEtc().ToList(ProgramEvaluationSeq.GetScoreAndAllocStr);
					itemsAndEtc.ForEach((index, pair) =>
					{
						int col = 0;
						WriteCell(cell, index, col++, pair.Item2.Category.Name());
						WriteCell(cell, index, col++, pair.Item2.Summary.Current);
						WriteCell(cell, index, col++, pair.Item2.Keywords.Select(x => x.Current).JoinStr(Environment.NewLine), false, true);
						WriteCell(cell, index, col++, ProgramEvaluationSeq.GetScoreAndAllocStr(pair));
						WriteCell(cell, index, col++, revaluatedScoreAndAllocs.ValueOrDefault(index));
						WriteCell(cell, index, col, pair.Item1.Detail);
						MergeCellAndSetFixedHeight(sheet, cell, index, col, 3, false, 70);
					});
				}

				// グラフ
				{
					// The visible score table starts at the top of the shifted area, and the chart
					// is placed beside it.
					ExcelRange cell = sheet.Cells[1 + shiftRows, 1];
					var scoreTable = GetScoreTable();
					scoreTable.ForEach((index, x) => WriteCell(cell, index, 0, x.Item1, true));
					scoreTable.ForEach((index, x) => WriteCell(cell, index, 1, x.Item2));
					if (IsRevalOutput)
					{
						scoreTable.ForEach((index, x) => WriteCell(cell, index, 2, x.Item3));
					}

					var graph = sheet.Drawings.AddChart("Bar", eChartType.BarStacked);
					// EPPlus positions are zero-based, so the chart top is on the score table's
					// first row, and it starts just right of the 2 or 3 table columns, 5 pixels
					// in.
					graph.SetPosition(shiftRows, 0, IsRevalOutput ? 3 : 2, 5);
					graph.SetSize(400, 300);
					graph.EditAs = OfficeOpenXml.Drawing.eEditAs.OneCell;
					graph.Title.Text = ResStr(21);
					graph.Title.Font.Size = 10;
					graph.Legend.Remove();
					graph.YAxis.Title.Text = string.Empty;
					graph.YAxis.Title.Font.Size = 10;
					graph.XAxis.MajorTickMark = eAxisTickMark.None;
					graph.XAxis.MinorTickMark = eAxisTickMark.None;
					graph.YAxis.MinorTickMark = eAxisTickMark.Out;

					var gsrc = gsrcSheet.Cells[1, 1];
					var header1 = gsrc.GetRange(0, 0, scoreTable.Count - 1, 0);
					var header4 = gsrc.GetRange(0, 1, scoreTable.Count - 1, 1);
					// Each series takes its values from a column of the source sheet and its
					// category names from column A.
					var serie1 = graph.Series.Add(header4, header1);
					serie1.Fill.Color = Color.DeepSkyBlue;
					serie1.Border.Fill.Color = serie1.Fill.Color;

					var header2 = gsrc.GetRange(0, 0, scoreTable.Count - 1, 0);
					var header5 = gsrc.GetRange(0, 2, scoreTable.Count - 1, 2);
					var serie2 = graph.Series.Add(header5, header2);
					serie2.Fill.Color = Color.Gold;
					serie2.Border.Fill.Color = serie2.Fill.Color;

					if (IsRevalOutput)
					{
						var header3 = gsrc.GetRange(0, 0, scoreTable.Count - 1, 0);
						var header6 = gsrc.GetRange(0, 3, scoreTable.Count - 1, 3);
						// The green series stacks the revaluation increase on top of the blue or
						// gold score.
						var serie3 = graph.Series.Add(header6, header3);
						serie3.Fill.Color = Color.Green;
						serie3.Border.Fill.Color = serie3.Fill.Color;
					}
				}
				return fixedWidths;
			});
		}

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("ProgramEvaluationExcel", no);
		}

		(string, int, int, bool) CreateCategoryScoreRow(GalleVio.ProgramEvaluations.ProgramEvaluationCategory categ)
		{
			// A row built here has its flag set to false, so its score goes to column C, which is
			// the gold series.
			return (categ.Name(), Result.GetCategoryScore(categ), RevaluationResult.GetCategoryScore(categ), false);
		}
	}
}
