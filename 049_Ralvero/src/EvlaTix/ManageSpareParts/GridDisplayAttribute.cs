/*
 * Supplies the plugin's ResStr table to the shared grid display attribute base.
 */
using EvlaTix.ManageSpareParts.Properties;

namespace EvlaTix.ManageSpareParts
{
    public sealed class GridDisplayAttribute : KMV.DataSources.GridDisplayAttributeBase
    {
        protected override Ralvero.Common.ResString ResString => ViewerPlugin.ResStr;
    }
}
