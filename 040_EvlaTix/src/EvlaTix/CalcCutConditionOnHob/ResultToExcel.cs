/*
 * Exports each calculated result to its own worksheet in an xlsx workbook. Output asks the user
 * for a path, proposing a name built from the current time in the viewer's document folder. It
 * then writes one sheet per entry in Seq.CalcResults under a progress dialog. Each sheet gets a
 * header in A1, the graph picture near the top, the condition table from A14 and the result tables
 * from D14. Every helper reads the same index into Seq.CalcResults, and Seq and OwnerForm are
 * captured once at construction.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Work;
using OfficeOpenXml;
using System.Drawing;
using Ralvero.Common.Data.EPPlus;
using OfficeOpenXml.Drawing;
using System.Windows.Forms;
using EvlaTix.ViewerPluginBase;
using System.Linq;
using GalleVio.SqlServerModel;
using OfficeOpenXml.Style;

namespace EvlaTix.CalcCutConditionOnHob {
    class ResultToExcel {

        private CalcHobConditionSeq Seq { get; set; }

        private CalcCutConditionOnHobForm OwnerForm { get; set; }

        /// <summary>
        /// Private, so the static Output is the only way to create an instance.
        /// </summary>
        private ResultToExcel(CalcHobConditionSeq seq) {
            Seq = seq;
            OwnerForm = seq.Form;
        }

        public static void Output(CalcHobConditionSeq seq) {
            var export = new ResultToExcel(seq);
            export.Output();
        }

        /// <summary>
        /// One row of the condition table. Caption rows get a bold, blue fill across both the name
        /// and value columns.
        /// </summary>
        private class ExcelRowInfo {

            public string ItemName { get; set; }
            public object Value { get; set; }
            public bool IsCaption { get; set; }

            public ExcelRowInfo(string itemName, object value, bool isCaption = false) {
                ItemName = itemName;
                Value = value;
                IsCaption = isCaption;
            }
        }

        private string FileName => "HobCuttingCondition" + Ralvero.Common.Data.DateTimeMixIn.ToYYMMDD_HHMM(DateTime.Now, true) + ".xlsx";

        private void Output() {
            var openPath = ViewerPluginBase.Program.Viewer.DocPath + @"\" + FileName;
            var writePath = Ralvero.Common.Utils.SelectWriteFile(OwnerForm, "xlsx", openPath);
            // A null or empty path, such as a cancelled dialog, ends here without writing a file
            // or showing the toast.
            if (writePath.IsNullOrEmpty())
                return;
            Skin.Progress<bool>(ResStr(1), () => {
                return ExcelEPPlus.Write(writePath, book => {
                    var results = Seq.CalcResults;
                    for (int i = 0; i < results.Count; i++) {
                        // EPPlus worksheet indexes start at 1, hence i + 1. Existing sheets are
                        // reused by position and renamed, and a new sheet is added only when the
                        // book has fewer than i + 1 sheets.
                        var sheet = book.Worksheets.Count > i ? book.Worksheets[i + 1] : book.Worksheets.Add("sheet");
                        sheet.Name = ResStr(2).FormatStr(i + 1);
                        WriteSheet(sheet, i);
                    }
                });
            });
            // Shown once, after the progress call returns.
            Toast.Show(ResStr(3));
        }


        private void WriteSheet(ExcelWorksheet sheet, int index) {
            var nameList = new List<string>();
            // The machine and cut-result details come from Seq's current selection, so this header
            // is the same on every sheet. Only the index-based parts below differ.
            nameList.Add(ResStr(4).FormatStr(Seq.CurrentMcInfo.McStr()));
            var cutResult = Seq.CurrentCutResult;
            nameList.Add(ResStr(5).FormatStr(cutResult.BeginDate.ToYYMMDD_HHMMSS(), cutResult.EndDate.ToYYMMDD_HHMMSS()));
            var mainInfo = cutResult.MainPgInfo;
            nameList.Add(ResStr(6).FormatStr(mainInfo.PartCode));
            nameList.Add(ResStr(7).FormatStr(mainInfo.PartName));
            nameList.Add(ResStr(8).FormatStr(mainInfo.ProcessName));
            sheet.Cells[1, 1].Value = nameList.JoinStr(" ");
            WriteCalcCondition(sheet, index);
            WriteCalcResultGrid(sheet, index);
            WriteGraph(sheet, index);
        }

        private void WriteCalcResultGrid(ExcelWorksheet sheet, int index) {
            // Starts at D14, the same row as the condition table in A:B, so both blocks line up
            // side by side.
            var cell = sheet.Cells[14, 4];
            sheet.Column(4).Width = 25;
            sheet.Column(5).Width = 25;
            sheet.Column(6).Width = 25;
            // The rough table comes first, and each call returns its last item row. The next block
            // starts two rows lower, leaving one blank row. With seven items, rough fills rows
            // 14–22, finish fills rows 24–32, and the totals fill rows 34–35.
            var toothCell = WriteResultGrid(cell, true, index);
            var roughCell = WriteResultGrid(toothCell.Offset(2, 0), false, index);
            var sumCell = roughCell.Offset(2, 0);
            sumCell.Offset(0, 0).Value = "";
            sumCell.Offset(0, 1).Value = ResStr(9);
            sumCell.Offset(0, 2).Value = ResStr(10);
            toothCell = sumCell;
            toothCell = toothCell.Offset(1, 0);
            toothCell.Offset(0, 0).Value = ResStr(11);
            // A negative total, such as one produced by -1 defaults, is written as 0.
            toothCell.Offset(0, 1).Value = Seq.CalcResults[index].BeforeSumCutTime < 0 ? 0 : Seq.CalcResults[index].BeforeSumCutTime;
            toothCell.Offset(0, 1).Style.Numberformat.Format = "0.00";
            toothCell.Offset(0, 2).Value = Seq.CalcResults[index].AftSumCutTime<0?0:Seq.CalcResults[index].AftSumCutTime;
            toothCell.Offset(0, 2).Style.Numberformat.Format = "0.00";
            SetBorderAround(sumCell.Offset(0, 0, 2, 3));
        }

        /// <summary>
        /// Writes a caption row, then a title row, then one row per item with before and after
        /// values. It returns the last item row so the caller can place the next block.
        /// </summary>
        private ExcelRangeBase WriteResultGrid(ExcelRangeBase lastCell, bool isRough, int index) {
            var list = ResultItemTypeMixIn.GetAll();
            var res = Seq.CalcResults[index];
            var befoRes = isRough ? res.BefoRoughChildRes : res.BefoFinishChildRes;
            var aftRes = isRough ? res.AftRoughChildRes : res.AftFinishChildRes;
            lastCell.Value = isRough ? ResStr(12) : ResStr(13);
            SetCaptionCellStyle(lastCell, 3);
            var titleCell = lastCell.Offset(1, 0);
            titleCell.Offset(0, 0).Value = "";
            titleCell.Offset(0, 1).Value = ResStr(14);
            titleCell.Offset(0, 2).Value = ResStr(15);
            lastCell = titleCell;
            for (var i = 0; i < list.Count; i++) {
                lastCell = lastCell.Offset(1, 0);
                var key = list[i];
                lastCell.Offset(0, 0).Value = key.GetDisplayName();
                lastCell.Offset(0, 1).Value = Result.ToDgvValue(befoRes.GetValue(key)); // value: before
                lastCell.Offset(0, 1).Style.Numberformat.Format = key.GetFormat();
                lastCell.Offset(0, 2).Value = Result.ToDgvValue(aftRes.GetValue(key)); // value: after
                lastCell.Offset(0, 2).Style.Numberformat.Format = key.GetFormat();
            }
            // The border covers the title row and the item rows across three columns. The caption
            // row above sits outside it.
            SetBorderAround(titleCell.Offset(0, 0, list.Count + 1, 3));
            return lastCell;
        }

        private void WriteGraph(ExcelWorksheet sheet, int index) {
            var image = Seq.ResultCtrl.GetGraphImage(index);
            // Mono's bitmaps have no resolution (0 dpi), on which EPPlus never finishes placing a picture
            if (image.HorizontalResolution <= 0) image.SetResolution(96, 96);

            ExcelPicture pic = sheet.Drawings.AddPicture("Chart", image);
            pic.From.Row = 1; //行は２から
            pic.From.Column = 0; //列は１から
            // From and To are zero-based, so the picture ends within row 12 and stays clear of the
            // tables that start at row 14.
            pic.To.Row = 11;
            pic.To.Column = 8;
        }



        /// <summary>
        /// Writes the configuration as name/value rows in columns A:B from row 14. Rows with an
        /// empty value but no caption flag act as plain subheadings.
        /// </summary>
        private void WriteCalcCondition(ExcelWorksheet sheet, int index) {
            var result = Seq.CalcResults[index];
            sheet.Column(1).Width = 25;
            sheet.Column(2).Width = 25;
            var items = new List<ExcelRowInfo>();
            var resConfig = result.ResultConfig;
            items.Add(new ExcelRowInfo(ResStr(16), "", isCaption: true));
            // Looks up the temperature entry whose No matches the configured number. When none
            // matches, the value is left blank.
            items.Add(new ExcelRowInfo(ResStr(17), Seq.CutterTempInfos.FirstOrDefault(x => x.No == resConfig.TargetTempInfoNo)?.GetName() ?? ""));
            items.Add(new ExcelRowInfo(ResStr(18), resConfig.Module));
            items.Add(new ExcelRowInfo(ResStr(19), ""));
            items.Add(new ExcelRowInfo(ResStr(20), resConfig.R_Ap));
            items.Add(new ExcelRowInfo(ResStr(21), resConfig.R_TargetTemp));
            items.Add(new ExcelRowInfo(ResStr(22), ""));
            items.Add(new ExcelRowInfo(ResStr(23), resConfig.F_TargetTemp));
            items.Add(new ExcelRowInfo(ResStr(24), "", isCaption: true));
            items.Add(new ExcelRowInfo(ResStr(25), resConfig.WorkOuter));
            items.Add(new ExcelRowInfo(ResStr(26), resConfig.WorkToothNum));
            items.Add(new ExcelRowInfo(ResStr(27), resConfig.ToothWidth));
            items.Add(new ExcelRowInfo(ResStr(28), resConfig.CuttingDepth));
            items.Add(new ExcelRowInfo(ResStr(29), resConfig.SecToothWidth));
            items.Add(new ExcelRowInfo(ResStr(30), resConfig.FinishAllowance));
            items.Add(new ExcelRowInfo(ResStr(31), "", isCaption: true));
            items.Add(new ExcelRowInfo(ResStr(32), resConfig.HobOuter));
            items.Add(new ExcelRowInfo(ResStr(33), resConfig.CutterNum));
            items.Add(new ExcelRowInfo(ResStr(34), resConfig.HobThreads));
            items.Add(new ExcelRowInfo(ResStr(35), resConfig.LeadAngle));
            var rowIndex = 14;
            for (var i = 0; i < items.Count; i++) {
                var item = items[i];
                // Item i goes to row 14 + i, so 20 items fill rows 14–33.
                var cell = sheet.Cells[rowIndex, 1].Offset(i, 0);
                var valCell = sheet.Cells[rowIndex, 1].Offset(i, 1);
                cell.Value = item.ItemName;
                valCell.Value = item.Value;
                if (item.IsCaption) SetCaptionCellStyle(cell);
            }
            SetBorderAround(sheet.Cells[rowIndex, 1].Offset(0, 0, items.Count, 2));
        }

        /// <summary>
        /// Styling a range styles each of its cells, so this draws thin lines on every cell edge,
        /// not only around the outside.
        /// </summary>
        private void SetBorderAround(ExcelRangeBase range)
        {
            range.Style.Border.Top.Style = ExcelBorderStyle.Thin;
            range.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
            range.Style.Border.Left.Style = ExcelBorderStyle.Thin;
            range.Style.Border.Right.Style = ExcelBorderStyle.Thin;
        }

        /// <summary>
        /// Extends from the range's first cell across colSpan columns. The default of 2 fits the
        /// condition table, and the result grids pass 3.
        /// </summary>
        private void SetCaptionCellStyle(ExcelRangeBase range, int colSpan = 2) {
            var cell = range.Offset(0, 0, 1, colSpan);
            cell.Style.Font.Bold = true;
            cell.Style.Fill.PatternType = ExcelFillStyle.Solid;
            cell.Style.Fill.BackgroundColor.SetColor(Color.CornflowerBlue);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ResultToExcel), no);
    }
}
