/*
 * Exports a PowerTransitionResult to an Excel workbook with one sheet of raw values, plus optional
 * CO2 and electricity-price sheets when those settings are enabled. The form overload picks a
 * target file, then hands off to the file overload, which runs Write through ExcelEPPlus.Write.
 * Write builds one SheetInfo per sheet, and the same local WriteSheet lays out every sheet. Each
 * sheet gets a date header row, one row per item, a total row and a stacked area chart. Only the
 * value conversion and the axis title differ between sheets.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.PowerTransitionPlugin
{
    internal static class PowerTransitionExcel
    {
        #region メソッド

        public static void WriteExcel(Form owner, bool isPercentage, PowerTransitionResult result)
        {
            var now = DateTime.Now;
            // The default file sits in the document's directory, named by formatting ResStr(1)
            // with the current date, the current time and the EPPlus extension, and is only a
            // suggestion for the save dialog.
            var file = Program.Viewer.DocPath.ToDir().GetFile(string.Format(ResStr(1), now.ToYYMMDD(true), now.ToHHMMSS(true), ExcelEPPlus.Extension));
            file = file.SelectWriteFileAndOpen(owner, file.Extension);
            // When SelectWriteFileAndOpen yields null, Program.ThrowCancel is called before any
            // write is attempted.
            if (file == null) Program.ThrowCancel();

            WriteExcel(file, isPercentage, result);
        }

        /// <summary>
        /// The boolean returned by ExcelEPPlus.Write goes to IfFalseThenException rather than back
        /// to the caller.
        /// </summary>
        public static void WriteExcel(FileInfo file, bool isPercentage, PowerTransitionResult result) =>
            ExcelEPPlus.Write(file.FullName, book => Write(book, isPercentage, result)).IfFalseThenException();

        private static void Write(OfficeOpenXml.ExcelWorkbook book, bool isPercentage, PowerTransitionResult result)
        {
            var config = result.Config;

            var info = new SheetInfo(
                name: ResStr(4),
                yAxisName: ResStr(5),
                convertVal: val => val);
            // The raw-value sheet reuses the workbook's existing first worksheet, so the book
            // given by ExcelEPPlus.Write must already contain it; the optional sheets are added
            // after it.
            WriteSheet(book.Worksheets[1], info);

            if (config.Co2Emission.IsEnabled)
            {
                var co2Emission = config.Co2Emission;
                var co2Info = new SheetInfo(
                    name: ResStr(6),
                    yAxisName: ResStr(7),
                    convertVal: val => val * co2Emission.Coefficient);
                WriteSheet(book.Worksheets.Add(co2Info.Name), co2Info);
            }

            if (config.ElectricityPrice.IsEnabled)
            {
                var electricityPrice = config.ElectricityPrice;
                var electricInfo = new SheetInfo(
                    name: ResStr(8),
                    yAxisName: string.Format(ResStr(9), electricityPrice.PricePerUnit,
                        electricityPrice.CurrencyType.Name()),
                    convertVal: val => Math.Floor(val * electricityPrice.PricePerUnit));
                WriteSheet(book.Worksheets.Add(electricInfo.Name), electricInfo);
            }

            // Layout with A1 as the anchor: row 1 holds dates from column B, then one row per
            // item, then the total row, a blank row, and the chart below it. Offsets passed to
            // WriteCell and GetRange are relative to the current cell.
            void WriteSheet(OfficeOpenXml.ExcelWorksheet sheet, SheetInfo info)
            {
                // シート名を出力
                sheet.Name = info.Name;

                var cell = sheet.Cells[1, 1];

                //日付セルを出力
                foreach (var (date, index) in result.Dates.AndIndex())
                {
                    // Dates are written as OLE Automation numbers with the result's date format,
                    // so Excel shows them as dates and the chart can use them as categories.
                    cell.WriteCell(0, 1 + index, date.ToOADate());
                    cell.Offset(0, 1 + index).Style.Numberformat.Format = result.DateFormat;
                }
                // With three dates this covers offsets 1 to 3 of the header row, i.e. B1:D1, and
                // is the category range for every series.
                var dateRange = cell.GetRange(0, 1, 0, 1 + result.Dates.Count - 1);

                cell = cell.GetCell(1, 0);

                // アイテムを出力
                var valueAndRanges = new List<(OfficeOpenXml.ExcelRangeBase range, PowerTransitionResultItem item)>();
                // Items are written bottom-up in reverse order, and valueAndRanges is reversed
                // again when series are added. So for Items A, B, C the rows read C, B, A, while
                // the series still go in as A, B, C.
                foreach (var item in result.Items.AsEnumerable().Reverse())
                {
                    // The range is taken before the cursor moves, so it covers the value cells of
                    // this item's row only.
                    valueAndRanges.Add((cell.GetRange(0, 1, 0, 1 + result.Dates.Count - 1), item));
                    cell.WriteCell(0, 0, item.Name);
                    foreach (var (date, index) in result.Dates.AndIndex())
                    {
                        cell.WriteCell(0, 1 + index, info.ConvertVal(item.Values.ValueOrDefault(index)));
                    }

                    cell = cell.GetCell(1, 0);
                }

                // サマリー出力
                cell.WriteCell(0, 0, ResStr(2) + info.Name);
                foreach (var (date, index) in result.Dates.AndIndex())
                {
                    cell.WriteCell(0, 1 + index, info.ConvertVal(result.SumValues.ValueOrDefault(index)));
                }

                // The total row's range feeds the line series in percentage mode.
                var sumRange = cell.GetRange(0, 1, 0, 1 + result.Dates.Count - 1);

                // Skips one blank row, so the chart starts one row below the totals.
                cell = cell.GetCell(2, 0);

                // グラフ追加
                var areaChart = sheet.Drawings.AddChart("Area",
                    isPercentage ? OfficeOpenXml.Drawing.Chart.eChartType.AreaStacked100 : OfficeOpenXml.Drawing.Chart.eChartType.AreaStacked);
                areaChart.SetPosition(cell.Start.Row, cell.Start.Column, 0, 0);
                areaChart.SetSize(900, 600);
                areaChart.Title.Text = "";
                areaChart.Title.Font.Size = 10;

                // 二軸の場合は、合計値を折れ線グラフで表示
                if (isPercentage)
                {
                    var lineChart = areaChart.PlotArea.ChartTypes.Add(OfficeOpenXml.Drawing.Chart.eChartType.LineMarkers);
                    var lineSerie = (OfficeOpenXml.Drawing.Chart.ExcelLineChartSerie)lineChart.Series.Add(sumRange, dateRange);
                    lineChart.YAxis.Title.Text = info.YAxisName;
                    lineChart.YAxis.Title.Font.Size = 10;
                    lineChart.UseSecondaryAxis = false;
                    lineSerie.Header = ResStr(2) + info.Name;
                    lineSerie.MarkerLineColor = System.Drawing.Color.Red;
                    lineSerie.LineColor = System.Drawing.Color.Red;
                    lineSerie.Fill.Color = System.Drawing.Color.Red;
                    lineSerie.MarkerSize = 3;
                }

                areaChart.UseSecondaryAxis = isPercentage;
                areaChart.YAxis.Title.Text = isPercentage ? ResStr(3) : info.YAxisName;
                areaChart.YAxis.Title.Font.Size = 10;
                foreach (var (range, item) in valueAndRanges.AsEnumerable().Reverse())
                {
                    var areaSerie = areaChart.Series.Add(range, dateRange);
                    areaSerie.Fill.Color = item.Color;
                    areaSerie.Border.Fill.Color = System.Drawing.Color.Black;
                    areaSerie.Header = item.Name;
                }

                // Autofit runs last, after every cell has its value and format.
                sheet.Cells.AutoFitColumns();
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("PowerTransitionExcel", no);

        #endregion

        #region クラス

        /// <summary>
        /// Per-sheet settings: the sheet name, the y-axis title and the function applied to every
        /// item and total value before writing; all are fixed at construction.
        /// </summary>
        public class SheetInfo
        {
            #region プロパティ

            public string Name { get; }
            public string YAxisName { get; }

            public Func<double, double> ConvertVal { get; }

            #endregion

            #region コンストラクタ

            public SheetInfo(string name, string yAxisName, Func<double, double> convertVal)
            {
                Name = name;
                YAxisName = yAxisName;
                ConvertVal = convertVal;
            }

            #endregion
        }

        #endregion
    }
}
