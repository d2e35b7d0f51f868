using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;

namespace EvlaTix.AppDashBoardPlugin
{
    /// <summary>
    /// アプリケーション種別用Mixin: each kind's app is the menu item (of its plug-in) with that menu id
    /// </summary>
    public static class DashboardAppTypeMixIn
    {
        static readonly Dictionary<DashboardAppType, string> MenuIds = new Dictionary<DashboardAppType, string>
        {
            { DashboardAppType.OperatingRateHistory, "EvlaTix.OperatingRateHistoryPluginMenuIcon" },
            { DashboardAppType.FactoriesComparison, "EvlaTix.FactoriesComparisonPluginMenuIcon" },
            { DashboardAppType.OperationForecast, "EvlaTix.OperationForecastPluginOperationForecast" },
            { DashboardAppType.ToolLifeMonitor, "EvlaTix.ToolLifeMonitorToolLifeMonitor" },
            { DashboardAppType.ALARM, "EvlaTix.AndonPluginAndon" },
            { DashboardAppType.WebApp, "WebBrowser" },
        };

        /// <summary>The kinds an app can be added as</summary>
        public static List<DashboardAppType> GetAll() => MenuIds.Keys.ToList();

        /// <summary>The menu id of the kind's app ("" for none)</summary>
        public static string GetMenuId(DashboardAppType type) => MenuIds.TryGetValue(type, out var id) ? id : "";

        /// <summary>Whether the app takes the machine selections of the apps linked to it (the web browser does not)</summary>
        public static bool LinkEnabled(this DashboardAppType type) => type != DashboardAppType.WebApp && type != DashboardAppType.Default;

        /// <summary>Whether the app has settings of its own in the editor (the web browser's URL)</summary>
        public static bool IsConfigurable(this DashboardAppType type) => type == DashboardAppType.WebApp;
    }
}
