/*
 * Exports the history grid to a new .xlsx file in the viewer's document folder, then adds a sheet
 * of graph data and a chart built on it. Export writes the grid with the date column swapped for
 * its string form, and its SheetWritten handler calls WriteGraph. WriteGraph fills the data sheet
 * through WriteValues and then builds a stacked column chart with a cumulative line on a secondary
 * axis, whose series point at those cells. The column swap is undone in finally, so a failed write
 * still leaves the grid as it was.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.KaizenApps;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
    internal static class ExcelSeq
    {
        /// <summary>
        /// The name carries the current timestamp and is computed on each access, so each export
        /// gets its own path.
        /// </summary>
        private static string DefaultFilePath => Path.Combine(Program.Viewer.DocPath,
            $"{ViewerPlugin.AppNameWithoutSpace}_{DateTime.Now.ToYYMMDD_HHMMSS(true)}.xlsx");

        public static void Export(KaizenConsiderHistorySeq seq, KmDataGridView dgv)
        {
            // First throws if the grid lacks either column, before anything is changed.
            var clmConsideredDate = dgv.Columns.ToList().First(x => x.DataPropertyName == "ConsideredDate");
            var clmConsideredDateForExcel = dgv.Columns.ToList()
                .First(x => x.DataPropertyName == "ConsideredDateStr");
            // Only a visible date column is swapped; the finally block detects the swap by the two
            // visibilities differing.
            if (clmConsideredDate.Visible)
            {
                clmConsideredDate.Visible = false;
                clmConsideredDateForExcel.Visible = true;
            }

            try
            {
                var writer = new DataGridViewToExcel
                {
                    ColumnAutoFitSupport = false, CanShowProgress = true, CellWrapSupport = false,
                    CellLineSupport = true
                };
                // Runs for each written sheet: it renames the sheet and then appends the graph
                // sheet and chart to the same workbook.
                writer.SheetWritten += (_, e) =>
                {
                    e.Sheet.Name = ViewerPlugin.AppNameWithoutSpace;
                    WriteGraph(seq, e.Sheet);
                };
                writer.SelectAndWrite(dgv, DefaultFilePath.ToFile());
                Toast.Show(ResStr(1));
            }
            finally
            {
                if (clmConsideredDate.Visible != clmConsideredDateForExcel.Visible)
                {
                    clmConsideredDate.Visible = true;
                    clmConsideredDateForExcel.Visible = false;
                }
            }
        }

        private static void WriteGraph(KaizenConsiderHistorySeq seq, ExcelWorksheet sheet)
        {
            // Each series fills one column of the data sheet, with a header in row 1 and values
            // from row 2; the rowHeader and impRowOfCumulative values are passed as column
            // indexes. With 3 item types, the labels go in column 1, the types in columns 2 to 4,
            // and the cumulative series in column 5.
            var wsGraphData = sheet.Workbook.Sheets().Add(ResStr(2));
            var labels = seq.GraphData.Labels.ToList();
            var imp = seq.GraphData.ImpPerformances;
            var cumulative = seq.GraphData.CumulativeImpPerformances.Values.ToList();
            var types = PotentialItemTypeMixIn.GetAll();

            var impRowOfCumulative = 2 + types.Count;
            WriteValues(wsGraphData, 1, 1, GraphValueType.ConsiderDate.Name(), labels, true);
            for (int i = 0; i < types.Count; i++)
            {
                var type = types[i];
                var values = imp[type].Values.ToList();
                var rowHeader = 2 + i;
                WriteValues(wsGraphData, 1, rowHeader, type.Name() + "[min]", values);
            }

            WriteValues(wsGraphData, 1, impRowOfCumulative, GraphValueType.CumulativeImpPerformance.Name(),
                cumulative);

            // Pushes the grid data down 32 rows so the 600-pixel-high chart, placed at the
            // top-left with a 10-pixel offset, does not cover it.
            sheet.InsertRow(1, 32);

            var barChart = sheet.Drawings.AddChart("Bar", eChartType.ColumnStacked);
            var labelCount = labels.Count;
            var dataRowEnd = 1 + labelCount;
            // Category labels take rows 2 to 1 + labelCount, matching the rows WriteValues filled;
            // with 5 labels this is rows 2 to 6.
            var clmLabel = wsGraphData.Cells[2, 1, 1 + labelCount, 1];
            for (int i = 0; i < types.Count; i++)
            {
                var type = types[i];
                var clm = 2 + i;
                SetExcelChartSeries(
                    barChart.Series.Add(wsGraphData.Cells[2, clm, dataRowEnd, clm],
                        clmLabel),
                    type.Name(),
                    type.GetBarGraphColor());
            }

            // The line chart shares the bar chart's plot area but uses the secondary axis, so
            // cumulative totals have their own scale beside the per-type minutes.
            var lineChart = barChart.PlotArea.ChartTypes.Add(eChartType.Line);
            var cumulativeSeries = (ExcelLineChartSerie)lineChart.Series.Add(
                wsGraphData.Cells[2, impRowOfCumulative, dataRowEnd, impRowOfCumulative], clmLabel);
            cumulativeSeries.LineColor = GraphValueType.CumulativeImpPerformance.GetGraphColor();
            SetExcelChartSeries(cumulativeSeries, GraphValueType.CumulativeImpPerformance.Name(),
                GraphValueType.CumulativeImpPerformance.GetGraphColor());
            lineChart.UseSecondaryAxis = true;

            SetExcelChartAxis(barChart.XAxis, GraphValueType.ConsiderDate.Name());
            SetExcelChartAxis(barChart.YAxis, GraphValueType.ImpPerformance.Name());
            // Only the secondary-axis title is rotated, by 90.
            SetExcelChartAxis(lineChart.YAxis, GraphValueType.CumulativeImpPerformance.Name(), 90);

            barChart.SetPosition(0, 10, 0, 10);
            barChart.SetSize(1280, 600);
            barChart.Border.Fill.Color = Color.Black.Blend(Color.White, 0.2);
        }

        /// <summary>
        /// Writes the header at (rowHeader, clm) and value i at row rowHeader + i + 1. It then
        /// autofits the column with a minimum width of 10.
        /// </summary>
        private static void WriteValues<T>(ExcelWorksheet sheet, int rowHeader, int clm,
            string headerText, List<T> values, bool wrapText = false)
        {
            sheet.Cells[rowHeader, clm].Value = headerText;
            foreach (var (val, i) in values.AndIndex())
            {
                var range = sheet.Cells[rowHeader + i + 1, clm];
                if (wrapText)
                {
                    range.Style.WrapText = true;
                }

                range.Value = val;
            }

            sheet.Column(clm).AutoFit(10);
        }

        private static void SetExcelChartSeries(ExcelChartSerie series, string name, Color graphColor)
        {
            series.Header = name;
            series.Fill.Color = graphColor;
        }

        private static void SetExcelChartAxis(ExcelChartAxis axis, string title, double? rotation = default)
        {
            axis.Title.Font.Size = 16;
            axis.Title.Text = title;
            if (rotation.HasValue)
            {
                axis.Title.Rotation = rotation.GetValueOrDefault();
            }

            axis.MajorTickMark = eAxisTickMark.Out;
            axis.MinorTickMark = eAxisTickMark.None;
        }

        /// <summary>
        /// Looks up a localized string by this class's name and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ExcelSeq), no);
    }
}
