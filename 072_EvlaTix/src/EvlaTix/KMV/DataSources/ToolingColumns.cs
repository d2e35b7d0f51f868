/*
 * Describes one tool-usage record as a grid row, where each property's GridDisplay attribute sets
 * its resource number, column order, visibility, sortability and detail flag. Coded values such as
 * category, subcategory, maker, substrate, process type and head type are held in hidden sortable
 * properties. A displayed string companion at the same ColumnOrder turns each code into a name,
 * through either the static ToolInfos lookup or an enum name helper. Two captions come from the
 * program's resource strings through the private ResStr helper, keyed by this class name. Because
 * ToolInfos is static, every row shares one lookup.
 */
using System.Collections.Concurrent;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.Columns;
using static EvlaTix.KMV.Program;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMV.DataSources
{
    public class ToolingColumns : ColumnsBase, IMcColumns
    {
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string PartsNo { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true)]
        public string ProcessName { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        public string ToolNo { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 4, IsDisplay = true, IsSortEnable = true)]
        public string ToolName { get; set; } = "";
        /// <summary>
        /// The category, subcategory and maker codes default to -1. Substrate and CutterHeadMaker
        /// have no initializer and start at 0.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 5, IsDisplay = false, IsSortEnable = true)]
        public int ToolCategory { get; set; } = -1;
        /// <summary>
        /// Looks the code up with ToolInfos.FindCategory and passes the result to
        /// IToolInfoMixin.GetName. The lookup runs on every read, so the text follows whichever
        /// ToolInfos is current rather than one captured when the row was filled.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 5, IsDisplay = true, IsSortEnable = false)]
        public string ToolCategoryStr => IToolInfoMixin.GetName(ToolInfos.FindCategory(ToolCategory));
        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 6, IsDisplay = false, IsSortEnable = true)]
        public int ToolSubCategory { get; set; } = -1;
        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 6, IsDisplay = true, IsSortEnable = false)]
        public string ToolSubcategoryStr => IToolInfoMixin.GetName(ToolInfos.FindSubcategory(ToolSubCategory));
        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 7, IsDisplay = true, IsSortEnable = true)]
        public int CutterCount { get; set; }
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true)]
        public double Dia { get; set; } = 2000;
        [GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true)]
        public double ToolLength { get; set; }
        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 10, IsDisplay = false, IsSortEnable = true)]
        public int Maker { get; set; } = -1;
        /// <summary>
        /// Maker and CutterHeadMaker both resolve through FindManufacture, so a single ToolInfos
        /// table names both the tool maker and the cutter head maker.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 10, IsDisplay = true, IsSortEnable = false)]
        public string ToolChipMakerStr => IToolInfoMixin.GetName(ToolInfos.FindManufacture(Maker));
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true)]
        public string ModelNo { get; set; }
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 12, IsDisplay = false, IsSortEnable = true)]
        public int Substrate { get; set; }
        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 12, IsDisplay = true, IsSortEnable = false)]
        public string SubstrateStr => IToolInfoMixin.GetName(ToolInfos.FindSubstrate(Substrate));
        /// <summary>
        /// Starts as ProcessType.Undefined, so an unset row still holds a named enum value;
        /// ProcessTypeStr gets its text from ProcessTypeMixin.Name.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 13, IsDisplay = false, IsSortEnable = true)]
        public GalleVio.ProcessType ProcessType { get; set; } = ProcessType.Undefined;
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 13, IsDisplay = true, IsSortEnable = false)]
        public string ProcessTypeStr => ProcessTypeMixin.Name(ProcessType);
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true)]
        public double NoseR { get; set; }
        /// <summary>
        /// With no initializer, HeadType starts at the enum's zero value; HeadTypeStr names it
        /// through ToolHeadTypeMixin.Name.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 15, IsDisplay = false, IsSortEnable = true)]
        public GalleVio.ToolHeadType HeadType { get; set; }
        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 15, IsDisplay = true, IsSortEnable = false)]
        public string HeadTypeStr => ToolHeadTypeMixin.Name(HeadType);
        [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 16, IsDisplay = false, IsSortEnable = true)]
        public bool AngleHeadEnabled { get; set; }
        /// <summary>
        /// Both captions, resource strings 43 and 44, are fetched through ResStr on every read
        /// rather than stored on the row.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 16, IsDisplay = true, IsSortEnable = false)]
        public string AngleHeadEnabledStr => AngleHeadEnabled ? ResStr(43) : ResStr(44);
        [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 17, IsDisplay = true, IsSortEnable = true)]
        public double LifeTime { get; set; }
        [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true)]
        public int LifeCount { get; set; }
        /// <summary>
        /// The two life cut-force sums are detail columns that share ColumnOrder 18 with LifeCount.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 48, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true)]
        public double LifeCutForceSum { get; set; }
        [GridDisplay(IsDetail = true, Resource = 50, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true)]
        public double LifeCutForceDistSum { get; set; }
        [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 19, IsDisplay = false, IsSortEnable = true)]
        public int CutterHeadMaker { get; set; }
        [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 19, IsDisplay = true, IsSortEnable = false)]
        public string CutterHeadMakerStr => IToolInfoMixin.GetName(ToolInfos.FindManufacture(CutterHeadMaker));
        [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 20, IsDisplay = true, IsSortEnable = true)]
        public string CutterHeadNum { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 21, IsDisplay = true, IsSortEnable = true)]
        public string HolderNum { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 22, IsDisplay = true, IsSortEnable = true)]
        public string ArborNum { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 23, IsDisplay = true, IsSortEnable = true)]
        public double ConnectionArborDia { get; set; }
        /// <summary>
        /// The format rounds to three decimals, so 12.3456 displays as 12.346 and 5 as 5.000;
        /// CutForceDistanceIntegralValue below uses four decimals.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 24, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double ProcessTime { get; set; }
        [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 25, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
        public double ProcessLength { get; set; }
        [GridDisplay(IsDetail = true, Resource = 49, ColumnOrder = 25, IsDisplay = true, IsSortEnable = true)]
        public double CutForceIntegralValue { get; set; }
        [GridDisplay(IsDetail = true, Resource = 51, ColumnOrder = 25, IsDisplay = true, IsSortEnable = true, Format = "0.0000")]
        public double CutForceDistanceIntegralValue { get; set; }
        [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 26, IsDisplay = true, IsSortEnable = true)]
        public string McId { get; set; }
        /// <summary>
        /// From Country through Remarks, the location and remark columns are displayed but not
        /// sortable, unlike McId above.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 27, IsDisplay = true, IsSortEnable = false)]
        public string Country { get; set; }
        [GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 28, IsDisplay = true, IsSortEnable = false)]
        public string Company { get; set; }
        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 29, IsDisplay = true, IsSortEnable = false)]
        public string Factory { get; set; }
        [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 30, IsDisplay = true, IsSortEnable = false)]
        public string Building { get; set; }
        [GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 31, IsDisplay = true, IsSortEnable = false)]
        public string LineName { get; set; }
        [GridDisplay(IsDetail = false, Resource = 40, ColumnOrder = 32, IsDisplay = true, IsSortEnable = false)]
        public string EquipmentName { get; set; }
        /// <summary>
        /// EquipmentType is hidden and shares ColumnOrder 33 with the displayed Remarks.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 33, IsDisplay = false, IsSortEnable = false)]
        public string EquipmentType { get; set; }
        [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 33, IsDisplay = true, IsSortEnable = false)]
        public string Remarks { get; set; }
        /// <summary>
        /// Neither displayed nor sortable, so the flag travels with the row without producing a
        /// visible column.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = "", ColumnOrder = 34, IsDisplay = false, IsSortEnable = false)]
        public bool ProcessInfoDeleted { get; set; }
        [GridDisplay(IsDetail = true, Resource = 45, ColumnOrder = 35, IsDisplay = false, IsSortEnable = true)]
        public bool IsUsedTool { get; set; }
        [GridDisplay(IsDetail = true, Resource = 46, ColumnOrder = 35, IsDisplay = true, IsSortEnable = false)]
        public string IsUsedToolStr => IsUsedTool ? ResStr(47) : "✕";
        /// <summary>
        /// IsHNo is hidden and reuses Resource 46 and ColumnOrder 35 from IsUsedToolStr.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 46, ColumnOrder = 35, IsDisplay = false, IsSortEnable = false)]
        public bool IsHNo { get; set; }

        /// <summary>
        /// Returns null for every graphItemInfo; unlike ProcessStartColumns, no property in this
        /// class carries GraphDisplay.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }

        /// <summary>
        /// Fetches entry no from Program.ResStr under the key "ToolingColumns", so numbers 43, 44
        /// and 47 above index this class's resource set.
        /// </summary>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("ToolingColumns", no);
        }

        #region instance

        /// <summary>
        /// Static and shared by every instance, and created once when the type initializes. It can
        /// be replaced through the public setter, after which every row's name columns read from
        /// the new lookup.
        /// </summary>
        public static ToolInfos ToolInfos { get; set; } = new ToolInfos();

        #endregion
    }
}
