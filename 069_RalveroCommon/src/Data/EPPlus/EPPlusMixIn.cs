/*
 * Wraps EPPlus workbook access for the rest of the program: ExcelEPPlus opens a package, blank or
 * from a template, hands the workbook to a caller's action, then tidies the view, recalculates and
 * saves, while the extension classes give sheets, cells, styles and pie-chart points shorter
 * helpers. Values stored by the cell, range, row and column writers pass through CollectValue
 * first, so infinities, integer-like strings and dates are stored the same way; formulas and
 * WriteProgram's text skip it. Sheet naming relies on NewSheetName to keep names unique and within
 * Excel's 31-character limit. The chart helpers edit chart XML directly through the XmlNode
 * extensions from the Xml namespace.
 */
using OfficeOpenXml;
using OfficeOpenXml.Style;
using OfficeOpenXml.Drawing.Chart;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data.Xml;
using System.Xml;
using System.Drawing;
using System;

namespace Ralvero.Common.Data.EPPlus {

    #region ExcelEPPlus
    /// <summary>
    /// Entry points for whole-file work; every Write overload forwards to Write2, where an empty
    /// template path means a blank workbook, calculation defaults to on and a null cancel means no
    /// cancellation.
    /// </summary>
    public static class ExcelEPPlus {

        #region 書き込み
        public static bool Write(string filePath, Action<ExcelWorkbook> act) {
            return Write2(filePath, "", true, null, act);
        }
        public static bool Write(string filePath, string tempPath, Action<ExcelWorkbook> act) {
            return Write2(filePath, tempPath, true, null, act);
        }
        public static bool Write(string filePath, string tempPath, bool doCalculate, Action<ExcelWorkbook> act) {
            return Write2(filePath, tempPath, doCalculate, null, act);
        }
        public static bool Write(string filePath, string tempPath, bool doCalculate, ICancellationPending cancel, Action<ExcelWorkbook> act) {
            return Write2(filePath, tempPath, doCalculate, cancel, act);
        }
        /// <summary>
        /// Returns false only when an exception was caught and passed to Err.Common.SetErr; a
        /// cancellation returns true without saving, so a caller that must know whether the file
        /// was written has to check its cancel flag itself. The start and end log lines bracket
        /// every call, the end one carrying the elapsed milliseconds.
        /// </summary>
        private static bool Write2(string filePath, string tempPath, bool doCalculate, ICancellationPending cancel, Action<ExcelWorkbook> act) {

            //ログ
            Log.Add("EPPLUS", "WriteStart");
            var stopWatch = System.Diagnostics.Stopwatch.StartNew();

            //ルーチン
            try {
                
                //ファイルがロック中の場合は失敗する
                filePath.ToFile().IfLockedThenException();

                //テンプレートファイルが存在しないのなら書き込めない
                if(!tempPath.IsNullOrEmpty() && !File.Exists(tempPath)) {
                    // Raised here so it reaches the catch below and is reported through SetErr
                    // like any other failure.
                    throw Exceptions.FileNotFound(tempPath);
                }

                //ブック操作開始
                using(var websheet = (!tempPath.IsNullOrEmpty()) ? new ExcelPackage(new FileInfo(tempPath)) : new ExcelPackage()) {
                    // EPPlus is told not to move or resize drawings when row and column sizes
                    // change, and calculation stays manual while the action runs; it is switched
                    // back to automatic just before saving.
                    websheet.DoAdjustDrawings = false;
                    var book = websheet.Workbook;
                    book.CalcMode = ExcelCalcMode.Manual;

                    //シートが一つもない場合(テンプレートにシートが存在しなかった場合)のためのシートを作成する
                    if(book.Worksheets.Count == 0) {
                        // Worksheets.Add() with no name resolves to the Add extension below, which
                        // picks the next free SheetN name.
                        book.Worksheets.Add();
                    }

                    //処理終了か？
                    if((cancel != null) && cancel.CancellationPending) {
                        // One of three checkpoints, before the action, after it and before saving;
                        // each returns true and the using block disposes the package without
                        // writing the file.
                        return true;
                    }

                    //ActionをBookから呼ぶ
                    act(book);

                    //処理終了か？
                    if((cancel != null) && cancel.CancellationPending) {
                        return true;
                    }

                    //先頭シートを有効にし、先頭セルを選択する
                    if(book.Worksheets.Count >= 1) {
                        // Worksheets are indexed from 1 here, so this is the first sheet; the
                        // count test covers an action that deleted every sheet.
                        var sheet = book.Worksheets[1];
                        sheet.Activate();
                        sheet.Select(sheet.Cells[1, 1]);
                    }

                    //計算実行
                    if(doCalculate) {
                        // Runs EPPlus's own formula engine so the saved cells carry computed
                        // results.
                        book.Calculate();
                    }

                    //保存前にもう一度自動計算を有効に戻す
                    book.CalcMode = ExcelCalcMode.Automatic;

                    //保存
                    if((cancel != null) && cancel.CancellationPending) {
                        return true;
                    }
                    // The package is saved to filePath, never back to the template it was opened
                    // from.
                    websheet.SaveAs(new FileInfo(filePath));
                }

                //成功
                return true;
            }
            catch(Exception ex) {
                Err.Common.SetErr(ex);
                return false;
            }
            finally {
                Log.Add("EPPLUS", "WriteEnd " + stopWatch.ElapsedMilliseconds + "msec");
            }

        }
        #endregion

