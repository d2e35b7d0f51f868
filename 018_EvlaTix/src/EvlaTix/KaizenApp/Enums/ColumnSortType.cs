/*
 * Names the column orders a step 2B table can be sorted by and maps them to display text.
 * ColumnSortTypeMixin picks a default order from a GraphDataType and lists the two orders offered
 * for a data type. It resolves each order's caption through the ColumnSortType resource table, and
 * the PauseTime caption also depends on whether the data type is worker link data.
 */
using System;

namespace EvlaTix.KaizenApp.Enums
{
    using EvlaTix.KMVL.KaizenApps;

    /// <summary>
    /// ProcessName and Time share the values 1 and 2 with HeaderText and ProcessTime. They
    /// therefore compare equal to them and need no cases of their own in the switches below.
    /// </summary>
    internal enum ColumnSortType
    {
        /// <summary>
        /// 名称順「設備名称(ワーカー名)」
        /// </summary>
        [ColumnSortType(ResNo = 1)]
        HeaderText = 1,

        /// <summary>
        /// 加工時間
        /// </summary>
        [ColumnSortType(ResNo = 2)]
        ProcessTime = 2,

        /// <summary>
        /// 停止時間
        /// </summary>
        [ColumnSortType(ResNo = 3)]
        PauseTime = 3,

        // other names of the members above (Step2BCtrl names them so)
        [ColumnSortType(ResNo = 1)]
        ProcessName = HeaderText,
        [ColumnSortType(ResNo = 2)]
        Time = ProcessTime,
    }

    /// <summary>
    /// Attaches a resource number to each ColumnSortType member.
    /// </summary>
    internal sealed class ColumnSortTypeAttribute : Attribute
    {
        public int ResNo { get; set; }
    }
}

namespace EvlaTix.KaizenApp.Enums
{
    using System.Collections.Generic;
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using EvlaTix.KaizenApp.Enums;
    using EvlaTix.KMVL.KaizenApps;

    internal static class ColumnSortTypeMixin
    {
        /// <summary>
        /// Groups every process-time data type under ProcessTime, and every pause-time or stop-code
        /// data type under PauseTime. Any other GraphDataType throws ArgumentOutOfRangeException
        /// rather than falling back to HeaderText.
        /// </summary>
        public static ColumnSortType GetDefaultFromDataType(this GraphDataType type)
        {
            switch (type)
            {
                case GraphDataType.ProcessTime:
                case GraphDataType.ProcessTimeByIProcess:
                case GraphDataType.ProcessTimeByProcessInfo:
                case GraphDataType.ProcessTimeByWorker:
                case GraphDataType.ProcessTimeByAssemWorker:
                case GraphDataType.ProcessTimeByAssemLineNo:
                case GraphDataType.ProcessTimeByJobLineType:
                    return ColumnSortType.ProcessTime;

                case GraphDataType.PauseTimeExceptChange:
                case GraphDataType.PauseTimeChange:
                case GraphDataType.TypicalStopCode:
                case GraphDataType.TypicalStopCodeRank:
                case GraphDataType.PauseTimeByStopCodeRank:
                case GraphDataType.PauseTimeByDetail:
                case GraphDataType.PauseTimeByWorker:
                    return ColumnSortType.PauseTime;

                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Private and not called within this class.
        /// </summary>
        /// <summary>The orders step 2B offers for the data type: by the header, and by the process or the pause time</summary>
        public static List<ColumnSortType> GetAll(GraphDataType type)
            => new List<ColumnSortType> { ColumnSortType.HeaderText, type.IsPauseType() ? ColumnSortType.PauseTime : ColumnSortType.ProcessTime };

        /// <summary>
        /// True for the two pause-time data types and for worker link data. GetAll uses it to
        /// choose between PauseTime and ProcessTime as the second entry.
        /// </summary>
        private static bool IsPauseType(this GraphDataType type)
        {
            return type.EqualsAny(GraphDataType.PauseTimeExceptChange, GraphDataType.PauseTimeChange) ||
                   type.IsWorkerLinkDataType();
        }

        /// <summary>
        /// dataType matters only for PauseTime: worker link data reads resource 4 and any other
        /// data type reads resource 3. An alias such as Time has value 2, so it lands in the
        /// ProcessTime case and returns resource 2.
        /// </summary>
        public static string Name(this ColumnSortType type, GraphDataType dataType)
        {
            switch (type)
            {
                case ColumnSortType.HeaderText:
                    return ResStr(1);

                case ColumnSortType.ProcessTime:
                    return ResStr(2);

                case ColumnSortType.PauseTime:
                    return dataType.IsWorkerLinkDataType()
                        ? ResStr(4)
                        : ResStr(3);

                default:
                    throw new ArgumentOutOfRangeException(nameof(type));
            }
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ColumnSortType), no);
        }
    }
}
