/*
 * Supplies the plugin's own resource strings to the shared grid display attribute base class.
 */
using EvlaTix.KMV.DataSources;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels
{
    public sealed class GridDisplayAttribute : GridDisplayAttributeBase
    {
        protected override Ralvero.Common.ResString ResString { get { return ViewerPlugin.ResStr; } }
    }
}