        #region 読み込み
        /// <summary>
        /// Unlike Write, exceptions are not caught and reach the caller, and the package is
        /// disposed without saving, so any changes the action makes are discarded; the result is
        /// always true.
        /// </summary>
        public static bool Read(string filePath, Action<ExcelWorkbook> act) {
            using(var websheet = new ExcelPackage(new FileInfo(filePath))) {
                var book = websheet.Workbook;
                act(book);
            }
            return true;
        }
        #endregion

        #region 値をExcel向けに変換
        /// <summary>
        /// Normalises a value before it is stored in a cell. Positive and negative infinity both
        /// become 65535 of the same floating type. A string int.TryParse accepts becomes an int, so
        /// '007' is stored as 7 and '-12' as -12, while '1.5' or a number beyond the int range
        /// stays text. DateTime values are replaced by ToYYYYMMDD_HHMMSS(false); anything else, NaN
        /// included, passes through unchanged.
        /// </summary>
        public static object CollectValue(object value) {
            if(value == null) {
                return null;
            }
            if(value is double && double.IsInfinity((double)value)) {
                return 65535.0;
            }
            if(value is float && float.IsInfinity((float)value)) {
                return 65535.0f;
            }
            if(value is string) {
                int intValue;
                if(int.TryParse((string)value, out intValue)) {
                    return intValue;
                }
            }
            if(value is DateTime) {
                return ((DateTime)value).ToYYYYMMDD_HHMMSS(false);
            }
            return value;
        }
        #endregion

        #region 拡張子
        /// <summary>
        /// Returned without a leading dot.
        /// </summary>
        public static string Extension {
            get { return "xlsx"; }
        }
        #endregion

    }
    #endregion

    #region ExcelEPPlusMixIn
    public static class EPPlusMixIn {

        //--------------------------------------------------
        #region シート
        //--------------------------------------------------

        #region 有効化
        public static void Activate(this ExcelWorksheet sheet) {
            // Sheet indexes here start at 1 while ActiveTab counts from 0: the sheet with Index 3
            // becomes tab 2.
            sheet.Workbook.View.ActiveTab = sheet.Index - 1;
        }
        #endregion

        #region シート一覧
        public static ExcelWorksheets Sheets(this ExcelWorkbook book) {
            return book.Worksheets;
        }
        #endregion

        #region マージンセル参照
        /// <summary>
        /// A null range yields null rather than throwing; the raw value is returned without
        /// conversion.
        /// </summary>
        public static object GetValue(this ExcelRangeBase range) {
            if(range == null) {
                return null;
            }
            return range.Value;
        }
        /// <summary>
        /// Delegates to ReadCell, which converts the cell's text to T and returns def for a null
        /// range or an empty cell.
        /// </summary>
        public static T GetValue<T>(this ExcelRangeBase range, T def) {
            return range.ReadCell(def);
        }
        public static T GetValueOrDefault<T>(this ExcelRangeBase range, T def = default(T)) {
            return def.ExceptionIgnore(() => range.ReadCell(def));               //例外発生時は def
        }
        #endregion

        #region マージンセル書き込み
        public static void SetValue(this ExcelRangeBase range, object value) {
            if(range == null) {
                return;
            }
            // Null ranges are ignored; the value goes through CollectValue like the other writers.
            range.Value = ExcelEPPlus.CollectValue(value);
        }
        #endregion

