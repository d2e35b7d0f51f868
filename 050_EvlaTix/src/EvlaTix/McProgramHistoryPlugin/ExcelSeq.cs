/*
 * Exports the before and after versions of the programs tied to one program change record to an
 * Excel workbook. ExportBeforeAfterPrgExcel finds the machine, asks for a path, reads the cut
 * result and the stored change data through MainSeq, and has MainSeq rebuild the before code from
 * the after code. WritePrgExcel then writes two sheets per program, before then after, and
 * WritePrgSheet colours the changed rows. Each long step runs under a progress display labelled by
 * a resource string.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.McPrgChangeFuncs;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McProgramHistoryPlugin
{
    /// <summary>
    /// プログラム変更履歴でエクセルを出力する際のシートを管理するクラス。
    /// </summary>
    internal class ExcelSeq
    {
        /// <summary>
        /// サブフォームのシーケンスクラス。
        /// </summary>
        private MainSeq MainSeq { get; }

        #region コンストラクター

        /// <summary>
        /// コンストラクター。
        /// </summary>
        /// <param name="mainSeq">サブフォームのシーケンスクラス。</param>
        public ExcelSeq(MainSeq mainSeq)
        {
            this.MainSeq = mainSeq;
        }

        #endregion

        #region プログラムシートの出力

        /// <summary>
        /// ダブルクリックされたプログラム変更情報の変更前と変更後に記述されたプログラムを個別のエクセルブックに書き込む。
        /// </summary>
        /// <param name="owner">親フォーム。</param>
        /// <param name="data">ダブルクリックされたプログラム変更情報。</param>
        public void ExportBeforeAfterPrgExcel(Form owner, NcProgramChangeInfo data)
        {
            // An unknown machine id ends the export silently, before any dialog is shown.
            var mc = MainSeq.Mcs.FirstOrDefault(x => x.McId == data.McId);
            if (mc == default)
            {
                return;
            }
            var processStartDate = data.ProcessStartDate.DateTime;
            var fileNameRaw = ResStr(1).FormatStr(mc.Name, processStartDate.ToYYYYMMDD_HHMM(true));
            var filePath = Path.Combine(Program.Viewer.DocPath, fileNameRaw);
            // The dialog starts from a default name in the viewer's document folder, built from
            // the machine name and the process start date. An empty or whitespace result means the
            // user cancelled.
            filePath = KmSaveFileDialog.ShowAndOpen(owner, "xlsx", filePath);
            if (filePath.IsNullOrWhiteSpace())
            {
                return;
            }
            var cutResult = ResStr(2).Progress(() => MainSeq.GetCutResult(mc, processStartDate));
            // Change data is looked up by the record's Id in the dictionary filled by the last
            // search. A record without data ends the export without writing a file.
            var prgChangeData = MainSeq.McPrgChangeDataList.ValueOrDefault(data.Id);
            if (prgChangeData == default)
            {
                return;
            }
            var befAftPrgInfos = ResStr(3).Progress(() => MainSeq.MakeBeforeAfterPrgInfos(prgChangeData, cutResult));
            ResStr(4).Progress(() => WritePrgExcel(filePath, befAftPrgInfos));
            Toast.Show(ResStr(5));
        }

        /// <summary>
        /// ダブルクリックされたプログラム変更情報にひもづくプログラムをエクセルブックに書き込む。
        /// </summary>
        /// <param name="filePath">書き込み先のエクセルファイルパス。</param>
        /// <param name="befAftPrgInfos">書き込むプログラム。</param>
        private static void WritePrgExcel(string filePath, List<BeforeAfterPrgInfo> befAftPrgInfos)
        {
            ExcelEPPlus.Write(filePath, wb =>
            {
                ExcelWorksheet sheet = default;
                // Returns the next sheet to write. The first call takes the first existing sheet
                // and later calls take Next() of the previous one. When either yields null, a new
                // worksheet is added, so the workbook gets one sheet per before or after block, in
                // list order.
                ExcelWorksheet w() => (sheet = sheet == default ? wb.Sheets().FirstOrDefault() : sheet.Next()) ?? (sheet = EPPlusMixIn.Add(wb.Worksheets, ""));

                foreach (var (prgName, changeInfo, befCodes, aftCodes) in befAftPrgInfos)
                {
                    var beforeChangeIndexes = changeInfo.BefDeleteRows.ToList(x => x.RowNo);
                    var afterChangeIndexes = changeInfo.AftAddRows.ToList(x => x.RowNo);
                    // Before sheets mark the RowNo values of the deleted rows, and after sheets
                    // mark the RowNo values of the added rows.
                    WritePrgSheet(w(), prgName, befCodes, true, beforeChangeIndexes);
                    WritePrgSheet(w(), prgName, aftCodes, false, afterChangeIndexes);
                }
            }).IfFalseThenException();
        }

        /// <summary>
        /// プログラム変更情報を示す工程プログラムのシートを作成する。
        /// </summary>
        /// <param name="sheet">書き込み先のシート。</param>
        /// <param name="prgName">工程プログラムの名前。</param>
        /// <param name="codes">工程プログラムの1行ごとのプログラム記述。</param>
        /// <param name="isBefore">trueのとき変更前、falseのとき変更後を表す。</param>
        /// <param name="changeIndexes">プログラムが変更された行のインデックス。</param>
        private static void WritePrgSheet(ExcelWorksheet sheet, string prgName, List<string> codes, bool isBefore, List<int> changeIndexes)
        {
            const int width = 5;
            // シートに変更前変更後の情報を記載する。
            var sheetName = prgName + (isBefore ? ResStr(6) : ResStr(7));
            sheet.WriteProgram(sheetName, codes);

            // 変更された行をセルを着色
            var changeColor = (isBefore ? Color.LightCoral : Color.LightGreen).Blend(Color.White, 0.2);
            changeIndexes.ForEach(x =>
            {
                // The indexes are zero-based while EPPlus rows start at 1. So index 0 colours row
                // 1, across columns 1 to width.
                var row = x + 1;
                sheet.Cells[row, 1, row, width].Style.SetBackColor(changeColor);
            });

            // 文字全表示するため横幅を調整
            sheet.Column(1).AutoFit();
        }

        #endregion

        #region その他メソッド

        /// <summary>
        /// リソース文字列の取得。
        /// </summary>
        /// <param name="no">リソース番号。</param>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ExcelSeq), no);
        }

        #endregion
    }
}
