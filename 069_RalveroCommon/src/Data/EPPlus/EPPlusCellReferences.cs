using System.Collections.Generic;
using System.Linq;
using OfficeOpenXml;

namespace Ralvero.Common.Data.EPPlus
{
    /// <summary>
    /// The cells a workbook's defined names refer to: each <see cref="EPPlusCellReference"/> property of the
    /// derived class is bound to the name equal to its own name (or to the property's name when it has none);
    /// a property whose name the workbook lacks keeps no cell.
    /// </summary>
    public abstract class EPPlusCellReferences
    {
        protected EPPlusCellReferences(ExcelWorkbook book)
        {
            var names = new Dictionary<string, ExcelRangeBase>();
            foreach (var n in book.Names.Concat(book.Worksheets.SelectMany(x => x.Names)))
            {
                names[n.Name] = n;
            }
            foreach (var p in GetType().GetProperties(System.Reflection.BindingFlags.Instance
                | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Public))
            {
                if (p.PropertyType != typeof(EPPlusCellReference) || !(p.GetValue(this, null) is EPPlusCellReference item)) continue;
                if (item.Name.IsNullOrEmpty()) item.Name = p.Name;
                item.Cell = names.TryGetValue(item.Name, out var cell) ? cell : null;
            }
        }
    }
}