        #region 次シート
        public static ExcelWorksheet Next(this ExcelWorksheet sheet) {
            // Returns the following sheet by 1-based index, or null past the last: with three
            // sheets, Index 2 gives Worksheets[3] and Index 3 gives null.
            if(sheet.Index >= sheet.Workbook.Worksheets.Count) {
                return null;
            }
            return sheet.Workbook.Worksheets[sheet.Index + 1];
        }
        #endregion

        #region 新規シート名
        public static string NewSheetName(this ExcelWorksheets sheets) {
            // Takes each name containing 'Sheet', strips that word, reads the rest with ToInt and
            // adds one to the largest: with 'Sheet1' and 'Sheet4' present the result is 'Sheet5'.
            var nameList = (
                from sheet in sheets
                where sheet.Name.ContainsAny("Sheet")
                select sheet.Name.Replace("Sheet", "").ToInt()
            ).ToList();
            return string.Format("Sheet{0}", nameList.MaxOrDefault(0) + 1);
        }
        /// <summary>
        /// Builds a usable, unused name from baseName, comparing names case-insensitively.
        /// ignoreSheet lets a sheet being renamed keep a name that matches its own instead of being
        /// pushed to a suffix.
        /// </summary>
        public static string NewSheetName(this ExcelWorksheets sheets, string baseName, ExcelWorksheet ignoreSheet = null) {

            //新しいシートに設定する名前
            if(baseName.IsNullOrWhiteSpace()) {
                // A blank name is replaced by '_'; repeated use then yields '_', '_2', '_3' and so
                // on.
                baseName = "_";
            }

            //名前に使用できない文字列を取り除く
            baseName = baseName.Replace(":", "");
            // Together with the colon removal above, these delete the characters Excel forbids in
            // sheet names, plus the apostrophe; they are removed, not replaced, so 'a/b' becomes
            // 'ab'.
            baseName = baseName.Replace("\\", "");
            baseName = baseName.Replace("?", "");
            baseName = baseName.Replace("[", "");
            baseName = baseName.Replace("]", "");
            baseName = baseName.Replace("/", "");
            baseName = baseName.Replace("*", "");
            baseName = baseName.Replace("'", "");

            //既存の名前リストを取る
            var sheetNameList = sheets.ToList(x => x.Name);

            //重複しない名前が見つかるまで繰り返す
            for(int max = 1; ; max++) {

                //名前が重複した時は名前の後ろに _2, _3, ... を付ける表記とする
                string tailStr = "";
                // The first pass tries the bare name; from the second pass a counter is added,
                // joined by '_' unless the name already ends in one: 'Data' gives 'Data_2', and
                // 'Data_' also gives 'Data_2'.
                if(max >= 2) {
                    tailStr = (baseName.EndsWith("_") ? "" : "_") + max.ToString();
                }
                // The base is cut so base plus suffix stays within 31 characters: a 35-character
                // base with suffix '_12' keeps its first 28 characters.
                string nameStr = baseName.Left(31 - tailStr.Length) + tailStr;

                //ここでチェックするシート名が ignoreSheet と同名であれば、今のシート名を返す
                if(ignoreSheet != null) {
                    // Checked before the existing-name list, because that list also holds
                    // ignoreSheet's own name and would otherwise force a suffix.
                    if(ignoreSheet.Name.EqualsIgnoreCase(nameStr)) {
                        return nameStr;
                    }
                }

                //名前リストに同名が存在しなければ
                if(sheetNameList.ContainsIgnoreCase(nameStr).Not()) {
                    // The loop always ends, since the name list is finite and each later pass
                    // tries a different counter.
                    return nameStr;
                }

            }

        }
        public static void SetName(this ExcelWorksheet sheet, string baseName) {
            // Passing the sheet itself as ignoreSheet means a baseName equal to its current name,
            // even in a different letter case, is returned unsuffixed.
            sheet.Name = sheet.Workbook.Worksheets.NewSheetName(baseName, sheet);
        }
        #endregion

