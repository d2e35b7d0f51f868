/*
 * Adds a cutting-condition sheet, and optionally a Pareto sheet, to an existing workbook by
 * copying both from a template workbook. The first row of the incoming data is the header row,
 * which CutResultHeaderNos turns into column positions. The rest goes through MacroOutputData to
 * become per-row calc data plus per-tool Pareto data. Fixed cell positions then receive values,
 * number formats and borders, and the Pareto chart's Y axis is scaled to the overall total time.
 * Any exception is recorded through Program.SetErr, and the call returns false before the workbook
 * is saved.
 */
using Ralvero;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.CutResults.ForMacro;
using Microsoft.VisualBasic;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using OfficeOpenXml.Style;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;


namespace EvlaTix.KMV.CutResults
{
    static class CutResultMacroFunc
    {
        /// <summary>
        /// Both template sheets are read from this one workbook by the sheet names below.
        /// </summary>
        static readonly string MacroTemplateFullPath = $@"{Program.ExeResourcesPath}\CutResultMacroTemplateNew.xlsx";
        static readonly string CalcResultSheetName = "CuttingCondition";
        static readonly string ParetoSheetName = "Pareto";

        /// <summary>
        /// The caller's list is modified: its header row is removed and a null entry is appended as
        /// the final row. A true result means the workbook at excelPath was saved.
        /// </summary>
        public static bool OutputMacro(List<object[]> excelData, PathTools tools, string excelPath, bool forOmMfg = false, bool paretoSheetEnabled = true) =>
            Skin.Log("CutResultMacroFunc.Output", () =>
            {
                try
                {
                    using (var templateEp = new ExcelPackage(new FileInfo(MacroTemplateFullPath)))
                    {
                        var templateCalResSht = templateEp.Workbook.Worksheets[CalcResultSheetName];
                        var templateParetoSht = templateEp.Workbook.Worksheets[ParetoSheetName];
                        // The target workbook is opened from excelPath, and the same path is
                        // overwritten by Save.
                        using (var ep = new ExcelPackage(new FileInfo(excelPath)))
                        {
                            // Keeps EPPlus from adjusting drawings copied from the template while
                            // cells and styles are written.
                            ep.DoAdjustDrawings = false;
                            var calResSht = ep.Workbook.Worksheets.Add(CalcResultSheetName, templateCalResSht); ;
                            // Add appends sheets at the end, so the new sheet is moved to sit
                            // after position 1, and the Pareto sheet below goes after position 2.
                            ep.Workbook.Worksheets.MoveAfter(calResSht.Index, 1);
                            ExcelWorksheet paretoSht = null;
                            if (paretoSheetEnabled)
                            {
                                paretoSht = ep.Workbook.Worksheets.Add(ParetoSheetName, templateParetoSht); ;
                                ep.Workbook.Worksheets.MoveAfter(paretoSht.Index, 2);
                                // Only cell contents and formatting are cleared, so the template's
                                // chart stays for SetupParetoGraph to find by name.
                                paretoSht.Cells.Clear();
                            }

                            // A duplicate tool number makes Dictionary.Add throw, and the catch
                            // below then returns false.
                            var toolInfos = MakeToolInfoDic(tools);

                            // Column positions come from the header row's texts, so data columns
                            // may appear in any order.
                            var headerNos = new CutResultHeaderNos(excelData[0].Select(o => o.ToString()).ToList());
                            excelData.RemoveAt(0);
                            excelData.Add(null);

                            var data = CreateOutputData(excelData, headerNos, toolInfos, forOmMfg);
                            // When the workbook already has a CutResult sheet, its A1 value is
                            // copied into B1 of the new sheet.
                            var cutResultSheet = ep.Workbook.Worksheets["CutResult"];
                            if (cutResultSheet != null)
                                calResSht.Cells[1, 2].Value = cutResultSheet.Cells[1, 1].Value;
                            WriteCalResSheet(calResSht, data);
                            // Data starts at row 4, so the last row is the count plus 3. For
                            // example, 10 rows end at row 13.
                            SetCalResSheetFormat(calResSht, data.CalcSheetData.Count + 3);

                            if (paretoSht is not null)
                            {
                                WriteParetoTable(paretoSht, data);
                                SetParetoFormat(paretoSht, data);
                                SetupParetoGraph(paretoSht, data);
                            }

                            ep.Workbook.Worksheets.First().Activate();
                            // Save comes last, so a failure in any earlier step leaves the file
                            // unwritten.
                            ep.Save();
                            return true;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Every exception, including a missing template or sheet, ends here and
                    // produces false instead of being thrown.
                    Program.SetErr(ex);
                    return false;
                }
            });


        /// <summary>
        /// Fills both data sets in order, calc rows first, then the Pareto data from the same tool
        /// dictionary.
        /// </summary>
        static MacroOutputData CreateOutputData(List<object[]> crRows, CutResultHeaderNos crHeaderNos, Dictionary<string, ToolInfo> toolInfos, bool forOmMfg)
        {
            var ret = new MacroOutputData();
            ret.PrepareCalcSheetData(crRows, crHeaderNos, toolInfos, forOmMfg);
            ret.PrepareParetoSheet(toolInfos);
            return ret;
        }

        /// <summary>
        /// Keys the tools by their ToolInfo number so rows can be matched to tools by number.
        /// </summary>
        static Dictionary<string, ToolInfo> MakeToolInfoDic(PathTools tools)
        {
            var infos = new Dictionary<string, ToolInfo>();
            foreach (var (_, tool) in tools.Items)
            {
                var info = new ToolInfo(tool);
                infos.Add(info.No, info);
            }
            return infos;
        }

        static void WriteCalResSheet(ExcelWorksheet calResSht, MacroOutputData datas)
        {
            // Index 0 goes to row 4, leaving rows 1 to 3 for the template's header and totals.
            foreach (var (rowIdx, calcData) in datas.CalcSheetData.AndIndex().Select(x => (x.Index + 4, x.Item)))
                SetCalcDataToRow(calResSht, rowIdx, calcData);
            // Totals in row 1 use the same columns 40, 41 and 43 as the per-row cutting, feed and
            // ATC/APC times.
            calResSht.Cells[1, 40].Value = datas.TotalProcessTime;
            calResSht.Cells[1, 41].Value = datas.TotalRapidFeedTime;
            calResSht.Cells[1, 43].Value = datas.TotalATCTime;
        }

        static void SetCalcDataToRow(ExcelWorksheet calResSht, int rowNo, CalcData data)
        {
            // Column 2 gets a 1-based sequence number, so row 4 shows 1.
            calResSht.Cells[rowNo, 2].Value = rowNo - 3;
            calResSht.Cells[rowNo, 3].Value = data.Tool.No;
            calResSht.Cells[rowNo, 4].Value = data.PRGNo;
            calResSht.Cells[rowNo, 5].Value = data.BAxis;
            calResSht.Cells[rowNo, 6].Value = data.GCode;
            // Rows without a tool number leave columns 23 to 33 blank. Tool is never null because
            // of its lazy getter.
            if (data.Tool.No != "")
            {
                calResSht.Cells[rowNo, 23].Value = data.Tool.Type;
                calResSht.Cells[rowNo, 24].Value = data.Tool.Name;
                calResSht.Cells[rowNo, 25].Value = data.Tool.CutterTypeNo;
                calResSht.Cells[rowNo, 27].Value = data.Tool.TipTypeNo;
                calResSht.Cells[rowNo, 29].Value = data.Tool.HolderTypeNo;
                calResSht.Cells[rowNo, 31].Value = data.Tool.Manufacture;
                calResSht.Cells[rowNo, 32].Value = data.Tool.Diameter;
                calResSht.Cells[rowNo, 33].Value = data.Tool.CutterNum;
            }
            calResSht.Cells[rowNo, 34].Value = data.CuttingLength;
            calResSht.Cells[rowNo, 35].Value = data.Rpm;
            calResSht.Cells[rowNo, 36].Value = data.V;
            calResSht.Cells[rowNo, 37].Value = data.F;
            calResSht.Cells[rowNo, 38].Value = data.fr;
            calResSht.Cells[rowNo, 39].Value = data.fz;
            calResSht.Cells[rowNo, 40].Value = data.CuttingTime;
            calResSht.Cells[rowNo, 41].Value = data.FeedTime;
            calResSht.Cells[rowNo, 43].Value = data.AtcApcTime;
        }

        static void SetCalResSheetFormat(ExcelWorksheet calResSht, int lastRowNo)
        {
            ExcelRange cells = calResSht.Cells;
            // Column 32 holds the diameter, and 34 and 35 hold cutting length and rpm. Each range
            // runs from row 4 to lastRowNo.
            cells[4, 32, lastRowNo, 32].Style.Numberformat.Format = "0.0";
            cells[4, 34, lastRowNo, 34].Style.Numberformat.Format = "0.0";
            cells[4, 35, lastRowNo, 35].Style.Numberformat.Format = "0.0";
            cells[4, 36, lastRowNo, 37].Style.Numberformat.Format = "0";
            cells[4, 38, lastRowNo, 43].Style.Numberformat.Format = "##0.0#";
            // 枠外線
            for (int i = 2; i <= 45; i++)
                cells[4, i, lastRowNo, i].Style.Border.BorderAround(ExcelBorderStyle.Thin);
            // 枠線
            for (int i = 4; i <= lastRowNo; i++)
                cells[i, 2, i, 45].Style.Border.BorderAround(ExcelBorderStyle.Thin);
            // 合計値小数点セット
            cells[1, 40, 1, 43].Style.Numberformat.Format = "##0.0#";
        }

        /// <summary>
        /// Pareto rows start at row 3. I2 is set to 0 as the starting point of the cumulative
        /// percentage column.
        /// </summary>
        static void WriteParetoTable(ExcelWorksheet paretoSht, MacroOutputData data)
        {
            paretoSht.Cells[2, 9].Value = 0.0;
            foreach (var (rowIdx, calcData) in data.ParetoSheetData.AndIndex().Select(x => (x.Index + 3, x.Item)))
            {
                paretoSht.Cells[rowIdx, 2].Value = calcData.Tool.No;
                paretoSht.Cells[rowIdx, 3].Value = calcData.Tool.Type;
                paretoSht.Cells[rowIdx, 4].Value = calcData.Tool.Name;
                paretoSht.Cells[rowIdx, 5].Value = calcData.CuttingTime;
                paretoSht.Cells[rowIdx, 6].Value = calcData.FeedTime;
                paretoSht.Cells[rowIdx, 7].Value = calcData.AtcApcTime;
                paretoSht.Cells[rowIdx, 8].Value = calcData.TotalTime;
                paretoSht.Cells[rowIdx, 9].Value = calcData.AccumuratedTimePercentage;
            }

            // The totals row sits right below the data. For example, 5 tools fill rows 3 to 7, and
            // the totals go in row 8.
            var totalRowIdx = data.ParetoSheetData.Count + 3;
            paretoSht.Cells[totalRowIdx, 5].Value = data.TotalProcessTime;
            paretoSht.Cells[totalRowIdx, 6].Value = data.TotalRapidFeedTime;
            paretoSht.Cells[totalRowIdx, 7].Value = data.TotalATCTime;
            paretoSht.Cells[totalRowIdx, 8].Value = data.AllTotalTime;
        }

        /// <summary>
        /// Writes the header labels in row 1, then formats rows 2 through the last data row and the
        /// totals row below it.
        /// </summary>
        static void SetParetoFormat(ExcelWorksheet paretoSht, MacroOutputData data)
        {
            paretoSht.Cells[1, 2].Value = "||工具番号||".RemoveWPipe();
            paretoSht.Cells[1, 3].Value = "||工具種類||".RemoveWPipe();
            paretoSht.Cells[1, 4].Value = "||工具名称||".RemoveWPipe();
            paretoSht.Cells[1, 5].Value = "||切削時間(min)||".RemoveWPipe();
            paretoSht.Cells[1, 6].Value = "||早送り時間(min)||".RemoveWPipe();
            paretoSht.Cells[1, 7].Value = "||ATC,APC等(min)||".RemoveWPipe();
            paretoSht.Cells[1, 8].Value = "||合計時間(min)||".RemoveWPipe();
            paretoSht.Cells[1, 9].Value = "||累積(%)||".RemoveWPipe();

            // データ範囲の小数点フォーマットを指定
            var lastDataRowIdx = data.ParetoSheetData.Count + 2;
            paretoSht.Cells[2, 5, lastDataRowIdx, 8].Style.Numberformat.Format = "##0.00";
            paretoSht.Cells[2, 9, lastDataRowIdx, 9].Style.Numberformat.Format = "0.0%";

            // 枠線
            for (int colIdx = 2; colIdx < 10; colIdx++)
            for (int rowIdx = 1; rowIdx <= lastDataRowIdx; rowIdx++)
                paretoSht.Cells[rowIdx, colIdx].Style.Border.BorderAround(ExcelBorderStyle.Thin);

            // 合計値小数点セット
            paretoSht.Cells[lastDataRowIdx + 1, 5, lastDataRowIdx + 1, 8].Style.Numberformat.Format = "##0.00";
        }

        /// <summary>
        /// When no drawing has this name, or the drawing isn't a chart, the chart is left
        /// unchanged.
        /// </summary>
        static void SetupParetoGraph(ExcelWorksheet paretoSht, MacroOutputData data)
        {
            if(paretoSht.Drawings["||パレート図||".RemoveWPipe()] is ExcelChart chart)
                chart.YAxis.MaxValue = data.AllTotalTime;
        }
    }

    /// <summary>
    /// A plain settings holder with public setters, and nothing in the class checks its values.
    /// </summary>
    class CutResultOutputArgs
    {
        public string SavePath { get; set; }
        public double OutputSpan { get; set; }
        public bool MacroEnabled { get; set; }
        public bool HighSamplingOutEnabled { get; set; }
    }
}
