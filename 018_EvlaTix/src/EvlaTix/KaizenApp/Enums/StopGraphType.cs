/*
 * Lists the two stop-graph layouts of step 2A and gives each a display name and an
 * aggregation-item name. Both lookups read the StopGraphTypeMixin resource table, using numbers 1
 * and 2 for names and 3 and 4 for aggregation items. StopGraphValueTypeMixin reads its numbers
 * from the same table.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;

namespace EvlaTix.KaizenApp.Enums
{
    /// <summary>
    /// カイゼン検討ステップ２A用グラフ表示タイプ
    /// </summary>
    public enum StopGraphType
    {
        /// <summary>
        /// 前後停止
        /// </summary>
        PreviousNext,
        /// <summary>
        /// 先行後停止
        /// </summary>
        TwoPreviousNext
    }

    public static class StopGraphTypeMixin
    {
        public static List<StopGraphType> GetAll()
        {
            return EnumMixIn.GetAll<StopGraphType>();
        }

        public static string Name(this StopGraphType type)
        {
            switch (type)
            {
                case StopGraphType.PreviousNext:
                    return ResStr(1);

                case StopGraphType.TwoPreviousNext:
                    return ResStr(2);

                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// PreviousNext reads resource 3 and TwoPreviousNext reads resource 4. Any undeclared value
        /// throws instead of returning an empty string.
        /// </summary>
        public static string AggItemName(this StopGraphType type)
        {
            switch (type)
            {
                case StopGraphType.PreviousNext:
                    return ResStr(3);

                case StopGraphType.TwoPreviousNext:
                    return ResStr(4);

                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
        /// <summary>
        /// The table is keyed by the mixin class name rather than by the enum name.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(StopGraphTypeMixin), no);
        }
    }
}
