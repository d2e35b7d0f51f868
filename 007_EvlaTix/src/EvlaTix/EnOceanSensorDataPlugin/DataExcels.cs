/*
 * Exports sensor data to Excel in two ways: one workbook per machine and day, saved in a folder
 * the user picks, or several results stacked in one sheet of a single file the user picks. The
 * per-target path runs in a cancelable progress dialog, builds a DataResult for each machine and
 * date, and collects one status line per target for a closing message box. Both paths end in the
 * sheet writer. It writes a merged machine header and a column header row, then one row per time
 * point with the date, the time, each trend value and the step operation. Display text is taken
 * from the plugin's resource strings by number.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.ViewerPluginBase;

using GalleVio;

using OfficeOpenXml;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    /// <summary>
    /// データExcel出力
    /// </summary>
    static class DataExcels
    {
        /// <summary>
        /// Excelへ書き込み
        /// </summary>
        /// <param name="targets">対象データセット</param>
        public static void Write(List<(MachineInfo McInfo, DateTime DateOnly)> targets)
        {
            // The folder dialog starts at the current document's folder; a null choice returns
            // before any work, and no message is shown.
            var dir = Program.Viewer.DocPath.ToDir();
            dir = dir.SelectDir(Program.Viewer.MainForm);
            if (dir == null) return;
            var results = new List<string>();

            // Progress counts from results before the add, so with 5 targets the third one is
            // shown as 2 of 5.
            Skin.CancelableProgress("", (args) =>
            {
                foreach (var (mcInfo, dateOnly) in targets)
                {
                    args.Message = string.Format(
                        ResStr(1), results.Count, targets.Count);
                    results.Add(Write(args, dir, mcInfo, dateOnly));
                }
            });

            // The message is a heading and a blank line, followed by one line per target in the
            // order written.
            var msg = List.New(ResStr(2), "");
            msg.AddRange(results);
            MsgBox.ShowTopMost(msg.JoinStr("\n"), Program.Name);
        }

        /// <summary>
        /// Excelへ書き込み
        /// </summary>
        /// <param name="cancel">中止通知</param>
        /// <param name="dir">場所</param>
        /// <param name="mcInfo">機械情報</param>
        /// <param name="dateOnly">日付(時刻なし)</param>
        /// <returns>結果文字列</returns>
        static string Write(ICancellationPending cancel,
            DirectoryInfo dir, MachineInfo mcInfo, DateTime dateOnly)
        {
            // The cancel flag is checked once per target, so after cancelling, each remaining
            // target still adds a line, but with the cancelled text and no file.
            string r = Skin.Invoke(() =>
            {
                if (cancel.CancellationPending) return ResStr(3);
                var rs = Skin.ExceptionResult(() =>
                {
                    // The name joins a fixed prefix, the date, the machine name and the EPPlus
                    // extension, which gives one file per machine and day.
                    var file = dir.GetFile("SensorData_"
                        + dateOnly.ToYYYYMMDD(true) + "_"
                        + mcInfo.Name + "." + ExcelEPPlus.Extension);
                    var data = new DataResult(mcInfo, dateOnly);
                    WriteExcel(data, file);
                });
                // The boolean from ExceptionResult selects which of two result texts is reported
                // for this target.
                return rs ? ResStr(4) : ResStr(5);
            });

            // The result line is the status text, then the machine name, then the date.
            return r + " " + mcInfo.Name + " " + dateOnly.ToYYYYMMDD(false);
        }

        /// <summary>
        /// Excelへ書き込み
        /// </summary>
        /// <param name="dataResults">データ集合</param>
        /// <param name="owner">親フォーム</param>
        public static void WriteExcel(IList<DataResult> dataResults, Form owner)
        {
            // The suggested name is built from a resource format with the current date and time,
            // and the user can change it in the save dialog.
            var now = DateTime.Now;
            var file = Program.Viewer.DocPath.ToDir().GetFile(string.Format(
                ResStr(6),
                now.ToYYMMDD(true), now.ToHHMMSS(true), ExcelEPPlus.Extension));
            file = file.SelectWriteFileAndOpen(owner, file.Extension);
            // ThrowCancel stops the export before the progress dialog opens.
            if (file == null) Program.ThrowCancel();

            Skin.Progress("", args =>
            {
                WriteExcel(dataResults, file, progressIndex =>
                {
                    // The index passed in is zero-based, so the first of 3 results shows as 1 of
                    // 3.
                    args.Message = string.Format(
                        ResStr(9), progressIndex + 1, dataResults.Count);
                });
            });
        }

        /// <summary>
        /// Excelへ書き込み
        /// </summary>
        /// <param name="dataResult">データ集合</param>
        /// <param name="file">ファイル情報</param>
        public static void WriteExcel(DataResult dataResult, FileInfo file)
            => WriteExcel(new[] { dataResult }, file);

        /// <summary>
        /// Excelへ書き込み
        /// </summary>
        /// <param name="dataResults">データ集合</param>
        /// <param name="file">ファイル情報</param>
        /// <param name="progressAction">進捗集合</param>
        public static void WriteExcel(IList<DataResult> dataResults, FileInfo file,
            Action<int> progressAction = null)
        {
            // 書き込み
            ExcelEPPlus.Write(file.FullName, wb =>
            {
                // IfFalseThenException turns a false result from ExcelEPPlus.Write into an
                // exception, so a failed save is never silently ignored.
                var sheet = wb.Worksheets[1];
                WriteExcel(dataResults, sheet, progressAction);
            }).IfFalseThenException();
        }

        /// <summary>
        /// Excelへ書き込み
        /// </summary>
        /// <param name="dataResults">データ集合</param>
        /// <param name="sheet">シート</param>
        /// <param name="progressAction">進捗集合</param>
        static void WriteExcel(IList<DataResult> dataResults, ExcelWorksheet sheet,
            Action<int> progressAction = null)
        {
            // Nothing is written for an empty list; the guard is also needed because the header
            // reads dataResults[0].
            if (!dataResults.Any()) return;
            // The columns are the union of trend types over all results, named from the first
            // result that has each type; Keys and Values of one dictionary enumerate in matching
            // order, so headers line up with data columns.
            var items = new Dictionary<CutResultTrendType, string>();
            foreach (var dataResult in dataResults)
                foreach (var (type, item) in dataResult.Items)
                    if (!items.ContainsKey(type))
                        items[type] = item.NameAndUnit;

            // Only the first result's machine goes in the header, merged over columns 1 to 10
            // whatever the real column count.
            sheet.WriteCell(1, 1, dataResults[0].McInfo.McStr(","));
            sheet.Cells[1, 1, 1, 10].Merge = true;
            // Row 2 holds two fixed headers, one header per trend, and a final header over the
            // operation column.
            sheet.WriteHorizontally(2, 1,
                new[] { ResStr(7), ResStr(10) }
                .Concat(items.Values)
                .Concat(new[] { ResStr(8) }));

            int r = 3;
            foreach (var (dataResult, index) in 
                dataResults.AndIndex())
            {
                progressAction?.Invoke(index);

                foreach (var (time, timeIndex) in 
                    dataResult.Times.AndIndex())
                {
                    // Every result after the first skips its first time point, so two results of
                    // 25 points each give 25 + 24 = 49 rows.
                    if (index != 0 && timeIndex == 0) continue;
                    // Day plus time-of-day becomes one OLE Automation date, written twice and
                    // formatted once as a date and once as a time.
                    var dateTime = (dataResult.DateOnly + time).ToOADate();
                    int c = 1;
                    sheet.WriteCell(r, c, dateTime);
                    sheet.Cells[r, c].Style.Numberformat.Format = "yyyy/MM/dd";
                    c++;
                    sheet.WriteCell(r, c, dateTime);
                    sheet.Cells[r, c].Style.Numberformat.Format = "HH:mm:ss";

                    foreach (var type in items.Keys)
                    {
                        c++;
                        // If a result lacks a trend, its cell is left as is but c still advanced
                        // above, so later columns stay aligned.
                        if (dataResult.Items.ContainsKey(type))
                        {
                            // An index past the end of the values gives a default; any non-value
                            // clears the cell, and real values are rounded to 6 digits.
                            var value = dataResult.Items[type]
                                .Values.ValueOrDefault(timeIndex);
                            if (value.IsValue())
                            {
                            sheet.WriteCell(r, c, value.RoundByDigit(6));
                            }
                            else
                            {
                                sheet.Cells[r, c].Clear();
                            }
                        }
                    }

                    c++;
                    // A missing step at this index is written as the NotDefined operation's name.
                    var operation = dataResult.StepOperations
                        .ValueOrDefault(timeIndex)?.Type ?? OperationType.NotDefined;
                    sheet.WriteCell(r, c, operation.Name());

                    r++;
                }
            }

            // Columns are fitted once, after all rows are filled.
            sheet.Cells.AutoFitColumns();
        }

        /// <summary>
        /// 表示用文字列取得
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>文字列</returns>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DataExcels), no);
    }
}
