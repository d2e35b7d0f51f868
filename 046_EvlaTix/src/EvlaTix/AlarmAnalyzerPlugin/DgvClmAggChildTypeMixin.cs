/*
 * Describes each DgvClmAggChildType column of the grouped aggregation grid: its fixed cell index,
 * whether it is numeric, the value it shows for an AlarmAggregateData row, its header, its number
 * format and its key string. Every switch throws ArgumentOutOfRangeException for a value it does
 * not list.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    /// <summary> グループ集計用データグリッドビュー列インデックス定義。 </summary>
    public static class DgvClmAggChildTypeMixin
    {
        /// <summary> 原則データセル位置は固定。</summary>
        public static int ClmIndex(this DgvClmAggChildType type)
        {
            switch (type)
            {
                case DgvClmAggChildType.AlarmMsg: return 0;
                case DgvClmAggChildType.AlarmNo: return 1;
                case DgvClmAggChildType.IncreaseRate: return 2;
                case DgvClmAggChildType.TotalCount: return 3;
                case DgvClmAggChildType.TotalTime: return 4;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// AlarmMsg and AlarmNo are text columns; the other three hold numbers and are the only
        /// types CellFormat accepts.
        /// </summary>
        public static bool IsNumeric(this DgvClmAggChildType type)
        {
            switch (type)
            {
                case DgvClmAggChildType.AlarmMsg:
                case DgvClmAggChildType.AlarmNo:
                    return false;
                case DgvClmAggChildType.IncreaseRate:
                case DgvClmAggChildType.TotalCount:
                case DgvClmAggChildType.TotalTime:
                    return true;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        public static object GetCellValue(this DgvClmAggChildType type, AlarmAggregateData data)
        {
            switch (type)
            {
                case DgvClmAggChildType.AlarmMsg:
                    return data.Content;
                case DgvClmAggChildType.AlarmNo:
                    return data.No;
                case DgvClmAggChildType.IncreaseRate:
                    return data.CountIncreaseRate;
                case DgvClmAggChildType.TotalCount:
                    // Returned as a double, so the F0 format prints it with no decimals.
                    return data.TotalCount.ToDbl();
                case DgvClmAggChildType.TotalTime:
                    return data.TotalTime;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary> 子集計データカラム全種類のリストを取得する。 </summary>
        public static List<DgvClmAggChildType> GetAll() => EnumMixIn.GetAll<DgvClmAggChildType>();

        /// <summary>
        /// Calls IsNumeric on every enum value, so any value IsNumeric does not handle would make
        /// this throw. With the five values handled here, the result is IncreaseRate, TotalCount
        /// and TotalTime.
        /// </summary>
        public static List<DgvClmAggChildType> GetNumericTypeList()
            => EnumMixIn.GetAll<DgvClmAggChildType>().Where(x => x.IsNumeric()).ToList();

        public static string HeaderStr(this DgvClmAggChildType type)
        {
            switch (type)
            {
                case DgvClmAggChildType.AlarmMsg: return ResStr(1);
                case DgvClmAggChildType.AlarmNo: return ResStr(2);
                case DgvClmAggChildType.IncreaseRate: return ResStr(3);
                case DgvClmAggChildType.TotalCount: return ResStr(4);
                case DgvClmAggChildType.TotalTime: return ResStr(5);
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// AlarmMsg and AlarmNo throw here, so callers check IsNumeric first. For 12.3456 the
        /// formats give 12.35, 12 and 12.346.
        /// </summary>
        public static string CellFormat(this DgvClmAggChildType type)
        {
            switch (type)
            {
                case DgvClmAggChildType.IncreaseRate:
                    return "F2";
                case DgvClmAggChildType.TotalCount:
                    return "F0";
                case DgvClmAggChildType.TotalTime:
                    return "F3";
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Uses the enum member name, so renaming a member changes every key built from it.
        /// </summary>
        public static string Key(this DgvClmAggChildType type) => type.ToString();

        /// <summary>
        /// Headers come from resource indexes 1 to 5 under the DgvClmAggChildType section.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DgvClmAggChildType), no);
    }
}
