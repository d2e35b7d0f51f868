using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Ralvero.Common;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// Marks a property of a grid row class as a column: its header (Resource: a number in the row class's
    /// section of the string table, or a plain text), order, visibility and format. Each library derives it
    /// with its own string table.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public abstract class GridDisplayAttributeBase : Attribute
    {
        protected abstract ResString ResString { get; }

        public object Resource { get; set; } = "";
        public int ColumnOrder { get; set; }
        public bool IsDisplay { get; set; } = true;
        public bool IsDetail { get; set; }
        public bool IsSortEnable { get; set; } = true;
        public bool IsRight { get; set; }
        public bool IsCenter { get; set; }
        public bool IsFrozen { get; set; }
        public string Format { get; set; } = "";

        /// <summary>The header's English text where Resource is a plain (Japanese) text</summary>
        public string ResourceEn { get; set; }
        /// <summary>A column of an older version: kept for reading, offered for no sorting</summary>
        public bool IsObsolate { get; set; }
        /// <summary>The grid column's type (null: a text box column) and width (0: automatic)</summary>
        public Type ColType { get; set; }
        public int Width { get; set; }
        /// <summary>The Excel output writes the value with a leading single quote (kept as text)</summary>
        public bool EnableSingleCotInEXCEL { get; set; }

        /// <summary>The header text of a column of rowType</summary>
        public string GetHeader(Type rowType) => Resource is int no ? ResString.Get(rowType.Name, no)
            : ResourceEn != null && Ralvero.Common.ResString.Language == "EN" ? ResourceEn : Resource?.ToString()?.Trim('|') ?? "";

        /// <summary>The header text; the length unit and the base row type are not used by the headers of this kit</summary>
        public string GetHeader(Type rowType, object lengthUnit, Type baseType) => GetHeader(baseType ?? rowType);
    }

    /// <summary>A grid row class: its public properties marked with a GridDisplay attribute are its columns</summary>
    public abstract class ColumnsBase
    {
        /// <summary>The value a graph of the rows draws for graphItemInfo (null: the column's own value)</summary>
        public virtual object BeforeGetGraphValue(GraphItemInfo graphItemInfo) => null;

        /// <summary>
        /// The value a graph draws for graphItemInfo: BeforeGetGraphValue's, else the column's own, numbers as
        /// doubles (NaN for none), texts and dates as they are ("" for none)
        /// </summary>
        public object GetGraphValue(GraphItemInfo graphItemInfo)
        {
            var value = BeforeGetGraphValue(graphItemInfo);
            if (value != null) return value;
            var property = GetType().GetProperty(graphItemInfo?.ColumnName ?? "");
            value = property?.GetValue(this);
            var type = Nullable.GetUnderlyingType(property?.PropertyType ?? typeof(object)) ?? property?.PropertyType;
            if (type != null && type.IsPrimitive && type != typeof(bool) && type != typeof(char) || type == typeof(decimal))
                return value == null ? double.NaN : System.Convert.ToDouble(value);
            return value ?? "";
        }

        /// <summary>Called when the rows are let go (the image columns free their bitmaps)</summary>
        public virtual void Dispose() { }
    }

    /// <summary>A column a graph of grid rows draws; two items are equal when their settings values are</summary>
    public class GraphItemInfo
    {
        public string ColumnName { get; set; } = "";
        public string Text { get; set; } = "";
        public Type Type { get; set; }
        public string Unit { get; set; } = "";
        public int Order { get; set; }
        public bool IsMinusIgnore { get; set; }
        public bool IsSupportedMinusScale { get; set; }
        public override string ToString() => Text;

        /// <summary>The axis title: the text with its unit</summary>
        public string NameWithUnit => string.IsNullOrEmpty(Unit) ? Text : $"{Text} [{Unit}]";

        /// <summary>The item as a settings value (column name, text, unit, order, tab-separated)</summary>
        public string GetSerializedStr() => string.Join("\t", ColumnName ?? "", Text ?? "", Unit ?? "", Order.ToString(), Type?.AssemblyQualifiedName ?? "");

        public override bool Equals(object obj) => obj is GraphItemInfo other && other.GetSerializedStr() == GetSerializedStr();
        public override int GetHashCode() => GetSerializedStr().GetHashCode();

        /// <summary>The item a settings value holds</summary>
        public static GraphItemInfo Parse(string str)
        {
            var v = (str ?? "").Split('\t');
            string At(int i) => i < v.Length ? v[i] : "";
            return new GraphItemInfo
            {
                ColumnName = At(0), Text = At(1), Unit = At(2),
                Order = int.TryParse(At(3), out var o) ? o : 0,
                Type = At(4) == "" ? null : System.Type.GetType(At(4)),
            };
        }
    }

    public partial class GridDisplayInfo
    {
        public int ColumnOrder { get; set; }
        public bool IsDisplay { get; set; }
        public string Format { get; set; } = "";
        /// <summary>The column is no longer shown (its attribute's IsObsolate)</summary>
        public bool IsObsolate { get; set; }
        public bool IsRight { get; set; }
        public bool IsCenter { get; set; }
        /// <summary>The column stays when the grid scrolls sideways</summary>
        public bool IsFrozen { get; set; }

        /// <summary>The grid column of this column (a text column)</summary>
        public System.Windows.Forms.DataGridViewColumn ToColumn(System.Windows.Forms.DataGridView dgv) => ToTextBoxColumn(dgv);

        /// <summary>The columns of a row class, in their order</summary>
        public static List<GridDisplayInfo> GetDisplayColumns(Type rowType, object lengthUnit = null)
            => rowType.GetProperties()
                .Select(p => (p, a: p.GetCustomAttributes(typeof(GridDisplayAttributeBase), true).Cast<GridDisplayAttributeBase>().FirstOrDefault()))
                .Where(x => x.a != null)
                .OrderBy(x => x.a.ColumnOrder)
                .Select(x => new GridDisplayInfo
                {
                    DisplayProperty = x.p.Name,
                    Header = x.a.GetHeader(rowType),
                    IsDetail = x.a.IsDetail,
                    IsDisplay = x.a.IsDisplay,
                    ColumnOrder = x.a.ColumnOrder,
                    Format = x.a.Format,
                    IsObsolate = x.a.IsObsolate,
                    IsRight = x.a.IsRight,
                    IsCenter = x.a.IsCenter,
                    IsFrozen = x.a.IsFrozen,
                })
                .ToList();
    }
}
