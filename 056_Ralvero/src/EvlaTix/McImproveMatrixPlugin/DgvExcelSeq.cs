/*
 * Exports the matrix grid to Excel, either to a file the user picks or to a given worksheet. Both
 * paths use the same exporter settings. After a sheet is written, each column whose first row
 * holds a horizontal bar-chart cell gets a native Excel data bar over its data rows.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.McImproveMatrixPlugin
{
    public static class DgvExcelSeq
    {
        public static string DefaultPath
        {
            get
            {
                var ext = "xlsx";
                var name = $"{ResStr(1)}{DateTime.Now.ToYYMMDD_HHMMSS(true)}.{ext}";
                return Path.Combine(Program.Viewer.DocPath, name);
            }
        }

        public static void WriteResult(Control owner, DataGridViewEx dgv)
        {
            var path = KmSaveFileDialog.ShowAndOpen(owner, "xlsx", DefaultPath);
            // Writing stops here when no usable path came back from the dialog.
            if (path.IsNullOrWhiteSpace()) return;

            var toExcel = CreateDgvToExcel(dgv);

            toExcel.CanShowProgress = true;
            toExcel.Write(dgv, path.ToFile());
        }

        private static DataGridViewToExcel CreateDgvToExcel(DataGridViewEx dgv)
        {
            var toExcel = new DataGridViewToExcel
            {
                CellWrapSupport = false,
                DataBarSupport = false,
                CellLineSupport = true
            };
            toExcel.SheetWritten += (_, e) =>
            {
                if (dgv.RowCount < 1) return;

                foreach (var col in dgv.Columns.ToList())
                {
                    // The range runs from sheet row 2 to RowCount+1, in the column one past the
                    // zero-based index, and takes its style from the first row's cell; for
                    // example, 10 rows in column index 3 give D2:D11.
                    if (col.Cell(0) is DataGridViewHBarChartCell)
                        toExcel.CreateDataBar(e.Sheet, new OfficeOpenXml.ExcelAddress(2, col.Index + 1, dgv.RowCount + 1, col.Index + 1), col.Cell(0));
                }
            };
            return toExcel;
        }

        public static void WriteResultToSheet(DataGridViewEx dgv, OfficeOpenXml.ExcelWorksheet sheet) => CreateDgvToExcel(dgv).Write(dgv, sheet);

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DgvExcelSeq), no);
    }
}
