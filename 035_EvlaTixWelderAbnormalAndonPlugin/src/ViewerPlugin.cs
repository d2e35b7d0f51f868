/*
 * Plugin entry point that offers one menu item opening the welder dashboard and hands the shared
 * static Config to the host. Init and Term only report success, and both menu strings come from
 * the shared resource table.
 */
using EvlaTix.KMLib;
using EvlaTix.MenuIDs;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;
using EvlaTix.WelderAbnormalAndonPlugin.Properties;
using EvlaTix.WelderAbnormalAndonPlugin.Dashboards;
using Ralvero.Common.Data;
using Ralvero.Common;
using EvlaTix.WelderAbnormalAndonPlugin.Resources;

namespace EvlaTix.WelderAbnormalAndonPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        internal static Config Config { get; } = new Config();
        public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        public override string Name => GetType().GetAssemblyName();

        private void ShowFormDashboard()
        {
            AndonSeq.ShowForm();
        }

        public override IList<MenuItem> GetMenuItems()
        {
            // Returns null instead of an empty list when no accessible machine exists, so the host
            // shows no item.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;
            return new List<MenuItem>()
            {
                new MenuItem(ResStr2(3), ShowFormDashboard, Properties.Resources.WelderDashboard, 1000, MenuCategory.SettingOptimization, ResStr2(4), DashboardMenuId),
            };
        }

        /// <summary>
        /// The _1000 suffix matches the 1000 passed to the menu item.
        /// </summary>
        public static string DashboardMenuId => $"{MenuMasterID.MachineryMaintenance}_1000";

        /// <summary>
        /// Looks up entry number no under this class's name, so 3 and 4 resolve to the two menu
        /// strings.
        /// </summary>
        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        public override ConfigBase GetConfig() => Config;
    }
}