        #region シート追加
        /// <summary>
        /// With a name given, sheets.Add(name) binds to EPPlus's own instance method, which takes
        /// precedence over this extension, so it does not recurse; an empty name is replaced by the
        /// next SheetN.
        /// </summary>
        public static ExcelWorksheet Add(this ExcelWorksheets sheets, string name = "") {
            if(name.IsNullOrEmpty()) {
                name = sheets.NewSheetName();
            }
            return sheets.Add(name);
        }
        /// <summary>
        /// Copies one sheet from a template file into this workbook, while the template package is
        /// still open inside the using block. Any exception is recorded through SetErr and answered
        /// with a blank auto-named sheet, so the caller always receives a sheet.
        /// </summary>
        public static ExcelWorksheet Add(this ExcelWorksheets sheets, string tempPath, string tempSheet) {
            try {
                
                //テンプレートファイルが存在しないのなら書き込めない
                if(!tempPath.IsNullOrEmpty() && !File.Exists(tempPath)) {
                    throw Exceptions.FileNotFound(tempPath);
                }

                //ブック操作開始
                using(var websheet = (!tempPath.IsNullOrEmpty()) ? new ExcelPackage(new FileInfo(tempPath)) : new ExcelPackage()) {

                    //テンプレートから追加するシート
                    var tempWorksheet = websheet.Workbook.Worksheets[tempSheet];

                    //名前
                    var sheetName = tempWorksheet.Name;
                    if(sheets[sheetName] != null) {
                        // On a name clash the copy gets a SheetN name rather than a suffixed form
                        // of the template's name.
                        sheetName = sheets.NewSheetName();
                    }

                    //シートを追加
                    return sheets.Add(sheetName, tempWorksheet);
                }
            }
            catch(Exception ex) {
                Err.Common.SetErr(ex);
                return sheets.Add();
            }
        }
        #endregion

        #endregion

        //--------------------------------------------------
        #region セル
        //--------------------------------------------------

        #region セル書き込み
        public static void WriteCell(this ExcelWorksheet sheet, int row, int column, object value, bool wrapText = false) {
            // Here row and column address the sheet directly, counting from 1; the write is then
            // passed to the range overload with zero offsets.
            if(sheet == null) {
                return;
            }
            // Wrapping is only ever switched on; passing false leaves any existing setting in
            // place.
            if(wrapText) {
                sheet.Cells[row, column].Style.WrapText = true;
            }
            sheet.Cells[row, column].WriteCell(0, 0, value);
        }
        public static void WriteCell(this ExcelRangeBase cell, int row, int column, object value) {
            if(cell == null) {
                return;
            }
            // row and column are offsets from the range's start, so WriteCell on B2 with (1, 2)
            // writes D3.
            cell.Offset(row, column).Value = ExcelEPPlus.CollectValue(value);
        }
        public static void WriteCell(this ExcelRangeBase cell, int row, int column, object value, bool wrapText) {
            if(cell == null) {
                return;
            }
            if(wrapText) {
                cell.Offset(row, column).Style.WrapText = true;
            }
            cell.Offset(row, column).Value = ExcelEPPlus.CollectValue(value);
        }
        /// <summary>
        /// Writes to the range's own start cell.
        /// </summary>
        public static void WriteCell(this ExcelRangeBase cell, object value) {
            cell.WriteCell(0, 0, value);
        }
        #endregion


        #region 数式書き込み
        /// <summary>
        /// The formula text is stored as given, without CollectValue; wrapping follows the same
        /// on-only rule as WriteCell.
        /// </summary>
        public static void WriteFormula(this ExcelWorksheet sheet, int row, int column, string value, bool wrapText = false) {
            if(sheet == null) {
                return;
            }
            if(wrapText) {
                sheet.Cells[row, column].Style.WrapText = true;
            }
            sheet.Cells[row, column].WriteFormula(0, 0, value);
        }
        public static void WriteFormula(this ExcelRangeBase cell, int row, int column, string value) {
            if(cell == null) {
                return;
            }
            cell.Offset(row, column).Formula = value;
        }
        #endregion

        #region セル参照
        /// <summary>
        /// Same addressing as WriteCell: absolute and 1-based for the sheet, offsets for the range
        /// overloads; a null sheet or range returns def.
        /// </summary>
        public static T ReadCell<T>(this ExcelWorksheet sheet, int row, int column, T def) {
            if(sheet == null) {
                return def;
            }
            return sheet.Cells[row, column].ReadCell(0, 0, def);
        }
        public static T ReadCell<T>(this ExcelRangeBase cell, T def) {
            return cell.ReadCell(0, 0, def);
        }
        public static T ReadCell<T>(this ExcelRangeBase cell, int row, int column, T def) {
            if(cell == null) {
                return def;
            }
            // For DateTime, EPPlus's typed GetValue is tried first so date serial numbers convert
            // directly; if it throws, the text route below is used.
            if(typeof(T) == typeof(DateTime)) {
                try {
                    return cell.Offset(row, column).GetValue<T>();
                }
                catch {
                }
            }
            var obj = cell.Offset(row, column).Value;
            if(obj == null) {
                return def;
            }
            // Other types go through text: the TToStr form of the value parsed back by StrToT, so
            // the result depends on those helpers for T.
            return obj.TToStr().StrToT<T>();
        }
        #endregion

