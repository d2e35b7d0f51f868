/*
 * Holds the two values step 2B can show, a sum or an average, and gives each a caption and a unit
 * label. GetNameAndUnit joins the resource caption with the unit, so a change to either flows into
 * the combined label.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;

namespace EvlaTix.KaizenApp.Enums
{
    /// <summary>
    /// 機種カイゼン検討ステップ2_B用：表示項目
    /// </summary>
    public enum Step2BValueType
    {
        /// <summary>
        /// 合計値
        /// </summary>
        Sum,

        /// <summary>
        /// 平均値
        /// </summary>
        Average
    }

    public static class Step2BValueTypeMixin
    {
        public static List<Step2BValueType> GetAll()
        {
            return EnumMixIn.GetAll<Step2BValueType>();
        }
        public static string GetName(this Step2BValueType value)
        {
            switch (value)
            {
                case Step2BValueType.Sum:
                    return ResStr(1);
                case Step2BValueType.Average:
                    return ResStr(2);
                default:
                    throw new ArgumentOutOfRangeException(nameof(value), value, null);
            }
        }
        /// <summary>
        /// Plain concatenation with no separator: Sum yields its caption followed directly by
        /// "[min]".
        /// </summary>
        public static string GetNameAndUnit(this Step2BValueType value)
        {
            return GetName(value) +
                   GetUnit(value);
        }

        /// <summary>
        /// Sum's unit is a fixed literal, while Average's comes from resource 3 of the
        /// Step2BValueType table.
        /// </summary>
        public static string GetUnit(this Step2BValueType value)
        {
            switch (value)
            {
                case Step2BValueType.Sum:
                    return "[min]";
                case Step2BValueType.Average:
                    return ResStr(3);
                default:
                    throw new ArgumentOutOfRangeException(nameof(value), value, null);
            }
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(Step2BValueType), no);
        }
    }
}
