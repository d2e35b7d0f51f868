using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data.EPPlus;

namespace EvlaTix.KMV
{
    /// <summary>The viewer's plain Excel output</summary>
    public static class ExcelSeq
    {
        /// <summary>The texts, a row a list, into the first sheet of a new workbook (false: not written)</summary>
        public static bool WriteExcel(string filePath, List<List<string>> values) => ExcelEPPlus.Write(filePath, book =>
        {
            var sheet = book.Worksheets.First();
            for (var r = 0; r < values.Count; r++)
                for (var c = 0; c < values[r].Count; c++)
                    sheet.Cells[r + 1, c + 1].Value = values[r][c];
        });
    }
}
