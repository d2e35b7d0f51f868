/*
 * Shared helpers for the grid column models: resource-backed label sets, conversion of stored
 * records into column objects, sort-column and graph-item discovery by reflection over display
 * attributes, and grouping and summing of rows by a graph item. Records pass through a ToColumns
 * overload that clones them into the matching columns type. The cutting-condition overloads also
 * convert the result to the account's inch unit. GetSortColumns and GetGraphItems read
 * GridDisplayAttribute and GraphDisplayAttribute on the properties of a columns type. The
 * GraphItemInfo values they yield are then handed to OrderBy, GroupBy and Sum, which read each row
 * through GetGraphValue, and label texts come from the program's resource strings under two
 * section names.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KML;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.Enums;
using EvlaTix.KMVL.DataColumns;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using System;
using EvlaTix.IXNEVEL.DataSources;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace EvlaTix.KMV.DataSources
{
    public static class CommonColumns
    {
        /// <summary>
        /// Each label property reads its resource text on every access, and each string array is
        /// rebuilt on every read; integer codes index into these arrays through the To overloads
        /// below.
        /// </summary>
        public static string True { get { return ResStr(1); } }
        public static string False { get { return ResStr(2); } }
        public static string[] CuttingRoughnessStrings { get { return new[] { ResStr(3), ResStr(4), ResStr(5) }; } }
        public static string[] CutterShapeStrings { get { return new[] { ResStr(6), ResStr(7) }; } }
        public static string[] ProcessingSiteStrings { get { return new[] { ResStr(8), ResStr(9), ResStr(10), ResStr(11), ResStr(12) }; } }
        public static string[] BalanceStepStrings { get { return new[] { ResStr(13), ResStr(14) }; } }
        public static string[] ThroughStopStrings { get { return new[] { ResStr(15), ResStr(16) }; } }
        public static string[] SingleMultiGrooveStrings { get { return new[] { ResStr(17), ResStr(18) }; } }
        public static string[] TapToolFormatStrings { get { return new[] { ResStr(19), ResStr(20), ResStr(21), ResStr(22) }; } }
        public static string[] TapProcessFormatStrings { get { return new[] { ResStr(23), ResStr(24) }; } }
        /// <summary>
        /// Only the first coating label comes from resources; the other two are fixed literals.
        /// </summary>
        public static string[] CoatingTypeStrings { get { return new[] { ResStr(25), "PVD", "CVD" }; } }
        public static string[] ShankShapeStrings { get { return new[] { ResStr(26), ResStr(27), ResStr(28) }; } }
        /// <summary>
        /// Entries follow the order GetAllNonSort returns, so an integer end type indexes straight
        /// into this array, as ProcessEndTypeStr in MeasStartEndColumns does.
        /// </summary>
        public static string[] CutEndTypeStrings { get { return CutEndTypeMixIn.GetAllNonSort().Select(x => x.DetailName()).ToArray(); } }

        /// <summary>
        /// Returns (header, property name) for every property whose GridDisplayAttributeBase allows
        /// sorting and is not marked obsolete, ordered by ColumnOrder; properties without the
        /// attribute are dropped, and since OrderBy is stable, properties sharing a ColumnOrder
        /// keep the order GetProperties yields.
        /// </summary>
        public static List<(string, string)> GetSortColumns(Type type)
        {
            return type.GetProperties()
                .Select(p => new { p, attr = Attribute.GetCustomAttribute(p, typeof(GridDisplayAttributeBase)) as GridDisplayAttributeBase })
                .Where(a => a.attr != null && a.attr.IsSortEnable && BoolMixIn.Not(a.attr.IsObsolate))
                .OrderBy(a => a.attr.ColumnOrder).Select(a => (a.attr.GetHeader(type, null, null), a.p.Name)).ToList();
        }
        /// <summary>
        /// Checks the condition's SortColumn against the property names from GetSortColumns, and
        /// whatever ValidateValue returns replaces the current value, so a display-only property
        /// marked not sortable is never among the accepted names.
        /// </summary>
        public static void ValidateSortColumn(this ISortableCondition condition, Type type)
        {
            var valid = GetSortColumns(type).Select(x => x.Item2).ToList();
            condition.SortColumn = valid.ValidateValue(condition.SortColumn);
        }

        /// <summary>
        /// Returns at once when the account unit is metric. Otherwise each property tagged
        /// InchConvertAttribute is overwritten in place with its value run through the converter
        /// chosen by the attribute's IsMill flag and the account unit; a null double? stays null
        /// and untagged properties are left alone.
        /// </summary>
        private static void ConvertInchData<T>(T source)
        {
            var accountUnit = Program.Service.AccountLengthUnit;
            if (accountUnit.Equals(LengthUnitType.Metric)) return;
            foreach (var pi in source.GetType().GetProperties())
            {
                if (Attribute.GetCustomAttribute(pi, typeof(InchConvertAttribute)) is InchConvertAttribute ca)
                {
                    if (pi.PropertyType == typeof(double?))
                    {
                        var value = (double?)(pi.GetValue(source) ?? null);
                        pi.SetValue(source, value == null ? value : InchConvertAttribute.ValueConvertFunc(ca.IsMill, accountUnit)(value.Value));
                    }
                    else
                    {
                        var value = (double)(pi.GetValue(source) ?? null);
                        pi.SetValue(source, InchConvertAttribute.ValueConvertFunc(ca.IsMill, accountUnit)(value));
                    }
                }
            }
        }

        /// <summary>
        /// These overloads only clone the record into its columns type; the cutting-condition
        /// overloads further down also apply the inch conversion.
        /// </summary>
        public static WeldingConditionColumns ToColumns(this WeldingCondition source)
        {
            return source.Clone<WeldingConditionColumns>();
        }
        public static WeldingConditionColumns ToColumns(this LatestWeldingCondition source)
        {
            return source.Clone<WeldingConditionColumns>();
        }
        public static AlarmColumns ToColumns(this GalleVio.AzureDb.Plugin.IAlarm source)
        {
            return source.Clone<AlarmColumns>();
        }
        public static AggregateColumns ToColumns(this Aggregate source)
        {
            return source.Clone<AggregateColumns>();
        }
        public static ProcessPauseColumns ToColumns(this ProcessPause source)
        {
            return source.Clone<ProcessPauseColumns>();
        }
        public static ProcessStopColumns ToColumns(this ProcessStop source)
        {
            return source.Clone<ProcessStopColumns>();
        }
        public static AiAlarmColumns ToColumns(this AiAlarm source)
        {
            return source.Clone<AiAlarmColumns>();
        }
        public static PhotoColumns ToColumns(this Photo source)
        {
            return source.Clone<PhotoColumns>();
        }
        public static ImageJudgeColumns ToColumns(this ImageJudge source)
        {
            return source.Clone<ImageJudgeColumns>();
        }
        public static ProcessRecordColumns ToColumns(this ProcessRecord source)
        {
            return source.Clone<ProcessRecordColumns>();
        }
        public static ProcessEndColumns ToColumns(this ProcessEnd source)
        {
            return source.Clone<ProcessEndColumns>();
        }
        public static MeasStartEndColumns ToColumns(this MeasStartEnd source)
        {
            return source.Clone<MeasStartEndColumns>();
        }
        public static CuttingChipsChangeColumns ToColumns(this CuttingChipsChange source)
        {
            return source.Clone<CuttingChipsChangeColumns>();
        }
        public static ProductionVolumeColumns ToColumns(this ProductionVolume source)
        {
            return source.Clone<ProductionVolumeColumns>();
        }

        /// <summary>
        /// Conversion runs on the clone, so the source record keeps its stored values and only the
        /// returned columns object changes.
        /// </summary>
        public static CuttingCondition2Columns ToColumns(this CuttingCondition2 source)
        {
            var cols = source.Clone<CuttingCondition2Columns>();
            ConvertInchData(cols);
            return cols;
        }
        /// <summary>
        /// Clones into AnonymousCuttingConditionColumns rather than CuttingCondition2Columns, then
        /// converts inch data the same way, and hands it back typed as CuttingCondition2Columns.
        /// </summary>
        public static CuttingCondition2Columns ToAnonymousCol(this LatestCuttingCondition2 source)
        {
            var cols = source.Clone<AnonymousCuttingConditionColumns>();
            ConvertInchData(cols);
            return cols;
        }
        public static CuttingCondition2Columns ToColumns(this LatestCuttingCondition2 source)
        {
            var cols = source.Clone<CuttingCondition2Columns>();
            ConvertInchData(cols);
            return cols;
        }
        public static HobColumns ToColumns(this LatestHobCuttingCondition source)
        {
            var cols = source.Clone<HobColumns>();
            ConvertInchData(cols);
            return cols;
        }

        public static ProcessStartColumns ToColumns(this ProcessStart source)
        {
            return source.Clone<ProcessStartColumns>();
        }
        public static ToolingColumns ToColumns(this ToolingList source)
        {
            return source.Clone<ToolingColumns>();
        }
        public static McIndicatorDataColumns ToColumns(this McIndicatorData source)
        {
            return source.Clone<McIndicatorDataColumns>();
        }
        public static ConsumableChangeColumns ToColumns(this ConsumableChange source)
        {
            return source.Clone<ConsumableChangeColumns>();
        }
        /// <summary>
        /// Besides the cloned values, the columns object keeps a reference to the source record in
        /// Soruce.
        /// </summary>
        public static CraneInspectionColumns ToColumns(this CraneInspection source)
        {
            var cols = source.Clone<CraneInspectionColumns>();
            cols.Soruce = source;
            return cols;
        }
        public static UnusualPcOffColumns ToColumns(this UnusualPcOff source)
        {
            return source.Clone<UnusualPcOffColumns>();
        }

        /// <summary>
        /// Picks the columns type from the message's MessageType and creates it through its
        /// assembly by full name, so that type needs a public parameterless constructor; the new
        /// object is then filled from source by NameBasedConverter.Copy.
        /// </summary>
        public static ColumnsBase ToColumnBases(this IMessageData source)
        {
            var type = source.MessageType.ColumnsType();
            var columns = type.Assembly.CreateInstance(type.FullName) as ColumnsBase;
            NameBasedConverter.Copy(source, columns);
            return columns;
        }

        /// <summary>
        /// Texts come from the CommonColumns resource section, looked up by number.
        /// </summary>
        private static string ResStr(int no) { return Program.ResStr.Get("CommonColumns", no); }

        /// <summary>
        /// Maps a three-state flag to one of three values; nullValue falls back to default(T) when
        /// not given.
        /// </summary>
        public static T To<T>(this bool? source, T trueValue, T falseValue, T nullValue = default(T))
        {
            if (!source.HasValue) return nullValue;
            return source.Value ? trueValue : falseValue;
        }
        /// <summary>
        /// Index lookup that returns nullValue for null or out-of-range input; with a three-entry
        /// list, 2 yields list[2] while 3 or -1 yields nullValue.
        /// </summary>
        public static T To<T>(this int? source, T[] list, T nullValue = default(T))
        {
            if (!source.HasValue || source.Value < 0 || source.Value >= list.Length) return nullValue;
            return list[source.Value];
        }
        /// <summary>
        /// Same bounds check for a plain int, giving default(T) when the index falls outside the
        /// list.
        /// </summary>
        public static T To<T>(this int source, T[] list)
        {
            if (source < 0 || source >= list.Length) return default(T);
            return list[source];
        }
        /// <summary>
        /// A null flag gives null rather than either label.
        /// </summary>
        public static string ToTF(this bool? source) { return source.To(True, False, null); }
        public static string ToTF(this bool source) { return source ? True : False; }
        /// <summary>
        /// A missing value becomes NaN so it can still flow into double arithmetic.
        /// </summary>
        public static double ToDbl(this int? source) { return source.HasValue ? source.Value : double.NaN; }

        /// <summary>
        /// Builds the selectable items for one graph axis. A property qualifies only when it
        /// carries both GridDisplayAttribute and GraphDisplayAttribute and at least one of the axis
        /// predicates accepts it; the result is sorted by the graph Order.
        /// </summary>
        public static List<GraphItemInfo> GetGraphItems(Type type, GraphAxisType axisType)
        {
            var items = new List<GraphItemInfo>();
            // Label axes get a leading entry with an empty column name; its Order stays 0, so
            // after the stable sort it still precedes other Order-0 items.
            if (axisType == GraphAxisType.Label)
            {
                items.Add(new GraphItemInfo { ColumnName = "", Text = ResStr(37) });
            }
            foreach (var pi in type.GetProperties())
            {
                if (Attribute.GetCustomAttribute(pi, typeof(GridDisplayAttribute)) is GridDisplayAttribute grid)
                {
                    if (Attribute.GetCustomAttribute(pi, typeof(GraphDisplayAttribute)) is GraphDisplayAttribute graph)
                    {
                        if (GraphAxisTypeMixIn.IsPointX(axisType, graph) || GraphAxisTypeMixIn.IsPointY(axisType, graph)
                            || GraphAxisTypeMixIn.IsLineX(axisType, graph) || GraphAxisTypeMixIn.IsLineY(axisType, graph)
                            || GraphAxisTypeMixIn.IsCircleGroup(axisType, graph) || GraphAxisTypeMixIn.IsCircleAggregate(axisType, graph)
                            || GraphAxisTypeMixIn.IsLabel(axisType, graph))
                        {
                            // A positive Resource or UnitNo selects text from the
                            // CuttingCondGraphType section; otherwise the grid header and the
                            // literal Unit are used.
                            var hasResource = graph.Resource > 0;
                            var hasUnitNo = graph.UnitNo > 0;
                            var info = new GraphItemInfo
                            {
                                ColumnName = pi.Name,
                                Text = hasResource ? ResStrGraph(graph.Resource) : grid.GetHeader(type, null, null),
                                Type = pi.PropertyType,
                                Unit = hasUnitNo ? ResStrGraph(graph.UnitNo) : graph.Unit,
                                Order = graph.Order,
                                IsMinusIgnore = graph.IsMinusIgnore,
                                IsSupportedMinusScale = graph.IsSupportedMinusScale,
                            };
                            // A grid header may already end with the unit in brackets, which is
                            // stripped: header "Load[kW]" with unit "kW" has length 8, minus 2 for
                            // the unit and 2 for the brackets, leaving Left(4) = "Load".
                            if (BoolMixIn.Not(hasResource) && info.Text.EndsWith("[" + info.Unit + "]"))
                            {
                                info.Text = StringMixIn.Left(info.Text, info.Text.Length - info.Unit.Length - 2);
                            }
                            // A Unit of WorkCount is a marker swapped for a resource text, after
                            // the bracket check above has already compared against the marker
                            // itself.
                            if (graph.Unit == "WorkCount")
                            {
                                info.Unit = ResStr(38);
                            }
                            items.Add(info);
                        }
                    }
                }
            }
            return Enumerable.OrderBy(items, x => x.Order).ToList();
        }
        /// <summary>
        /// Rebuilds the whole item list on each call and returns null when no item has that column
        /// name.
        /// </summary>
        public static GraphItemInfo GetGraphItem(Type type, GraphAxisType axisType, string columnName)
        {
            return GetGraphItems(type, axisType).FirstOrDefault(x => x.ColumnName == columnName);
        }
        private static string ResStrGraph(int no) { return Program.ResStr.Get("CuttingCondGraphType", no); }

        /// <summary>
        /// Sorts rows by the value each row reports for the graph item through GetGraphValue.
        /// </summary>
        public static List<T> OrderBy<T>(this List<T> source, GraphItemInfo itemInfo) where T : ColumnsBase
        {
            return Enumerable.OrderBy(source, x => x.GetGraphValue(itemInfo)).ToList();
        }
        /// <summary>
        /// Groups by the string form of each row's graph value, so values with the same text share
        /// one group.
        /// </summary>
        public static List<IGrouping<string, T>> GroupBy<T>(this List<T> source, GraphItemInfo itemInfo) where T : ColumnsBase
        {
            return Enumerable.GroupBy(source, x => x.GetGraphValue(itemInfo).ToString()).ToList();
        }
        /// <summary>
        /// String and DateTime items give 0; for any other item each row's graph value is cast to
        /// double and summed.
        /// </summary>
        public static double Sum<T>(this IGrouping<string, T> source, GraphItemInfo itemInfo) where T : ColumnsBase
        {
            if (itemInfo.Type == typeof(string) || itemInfo.Type == typeof(DateTime)) return 0d;
            return Enumerable.Sum(source, x => (double)x.GetGraphValue(itemInfo));
        }

        /// <summary>
        /// Fixed labels, not taken from resources.
        /// </summary>
        public static string Dry { get; } = "DRY";
        public static string Wet { get; } = "WET";
    }
}
