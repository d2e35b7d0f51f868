/*
 * Writes each dictionary entry whose array is non-empty to a new worksheet named by its key, then
 * deletes the sheet at index 1 once two or more sheets exist; WritePgWb simply forwards to Write.
 */
using System.Windows.Forms;
using OfficeOpenXml;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.Data;
using System.Collections.Generic;
namespace EvlaTix.NcLib
{
    public class ExcelBackupBase
    {
        protected static string PgExcelFileName = "Program";
        protected static void WritePgWb(ExcelWorkbook wb, Dictionary<string,string[]> pgData)
        {
            Write(wb, pgData);
        }
        protected static void Write(ExcelWorkbook wb, Dictionary<string, string[]> textsList)
        {
            foreach (var (title, texts) in textsList)
            {
                if (texts.Length == 0) { continue; }
                ExcelWorksheet ws = wb.Sheets().Add(title);
                // EPPlus cell addresses are 1-based, so text i goes to row i+1 in column A.
                for (int i = 0; i < texts.Length; i++) { ws.Cells[i+1,1].Value = texts[i]; }
            }
            if (wb.Sheets().Count >= 2) { wb.Sheets().Delete(1); }
        }
    }
}
