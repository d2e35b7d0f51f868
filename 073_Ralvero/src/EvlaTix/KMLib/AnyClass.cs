using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using OfficeOpenXml;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// Small helpers shared by the viewer and its plug-ins. (The picker dialogs SelectItems and the
    /// grid helper DgvResize belong to the UI kit, in the other half of this partial class.)
    /// </summary>
    public static partial class AnyClass
    {
        /// <summary>Language of a new installation</summary>
        public const string DefaultLanguage = "ja-JP";

        /// <summary>Writes a program of the cut's path into the sheet (named as the program), one line a row</summary>
        public static void WriteProgram(ExcelWorksheet sheet, Work.ICutResult res, string prgName, int pathIndex)
        {
            sheet.SetName(prgName);
            var code = res.PrgCodes.ElementAtOrDefault(pathIndex)?.ValueOrDefault(prgName);
            foreach (var (line, i) in (code?.Lines ?? new List<string>()).AndIndex())
            {
                sheet.Cells[i + 1, 1].Value = line;
            }
        }

        public const double MmPerInch = 25.4;

        public static double InchToMm(double inch) => inch * MmPerInch;

        /// <summary>True on a PC set to a Chinese culture</summary>
        public static bool IsChinaPc() => CultureInfo.CurrentCulture.Name.StartsWith("zh", StringComparison.OrdinalIgnoreCase);

        /// <summary>The items' texts, as a chart series' labels</summary>
        public static Steema.TeeChart.Styles.StringList ListToStringList<T>(IEnumerable<T> items)
        {
            var list = new Steema.TeeChart.Styles.StringList();
            list.AddRange(items.Select(x => x?.ToString() ?? ""));
            return list;
        }

        /// <summary>
        /// Joins into ini the settings file of the same name found in each folder, earlier ones first;
        /// values already in ini stay.
        /// </summary>
        public static void JoinIni(IniBase ini, params string[] dirs)
        {
            foreach (var dir in dirs)
            {
                var path = Path.Combine(dir, Path.GetFileName(ini.FilePath));
                if (path != ini.FilePath && File.Exists(path))
                {
                    using (var other = IniBase.NewStdIni(path))
                    {
                        IniBase.Join(ini, other, true);
                    }
                }
            }
        }

        /// <summary>
        /// Lets write fill a new workbook in a temporary file, which is deleted afterwards (a copy of the
        /// model workbook when one is given).
        /// </summary>
        public static void WriteTempExcel(Action<ExcelWorkbook> write, string modelPath = null)
        {
            var path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".xlsx");
            try
            {
                if (modelPath != null && File.Exists(modelPath))
                {
                    File.Copy(modelPath, path);
                }
                using (var pack = new ExcelPackage(new FileInfo(path)))
                {
                    if (pack.Workbook.Worksheets.Count == 0) pack.Workbook.Worksheets.Add("Sheet1");
                    write(pack.Workbook);
                }
            }
            finally
            {
                if (File.Exists(path))
                {
                    File.Delete(path);
                }
            }
        }
    }
}
