using EvlaTix.KMLib.AppDashBoards;

namespace EvlaTix.KMVL.AppDashboards
{
    /// <summary>A form the dashboard shows as one of its apps: it takes the dashboard's machine selections</summary>
    public interface IDashboardApp
    {
        AppDashboardSeq DashboardSeq { get; }
        void UpdateAction(UpdateActionArgs args);
        void SelectMcAction(UpdateActionArgs args);
        bool OpenTimeChartAction(OpenTimeChartActionArgs args);
    }
}
