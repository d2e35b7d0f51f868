using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ProductionSchedules
{
    /// <summary>
    /// A production schedule CSV: a title line, then one row a planned lot: vendor code, part number, part name, process,
    /// due date (yyyy/MM/dd), quantity
    /// </summary>
    public static class ProductionScheduleCsv
    {
        public static Encoding CsvEncoder => SJis.Encoding;

        /// <summary>The columns a row needs</summary>
        public const int ValidColumnCount = 6;

        /// <summary>The rows of the file with all their columns (the title line left out)</summary>
        public static List<ProductionScheduleCsvRow> Read(string path)
        {
            var csv = new Csv { Encoding = CsvEncoder, BracketMode = CsvBracketMode.Allow };
            if (csv.Read(path).Not())
                throw new Exception("CSV read error: " + path);
            return csv.Skip(1).Where(r => r.Count >= ValidColumnCount).Select(r => new ProductionScheduleCsvRow
            {
                Code = r[0],
                PartsNum = r[1].Trim(),
                PartsName = r[2].Trim(),
                ProcessName = r[3].Trim(),
                DueDate = DateTime.TryParse(r[4], CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? d : default,
                Quantity = double.TryParse(r[5], NumberStyles.Float, CultureInfo.InvariantCulture, out var q) ? q : 0,
            }).ToList();
        }
    }

    /// <summary>A planned lot of a production schedule CSV</summary>
    public class ProductionScheduleCsvRow
    {
        public string Code { get; set; } = "";
        /// <summary>The vendor code as written, without surrounding blanks</summary>
        public string ValidCode => (Code ?? "").Trim();
        public string PartsNum { get; set; } = "";
        public string PartsName { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public DateTime DueDate { get; set; }
        public double Quantity { get; set; }
    }
}
