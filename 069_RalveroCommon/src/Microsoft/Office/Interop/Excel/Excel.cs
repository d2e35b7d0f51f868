/*
 * Drives a hidden Excel instance to build and save a workbook, with extension helpers for reading
 * and writing cells and for binding named cells. Write2 checks the target file and template,
 * starts Excel, and opens the template or a blank book. It then runs the caller's action with
 * calculation set to manual, selects A1 of the first sheet, and saves in a format chosen by the
 * file extension. Its finally block closes and releases the COM objects whether or not the save
 * succeeded. ExcelCellReferences finds a subclass's ExcelCellReference properties by reflection
 * and points each one at the range of the workbook-level name that matches it.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;

namespace Microsoft.Office.Interop.Excel
{
    /// <summary>
    /// Microsoft Excel ファイル を読み書きします。
    /// </summary>
    //-- Office Interop.Excel.dll ver 15 (15.0.4420.1017)
    public static class Excel
    {
        /// <summary>
        /// Excelオブジェクトモデルを利用し、ブックに書き込みます。
        /// </summary>
        /// <param name="filePath">Excelファイルのパス</param>
        /// <param name="act">WorkbookClass オブジェクトを処理する<c>System.Action</c></param>
        /// <returns>処理の成否</returns>
        public static bool Write(string filePath, Action<WorkbookClass> act)
        {
            // An empty template path makes Write2 start from a new blank workbook.
            return Write(filePath, "", act);
        }

        /// <summary>
        /// Excelオブジェクトモデルを利用し、ブックに書き込みます。
        /// </summary>
        /// <param name="filePath">Excelファイルのパス</param>
        /// <param name="tempPath">テンプレートとして開くExcelファイルのパス</param>
        /// <param name="act">WorkbookClass オブジェクトを処理する<c>System.Action</c></param>
        /// <returns>処理の成否</returns>
        public static bool Write(string filePath, string tempPath, Action<WorkbookClass> act)
        {
            return Write2(filePath, tempPath, act);
        }

        //-- do not use Workbook.Activate()
        //--   http://support.microsoft.com/kb/318922/ja
        //-- 1004 属性、メソッド、またはインデックスで使用できない(VSBOX 64813)
        //--   http://support.microsoft.com/kb/155683/ja
        static private bool Write2(string filePath, string tempPath, Action<WorkbookClass> act)
        {
            // These are declared outside the try so the finally block can close and release
            // whatever was created before a failure.
            Application app = null;
            Workbook book = null;

            try
            {
                // このファイルがExcelで使用中であるならば、Excelオブジェクトモデルの処理に移行しないで、
                // このメソッドの呼び出し側にFileExceptionを返します。
                filePath.ToFile().IfLockedThenException();

                // テンプレートとして開くExcelファイルがコールされた時.
                //-- Excel オートメーションで、ブックの作成
                //--   http://support.microsoft.com/kb/302096/ja
                if ((tempPath.IsNullOrEmpty().Not())
                    && (File.Exists(tempPath).Not()))
                {
                    // This check runs before Excel is started, so a missing template launches no
                    // instance and goes straight to the catch, which returns false.
                    throw Exceptions.FileNotFound(tempPath);
                }

                // Excel stays hidden, and alerts are off so SaveAs can replace an existing file
                // without a prompt.
                app = new Application();
                app.Visible = false;
                app.DisplayAlerts = false;

                // テンプレートとして開くExcelファイルがコールされた時.
                book = (tempPath.IsNullOrEmpty().Not())
                        ? app.Workbooks.Open(tempPath)
                        : app.Workbooks.Add();

                // The view is saved here and restored after the action; manual calculation keeps
                // each cell write in the action from triggering a recalculation.
                var viewBackup = app.ActiveWindow.View;
                app.Calculation = XlCalculation.xlCalculationManual;
                app.ActiveWindow.View = XlWindowView.xlNormalView;
                act(book as WorkbookClass);

                //-- Worksheetを非表示 ⇒ ActiveSheetプロパティが使えない
                if (book.Sheets.Count >= 1)
                {
                    // Sheets is 1-based, so this is the first sheet; selecting its A1 leaves the
                    // saved book opening at the top left.
                    var ws = book.Sheets[1] as Worksheet;
                    ws.Activate();
                    //-- Excel VBAアプリケーションの速度を上げる
                    //--   http://support.microsoft.com/kb/212426/ja
                    (ws.Cells[1, 1] as Range).Activate();
                }
                // Automatic calculation is restored before SaveAs so that formulas are
                // recalculated in the saved file.
                app.Calculation = XlCalculation.xlCalculationAutomatic;
                app.ActiveWindow.View = viewBackup;

                // Excel ブックを文書ファイルに保存する
                //-- [Excel] VB.NETからExcelのファイル名を付けて保存する記述
                book.SaveAs(filePath,
                    string.Equals(Path.GetExtension(filePath), ".xls", StringComparison.OrdinalIgnoreCase)
                        ? XlFileFormat.xlWorkbookNormal
                        : XlFileFormat.xlOpenXMLWorkbook,
                    Type.Missing, Type.Missing,
                    Type.Missing, Type.Missing,
                    XlSaveAsAccessMode.xlNoChange,
                    Type.Missing, Type.Missing, Type.Missing,
                    Type.Missing, Type.Missing);

                // True is returned only after SaveAs has completed without throwing.
                return true;
            }
            catch (Exception e)
            {
                // Every failure, including a locked target or a missing template, is recorded
                // through SetErr and reported to the caller as false.
                e.SetErr();
                return false;
            }
            finally
            {
                // The book is closed without saving because SaveAs has already written it, and it
                // is released before the application quits.
                if (book != null)
                {
                    // Bookを閉じる
                    book.Close(false, Type.Missing, Type.Missing);

                    // COMを解放
                    Marshal.ReleaseComObject(book);
                }

                // GC.Collect runs after Quit and the release, so that COM wrappers left without
                // references are collected.
                if (app != null)
                {
                    // Excelを閉じる
                    app.Quit();

                    // COMを解放
                    Marshal.ReleaseComObject(app);

                    // 参照先がない COMオブジェクトをゴミ集め！
                    GC.Collect();
                }
            }
        }

        /// <summary>
        /// Row and column are 1-based sheet coordinates; the write goes to that cell with a zero
        /// offset.
        /// </summary>
        public static void WriteCell(this Worksheet sheet, int row, int column, object value)
        {
            if (sheet == null) return;

            (sheet.Cells[row, column] as Range).WriteCell(0, 0, value);
        }

        public static void WriteCell(this Range cell, int row, int column, object value)
        {
            if (cell == null) return;

            // The offset is relative to the given cell: from B2 with (1, 2), the value goes into
            // D3.
            cell.Offset[row, column].Value2 = value;
        }

        /// <summary>
        /// Writes to the given cell itself.
        /// </summary>
        public static void WriteCell(this Range cell, object value)
        {
            cell.WriteCell(0, 0, value);
        }

        /// <summary>
        /// A null sheet returns def without touching Excel.
        /// </summary>
        public static T ReadCell<T>(this Worksheet sheet, int row, int column, T def)
        {
            if (sheet == null) return def;

            return (sheet.Cells[row, column] as Range).ReadCell(0, 0, def);
        }

        public static T ReadCell<T>(this Range cell, int row, int column, T def)
        {
            if (cell == null) return def;

            // Value is read here rather than Value2, so date cells come back as DateTime; an empty
            // cell gives null and returns def.
            var value = cell.Offset[row, column].Value;
            return (value == null)
                ? def
                : IniBase.StrToT<T>(IniBase.TToStr<object>(value));
        }

        /// <summary>
        /// Reads the given cell itself, falling back to def.
        /// </summary>
        public static T ReadCell<T>(this Range cell, T def)
        {
            return cell.ReadCell(0, 0, def);
        }

        /// <summary>
        /// The array's first dimension gives the rows and its second the columns; a 3×4 array at
        /// (2, 1) ends at (4, 4), so it fills A2:D4 in one assignment.
        /// </summary>
        public static void WriteRange(this Worksheet sheet, int sRow, int sCulumn, object[,] value)
        {
            if (sheet == null) return;

            Range startCell = null;
            Range endCell = null;
            Range writeRange = null;

            try
            {
                startCell = (Range)sheet.Cells[sRow, sCulumn];
                endCell = (Range)sheet.Cells[sRow + value.GetLength(0) - 1, sCulumn + value.GetLength(1) - 1];
                writeRange = sheet.Range[startCell, endCell];
                writeRange.Value2 = value;
            }
            finally
            {
                // Each intermediate COM range is released even if building the range or assigning
                // to it throws.
                if (startCell != null) Marshal.ReleaseComObject(startCell);
                if (endCell != null) Marshal.ReleaseComObject(endCell);
                if (writeRange != null) Marshal.ReleaseComObject(writeRange);
            }
        }
    }

    /// <summary>
    /// セル参照。
    /// </summary>
    public class ExcelCellReference
    {
        /// <summary>
        /// プロパティ<see cref="Name"/>にセルの名前を指して、
        /// インスタンスを初期化します。
        /// </summary>
        public ExcelCellReference()
        {
        }

        /// <summary>
        /// セルの名前で、インスタンスを初期化します。
        /// </summary>
        /// <param name="name"></param>
        public ExcelCellReference(string name)
        {
            Name = name;
        }

        /// <summary>
        /// セル。
        /// </summary>
        public Range Cell { get; internal set; }

        /// <summary>
        /// セルの名前。
        /// </summary>
        public string Name { get; internal set; } = "";
    }

    /// <summary>
    /// 引数<see cref="Workbook"/>オブジェクトの指定した名前の「名前(定義済み名前)」が参照するセル群。
    /// </summary>
    public abstract class ExcelCellReferences
    {
        /// <summary>
        /// オブジェクトを初期化します。
        /// </summary>
        /// <param name="book">セル群を参照するExcelブック</param>
        protected ExcelCellReferences(Workbook book) : this(book, "", "")
        {
        }

        /// <summary>
        /// オブジェクトを初期化します。
        /// </summary>
        /// <param name="book">セル群を参照するExcelブック</param>
        /// <param name="prefix">"名前(定義済み名前)"を指定する時の接頭辞</param>
        /// <param name="suffix">"名前(定義済み名前)"を指定する時の接尾辞</param>
        protected ExcelCellReferences(Workbook book, string prefix, string suffix)
        {
            // GetItems runs first, so the names matched below already carry the prefix and suffix.
            var map = this.GetItems(prefix, suffix);

            // セルが参照する名前(定義済み名前)。
            var refNames = new Dictionary<string, Range>();
            // The Names collection is 1-based, so the loop runs over indices 1 to Count.
            foreach (var i in Enumerable.Range(1, book.Names.Count))
            {
                var c = book.Names.Item(i);
                // Only names whose ValidWorkbookParameter is true are added to the lookup; the
                // rest cannot be bound.
                if (c.ValidWorkbookParameter)
                {
                    refNames.Add(c.Name, c.RefersToRange);
                }
            }
            foreach (var i in map)
            {
                // The reference is cleared first, so a property with no matching name ends with a
                // null Cell.
                i.Cell = null;
                if (refNames.ContainsKey(i.Name))
                {
                    // The lookup uses the Dictionary default comparer, so names must match
                    // exactly, including case.
                    i.Cell = refNames[i.Name];
                }
            }
        }

        /// <summary>
        /// プロパティ群を取得します。
        /// </summary>
        /// <param name="prefix"></param>
        /// <param name="suffix"></param>
        /// <returns></returns>
        private List<ExcelCellReference> GetItems(string prefix, string suffix)
        {
            var result = new List<ExcelCellReference>();
            // Both public and non-public instance properties of the concrete subclass are scanned.
            foreach (var p in this.GetType().GetProperties(System.Reflection.BindingFlags.Instance
                | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Public))
            {
                // Only properties declared exactly as ExcelCellReference are used; a property of a
                // derived type is skipped.
                if (p.PropertyType != typeof(ExcelCellReference)) continue;

                // Properties are read while the base constructor runs, so only values from
                // property initializers are seen; a property that is still null here is skipped.
                var item = p.GetValue(this, null) as ExcelCellReference;
                if (item != null)
                {
                    if (item.Name.IsNullOrEmpty())
                    {
                        // With no name given, the property name is used: property Total with
                        // prefix "in_" gives "in_Total".
                        item.Name = p.Name;
                    }
                    item.Name = prefix + item.Name + suffix;
                    result.Add(item);
                }
            }
            return result;
        }
    }
}
