/*
 * Lists the values a step 2A stop graph can plot and builds their labels. Name gives the selector
 * caption, while ValueName gives the value label; for stop link data, ValueName embeds the link
 * data's name into a format string. All labels come from the StopGraphTypeMixin resource table,
 * numbers 5 to 12, which follow the numbers StopGraphType uses.
 */
using Ralvero.Common.Data;
using EvlaTix.KMVL.KaizenApps;
using System;
using System.Collections.Generic;

namespace EvlaTix.KaizenApp.Enums
{
    /// <summary>
    /// カイゼン検討ステップ２A用グラフ表示タイプ
    /// </summary>
    public enum StopGraphValueType
    {
        /// <summary>
        /// 回数
        /// </summary>
        Count,
        /// <summary>
        /// 時間
        /// </summary>
        Median,
        /// <summary>
        /// 構成比
        /// </summary>
        CountMedian
    }

    public static class StopGraphValueTypeMixin
    {
        public static List<StopGraphValueType> GetAll()
        {
            return EnumMixIn.GetAll<StopGraphValueType>();
        }

        /// <summary>
        /// Removes Count from the list GetAll returns, leaving Median and CountMedian as the
        /// choices for worker link data.
        /// </summary>
        public static List<StopGraphValueType> GetAllForWorkerLinkData()
        {
            var ret = GetAll();
            ret.Remove(StopGraphValueType.Count);
            return ret;
        }
        public static string Name(this StopGraphValueType type)
        {
            switch (type)
            {
                case StopGraphValueType.Count:
                    return ResStr(5);

                case StopGraphValueType.Median:
                    return ResStr(6);

                case StopGraphValueType.CountMedian:
                    return ResStr(7);

                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Count ignores graphType and reads resource 8. For Median and CountMedian, stop link data
        /// formats resource 11 or 12 with LinkDataName() filling the placeholder. Other data types
        /// get the plain resource 9 or 10.
        /// </summary>
        internal static string ValueName(this StopGraphValueType type, GraphDataType graphType)
        {
            switch (type)
            {
                case StopGraphValueType.Count:
                    return ResStr(8);

                case StopGraphValueType.Median:
                    return graphType.IsStopLinkData()
                        ? string.Format(ResStr(11), graphType.LinkDataName())
                        : ResStr(9);

                case StopGraphValueType.CountMedian:
                    return graphType.IsStopLinkData()
                        ? string.Format(ResStr(12), graphType.LinkDataName())
                        : ResStr(10);

                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(StopGraphTypeMixin), no);
        }
    }
}
