/*
 * Plugin entry point that holds the shared Config and resource strings and offers one menu item
 * opening a new maintenance history and plan sequence. Init and Term do no work and report
 * success.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        internal static Config Config { get; } = new Config();
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        public override string Name => TypeMixIn.GetAssemblyName(GetType());
        /// <summary>
        /// Assembly name plus a fixed suffix, so the ID stays stable for this plugin.
        /// </summary>
        public static string MenuId => TypeMixIn.GetAssemblyName(typeof(ViewerPlugin)) + "22752FD5-5B0E-4D49-B15A-D398AF3BE70B";


        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        public override IList<MenuItem> GetMenuItems()
        {
            // Returns null, not an empty list, when the server reports no accessible machine, so
            // no menu item is offered.
            if (!Program.Viewer.ServerInfo.AccessableMcExists)
            {
                return null;
            }

            return new List<MenuItem>
            {
                new MenuItem(
                    GetResStr(1),
                    ShowForm,
                    Properties.Resources.McMaintenanceHistoryPlan,
                    2300,
                    MenuCategory.MaintenanceInProgress,
                    GetResStr(2),
                    MenuId
                )
            };
        }

        static void ShowForm()
        {
            // Each menu click builds a new sequence and form, sharing only the static Config.
            new McMaintenanceHistoryPlanSeq().ShowForm();
        }


        /// <summary>
        /// The host receives the same static Config that every sequence copies from and writes back
        /// to.
        /// </summary>
        public override ConfigBase GetConfig()
        {
            return Config;
        }

        static string GetResStr(int no)
        {
            return ResStr.Get(nameof(ViewerPlugin), no);
        }
    }
}
