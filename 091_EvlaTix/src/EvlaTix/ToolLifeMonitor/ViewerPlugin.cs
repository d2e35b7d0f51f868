/*
 * Plugs a tool life monitor screen into the viewer host by adding one Analyze menu entry that
 * opens the ToolMonitorSeq form. The same form also opens from a share config file or from a list
 * of machine IDs. The feature is on unless the host's DisableAppMenuIds contains MenuId, and
 * share-config reading and opening return early when it is off. Config and ResStr are static, so
 * every instance shares them.
 */
using System;
using System.Collections.Generic;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using Ralvero.Common.Data;
using Ralvero.Common;
using EvlaTix.ToolLifeMonitor.Properties;
using EvlaTix.ToolLifeMonitor.Resources;

namespace EvlaTix.ToolLifeMonitor
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();
        /// <summary>
        /// The assembly name plus "ToolLifeMonitor" is both this menu item's ID and the key looked
        /// up in DisableAppMenuIds.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "ToolLifeMonitor";
        internal static SearchConfig Config { get; } = new SearchConfig();
        public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

        public override bool ToolLifeMonitorSupport => Program.Viewer.DisableAppMenuIds.Contains(MenuId).Not();

        public override IList<MenuItem> GetMenuItems()
        {
            // Returning null instead of a list means no menu item is added when no accessible
            // machine exists.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;

            return new List<MenuItem>()
            {
                new MenuItem(
                    ResStr2(1),
                    () => new ToolMonitorSeq(null).Show(),
                    Properties.Resources.ToolLifeMonitor,
                    35D,
                    MenuCategory.Analyze,
                    ResStr2(2),
                    MenuId,
                    ToolMonitorSeq.GetFormFunc())
            };
        }

        /// <summary>
        /// Resource strings are keyed by "ViewerPlugin" and a number: 1 gives the caption and 2 the
        /// second text passed to MenuItem.
        /// </summary>
        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        public override ConfigBase GetConfig() => Config;

        public override bool Init() => true;

        public override bool Term() => true;

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            if (ToolLifeMonitorSupport.Not()) return null;

            // Any other GUID returns null, so configs with a different GUID are not read here.
            if (configGuid != "11d080c2-f072-4d21-9808-06650aee7e53") return null;

            var shareConfig = new ToolLifeMonitorShareConfig();
            shareConfig.Read(filePath);
            return shareConfig;
        }

        public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
        {
            if (ToolLifeMonitorSupport.Not()) return;

            // Configs of any other type are ignored without error.
            var p = shareConfig as ToolLifeMonitorShareConfig;
            if (p == null) return;

            var f = new ToolMonitorSeq(null);
            f.ShowWithShareConfig(p);
        }
        public override void OpenToolLifeMonitorFromMcId(List<string> mcId)
        {
            // An empty ID list opens no form.
            if (mcId.Count <= 0) return;

            var f = new ToolMonitorSeq(null);
            f.ShowSelectMcId(mcId);
        }
    }
}
