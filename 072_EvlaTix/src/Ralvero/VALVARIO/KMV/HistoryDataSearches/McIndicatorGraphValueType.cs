/*
 * Lists the value series a threshold graph can plot (indicator value and upper and lower warning),
 * and gives display names read from Program.ResStr, keyed by the enum name.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.HistoryDataSearches
{
    /// <summary>
    /// 閾値のグラフ項目
    /// </summary>
    public enum McIndicatorGraphValueType
    {
        /// <summary>指標値</summary>
        IndicatorValue,

        /// <summary>上限警告</summary>
        NotifyUpper,

        /// <summary>下限警告</summary>
        NotifyLower
    }

    public static class McIndicatorGraphValueTypeMinxIn
    {
        
        public static List<McIndicatorGraphValueType> GetAll() => Info.GetAll();

        private static EnumInfo<McIndicatorGraphValueType> Info { get; } = new EnumInfo<McIndicatorGraphValueType>(Program.ResStr, nameof(McIndicatorGraphValueType));

        /// <summary>
        /// Reads the resource value stored under the key "Name"; the overload below takes a
        /// language argument.
        /// </summary>
        public static string Name(this McIndicatorGraphValueType state) => Info[state].GetValue<string>(nameof(Name));
        public static string Name(this McIndicatorGraphValueType state, string lang) => Info[state].GetValue(nameof(Name), lang);
    }
}
