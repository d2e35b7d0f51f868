/*
 * Builds comparison functions that order McState lists by a chosen McStateSortType. The chosen key
 * is compared first; on a tie, each key from McStateSortTypeMixin.GetAll except Remarks is tried
 * in the order GetAll yields them until one differs. Text keys place filled values before empty
 * ones when ascending and after them when descending, and otherwise use string.Compare. The
 * operation key orders by the display position of the operation type, then by elapsed time.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMV.McOperationViews
{
    public static class McStateSortFunc
    {
        public static Func<McState, McState, int> GetSortUsingSubType(McStateSortType type, bool isAscending)
        {
            // Each comparison asks GetMonoSort for fresh delegates. For example, two machines with
            // equal names sorted by Name fall through to the next key from GetAll that tells them
            // apart.
            return new Func<McState, McState, int>((x, y) =>
            {
                var rs = type.GetMonoSort(isAscending: isAscending)(x, y);
                if (rs != 0) return rs;
                foreach (var subType in McStateSortTypeMixin.GetAll())
                {
                    if (subType == McStateSortType.Remarks) continue;
                    var subRs = subType.GetMonoSort(isAscending: isAscending)(x, y);
                    if (subRs != 0) return subRs;
                }
                return 0;
            });
        }

        /// <summary>
        /// Maps each operation type to its index in the display order, so types shown earlier sort
        /// first.
        /// </summary>
        static readonly Dictionary<OperationType, int> OperationSortOrders = OperationTypeMixIn.GetAllOrderByOperationDisplay()
                .ToDictionary(x => x, x => OperationTypeMixIn.GetAllOrderByOperationDisplay().IndexOf(x));

        /// <summary>
        /// Unlisted sort types yield a comparer that treats every pair as equal, so they never
        /// affect order.
        /// </summary>
        private static Func<McState, McState, int> GetMonoSort(
            this McStateSortType type, bool isAscending)
        {
            // OperationTypeが同じ場合は、ElapsedTimeで比較をする。
            switch (type)
            {
                case McStateSortType.Country:
                    return (x, y) => x.MachineInfo.Country.CompareWithNullOrActual(y.MachineInfo.Country, isAscending);
                case McStateSortType.Company:
                    return (x, y) => x.MachineInfo.Company.CompareWithNullOrActual(y.MachineInfo.Company, isAscending);
                case McStateSortType.Factory:
                    return (x, y) => x.MachineInfo.Factory.CompareWithNullOrActual(y.MachineInfo.Factory, isAscending);
                case McStateSortType.Building:
                    return (x, y) => x.MachineInfo.Building.CompareWithNullOrActual(y.MachineInfo.Building, isAscending);
                case McStateSortType.LineName:
                    return (x, y) => x.MachineInfo.LineName.CompareWithNullOrActual(y.MachineInfo.LineName, isAscending);
                case McStateSortType.Name:
                    return (x, y) => x.MachineInfo.Name.CompareWithNullOrActual(y.MachineInfo.Name, isAscending);
                case McStateSortType.Remarks:
                    return (x, y) => x.MachineInfo.Remarks.CompareWithNullOrActual(y.MachineInfo.Remarks, isAscending);
                case McStateSortType.OperationType:
                    return (x, y) =>
                    {
                        // This comparison ignores isAscending; here descending order comes only
                        // from the caller's reversal.
                        if (x.OperationType != y.OperationType)
                        {
                            return OperationSortOrders.ValueOrDefault(x.OperationType)
                                .CompareTo(OperationSortOrders.ValueOrDefault(y.OperationType));
                        }
                        // For the same operation type, the shorter elapsed time comes first, and
                        // the -1 used for a missing entry sorts before any non-negative time.
                        return x.ElapsedTime.CompareTo(y.ElapsedTime);
                    };
                case McStateSortType.PartsNum:
                    return (x, y) => x.PartsNum.CompareWithNullOrActual(y.PartsNum, isAscending);
                case McStateSortType.ProcessName:
                    return (x, y) => x.ProcessName.CompareWithNullOrActual(y.ProcessName, isAscending);
                case McStateSortType.ProgramNo:
                    return (x, y) => x.ProgramNo.CompareWithNullOrActual(y.ProgramNo, isAscending);
                case McStateSortType.ToolNo:
                    return (x, y) => x.ToolNo.CompareWithNullOrActual(y.ToolNo, isAscending);
                case McStateSortType.ToolName:
                    return (x, y) => x.ToolName.CompareWithNullOrActual(y.ToolName, isAscending);
                default:
                    return (x, y) => 0;
            }
        }

        /// <summary>
        /// Null and empty count as equally blank. Ascending with x "A" and y "" returns -1, so "A"
        /// comes first; descending returns 1, so "" comes first.
        /// </summary>
        static int CompareWithNullOrActual(this string x, string y, bool isAscending)
        {
            if (y.IsNullOrEmpty() && (x.IsNullOrEmpty().Not() == true))
            {
                if (isAscending == true) return -1;
                else return 1;
            }
            if (x.IsNullOrEmpty() && (y.IsNullOrEmpty().Not() == true))
            {
                if (isAscending == true) return 1;
                else return -1;
            }
            // When both are filled or both are blank, the culture-sensitive string.Compare decides
            // regardless of isAscending, and null sorts before "".
            return string.Compare(x, y);
        }
    }

}
