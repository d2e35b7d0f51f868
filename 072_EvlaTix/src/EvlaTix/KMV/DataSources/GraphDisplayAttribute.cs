using System;
using GalleVio.Enums;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// Marks a grid column as drawable by the history search graph: on which axes of which graph it may
    /// stand, its order in the pickers, its unit and header (Resource/UnitNo: numbers of the
    /// "CuttingCondGraphType" section, 0: the grid header and Unit).
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class GraphDisplayAttribute : Attribute
    {
        public bool IsPointX { get; set; }
        public bool IsPointY { get; set; }
        public bool IsLineX { get; set; }
        public bool IsLineY { get; set; }
        public bool IsCircleGroup { get; set; }
        public bool IsCircleAggregate { get; set; }
        public bool IsLabel { get; set; }
        public bool IsMinusIgnore { get; set; }
        public bool IsSupportedMinusScale { get; set; }
        public int Order { get; set; }
        public int Resource { get; set; }
        public int UnitNo { get; set; }
        public string Unit { get; set; } = "";
    }

    /// <summary>The graph axes a column may be offered for</summary>
    public enum GraphAxisType
    {
        NotGraphAxis,
        PointX,
        PointY,
        LineX,
        LineY,
        PieCategory,
        Label,
    }

    public static class GraphAxisTypeMixIn
    {
        public static bool IsPointX(GraphAxisType type, GraphDisplayAttribute graph) => type == GraphAxisType.PointX && graph.IsPointX;
        public static bool IsPointY(GraphAxisType type, GraphDisplayAttribute graph) => type == GraphAxisType.PointY && graph.IsPointY;
        public static bool IsLineX(GraphAxisType type, GraphDisplayAttribute graph) => type == GraphAxisType.LineX && graph.IsLineX;
        public static bool IsLineY(GraphAxisType type, GraphDisplayAttribute graph) => type == GraphAxisType.LineY && graph.IsLineY;
        public static bool IsCircleGroup(GraphAxisType type, GraphDisplayAttribute graph) => type == GraphAxisType.PieCategory && graph.IsCircleGroup;
        /// <summary>NotGraphAxis lists every graph column (the pie's aggregated value among them)</summary>
        public static bool IsCircleAggregate(GraphAxisType type, GraphDisplayAttribute graph) => type == GraphAxisType.NotGraphAxis;
        public static bool IsLabel(GraphAxisType type, GraphDisplayAttribute graph) => type == GraphAxisType.Label && graph.IsLabel;
    }

    /// <summary>
    /// Marks a length column kept in millimetres (IsMill) or metres: an inch account sees it converted
    /// to inches (InchUnit) or feet.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class InchConvertAttribute : Attribute
    {
        public bool IsMill { get; set; }
        public string InchUnit { get; set; } = "";
        public string MmUnit { get; set; } = "";

        /// <summary>The conversion of a value to the account's unit</summary>
        public static Func<double, double> ValueConvertFunc(bool isMill, LengthUnitType accountUnit)
            => accountUnit.IsInch() ? (isMill ? v => v / 25.4 : v => v / 0.3048) : v => v;
    }

    /// <summary>A row class that shows the columns (and headers) of its base row type</summary>
    public interface IUseBaseColumnType
    {
        Type BaseType { get; }
    }
}
