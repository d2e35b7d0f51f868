/*
 * Builds an Excel workbook of welder productivity: one summary sheet with a row per result, then
 * one sheet per result with its identifying fields, a per-item time table, cycle-time averages and
 * two charts. Output opens the workbook at FilePath through ExcelEPPlus.Write and adds the sheets
 * in order. It then deletes every worksheet it did not add. Each sheet goes through CreateSheet,
 * which names it, runs a filler callback and only afterwards auto-fits the visible columns, so
 * column widths reflect the written content. Seq supplies the column set, thresholds and machine
 * type; Results supplies the rows.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb.Plugin;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using OfficeOpenXml.Style;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace EvlaTix.WelderProductivityPlugin
{
    internal class WelderProductivityExcel
    {
        private WelderProductivityResults Results { get; }
        private WelderProductivitySeq Seq { get; }
        private string FilePath { get; }
        public WelderProductivityExcel(WelderProductivityResults results, WelderProductivitySeq seq, string filePath)
        {
            Results = results;
            Seq = seq;
            FilePath = filePath;
        }

        /// <summary>
        /// Writes the file inside a progress display; the boolean returned by Write is handed to
        /// IfFalseThenException.
        /// </summary>
        public void Output()
        {
            ExcelEPPlus.Write(FilePath, "", (book) =>
            {
                Skin.Progress(ResStr(1), () =>
                {
                    var sheets = new List<ExcelWorksheet>();
                    sheets.Add(CreateTotalSheet(book));
                    foreach (var r in Results)
                    {
                        sheets.Add(CreateResultSheet(book, r));
                    }
                    // The sheet list is copied with ToList before deleting, because deleting while
                    // enumerating book.Worksheets would modify the collection being iterated; any
                    // sheet already in the workbook that this method did not add is removed.
                    foreach (var sheet in book.Worksheets.ToList())
                    {
                        if (!sheets.Contains(sheet))
                        {
                            book.Worksheets.Delete(sheet);
                        }
                    }
                });
            }).IfFalseThenException();
        }

        private ExcelWorksheet CreateTotalSheet(ExcelWorkbook book)
        {
            // The method group resolves to the ExcelWorksheet overload below, since CreateSheet
            // expects an Action<ExcelWorksheet>.
            return CreateSheet(book, ResStr(2), CreateTotalSheet);
        }

        public void CreateTotalSheet(ExcelWorksheet sheet)
        {
            // ヘッダ作成
            var cell = sheet.Cells[1, 1];
            foreach (var (colInfo, i) in Seq.AllColumns.AndIndex())
            {
                WriteCell(cell, 0, i, colInfo.Header, isHeader: true);

                // A column stays visible if Seq.Columns holds a column with the same
                // DisplayProperty or if it is a detail column; otherwise it is hidden, and
                // CreateSheet later skips it when auto-fitting.
                sheet.Column(i + 1).Hidden = Seq.Columns.Any(x => x.DisplayProperty == colInfo.DisplayProperty).Not() && colInfo.IsDetail.Not();

                if (colInfo.CycleTimeOperationType != null)
                {
                    // Headers of cycle-time columns take the operation type's graph color, with a
                    // derived color from BackToFore paired with it, matching the coloring on the
                    // per-result sheets.
                    var color = colInfo.CycleTimeOperationType.Value.GraphColor();
                    cell.Offset(0, i).Style.SetColor( color.BackToFore(), color );
                }
            }
            // データ作成
            cell = sheet.Cells[2, 1];
            // Data starts at row 2, so result i goes to sheet row i + 2 while column j matches
            // header column j.
            foreach (var (result, i) in Results.AndIndex())
            {
                foreach (var (colInfo, j) in Seq.AllColumns.AndIndex())
                {
                    var value = result.GetValue(colInfo);
                    WriteCell(cell, i, j, value);
                    cell.Offset(i, j).Style.Numberformat.Format = colInfo.Format;
                    if (colInfo.ValueType != null)
                    {
                        // Cells whose column has a ValueType are colored by the threshold for that
                        // type, using the value converted to text and then to a double.
                        var color = Seq.GetThreshold(colInfo.ValueType.Value).GetColor(value.ToString().ToDbl(), colInfo.ValueType.Value, false);
                        cell.Offset(i, j).Style.SetColor(color.BackToFore(), color);
                    }
                }
            }
        }

        /// <summary>
        /// Offsets are relative to cell, so callers keep one anchor and pass row and column
        /// offsets; every written cell gets a thin border, and headers also get black-on-WhiteSmoke
        /// colors and a 7.5 point font.
        /// </summary>
        private void WriteCell(ExcelRange cell, int row, int col, object value, bool isHeader = false)
        {
            cell.WriteCell(row, col, value, isHeader);
            cell.Offset(row, col).Style.Border.BorderAround(ExcelBorderStyle.Thin);
            if (isHeader)
            {
                cell.Offset(row, col).Style.SetColor(Color.Black, Color.WhiteSmoke);
                cell.Offset(row, col).Style.Font.Size = 7.5f;
            }
        }

        /// <summary>
        /// 結果シート作成
        /// </summary>
        private ExcelWorksheet CreateResultSheet(ExcelWorkbook book, WelderProductivityResult result)
        {
            return CreateSheet(book, result.PartsNo + "_" + result.ProcessName, sheet =>
            {
                // Only operation types supported by Seq.MajorType and passing IsPrgExec(true) are
                // included; this one list fixes the column order of the time table, the averages
                // block and both charts.
                var opeTypes = OperationTypeMixIn.GetAll(false, true).Where(x => x.Support(Seq.MajorType) && x.IsPrgExec(true)).ToList();
                // ヘッダ作成
                var cell = sheet.Cells[1, 1];
                WriteCell(cell, 0, 0, ResStr(3), isHeader: true);
                WriteCell(cell, 0, 1, ResStr(4), isHeader: true);
                WriteCell(cell, 0, 2, ResStr(5), isHeader: true);
                WriteCell(cell, 0, 3, ResStr(6), isHeader: true);
                WriteCell(cell, 0, 4, ResStr(7), isHeader: true);
                WriteCell(cell, 0, 5, ResStr(8), isHeader: true);
                WriteCell(cell, 0, 6, ResStr(9), isHeader: true);
                WriteCell(cell, 0, 7, ResStr(10), isHeader: true);
                // データ作成
                WriteCell(cell, 1, 0, result.Country);
                WriteCell(cell, 1, 1, result.Company);
                WriteCell(cell, 1, 2, result.Factory);
                WriteCell(cell, 1, 3, result.Building);
                WriteCell(cell, 1, 4, result.LineName);
                WriteCell(cell, 1, 5, result.EquipmentName);
                WriteCell(cell, 1, 6, result.PartsNo);
                WriteCell(cell, 1, 7, result.ProcessName);

                // 設備データ作成
                cell = sheet.Cells[25, 1];
                var row = 0;
                var col = 0;
                WriteCell(cell, row, col, ResStr(11), isHeader: true);
                col++;
                foreach (var opeType in opeTypes)
                {
                    WriteCell(cell, row, col, opeType.Name() + "[min]", isHeader: true);
                    cell.Offset(row, col).Style.SetColor(opeType.GraphColor().BackToFore(), opeType.GraphColor());
                    col++;
                }
                WriteCell(cell, row, col, ResStr(12), isHeader: true);
                col++;
                // The last header depends on whether the machine type is an arc welder.
                WriteCell(cell, row, col, Seq.MajorType.IsArcWelder() ? ResStr(13) : ResStr(14), isHeader: true);

                // cell2 covers the date column of the item rows and becomes the bar chart's
                // category labels; cell3 covers the first operation-time column and is shifted
                // right once per series.
                ExcelRangeBase cell2 = cell.GetRange(1, 0, result.Items.Count, 0);
                ExcelRangeBase cell3 = cell.GetRange(1, 1, result.Items.Count, 1);
                // Items are written in StartDate order, one row each below the header, so row ends
                // at the item count.
                foreach (var x in result.Items.OrderBy(x => x.StartDate))
                {
                    row++;
                    col = 0;
                    WriteCell(cell, row, col, x.StartDate.ToYYMMDD_HHMMSS(false), false);
                    col++;
                    foreach (var opeType in opeTypes)
                    {
                        WriteCell(cell, row, col, x.GetTime(opeType));
                        cell.Offset(row, col).Style.Numberformat.Format = "0";
                        col++;
                    }
                    WriteCell(cell, row, col, x.RunningTime);
                    cell.Offset(row, col).Style.Numberformat.Format = "0";
                    col++;
                    WriteCell(cell, row, col, x.ArcTimeRate);
                    cell.Offset(row, col).Style.Numberformat.Format = "0%";
                }

                // サイクルタイム平均を作成
                row += 2;
                col = 0;
                WriteCell(cell, row, col, "", isHeader: true);
                WriteCell(cell, row + 1, col, ResStr(15), isHeader: true);
                col++;
                // cell4 spans the operation-type headers and cell5 the average values beneath
                // them; the pie chart uses them as categories and values.
                var cell4 = cell.GetRange(row, col, row, col + opeTypes.Count - 1);
                var cell5 = cell.GetRange(row + 1, col, row + 1, col + opeTypes.Count - 1);
                foreach (var opeType in opeTypes)
                {
                    WriteCell(cell, row, col, opeType.Name() + "[min]", isHeader: true);
                    cell.Offset(row, col).Style.SetColor(opeType.GraphColor().BackToFore(), opeType.GraphColor());
                    WriteCell(cell, row + 1, col, result.OperationTimes[opeType]);
                    cell.Offset(row + 1, col).Style.Numberformat.Format = "0";
                    col++;
                }
                WriteCell(cell, row, col, ResStr(16), isHeader: true);
                WriteCell(cell, row + 1, col, result.CycleTimeAvg);
                cell.Offset(row + 1, col).Style.Numberformat.Format = "0";


                // 分析図作成
                var pie = sheet.Drawings.AddChart("Pie", eChartType.Pie) as ExcelPieChart;
                pie.Series.Add(cell5, cell4);
                pie.SetPosition(3, 0, 0, 0);
                pie.SetSize(600, 400);
                pie.Title.Text = string.Format(ResStr(17), result.CycleTimeAvg);
                pie.Title.Font.Size = 10;
                // Point i of the pie is the i-th operation type because cell4 and cell5 were
                // filled in opeTypes order.
                foreach (var (opeType, i) in opeTypes.AndIndex())
                {
                    pie.SetPointFillColor(i, opeType.GraphColor());
                    pie.SetPointLineColor(i, Color.Black);
                }

                var bar = sheet.Drawings.AddChart("Bar", eChartType.ColumnStacked);
                bar.SetPosition(3, 0, 3, 5);
                bar.SetSize(1800, 400);
                bar.Title.Text = ResStr(18);
                bar.Title.Font.Size = 10;
                bar.Legend.Remove();
                bar.YAxis.Title.Text = ResStr(19);
                bar.YAxis.Title.Font.Size = 10;
                // One stacked series per operation type: each takes its values from the current
                // cell3 column against the date categories, then cell3 moves one column right so
                // the next series reads the next operation's times.
                foreach (var opeType in opeTypes)
                {
                    var serie = bar.Series.Add(cell3, cell2);
                    cell3 = cell3.Offset(0, 1);
                    serie.Header = opeType.Name();
                    serie.Fill.Color = opeType.GraphColor();
                    serie.Border.Fill.Color = Color.Black;
                }
            });
        }

        /// <summary>
        /// NewSheetName is applied before adding, so two results with the same PartsNo and
        /// ProcessName do not ask for the same sheet name.
        /// </summary>
        private ExcelWorksheet CreateSheet(ExcelWorkbook book, string name, Action<ExcelWorksheet> action)
        {
            name = book.Worksheets.NewSheetName(name);
            var sheet = book.Worksheets.Add(name);
            sheet.DefaultColWidth = 30;
            action(sheet);

            // Only columns 1 to 99 are auto-fitted, clamped to a width of 10 to 100 and then
            // widened by 5; hidden columns keep the default width of 30.
            for (int i = 1; i < 100; i++)
            {
                if (sheet.Column(i).Hidden.Not())
                {
                    sheet.Column(i).AutoFit(10, 100);
                    sheet.Column(i).Width += 5;
                }
            }
            return sheet;
        }

        /// <summary>
        /// Localized strings are looked up by number under the "WelderProductivityExcel" key.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("WelderProductivityExcel", no);
    }

}
