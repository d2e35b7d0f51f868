/*
 * Describes one welding-condition record as a flat set of typed properties, each one a column.
 * Attributes on each property set its grid settings (resource number for text, column order,
 * detail flag, sort flag, display format) and which graph roles it may take (point and line axes,
 * circle grouping or aggregation, label, unit). Code outside this class reads these attributes to
 * build grids and graphs. Localized text comes from ResStr, which both the resource numbers and
 * the LegLengthStr template use. LegLengthStr is derived from LegLength, and the graph hook
 * BeforeGetGraphValue returns null for every input.
 */
using System;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.IXNEVEL.DataSources
{
    /// <summary>
    /// Besides ColumnsBase, the class implements IProcessColumns and IMcColumns, and supplies
    /// IMcColumns.EquipmentType as an explicit member further down.
    /// </summary>
    public class WeldingConditionColumns : ColumnsBase, IProcessColumns, IMcColumns
    {
        #region 文言取得

        /// <summary>
        ///     文言取得.
        /// </summary>
        /// <param name="no">文言コード.</param>
        /// <returns>文言. </returns>
        private static string ResStr(int no)
        {
            // Looks up text number `no` in the "WeldingConditionColumns" group of the program's
            // shared resource table, so every text here is keyed by this class name plus a number.
            return EvlaTix.KMV.Program.ResStr.Get("WeldingConditionColumns", no);
        }

        #endregion

        #region プロパティ

        /// <summary>
        /// Column orders 1 to 31 hold job, step and condition values, 100 to 106 hold plant
        /// location, and 200 onward hold equipment and process details. Resource numbers are
        /// separate text keys and do not follow ColumnOrder.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 1, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public int JobNo { get; set; }

        /// <summary>
        /// String columns start as "" rather than null, so a new record shows empty text for any
        /// value that is never set.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 2, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string JobName { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 3, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public int StepNo { get; set; }

        /// <summary>
        /// Unlike JobNo and StepNo, LabelNo is nullable, so a row can have no label number rather
        /// than 0.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 4, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 4, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public int? LabelNo { get; set; }

        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 5, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Label { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 6, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 6, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string JointLabel { get; set; } = "";

        /// <summary>
        /// ToolShiftType to ToolShiftB and the three WeldEnd columns carry IsDetail = true, as does
        /// McId; all other columns here set it to false.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 16, ColumnOrder = 7, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 7, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string ToolShiftType { get; set; } = "";

        /// <summary>
        /// Format "0.000" always shows three decimals, so a shift of 1.5 appears as 1.500.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 17, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 8, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? ToolShiftX { get; set; }

        [GridDisplay(IsDetail = true, Resource = 18, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 9, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? ToolShiftY { get; set; }

        [GridDisplay(IsDetail = true, Resource = 19, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 10, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? ToolShiftZ { get; set; }

        [GridDisplay(IsDetail = true, Resource = 20, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 11, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? ToolShiftB { get; set; }

        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 12, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WeldType { get; set; } = "";

        /// <summary>
        /// WeldPowerNo, WeldCurrent, WeldVolt and WeldSpeed are not nullable, so an unset value
        /// reads as 0 rather than as missing.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 13, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int WeldPowerNo { get; set; }

        /// <summary>
        /// The Unit value sits only on GraphDisplay; the grid attribute has no unit field.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 14, Unit = "A", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int WeldCurrent { get; set; }

        [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 15, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 15, Unit = "V", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double WeldVolt { get; set; }

        [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 16, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 16, Unit = "cm/min", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int WeldSpeed { get; set; }

        /// <summary>
        /// The two wire feed rates are separate nullable columns, so a row may hold one, both or
        /// neither.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 17, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 17, Unit = "m/min", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WireFeedRate1 { get; set; }

        [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 18, Unit = "m/min", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WireFeedRate2 { get; set; }

        [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 19, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 19, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WeaveType { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 20, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 20, Unit = "deg", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WeaveTilt { get; set; }

        [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 21, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 21, Unit = "deg", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WeavePan { get; set; }

        [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 22, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 22, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WeaveWidth { get; set; }

        [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 23, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 23, Unit = "Hz", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WeaveFreq { get; set; }

        [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 24, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 24, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string GrooveCorrection { get; set; } = "";

        /// <summary>
        /// SensorTarget and SensorProtrusion carry unit "A", while the two correction columns
        /// between them carry no unit.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 25, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 25, Unit = "A", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int? SensorTarget { get; set; }

        [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 26, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 26, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int? SensorXCorrection { get; set; }

        [GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 27, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 27, Unit = "A", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int? SensorProtrusion { get; set; }

        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 28, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 28, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int? SensorZCorrection { get; set; }


        /// <summary>
        /// End-of-weld values are nullable, unlike the main WeldCurrent and WeldVolt, so rows
        /// without end settings hold null.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 38, ColumnOrder = 29, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 29, Unit = "A", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public int? WeldEndCurrent { get; set; }

        [GridDisplay(IsDetail = true, Resource = 39, ColumnOrder = 30, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 30, Unit = "V", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WeldEndVolt { get; set; }

        [GridDisplay(IsDetail = true, Resource = 40, ColumnOrder = 31, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 31, Unit = "sec", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? WeldEndTimer { get; set; }

        /// <summary>
        /// McId is marked IsObsolate and has no GraphDisplay, so it offers no graph role; its
        /// ColumnOrder 100 sits just ahead of the location columns.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 1, ColumnOrder = 100, IsDisplay = true, IsSortEnable = true, IsObsolate = true)]
        public string McId { get; set; } = "";

        /// <summary>
        /// Country through EquipmentName form the location block, ordered 101 to 106, each usable
        /// as a grouping or label in graphs.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 101, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 101, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Country { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 102, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 102, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Company { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 103, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 103, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Factory { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 104, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 104, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Building { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 105, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 105, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string LineName { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 106, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 106, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string EquipmentName { get; set; } = "";

        /// <summary>
        /// From here the equipment and material columns run in ColumnOrder 200 to 207, and each can
        /// act as a group or label.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 200, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 200, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WeldingPowerSupply { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 201, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 201, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WireName { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 43, ColumnOrder = 202, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 202, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WireDiameter { get; set; } = "";
        /// <summary>
        /// WireType uses resource 48 while sitting between resources 43 and 44 in column order, so
        /// the text numbers must not be inferred from position.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 48, ColumnOrder = 203, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 203, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WireType { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 44, ColumnOrder = 204, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 204, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Gas { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 45, ColumnOrder = 205, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 205, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string ProtrudingLength { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 46, ColumnOrder = 206, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 206, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string TorchName { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 47, ColumnOrder = 207, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Order = 207, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WorkPartsNo { get; set; } = "";

        /// <summary>
        /// The format shows a two-digit year and 24-hour time; both process dates allow only the
        /// line X role, no point or aggregate role.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 208, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(Order = 208, IsLineX = true)]
        public DateTime ProcessBeginDate { get; set; }

        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 209, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(Order = 209, IsLineX = true)]
        public DateTime ProcessEndDate { get; set; }

        /// <summary>
        /// RobotBaseB, WeldingWeight, LegLength, LegLengthStr and Calorie all share ColumnOrder 210
        /// and GraphDisplay Order 210, so those numbers alone do not separate them.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 49, ColumnOrder = 210, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 210, Unit = "deg", IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public double? RobotBaseB { get; set; }

        /// <summary>
        /// WeldingWeight may serve both as a numeric axis and as a group or label, like RobotBaseB.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 51, ColumnOrder = 210, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Order = 210, Unit = "g/min", IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public double? WeldingWeight { get; set; }

        /// <summary>
        /// LegLength is hidden in the grid and has no GraphDisplay; it is the raw value behind
        /// LegLengthStr.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 52, ColumnOrder = 210, IsDisplay = false, IsSortEnable = true)]
        public double? LegLength { get; set; }

        /// <summary>
        /// LegLengthStr is read-only, not sortable, and every graph role is set to false, so it
        /// serves only as grid text.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 53, ColumnOrder = 210, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(Order = 210, Unit = "mm", IsPointX = false, IsPointY = false, IsLineX = false, IsCircleGroup = false, IsLabel = false)]
        public string LegLengthStr
        {
            // The text is rebuilt on every read, so it follows changes to LegLength at once.
            get
            {
                // Null gives "". Otherwise resource 54 is used as a format template with LegLength
                // passed as both {0} and {1}; for a leg length of 6 the call is
                // string.Format(template, 6.0, 6.0), and how 6 appears depends on the template.
                return LegLength == null ? "" : string.Format(ResStr(54), LegLength, LegLength);
            }
        }

        /// <summary>
        /// Format "#,0" rounds to a whole number with group separators, so 12345.6 shows as 12,346
        /// under a culture that uses commas.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 55, ColumnOrder = 210, IsDisplay = true, IsSortEnable = true, Format = "#,0")]
        [GraphDisplay(Order = 210, Unit = "J/cm", IsPointX = true, IsPointY = true, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public double? Calorie { get; set; }

        /// <summary>
        /// Being an explicit interface member, this is not a public property of the class and has
        /// no column attributes; it is reachable only through an IMcColumns reference.
        /// </summary>
        string IMcColumns.EquipmentType
        {
            // Every instance returns the same fixed text, whatever its column values.
            get { return "溶接"; }
        }

        #endregion

        /// <summary>
        /// Ignores graphItemInfo and returns null for every graph item, so no value is supplied
        /// from this class at this step.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }
    }
}
