/*
 * Row model for a grid of cutting-tool change records, with one property per column. Each column's
 * GridDisplay attribute sets its header resource number, column order, visibility, sortability
 * and, for some, a number format. The tool category and subcategory are stored as integer codes in
 * hidden sortable columns. Visible text columns beside them turn those codes into names through
 * the shared static ToolInfos. The reset type is held as an enum and shown through a text column.
 */
using GalleVio;
using System;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.DataSources;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMVL.DataColumns
{
    public class CuttingChipsChangeColumns : ColumnsBase
    {
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public DateTime Date { get; set; }

        /// <summary>
        /// McId is the only column marked IsDetail = true.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 2, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true)]
        public string McId { get; set; }

        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        public string Country { get; set; }

        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 4, IsDisplay = true, IsSortEnable = true)]
        public string Company { get; set; }

        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true)]
        public string Factory { get; set; }

        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 6, IsDisplay = true, IsSortEnable = true)]
        public string Building { get; set; }

        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 7, IsDisplay = true, IsSortEnable = true)]
        public string LineName { get; set; }

        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true)]
        public string EquipmentName { get; set; }

        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true)]
        public int ToolNo { get; set; }
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true)]
        public string ToolName { get; set; }
		[GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true)]
		public string ToolType { get; set; }

		/// <summary>
		/// The raw code is hidden but sortable, and shares Resource 20 with the visible, unsortable
		/// name column below. Five columns here reuse ColumnOrder 11, so that value alone does not
		/// order them.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 11, IsDisplay = false, IsSortEnable = true)]
		public int ToolCategory { get; set; }

		/// <summary>
		/// This has no backing field and is resolved on every read through the static ToolInfos, so
		/// replacing ToolInfos changes the names shown on every row.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 11, IsDisplay = true, IsSortEnable = false)]
		public string ToolCategoryStr => ToolInfos.FindCategory(ToolCategory).GetName();

		[GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 11, IsDisplay = false, IsSortEnable = true)]
		public int ToolSubCategory { get; set; }

		/// <summary>
		/// The subcategory pair works like the category pair above: the hidden int column sorts and
		/// this name column is only displayed.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 11, IsDisplay = true, IsSortEnable = false)]
		public string ToolSubcategoryStr => ToolInfos.FindSubcategory(ToolSubCategory).GetName();

		/// <summary>
		/// "0.000" is a .NET custom numeric format that asks for three decimals. For example,
		/// 1.23456 would show as 1.235.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true, Format ="0.000")]
        public double WearDist { get; set; }
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true, Format ="0.000")]
        public double SumProcessTime { get; set; }
		[GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true)]
		public int WorkNum { get; set; }
		[GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true, Format ="0.000")]
        public double CutForceIntegralValue { get; set; }
		[GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true, Format ="0.000")]
        public double CutForceDistanceIntegralValue { get; set; }
        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
        public string WorkPartsNo { get; set; }
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true)]
        public string ProcessName { get; set; }
		[GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 15, IsDisplay = true, IsSortEnable = true)]
		public string PartsName { get; set; }
		[GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 16, IsDisplay = true, IsSortEnable = true)]
		public string ProgramName { get; set; }
		/// <summary>
		/// This has no GridDisplay attribute, so the enum itself is not a column. ResetTypeStr
		/// below shows its name.
		/// </summary>
		public ToolLifeResetType ResetType { get; set; }
		[GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 16, IsDisplay = true, IsSortEnable = true)]
		public string ResetTypeStr => ToolLifeResetTypeMixIn.Name(ResetType);
		[GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 16, IsDisplay = true, IsSortEnable = true)]
		public string ResetUserName { get; set; } = "";
		
		/// <summary>
		/// Returns null for every graph item.
		/// </summary>
		public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }

        /// <summary>
        /// This is static, so one instance is shared by every row and by both category name
        /// columns.
        /// </summary>
        public static ToolInfos ToolInfos { get; set; } = new ToolInfos();
    }
}