        #region エリア書き込み
        /// <summary>
        /// value[r, c] lands at (sRow + r, sColumn + c): a 2x3 array at (5, 2) fills rows 5-6,
        /// columns 2-4, each cell through CollectValue.
        /// </summary>
        public static void WriteRange(this ExcelWorksheet sheet, int sRow, int sColumn, object[,] value) {
            for(int row = 0; row < value.GetLength(0); row++) {
                for(int column = 0; column < value.GetLength(1); column++) {
                    sheet.Cells[sRow + row, sColumn + column].Value = ExcelEPPlus.CollectValue(value[row, column]);
                }
            }
        }
        #endregion

        #region エリア参照
        /// <summary>
        /// Fills the caller's array to its existing size with raw cell values, without CollectValue
        /// or type conversion.
        /// </summary>
        public static void ReadRange(this ExcelWorksheet sheet, int sRow, int sColumn, ref object[,] value) {
            for(int row = 0; row < value.GetLength(0); row++) {
                for(int column = 0; column < value.GetLength(1); column++) {
                    value[row, column] = sheet.Cells[sRow + row, sColumn + column].Value;
                }
            }
        }
        #endregion

        #region 横に書き込み
        public static void WriteHorizontally(this ExcelWorksheet sheet, int row, int column, IEnumerable<object> values) {
            // ForEach supplies each item's position i, which offsets the column from the starting
            // one.
            values.ToList().ForEach((i, value) => {
                sheet.Cells[row, column + i].Value = ExcelEPPlus.CollectValue(value);
            });
        }
        #endregion

        #region 縦に書き込み
        public static void WriteVertically(this ExcelWorksheet sheet, int row, int column, IEnumerable<object> values) {
            var valueList = values.ToList();
            // Same as WriteHorizontally, except that i offsets the row.
            valueList.ForEach((i, value) => {
                sheet.Cells[row + i, column].Value = ExcelEPPlus.CollectValue(value);
            });
        }

        /// <summary>Names the sheet (sheetName, made unique in its book) and writes a program's rows down column 1, each as its text</summary>
        public static void WriteProgram(this ExcelWorksheet sheet, string sheetName, IEnumerable<string> codes) {
            sheet.SetName(sheetName);
            // Unlike the other writers, this skips CollectValue, so a line such as '10' stays text
            // instead of becoming the number 10.
            codes.ToList().ForEach((i, code) => sheet.Cells[i + 1, 1].Value = code);
        }
        #endregion

        //--------------------------------------------------
        #endregion
        //--------------------------------------------------

        //--------------------------------------------------
        #region セル装飾
        //--------------------------------------------------

        #region 文字と背景色
        public static void SetColor(this ExcelStyle style, Color fontColor, Color backColor) {
            style.SetFontColor(fontColor);
            style.SetBackColor(backColor);
        }
        #endregion


        #region 文字色
        public static void SetFontColor(this ExcelStyle style, Color color) {
            style.Font.Color.SetColor(color);
        }
        #endregion


        #region 背景色
        public static void SetBackColor(this ExcelStyle style, Color color) {
            // EPPlus applies a fill colour only once a pattern type is set, so Solid is assigned
            // first; this replaces any earlier pattern.
            style.Fill.PatternType = ExcelFillStyle.Solid;
            style.Fill.BackgroundColor.SetColor(color);
        }
        #endregion

        //--------------------------------------------------
        #endregion
        //--------------------------------------------------

        //--------------------------------------------------
        #region セル範囲参照
        //--------------------------------------------------

        #region 始点から任意の範囲
        public static ExcelRange GetRange(this ExcelRangeBase cell, int fromRow, int fromCol, int toRow, int toCol) {
            // Both corners are offsets from the range's start: on C3, GetRange(0, 0, 1, 2) gives
            // C3:E4.
            return cell.Worksheet.Cells[
                cell.Start.Row + fromRow, 
                cell.Start.Column + fromCol, 
                cell.Start.Row + toRow, 
                cell.Start.Column + toCol
            ];
        }
        #endregion

        #region 始点から任意のセル
        public static ExcelRange GetCell(this ExcelRangeBase cell, int row, int col) {
            // Offsets from the start cell: on C3, GetCell(1, 0) gives C4.
            return cell.Worksheet.Cells[cell.Start.Row + row, cell.Start.Column + col];
        }
        #endregion

