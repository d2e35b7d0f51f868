using System.Collections.Generic;
using EvlaTix.KMLib.Enums;
using Ralvero.Common.Data;

namespace EvlaTix.KML.Configs
{
    /// <summary>The logger's graphs are those of the cut result's trends (GraphConfig keeps a Y scale for each)</summary>
    public static class GraphTypeMixIn
    {
        public static List<CutResultTrendType> GetAll() => EnumMixIn.GetAll<CutResultTrendType>();

        /// <summary>The graph's key in the config's section names ("ScaleConfig_CutForce")</summary>
        public static string GetKey(this CutResultTrendType type) => type.ToString();
    }
}
