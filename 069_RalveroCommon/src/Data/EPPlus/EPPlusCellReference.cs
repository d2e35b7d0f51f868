/*
 * Holds an optional EPPlus range under a name so callers can read cells, sizes and values from it,
 * getting null, zero or a given default while no range is attached.
 */
namespace Ralvero.Common.Data.EPPlus
{
    public class EPPlusCellReference
    {
        /// <summary>
        /// Set only inside this assembly; until it is set, every member below returns its empty
        /// result.
        /// </summary>
        public OfficeOpenXml.ExcelRangeBase Cell { get; internal set; }
        public string Name { get; internal set; } = "";

        public EPPlusCellReference() { }

        public EPPlusCellReference(string name)
        {
            this.Name = name;
        }

        public OfficeOpenXml.ExcelRangeBase this[int row, int col]
        {
            get { return GetCell(row, col); }
        }

        public OfficeOpenXml.ExcelRangeBase GetCell(int row, int col)
        {
            return Cell?.GetCell(row, col);
        }

        /// <summary>The cell row rows and col columns away from the referenced one (null while no range is attached)</summary>
        public OfficeOpenXml.ExcelRangeBase Offset(int row, int col)
        {
            return Cell?.Offset(row, col);
        }

        /// <summary>
        /// Zero when no range is attached, so a loop up to Rows runs no times.
        /// </summary>
        public int Rows
        {
            get { return Cell?.Rows ?? 0; }
        }

        public int Columns
        {
            get { return Cell?.Columns ?? 0; }
        }

        public T GetValueOrDefault<T>(T def = default)
        {
            // With no range attached, GetValueOrDefault(5) returns 5 without touching the range.
            if (Cell == null)
            {
                return def;
            }
            return Cell.GetValueOrDefault<T>(def);
        }
    }
}