        #region 値が入力されている領域
        public static ExcelRange GetDimensionCells(this ExcelWorksheet sheet) {
            // Rebuilds the used area from Dimension's start and size, so it covers the same cells:
            // a Dimension of B2:D5 (4 rows, 3 columns) gives rows 2-5 and columns 2-4.
            return sheet.Cells[
                sheet.Dimension.Start.Row,
                sheet.Dimension.Start.Column,
                sheet.Dimension.Start.Row + sheet.Dimension.Rows - 1,
                sheet.Dimension.Start.Column + sheet.Dimension.Columns - 1
            ];
        }
        #endregion

        //--------------------------------------------------
        #endregion
        //--------------------------------------------------

    }
    #endregion

    #region ExcelChartMixIn
    /// <summary>
    /// Colours individual pie-chart points by editing the chart XML, using the namespaces the
    /// drawing's namespace manager maps to the prefixes 'a' and 'c'.
    /// </summary>
    public static class ExcelChartMixIn {
        private static void SetColor(this ExcelChart chart, XmlNode node, Color color) {
            string nsURI_A = chart.WorkSheet.Drawings.NameSpaceManager.LookupNamespace("a");
            // The value is ToHtml's text with '#' removed; GetOrAppendChild and
            // GetOrAppendAttribute reuse matching nodes, so a repeated call can overwrite rather
            // than add.
            node.GetOrAppendChild("solidFill", nsURI_A).GetOrAppendChild("srgbClr", nsURI_A).GetOrAppendAttribute("val").Value = color.ToHtml().Replace("#", string.Empty);
        }
        public static void SetPointFillColor(this ExcelPieChart chart, int index, Color color) {
            string nsURI_C = chart.WorkSheet.Drawings.NameSpaceManager.LookupNamespace("c");
            // The fill goes under the point's c:spPr, created on first use.
            XmlNode node = chart.GetPointNode(index).GetOrAppendChild("spPr", nsURI_C);
            chart.SetColor(node, color);
        }
        public static void SetPointLineColor(this ExcelPieChart chart, int index, Color color) {
            var nsMgr = chart.WorkSheet.Drawings.NameSpaceManager;
            string nsURI_C = nsMgr.LookupNamespace("c");
            string nsURI_A = nsMgr.LookupNamespace("a");
            // The line colour sits one level deeper, in c:spPr/a:ln.
            XmlNode node = chart.GetPointNode(index).GetOrAppendChild("spPr", nsURI_C).GetOrAppendChild("ln", nsURI_A);
            chart.SetColor(node, Color.Black); // 線の色固定
        }
        /// <summary>
        /// Works only on the first series of the plot area. It reuses the c:dPt whose c:idx equals
        /// index, otherwise adds a new one after the series' other c:dPt, before its labels and data.
        /// </summary>
        private static XmlNode GetPointNode(this ExcelPieChart chart, int index) {
            var nsMgr = chart.WorkSheet.Drawings.NameSpaceManager;
            string nsURI_C = nsMgr.LookupNamespace("c");
            // c:* matches whichever chart element the plot area holds, and SelectSingleNode takes
            // the first c:ser in document order.
            XmlNode node = chart.ChartXml.SelectSingleNode("c:chartSpace/c:chart/c:plotArea/c:*/c:ser", nsMgr);
            // The child list is copied first, so iteration runs over a fixed snapshot.
            foreach(XmlNode child in node.ChildNodes.ToList()) {
                if(child.Name == "dPt" && child.NamespaceURI == nsURI_C && child.SelectSingleNode(string.Format("c:idx[@val='{0}']", index), nsMgr) != null) {
                    return child;
                }
            }
            // The new c:dPt is appended and then moved, since InsertBefore relocates a node
            // already in the tree. The union query returns the earliest of the listed elements
            // present, which the schema requires to follow c:dPt; with none present the point
            // stays last.
            XmlNode node2 = node.AppendChild("dPt", nsURI_C);
            XmlNode follower = node.SelectSingleNode("c:dLbls|c:trendline|c:errBars|c:cat|c:val|c:extLst", nsMgr);
            if(follower != null) {
                node.InsertBefore(node2, follower);
            }
            // Only c:idx is written here; the callers add c:spPr beneath the returned node.
            node2.GetOrAppendChild("idx", nsURI_C).GetOrAppendAttribute("val").Value = index.ToString();
            return node2;
        }
    }
    #endregion

}
