/*
 * Defines the kinds of graph values used as axis titles and data-sheet headers. Each kind gets a
 * localized name from the plugin's resource strings, chosen by the number in its Name attribute,
 * and a fixed chart color.
 */
using System;
using System.Drawing;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
    /// <summary>
    /// グラフの値タイプ
    /// </summary>
    internal enum GraphValueType
    {
        #region GraphValueType

        /// <summary>List1_ConsiderDate</summary>
        [KeyValue("Name", 1)]
        ConsiderDate,

        /// <summary>List1_ImpPerformance</summary>
        [KeyValue("Name", 2)]
        ImpPerformance,

        /// <summary>List1_CumulativeImpPerformance</summary>
        [KeyValue("Name", 3)]
        CumulativeImpPerformance,

        #endregion
    }

    internal static class GraphValueTypeMixIn
    {
        /// <summary>
        /// Built once from the plugin resources under the enum's name; Name reads the value that
        /// each member's "Name" attribute points to.
        /// </summary>
        private static EnumInfo<GraphValueType> Info { get; } =
            new EnumInfo<GraphValueType>(ViewerPlugin.ResStr, nameof(GraphValueType));

        public static string Name(this GraphValueType type) => Info[type].GetValue<string>(nameof(Name));

        public static Color GetGraphColor(this GraphValueType type)
        {
            switch (type)
            {
                case GraphValueType.ConsiderDate:
                    return Color.Transparent;
                case GraphValueType.CumulativeImpPerformance:
                    return Gui.GetGraphColor(2);
                case GraphValueType.ImpPerformance:
                    return Color.CornflowerBlue;
                default:
                    // Any value other than the three members throws.
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
    }
}
