using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV
{
    /// <summary>
    /// The cut's FFT csv data as a workbook: a sheet a file read ("FFT1", "FFT2"), its first row the cut's begin and the
    /// frequencies ("{f}Hz"), then a row a spectrum (its number, an amplitude a frequency).
    /// </summary>
    static class CsvFftExcel
    {
        public static void Out(string path, ICutResult res, CsvFftData data)
        {
            var ok = ExcelEPPlus.Write(path, wb =>
            {
                foreach (var (csv, c) in data.Csvs.Select((x, c) => (x, c)))
                {
                    var sheet = c == 0 ? wb.Worksheets.First() : wb.Worksheets.Add($"FFT{c + 1}");
                    sheet.Name = $"FFT{c + 1}";
                    sheet.Cells[1, 1].Value = res.BeginDate.ToString("yyyy/MM/dd HH:mm:ss");
                    foreach (var (freq, f) in csv.Freqs.Select((x, f) => (x, f)))
                    {
                        sheet.Cells[1, 2 + f].Value = $"{freq}Hz";
                    }
                    foreach (var (spectrum, s) in csv.Spectra.Select((x, s) => (x, s)))
                    {
                        sheet.Cells[2 + s, 1].Value = s + 1;
                        foreach (var (value, f) in spectrum.Select((x, f) => (x, f)))
                        {
                            sheet.Cells[2 + s, 2 + f].Value = (double)value;
                        }
                    }
                }
            });
            if (ok.Not())
            {
                Program.ThrowException();
            }
        }
    }
}
