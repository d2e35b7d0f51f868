using EvlaTix.AppDashBoardPlugin.DashboardApps;
using EvlaTix.KMLib;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs
{
    /// <summary>
    /// ダッシュボードのメニュー項目作成: one menu item a configured dashboard, opening it
    /// </summary>
    internal static class MenuItemCreator
    {
        internal static MenuItem CreateMenuItem(this DashboardAppConfig config)
        {
            var id = config.DashboardId;
            return new MenuItem(config.Name, () => AppSeq.ShowDashboard(id), config.Icon ?? config.CreateAppIcon(true),
                config.OrderNo, MenuCategory.DashboardApp, config.Description, id);
        }
    }
}
