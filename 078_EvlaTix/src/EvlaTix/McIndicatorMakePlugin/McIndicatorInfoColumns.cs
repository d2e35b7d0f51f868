/*
 * Describes one indicator row as the viewer grid shows it. Each property carries a GridDisplay
 * attribute that sets its column order, whether it is a detail or a visible column, and which
 * resource labels it. Convert copies a McIndicatorInfo into this shape by matching names and then
 * sets the target type by hand. GetInfos reads the attributes back into the column list the viewer
 * uses. A few read-only properties are computed from others just for display.
 */
using System;
using System.Collections.Generic;

using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio.McIndicators;
using GalleVio.SqlServerModel;

namespace EvlaTix.McIndicatorMakePlugin
{
    /// <summary>
    /// McIndicatorInfoClassを参照
    /// </summary>
    public class McIndicatorInfoColumns
    {
        /// <summary>
        /// The ID is hidden from the grid (IsDisplay false) but is kept as a detail column.
        /// </summary>
        [GridDisplay(Resource =  "ID", IsDetail = true, IsDisplay = false, ColumnOrder = 1)]
        public string Id { get; set; }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 1, ColumnOrder = 2)]
        public string IndicatorName { get; set; } = "";

        /// <summary>
        /// The enum itself stays hidden as a detail column, and TargetTypeStr below shows its name
        /// instead.
        /// </summary>
        [GridDisplay(IsDetail = true, IsDisplay = false, Resource = 2, ColumnOrder = 3)]
        public IndicatorTargetType TargetType { get; set; }

        /// <summary>
        /// This property is read-only and follows TargetType, so Convert must set TargetType for
        /// this name to be right.
        /// </summary>
        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 3, ColumnOrder = 3)]
        public string TargetTypeStr { get { return IndicatorTargetTypeMixIn.Name(TargetType); } }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 4, ColumnOrder = 4)]
        public string TargetValue { get; set; } = "";

        [GridDisplay(IsDetail = true, IsDisplay = false, Resource = 5, ColumnOrder = 5)]
        public string McId { get; set; } = "";

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 6, ColumnOrder = 6)]
        public string Country { get; set; } = "";

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 7, ColumnOrder = 7)]
        public string Company { get; set; }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 8, ColumnOrder = 8)]
        public string Factory { get; set; }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 9, ColumnOrder = 9)]
        public string Building { get; set; }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 10, ColumnOrder = 10)]
        public string LineName { get; set; }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 11, ColumnOrder = 11)]
        public string MachineryName { get; set; }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 12, ColumnOrder = 12, Format = "yy/MM/dd HH:mm:ss")]
        public DateTime UpdateDate { get; set; }

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 13, ColumnOrder = 13)]
        public string PartsNum { get; set; } = "";

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 14, ColumnOrder = 14)]
        public string PartsName { get; set; } = "";

        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 15, ColumnOrder = 15)]
        public string ProcessName { get; set; } = "";

        [GridDisplay(IsDetail = false, IsDisplay = false, Resource = 16, ColumnOrder = 16)]
        public string MainPrgName { get; set; } = "";

        /// <summary>
        /// This takes the visible column slot for the main program name. With PartsNum "A1" and
        /// ProcessName "P2" it returns an empty string. If either of them is null or empty, it
        /// returns MainPrgName.
        /// </summary>
        [GridDisplay(IsDetail = false, IsDisplay = true, Resource = 17, ColumnOrder = 16)]
        public string MainPrgNameForDisplay
        {
            get
            {
                /// 品番、工程名が存在した場合MainPrgNameは非表示
                if (!StringMixIn.IsNullOrEmpty(PartsNum)
                    && !StringMixIn.IsNullOrEmpty(ProcessName))
                {
                    return "";
                }
                return MainPrgName;
            }
        }

        /// <summary>
        /// ビューに表示するデータのIDやラベルなどを取得する
        /// </summary>
        /// <returns></returns>
        public static List<GridDisplayInfo> GetInfos()
        {
            // When a service is connected, its account length unit is passed. With no service, the
            // null-conditional passes null instead.
            return GridDisplayInfo.GetDisplayColumns(typeof(McIndicatorInfoColumns), Program.Viewer.Service?.AccountLengthUnit);
        }

        public static McIndicatorInfoColumns Convert(McIndicatorInfo result)
        {
            var ret = NameBasedConverter.Clone<McIndicatorInfoColumns>(result);
            // the row holds the target type as its number, which the name-based copy passes over
            ret.TargetType = (IndicatorTargetType)result.TargetType;
            return ret;
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("McIndicatorInfoColumns", no);
        }

    }

    /// <summary>
    /// Supplies ViewerPlugin.ResStr as the resource source for the GridDisplay attributes used
    /// above.
    /// </summary>
    public sealed class GridDisplayAttribute : GridDisplayAttributeBase
    {
        protected override Ralvero.Common.ResString ResString { get { return ViewerPlugin.ResStr; } }
    }
}
