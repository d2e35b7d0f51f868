/*
 * Holds what the Excel export needs to draw one graph series: its color, its label, its Y values
 * and the item it came from. The extension methods test for Sum and turn a GraphValueType into a
 * localized name from the resource strings.
 */
using System;
using System.Drawing;
using Ralvero.Common.Data;

namespace EvlaTix.PotentialTransitionPlugin
{
    class GraphData
    {
        public Color GraphColor { get; set; }
        public string GraphName { get; set; }

        public PotentialValueType ValueType { get; set; }
        public XyList<double> GraphValues { get; set; }

        public PotentialResultItem ResultItem { get; set; }
    }

    public static class GraphValueTypeMixin
    {
        public static bool IsSum(this GraphValueType type) => type == GraphValueType.Sum;

        public static string Name(this GraphValueType type)
        {
            switch (type)
            {
                case GraphValueType.Sum:
                    return ResStr(1);
                case GraphValueType.Median:
                    return ResStr(2);
                default:
                    // Only Sum and Median have names, so any other value throws.
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GraphValueType), no);
    }
}
