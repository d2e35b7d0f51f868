using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV
{
    /// <summary>
    /// The high-speed samples read for a cut's target path (PathResult.HighSamplingResult) written to a file: a head row
    /// (the machine, the measurement's setting and its start), a title row (the time and each trend's name with unit),
    /// then one row a sample.
    /// </summary>
    abstract class HighSpeedSamplingResultFile
    {
        /// <summary>The file's extension with its dot</summary>
        public abstract string Ext { get; }

        /// <summary>Writes the high-speed samples of res's target path to file</summary>
        public abstract void Output(ICutResult res, FileInfo file);

        protected static List<object[]> Rows(ICutResult res, HighSamplingResult hs)
        {
            var setting = res.HighSamplingMeasInfos.GetSetting(hs.Info);
            var rows = new List<object[]>
            {
                new object[] { res.Mc.Name, setting?.SettingName ?? hs.Info.CondId, hs.Info.MeasStartDate },
                new object[] { ResStr(1) }.Concat(hs.CutResultTrendInfos.Select(x => x.NameWithUnit)).ToArray(),
            };
            var trends = hs.CutResultTrendInfos.Select(hs.GetTrends).ToList();
            rows.AddRange(hs.GetDates(hs.Info.TrendInterval).Select((date, i) =>
                new object[] { date }.Concat(trends.Select(x => i < x.Count && float.IsNaN(x[i]).Not() ? (object)(double)x[i] : null)).ToArray()));
            return rows;
        }

        protected static string ResStr(int no) => Program.ResStr.Get(nameof(HighSpeedSamplingResultFile), no);
    }

    /// <summary>The high-speed samples as a workbook (also a sheet of the cut result's workbook)</summary>
    class HighSpeedSamplingResultExcel : HighSpeedSamplingResultFile
    {
        public override string Ext => ".xlsx";

        public override void Output(ICutResult res, FileInfo file)
        {
            if (ExcelEPPlus.Write(file.FullName, wb => OutputToSheet(res, wb.Worksheets.First(), res.TargetPathResult.HighSamplingResult)).Not())
            {
                Program.ThrowException();
            }
        }

        /// <summary>Writes the samples of hs into sheet from its first cell</summary>
        public void OutputToSheet(ICutResult res, ExcelWorksheet sheet, HighSamplingResult hs)
        {
            var rows = Rows(res, hs);
            for (int r = 0; r < rows.Count; r++)
            {
                for (int c = 0; c < rows[r].Length; c++)
                {
                    sheet.Cells[r + 1, c + 1].Value = rows[r][c];
                }
            }
            foreach (var cell in sheet.Cells[1, 1, rows.Count, 3].Where(x => x.Value is DateTime))
            {
                cell.Style.Numberformat.Format = "yyyy/mm/dd hh:mm:ss.000";
            }
            sheet.Column(1).Width = 24;
        }
    }

    /// <summary>The high-speed samples as a CSV file (Shift JIS)</summary>
    class HighSpeedSamplingResultCsv : HighSpeedSamplingResultFile
    {
        public override string Ext => ".csv";

        public override void Output(ICutResult res, FileInfo file)
        {
            string Cell(object x) => x is DateTime d ? d.ToString("yyyy/MM/dd HH:mm:ss.fff") : x is double v ? v.ToString(CultureInfo.InvariantCulture) : x?.ToString() ?? "";
            File.WriteAllLines(file.FullName, Rows(res, res.TargetPathResult.HighSamplingResult).Select(r => string.Join(",", r.Select(Cell))), SJis.Encoding);
        }
    }
}
