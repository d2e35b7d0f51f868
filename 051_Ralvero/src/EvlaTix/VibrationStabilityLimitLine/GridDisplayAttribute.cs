using Ralvero.Common;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// グリッド表示属性
    /// </summary>
    public sealed class GridDisplayAttribute : GridDisplayAttributeBase
    {
        /// <summary>
        /// リソース文字列
        /// </summary>
        protected override ResString ResString => ViewerPlugin.ResStr;
    }
}
