/*
 * Describes one row of the vibration analysis data grid: plain properties copied from a
 * VibrationAnalysisData, location and machine names read live from MachineInfoKey, and tool
 * category names looked up in the category lists. The GridDisplay attributes on each property set
 * its column order and whether it is shown, and GetInfos turns them into the grid's column list.
 * Convert fills MachineInfoKey and the two category lists, and the read-only properties read them,
 * so a row made with new alone fails when a name column is read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using JetBrains.Annotations;
using GalleVio;
using GalleVio.SqlServerModel;


namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// 振動解析データ
    /// </summary>
    public class VibrationAnalysisDataColumn
    {
        /// <summary>
        /// ID
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = "ID", ColumnOrder = 1, IsDisplay = false)]
        public string Id { get; set; } = Guid.NewGuid().ToString();

        /// <summary>
        /// 設備ID
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = "McId", ColumnOrder = 2, IsDisplay = false)]
        public string McId { get; set; } = "";

        /// <summary>
        /// 国
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 3, IsDisplay = true)]
        [NotNull]
        public string Country => MachineInfoKey.Country;

        /// <summary>
        /// 工場
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 4, IsDisplay = true)]
        [NotNull]
        public string Company => MachineInfoKey.Company;

        /// <summary>
        /// 事業所
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 5, IsDisplay = true)]
        [NotNull]
        public string Factory => MachineInfoKey.Factory;

        /// <summary>
        /// 建屋
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 6, IsDisplay = true)]
        [NotNull]
        public string Building => MachineInfoKey.Building;

        /// <summary>
        /// ライン名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 7, IsDisplay = true)]
        [NotNull]
        public string LineName => MachineInfoKey.LineName;

        /// <summary>
        /// 設備名
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 8, IsDisplay = true)]
        [NotNull]
        public string MachineryName => MachineInfoKey.Name;

        /// <summary>
        /// 工具番号
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 7, ColumnOrder = 9, IsDisplay = true)]
        public string ToolNo { get; set; } = "";

        /// <summary>
        /// 工具名
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 8, ColumnOrder = 10, IsDisplay = true)]
        public string ToolName { get; set; } = "";

        /// <summary>
        /// 工具区分ID
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = "", ColumnOrder = 11, IsDisplay = false)]
        public int ToolCategory { get; set; } = -1;

        /// <summary>
        /// 工具区分
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 9, ColumnOrder = 11, IsDisplay = true)]
        public string ToolCategoryStr => Categories.FirstOrDefault(x => x.No == ToolCategory)?.GetName(ResString.Language) ?? "";

        /// <summary>
        /// 工具小区分ID
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = "", ColumnOrder = 12, IsDisplay = false)]
        public int ToolSubCategory { get; set; } = -1;

        /// <summary>
        /// 工具小区分
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 10, ColumnOrder = 12, IsDisplay = true)]
        public string ToolSubCategoryStr => Subcategories.FirstOrDefault(x => x.No == ToolSubCategory)?.GetName(ResString.Language) ?? "";

        /// <summary>
        /// 更新時間
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 11, ColumnOrder = 13, IsDisplay = true)]
        public DateTime UpdateTime { get; set; } = new DateTime(2000, 1, 1);

        /// <summary>
        /// 設備情報
        /// </summary>
        [NotNull]
        public MachineInfoKey MachineInfoKey { get; set; }

        /// <summary>
        /// 小区分リスト
        /// </summary>
        [NotNull]
        public List<ToolSubcategory> Subcategories { get; set; }

        /// <summary>
        /// 区分リスト
        /// </summary>
        [NotNull]
        public List<ToolCategory> Categories { get; set; }

        /// <summary>
        /// Builds a row by cloning matching values from data, then attaches the machine key and the
        /// tool category lists. Example: with ToolCategory 3 and a category whose No is 3,
        /// ToolCategoryStr gives that category's name in the language of ResString; with the
        /// default -1 and no category numbered -1, it gives an empty string.
        /// </summary>
        public static VibrationAnalysisDataColumn Convert([NotNull] VibrationAnalysisData data, [NotNull] MachineInfoKey mcInfo, [NotNull] ToolInfos toolInfos)
        {
            // NameBasedConverter.Clone creates the row from data; the three assignments below come
            // after it so they replace anything the clone set on those properties.
            var result = NameBasedConverter.Clone<VibrationAnalysisDataColumn>(data);
            result.MachineInfoKey = mcInfo;
            // Categories and Subcategories must be non-null before ToolCategoryStr or
            // ToolSubCategoryStr is read, because FirstOrDefault is called on them directly.
            result.Subcategories = toolInfos.ToolSubcategories;
            result.Categories = toolInfos.ToolCategories;
            return result;
        }

        /// <summary>
        /// Reflects over this type's GridDisplay attributes; the hidden ID columns ToolCategory and
        /// ToolSubCategory carry the same ColumnOrder, 11 and 12, as their visible name columns.
        /// AccountLengthUnit is passed as null when Service is null.
        /// </summary>
        [NotNull]
        public static List<GridDisplayInfo> GetInfos()
            => GridDisplayInfo.GetDisplayColumns(typeof(VibrationAnalysisDataColumn),
                Program.Viewer.Service?.AccountLengthUnit);
    }
}
