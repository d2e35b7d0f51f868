/*
 * Holds one row of turning and milling cutting-condition data as plain properties, and uses
 * GridDisplay, GraphDisplay and InchConvert attributes to declare how each value is shown, sorted,
 * graphed and converted between metric and inch units. Most coded values come in pairs: a hidden,
 * sortable raw number and a visible, read-only string computed from it. These strings come from
 * the static ToolInfos and WorkMaterials lookups, the Mixin name helpers, or this class's
 * localized resources. The static lookups are shared by every instance, so they must be filled
 * before the name columns that use them are read. BeforeGetGraphValue is the only override here,
 * and it changes only what the ToolAxisRev column plots.
 */
using System;
using System.Collections.Generic;
using GalleVio;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib.ToolRelated;
using Ralvero.Common.Data;
using EvlaTix.KMV.Columns;
using System.Windows;
using static EvlaTix.KMV.Program;
using GalleVio.Enums;


namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// 旋削・フライス加工条件作成用Columns．
    /// 統合切削条件作成画面で使用する．
    /// </summary>
    public class CuttingCondition2Columns : ColumnsBase, IProcessColumns, IMcColumns
    {

        /// <summary>
        /// Shared by every instance and read by each tool name column, both the actual ones and the
        /// St-prefixed ones: category, subcategory, manufacturer and substrate. Replacing it
        /// changes the text those columns show for all rows at once. It starts as a freshly
        /// constructed ToolInfos.
        /// </summary>
        public static ToolInfos ToolInfos { get; set; } = new ToolInfos();
        /// <summary>
        /// Shared list that StWorkMaterialStr searches by id; it starts as an empty list and is
        /// common to all instances.
        /// </summary>
        public static List<WorkMaterial> WorkMaterials { get; set; } = new List<WorkMaterial>();

        /// <summary>
        /// Fetches a localized string keyed by this class's name and a number, so renaming the
        /// class changes the key every lookup uses; AngleHeadEnabledStr is its caller in this
        /// class.
        /// </summary>
        private static string ResStr(int no)
        {
            return EvlaTix.KMV.Program.ResStr.Get(nameof(CuttingCondition2Columns), no);
        }

        /// <summary>
        /// Replaces the value plotted for the ToolAxisRev graph column. The work spindle speed wins
        /// when present and non-zero, otherwise the tool spindle speed is used, otherwise 0.0. For
        /// example, WorkAxisRev 500 and ToolAxisRev 1200 plot 500.0, while WorkAxisRev 0 and
        /// ToolAxisRev 1200 plot 1200.0. WorkAxisRev has no GraphDisplay, so in this class this is
        /// its only route onto a graph.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            // Compared against nameof so that a property rename keeps this check in step with the
            // property.
            if (graphItemInfo.ColumnName == nameof(ToolAxisRev))
            {
                // Null and zero both count as absent, so a row that stores 0 for the work spindle
                // falls through to the tool spindle.
                if (WorkAxisRev != null && WorkAxisRev != 0)
                {
                    return WorkAxisRev.ToDbl();
                }
                if (ToolAxisRev != null && ToolAxisRev != 0)
                {
                    return ToolAxisRev.ToDbl();
                }
                // Neither speed is usable; a number is returned rather than null, which keeps this
                // case apart from the null returned for other columns.
                return 0.0;
            }
            // Every column other than ToolAxisRev gets null from this override.
            return null;
        }

        #region 設備情報
        /// <summary>
        /// The machine id appears only in the detail view (IsDetail = true) and, unlike the
        /// location columns below it, carries no GraphDisplay.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 1, ColumnOrder = 94, IsDisplay = true, IsSortEnable = true)]
        public string McId { get; set; } = "";

        /// <summary>
        /// Country, Company, Factory, Building, LineName and EquipmentName follow one pattern: text
        /// graphed only as a line X category, a circle group and a label, each with a graph
        /// Resource number separate from its grid one.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 95, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 17, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Country { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 96, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 18, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Company { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 97, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 19, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Factory { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 98, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 20, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Building { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 99, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 21, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string LineName { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 100, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 22, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string EquipmentName { get; set; } = "";

        /// <summary>
        /// Graphable like the location columns above, but its GraphDisplay sets neither a Resource
        /// nor IsLabel.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 101, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string EquipmentType { get; set; } = "";

        [GridDisplay(IsDetail = true, Resource = 11, ColumnOrder = 120, IsDisplay = true, IsSortEnable = true)]
        public string NCUnit { get; set; } = "";
        #endregion

        #region 主軸最大回転数
        /// <summary>
        /// 主軸最大回転数
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 9, ColumnOrder = 112, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double? MaxAxisRev { get; set; }
        #endregion



        /// <summary>
        /// The only spindle-speed column with a GraphDisplay. BeforeGetGraphValue replaces its
        /// plotted value, so the graph can show the work spindle speed under this column's name.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 4, Order = 4, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public double? ToolAxisRev { get; set; }                       // 工具主軸回転数

        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 63, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double? WorkAxisRev { get; set; }                       // ワーク主軸回転数

        /// <summary>
        /// InchConvert with IsMill false pairs a metre-based unit with yards, while IsMill true
        /// pairs a millimetre-based unit with inches; every conversion attribute in this class
        /// keeps that pairing.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 64, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 5, Order = 5, Unit = "m/min", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = false, InchUnit = "yard/min", MmUnit = "m/min")]
        public double? CutRate { get; set; }       // 切削速度

        /// <summary>
        /// Feed per minute, feed per revolution and feed per cutter are three separate columns;
        /// nothing in this class derives one from another, so each is set on its own.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 65, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 6, Order = 6, Unit = "mm/min", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch/min", MmUnit = "mm/min")]
        public double? FeedRate { get; set; }                           // 進給速度

        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 66, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 7, Order = 7, Unit = "mm/rev", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch/rev", MmUnit = "mm/rev")]
        public double? RoundFeedRate { get; set; }                      // 回転当たり送り量

        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 8, Order = 8, Unit = "mm/rev/cutter", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch/rev/cutter", MmUnit = "mm/rev/cutter")]
        public double? CutterFeedRate { get; set; }                     // 刃当たり送り量

        #region 乾食区分
        /// <summary>
        /// 乾食区分．
        /// null=データなし．
        /// false=乾式．
        /// true=湿式．
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 69, IsDisplay = false, IsSortEnable = true)]
        public bool? LubricationPresence { get; set; }

        /// <summary>
        /// 乾食区分の文字列表示
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 69, IsDisplay = true, IsSortEnable = false)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string LubricationPresenceStr => CommonColumns.To<string>(LubricationPresence, CommonColumns.Wet, CommonColumns.Dry, null);
        #endregion

        #region AverageResistance
        /// <summary>
        /// 平均切削抵抗値（N）
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 70, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 9, Order = 9, Unit = "N", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double? AverageResistance { get; set; }
        #endregion

        #region SumCutForceDist
        /// <summary>
        /// ΣFd（パスの切削抵抗×パスの切削長 の合計[mg]）
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 103, ColumnOrder = 70, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
        [GraphDisplay(Order = 9, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        public double SumCutForceDist { get; set; }
        #endregion

        /// <summary>
        /// Plain text column with no GraphDisplay; it shares ColumnOrder 70 with the average
        /// resistance and ΣFd columns.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 102, ColumnOrder = 70, IsDisplay = true, IsSortEnable = true)]
        public string ModalGCodeStr { get; set; } = "";

        /// <summary>
        /// The program names and the process name are graph categories; only MainPrgName and
        /// ProcessName also get a graph Resource and IsLabel.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 76, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 23, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string MainPrgName { get; set; }

        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 77, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string SubPrgName { get; set; }

        [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 78, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 24, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string ProcessName { get; set; }

        /// <summary>
        /// Integer columns such as PrgRow and CutterCount can be graphed as line axes and as circle
        /// groups or aggregates, but not as point axes.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 79, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public int? PrgRow { get; set; }

        /// <summary>
        /// Maximum and minimum machining diameter take consecutive graph orders 10 and 11 and use
        /// the same mm/inch conversion as the tool dimensions.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 80, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 10, Order = 10, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double? ProcessingDiameterMax { get; set; }

        [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 81, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 11, Order = 11, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double? ProcessingDiameterMin { get; set; }

        /// <summary>
        /// This length uses the metre/yard conversion, like CutLength below, but only CutLength is
        /// outside the detail view.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 26, ColumnOrder = 82, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 12, Order = 12, Unit = "m", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = false, InchUnit = "yard", MmUnit = "m")]
        public double? CuttingLength { get; set; }

        #region オーバーライド：オーバーライドの変化なしは99になる。空欄は0としている
        /// <summary>
        /// Both override columns are nullable doubles with three-decimal formatting and no
        /// GraphDisplay, and both are detail-only.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 27, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double? FeedOverride { get; set; }

        [GridDisplay(IsDetail = true, Resource = 28, ColumnOrder = 86, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double? MainAxisOverride { get; set; }
        #endregion

        /// <summary>
        /// A value in minutes that can be graphed only as a point X or Y axis, not as a line or
        /// circle axis.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 29, ColumnOrder = 87, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 13, Order = 13, Unit = "min", IsPointX = true, IsPointY = true)]
        public double? CutTime { get; set; }

        [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 90, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 14, Order = 14, Unit = "m", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = false, InchUnit = "yard", MmUnit = "m")]
        public double? CutLength { get; set; }

        /// <summary>
        /// Unlike the nullable measurements, this is a plain double that defaults to 0. Read as a
        /// .NET custom numeric format, its three sections give: positives with three decimals (2.5
        /// shows "2.500"), negatives as a single space so -1 looks blank, and zero as "0".
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 104, ColumnOrder = 90, IsDisplay = true, IsSortEnable = true, Format = "0.000; ;0;")]
        [GraphDisplay(Order = 14, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double CutMarginEstValueAve { get; set; }               // 切餘代平均値

        /// <summary>
        /// Uses the same blank-for-negative format as the margin column above; its unit pair is
        /// cubic millimetres and cubic inches.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 105, ColumnOrder = 90, IsDisplay = true, IsSortEnable = true, Format = "0.000; ;0;")]
        [GraphDisplay(Order = 14, Unit = "mm3", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch3", MmUnit = "mm3")]
        public double ChipDischargeEstValueSum { get; set; }           // 切屑排出予測値


        /// <summary>
        /// Work material, heat treatment symbol, part name and part number are labelled graph
        /// categories, each with its own graph Resource.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 121, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 25, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string Material { get; set; }

        [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 122, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 26, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string HeatTreatmentSymbol { get; set; }

        [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 123, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 27, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WorkPartsName { get; set; }

        [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 124, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Resource = 28, IsLineX = true, IsCircleGroup = true, IsLabel = true)]
        public string WorkPartsNo { get; set; }

        /// <summary>
        /// Has the lowest ColumnOrder in this class.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string ToolNo { get; set; }

        [GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true)]
        public string ToolName { get; set; }

        /// <summary>
        /// Hidden raw id marked sortable. ToolCategoryStr below shares its Resource and ColumnOrder
        /// and supplies the visible, unsortable name. The same raw/Str pairing recurs for
        /// subcategory, makers, substrate, roughness, head type and the St-prefixed columns.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 8, IsDisplay = false, IsSortEnable = true)]
        public int ToolCategory { get; set; }
        /// <summary>
        /// Looks the name up in the shared static ToolInfos on every read, so the text follows
        /// whatever ToolInfos holds at that moment.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 8, IsDisplay = true, IsSortEnable = false)]
        public string ToolCategoryStr => ToolInfos.FindCategory(ToolCategory).GetName();

        [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 8, IsDisplay = false, IsSortEnable = true)]
        public int ToolSubcategory { get; set; }
        [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 8, IsDisplay = true, IsSortEnable = false)]
        public string ToolSubcategoryStr => ToolInfos.FindSubcategory(ToolSubcategory).GetName();

        [GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public int? CutterCount { get; set; }

        /// <summary>
        /// Graph order 2 places it between SetLength (order 1) and NoseR (order 3), which are also
        /// tool dimensions.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 40, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 2, Order = 2, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double? ToolDiameter { get; set; }

        [GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 1, Order = 1, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double? SetLength { get; set; }

        /// <summary>
        /// Tool chip maker and cutter head maker both resolve names through FindManufacture on the
        /// same ToolInfos.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 11, IsDisplay = false, IsSortEnable = true)]
        public int ToolChipMaker { get; set; }
        [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 11, IsDisplay = true, IsSortEnable = false)]
        public string ToolChipMakerStr => ToolInfos.FindManufacture(ToolChipMaker).GetName();

        [GridDisplay(IsDetail = true, Resource = 43, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true)]
        public string ToolModelNo { get; set; }

        [GridDisplay(IsDetail = false, Resource = 44, ColumnOrder = 12, IsDisplay = false, IsSortEnable = true)]
        public int ToolSubstrate { get; set; }
        [GridDisplay(IsDetail = false, Resource = 44, ColumnOrder = 12, IsDisplay = true, IsSortEnable = false)]
        public string ToolSubstrateStr => ToolInfos.FindSubstrate(ToolSubstrate).GetName();

        [GridDisplay(IsDetail = false, Resource = 45, ColumnOrder = 13, IsDisplay = false, IsSortEnable = true)]
        public int? CuttingRoughness { get; set; }
        /// <summary>
        /// A null roughness is cast from -1 before the name lookup, so rows without a value still
        /// yield whatever ProcessTypeMixin.Name returns for -1.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 45, ColumnOrder = 13, IsDisplay = true, IsSortEnable = false)]
        public string CuttingRoughnessStr => ProcessTypeMixin.Name((ProcessType)(CuttingRoughness ?? -1));

        [GridDisplay(IsDetail = true, Resource = 46, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(Resource = 3, Order = 3, Unit = "mm", IsPointX = true, IsPointY = true)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double? NoseR { get; set; }

        [GridDisplay(IsDetail = false, Resource = 47, ColumnOrder = 13, IsDisplay = false, IsSortEnable = true)]
        public int? CutterHeadType { get; set; }
        /// <summary>
        /// Here null maps to 0, not to -1 as in the roughness column, before the cast to
        /// ToolHeadType.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 47, ColumnOrder = 13, IsDisplay = true, IsSortEnable = false)]
        public string CutterHeadTypeStr => ToolHeadTypeMixin.Name((ToolHeadType)(CutterHeadType ?? 0));

        [GridDisplay(IsDetail = false, Resource = 48, ColumnOrder = 13, IsDisplay = false, IsSortEnable = true)]
        public bool AngleHeadEnabled { get; set; }
        /// <summary>
        /// True shows resource 75 and false shows resource 76 from this class's resources; the bool
        /// above is the hidden, sortable twin.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 48, ColumnOrder = 13, IsDisplay = true, IsSortEnable = false)]
        public string AngleHeadEnabledStr => AngleHeadEnabled ? ResStr(75) : ResStr(76);

        /// <summary>
        /// Carries no InchConvert attribute, unlike SetLength and ToolDiameter.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 49, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [GraphDisplay(IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
        public double? SetLengthPerDia { get; set; }

        /// <summary>
        /// LifeTime and LifeCount set only a Unit in GraphDisplay, with no axis or circle flags.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 50, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Unit = "min")]
        public double? LifeTime { get; set; }

        [GridDisplay(IsDetail = true, Resource = 51, ColumnOrder = 19, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(Unit = "WorkCount")]
        public int? LifeCount { get; set; }

        [GridDisplay(IsDetail = false, Resource = 52, ColumnOrder = 13, IsDisplay = false, IsSortEnable = true)]
        public int CutterHeadMaker { get; set; }
        [GridDisplay(IsDetail = false, Resource = 52, ColumnOrder = 13, IsDisplay = true, IsSortEnable = false)]
        public string CutterHeadMakerStr => ToolInfos.FindManufacture(CutterHeadMaker).GetName();

        [GridDisplay(IsDetail = false, Resource = 53, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
        public string CutterHeadModelNo { get; set; }

        [GridDisplay(IsDetail = false, Resource = 54, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
        public string HolderModelNo { get; set; }

        [GridDisplay(IsDetail = false, Resource = 55, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
        public string ArborModelNo { get; set; }

        /// <summary>
        /// Non-nullable, so it defaults to 0 rather than null; it converts like the other
        /// millimetre lengths.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 56, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double ConnectionArborDia { get; set; }

        /// <summary>
        /// Dates use a two-digit-year pattern with seconds, and the only graph flag they set is
        /// IsLineX.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 57, ColumnOrder = 138, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsLineX = true)]
        public DateTime UpdateDate { get; set; }

        [GridDisplay(IsDetail = true, Resource = 58, ColumnOrder = 93, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        [GraphDisplay(IsLineX = true)]
        public DateTime ProcessBeginDate { get; set; }

        #region 「切削条件2」画面で使用する項目
        /// <summary>
        /// Of the two ids used by this screen, ToolId is also a graph category while WorkId appears
        /// only in the grid.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 59, ColumnOrder = 139, IsDisplay = true, IsSortEnable = true)]
        public string WorkId { get; set; }

        [GridDisplay(IsDetail = false, Resource = 60, ColumnOrder = 140, IsDisplay = true, IsSortEnable = true)]
        [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
        public string ToolId { get; set; }

        #region 実測値カラム
        /// <summary>
        /// The measured columns match the command columns above: work and tool spindle speed, cut
        /// rate and the three feeds. They use matching InchConvert pairs but have no GraphDisplay.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 61, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double? MeasWorkRev { get; set; }
        [GridDisplay(IsDetail = false, Resource = 62, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double? MeasToolRev { get; set; }

        [GridDisplay(IsDetail = false, Resource = 63, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = false, InchUnit = "yard/min", MmUnit = "m/min")]
        public double? MeasCutRate { get; set; }

        [GridDisplay(IsDetail = false, Resource = 64, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/min", MmUnit = "mm/min")]
        public double? MeasFeedRate { get; set; }

        [GridDisplay(IsDetail = false, Resource = 65, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/rev", MmUnit = "mm/rev")]
        public double? MeasRoundFeedRate { get; set; }

        [GridDisplay(IsDetail = false, Resource = 66, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/rev/cutter", MmUnit = "mm/rev/cutter")]
        public double? MeasCutterFeedRate { get; set; }

        /// <summary>
        /// Text column grouped under ColumnOrder 59 with ModalS, SRpm and SMPerMin; of those, only
        /// SMPerMin carries an InchConvert.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 67, ColumnOrder = 59, IsDisplay = true, IsSortEnable = true, IsObsolate = false)]
        public string G9697 { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 68, ColumnOrder = 59, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double? ModalS { get; set; }

        [GridDisplay(IsDetail = false, Resource = 69, ColumnOrder = 59, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double? SRpm { get; set; }

        [GridDisplay(IsDetail = false, Resource = 70, ColumnOrder = 59, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = false, InchUnit = "yard/min", MmUnit = "m/min")]
        public double? SMPerMin { get; set; }

        /// <summary>
        /// Text column grouped under ColumnOrder 63 with ModalF, FMmMin and FMmRev. FMmMin and
        /// FMmRev convert like FeedRate and RoundFeedRate, while ModalF has no InchConvert.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 71, ColumnOrder = 63, IsDisplay = true, IsSortEnable = true, IsObsolate = false)]
        public string G9495 { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = 72, ColumnOrder = 63, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double? ModalF { get; set; }

        [GridDisplay(IsDetail = false, Resource = 73, ColumnOrder = 63, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/min", MmUnit = "mm/min")]
        public double? FMmMin { get; set; }

        [GridDisplay(IsDetail = false, Resource = 74, ColumnOrder = 63, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/rev", MmUnit = "mm/rev")]
        public double? FMmRev { get; set; }
        #endregion

        /// <summary>
        /// Detail-only non-nullable double, so it holds 0 until it is assigned.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 77, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double ImpPotential { get; set; }

        #region 標準切削条件リスト用

        /// <summary>
        /// St-prefixed ids start at -1 rather than 0. Until a real id is assigned, that -1 is
        /// passed straight to the lookups by the matching Str properties.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 87, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public int StToolCategory { get; set; } = -1;
        [GridDisplay(IsDetail = true, Resource = 87, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string StToolCategoryStr => ToolInfos.FindCategory(StToolCategory).GetName();

        [GridDisplay(IsDetail = true, Resource = 88, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public int StToolSubcategory { get; set; } = -1;
        [GridDisplay(IsDetail = true, Resource = 88, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string StToolSubcategoryStr => ToolInfos.FindSubcategory(StToolSubcategory).GetName();

        [GridDisplay(IsDetail = true, Resource = 89, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public int StWorkMaterial { get; set; } = -1;
        /// <summary>
        /// Unlike the ToolInfos lookups, this one is null-conditional: when FindWorkMaterial
        /// returns null, the column shows an empty string.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 89, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string StWorkMaterialStr => WorkMaterials.FindWorkMaterial(StWorkMaterial)?.MaterialCode ?? "";

        /// <summary>
        /// Standard minimum and maximum tool diameters default to 0, not -1 like the St ids around
        /// them, and convert as millimetres.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 90, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double StToolDiaMin { get; set; }

        [GridDisplay(IsDetail = true, Resource = 91, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
        public double StToolDiaMax { get; set; }

        /// <summary>
        /// Has no InchConvert and defaults to 0.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 92, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double StLength_DiaMax { get; set; }

        [GridDisplay(IsDetail = true, Resource = 93, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public int StCuttingRoughness { get; set; } = -1;
        /// <summary>
        /// No null mapping is needed here, unlike CuttingRoughnessStr, because the raw value is a
        /// plain int that defaults to -1.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 93, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false)]
        public string StCuttingRoughnessStr => ProcessTypeMixin.Name((ProcessType)StCuttingRoughness);


        /// <summary>
        /// Standard speed, the feeds and rpm default to -1. Under the plain "0.000" format that
        /// shows as "-1.000", unlike the columns that use the blank-for-negative format.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 78, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = false, InchUnit = "yard/min", MmUnit = "m/min")]
        public double StandardCutSpeed { get; set; } = -1;

        [GridDisplay(IsDetail = true, Resource = 79, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/rev", MmUnit = "mm/rev")]
        public double StandardFeedPerRev { get; set; } = -1;

        [GridDisplay(IsDetail = true, Resource = 80, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/rev/cutter", MmUnit = "mm/rev/cutter")]
        public double StandardFeedPerCutter { get; set; } = -1;

        [GridDisplay(IsDetail = true, Resource = 94, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public int StToolChipMaker { get; set; } = -1;
        [GridDisplay(IsDetail = true, Resource = 94, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string StToolChipMakerStr => ToolInfos.FindManufacture(StToolChipMaker).GetName();

        [GridDisplay(IsDetail = true, Resource = 95, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, IsObsolate = false)]
        public string StToolModelNo { get; set; } = "";

        [GridDisplay(IsDetail = true, Resource = 96, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, IsObsolate = false)]
        public string StToolName { get; set; } = "";


        [GridDisplay(IsDetail = true, Resource = 97, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public int StCutterHeadMaker { get; set; } = -1;
        [GridDisplay(IsDetail = true, Resource = 97, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string StCutterHeadMakerStr => ToolInfos.FindManufacture(StCutterHeadMaker).GetName();

        [GridDisplay(IsDetail = true, Resource = 98, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, IsObsolate = false)]
        public string StCutterHeadModelNo { get; set; } = "";

        [GridDisplay(IsDetail = true, Resource = 99, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public int StToolSubstrate { get; set; } = -1;
        [GridDisplay(IsDetail = true, Resource = 99, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string StToolSubstrateStr => ToolInfos.FindSubstrate(StToolSubstrate).GetName();

        /// <summary>
        /// This pair is flagged the other way round from the others: the raw value is not sortable
        /// and the string is. The raw value also defaults to 0 rather than -1.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 100, ColumnOrder = 141, IsDisplay = false, IsSortEnable = false, IsObsolate = false)]
        public int StCutterHeadType { get; set; }
        [GridDisplay(IsDetail = true, Resource = 100, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, IsObsolate = false)]
        public string StCutterHeadTypeStr => ToolHeadTypeMixin.Name((ToolHeadType)StCutterHeadType);

        [GridDisplay(IsDetail = true, Resource = 81, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        [InchConvert(IsMill = true, InchUnit = "inch/min", MmUnit = "mm/min")]
        public double StandardFeedRate { get; set; } = -1;

        [GridDisplay(IsDetail = true, Resource = 82, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, Format = "0.000", IsObsolate = false)]
        public double StandardRpm { get; set; } = -1;

        [GridDisplay(IsDetail = true, Resource = 83, ColumnOrder = 141, IsDisplay = true, IsSortEnable = true, IsObsolate = false)]
        public string StandardCCCreator { get; set; } = "";

        /// <summary>
        /// Starts at a fixed value with a zero UTC offset, so it is never null;
        /// StandardCCCreateDateStr decides whether that value is shown.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 84, ColumnOrder = 141, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, new TimeSpan(0));
        /// <summary>
        /// Shows nothing when the date is at or before PipeApp.DbDefaultDateTimeOffset; later dates
        /// are formatted through ToYYMMDD_HHMMSS(false).
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 84, ColumnOrder = 141, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string StandardCCCreateDateStr => StandardCCCreateDate <= PipeApp.DbDefaultDateTimeOffset ? "" : StandardCCCreateDate.ToYYMMDD_HHMMSS(false);


        /// <summary>
        /// Hidden raw value defaulting to -1; unlike the other pairs, its string twin uses a
        /// different Resource number (86 rather than 85).
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 85, ColumnOrder = 142, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public double CalcToolLength { get; set; } = -1;                // 切削条件算出時のz
        /// <summary>
        /// Any value at or below 0, including the -1 default, shows blank; 12.5 shows "12.500".
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 86, ColumnOrder = 142, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string CalcToolLengthStr => CalcToolLength <= 0 ? "" : CalcToolLength.ToString("0.000");

        /// <summary>
        /// Detail-only non-nullable double shown with three decimals; it reads 0 until assigned.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 101, ColumnOrder = 143, IsDisplay = true, IsSortEnable = true, IsObsolate = false, Format = "0.000")]
        public double PotentialAirCut { get; set; }

        /// <summary>
        /// Enum kept raw for sorting, which EstProcessingMethodStr turns into a name through
        /// ProcessingMethodTypeMixin; ProcessingDirection below follows the same pattern.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 107, ColumnOrder = 144, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public ProcessingMethodType EstProcessingMethod { get; set; }
        [GridDisplay(IsDetail = true, Resource = 108, ColumnOrder = 144, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string EstProcessingMethodStr => ProcessingMethodTypeMixin.Name(EstProcessingMethod);

        /// <summary>
        /// Hidden sortable enum whose visible name comes from ProcessingDirectionTypeMixin in
        /// ProcessingDirectionStr.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 109, ColumnOrder = 145, IsDisplay = false, IsSortEnable = true, IsObsolate = false)]
        public ProcessingDirectionType ProcessingDirection { get; set; }
        [GridDisplay(IsDetail = true, Resource = 110, ColumnOrder = 145, IsDisplay = true, IsSortEnable = false, IsObsolate = false)]
        public string ProcessingDirectionStr => ProcessingDirectionTypeMixin.Name(ProcessingDirection);

        /// <summary>
        /// Defaults to -1, which the "0; ;0;" format shows as blank, while a real count of 0 shows
        /// "0" and a count of 3 shows "3".
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 106, ColumnOrder = 143, IsDisplay = true, IsSortEnable = true, IsObsolate = false, Format = "0; ;0;")]
        public int MainAxisOverrideChangeCount { get; set; } = -1;

        #endregion

        #endregion

    }
}
