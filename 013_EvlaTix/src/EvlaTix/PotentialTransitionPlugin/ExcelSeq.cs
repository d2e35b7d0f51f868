/*
 * Exports a potential-transition result to an Excel sheet: a header row of dates, one row of
 * values per graph, and a stacked area chart built from those rows. Output stores the result and
 * config in static properties before Write runs, so Write depends on that order and reads them as
 * shared state. The graph order is reversed once when rows are written and reversed back when
 * series are added to the chart.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;

namespace EvlaTix.PotentialTransitionPlugin
{
    static class ExcelSeq
    {
        /// <summary>
        /// Set by Output just before the workbook is written, and read by Write and nothing else.
        /// </summary>
        private static DataResult Result { get; set; }
        private static PotentialTransitionConfig Config { get; set; }

        public static void Output(FileInfo file, DataResult dataResult, PotentialTransitionConfig seqConfig)
        {
            Result = dataResult;
            Config = seqConfig;

            // Write fills only the first worksheet, and a false result from the EPPlus write
            // becomes an exception.
            ExcelEPPlus.Write(
                file.FullName,
                wb => Write(wb.Worksheets[1])
            )
                .IfFalseThenException();
        }

        private static void Write(ExcelWorksheet sheet)
        {
            var cell = sheet.Cells[1, 1];

            var it = Result.Dates;
            foreach (var (date, col) in it.AndIndex())
            {
                // Dates are written as OLE automation numbers and then given the result's date
                // format, so Excel sees real dates rather than text.
                cell.WriteCell(0, 1 + col, date.ToOADate());
                cell.Offset(0, 1 + col).Style.Numberformat.Format = Result.DateFormatStr;
            }

            // Covers column offsets 1 to Count on the header row, matching the date cells, so it
            // becomes the category axis of every series.
            var dateRowsRange = cell.GetRange(0, 1, 0, 1 + it.Count - 1);

            cell = cell.GetCell(1, 0);

            var graphList = Result.GetGraphDataList(Config);

            // 逆順にし、Bottomスタック表示でもindexがかぶらないようにする
            graphList.Reverse();

            var graphRanges = new List<(ExcelRangeBase, GraphData)>();

            foreach (var g in graphList)
            {
                // The value range is recorded before the row is filled, at the same column offsets
                // as the dates, so each series lines up with its date.
                graphRanges.Add((cell.GetRange(0, 1, 0, 1 + it.Count - 1), g));

                cell.WriteCell(0, 0, g.GraphName);

                foreach (var (_, idx) in it.AndIndex())
                {
                    var rcell = cell.GetCell(0, 1 + idx);
                    rcell.Style.Numberformat.Format = "0.0";
                    // A graph with fewer Y values than there are dates gets the default value for
                    // the missing positions.
                    rcell.WriteCell(0, 0, g.GraphValues.Ys.ValueOrDefault(idx));
                }

                cell = cell.GetCell(1, 0);
            }

            // After the loop the cursor is already one row below the last graph, so this leaves
            // blank rows between the data and the chart.
            cell = cell.GetCell(2, 0);

            var chart = sheet.Drawings.AddChart("Area", eChartType.AreaStacked);
            chart.SetPosition(cell.Start.Row, cell.Start.Column, 0, 0);
            chart.SetSize(900, 600);

            chart.Title.Text = ResStr(1);
            chart.Title.Font.Size = 10;
            chart.YAxis.Title.Text = string.Format(ResStr(2), Config.ValueType.Name());
            chart.YAxis.Title.Font.Size = 10;

            // Reversing again adds the series in the order GetGraphDataList returned them.
            foreach (var (addr, g) in graphRanges.AsEnumerable().Reverse())
            {
                var s = chart.Series.Add(addr, dateRowsRange);
                s.Fill.Color = g.GraphColor;
                s.Border.Fill.Color = Color.Black;

                s.Header = g.GraphName;
            }

            sheet.Cells.AutoFitColumns();
        }
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ExcelSeq), no);
    }
}
