/*
 * Maps each ResultItemType to a display name, a value on ResultChild and a number format.
 * ResultToExcel uses this to write one row per item by looping over GetAll. All three switches
 * throw ArgumentOutOfRangeException for a type they do not list, so a new enum member needs a case
 * in each of them.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.Controls;
using EvlaTix.CalcCutConditionOnHob.Properties;

namespace EvlaTix.CalcCutConditionOnHob {
    internal static class ResultItemTypeMixIn {
        /// <summary>
        /// The order returned here is the row order of the before/after tables in the Excel export.
        /// </summary>
        public static List<ResultItemType> GetAll() {
            return EnumMixIn.GetAll<ResultItemType>();
        }

        /// <summary>
        /// Reads resource strings 1 to 7 from the Result section, one per item type.
        /// </summary>
        public static string GetDisplayName(this ResultItemType type) {
            switch (type) {
                case ResultItemType.CuttingCutterTemp:
                    return ResStr(1);
                case ResultItemType.CuttingDepthAp:
                    return ResStr(2);
                case ResultItemType.CutRate:
                    return ResStr(3);
                case ResultItemType.AxisRev:
                    return ResStr(4);
                case ResultItemType.FeedRev:
                    return ResStr(5);
                case ResultItemType.FeedMin:
                    return ResStr(6);
                case ResultItemType.CutTime:
                    return ResStr(7);
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }


        /// <summary>
        /// Returns the stored value unchanged, including the -1 default. Result.ToDgvValue decides
        /// how that value is displayed.
        /// </summary>
        public static double GetValue(this ResultChild result,ResultItemType type) {
            switch (type) {
                case ResultItemType.CuttingCutterTemp:
                    return result.CuttingCutterTemp;
                case ResultItemType.CuttingDepthAp:
                    return result.CuttingDepthAp;
                case ResultItemType.CutRate:
                    return result.CutRate;
                case ResultItemType.AxisRev:
                    return result.AxisRev;
                case ResultItemType.FeedRev:
                    return result.FeedRev;
                case ResultItemType.FeedMin:
                    return result.FeedMin;
                case ResultItemType.CutTime:
                    return result.CutTime;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }


        /// <summary>
        /// "0" rounds to a whole number, so 345.6 shows as 346. "0.0##" keeps one to three
        /// decimals, so 2 shows as 2.0 and 1.23456 shows as 1.235.
        /// </summary>
        public static string GetFormat(this ResultItemType type) {
            switch (type) {
                case ResultItemType.CuttingCutterTemp:
                case ResultItemType.AxisRev:
                    return "0";
                case ResultItemType.CuttingDepthAp:
                case ResultItemType.CutRate:
                case ResultItemType.FeedRev:
                case ResultItemType.FeedMin:
                case ResultItemType.CutTime:
                    return "0.0##";
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Keyed by nameof(Result), not by this class, so these captions share the Result section
        /// of the resource strings.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(Result), no);
    }
}
