using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>A grid row's values as texts, as the history export writes them</summary>
    public static class ColumnsBaseMixIn
    {
        /// <summary>The row's values in the order of its class's columns (GridDisplayInfo.GetDisplayColumns)</summary>
        public static List<string> DataToStrings(this ColumnsBase row)
            => GridDisplayInfo.GetDisplayColumns(row.GetType()).Select(x => row.ValueString(x)).ToList();

        /// <summary>The column's value as a text: in the column's format where it has one, times as yyyy/MM/dd HH:mm:ss</summary>
        public static string ValueString(this ColumnsBase row, GridDisplayInfo column)
        {
            var value = row.GetType().GetProperty(column.DisplayProperty)?.GetValue(row);
            if (value is IFormattable formattable && !string.IsNullOrEmpty(column.Format))
                return formattable.ToString(column.Format, null);
            if (value is DateTime date) return date.ToString("yyyy/MM/dd HH:mm:ss");
            if (value is DateTimeOffset offset) return offset.ToString("yyyy/MM/dd HH:mm:ss");
            return value?.ToString() ?? "";
        }

    }
}
