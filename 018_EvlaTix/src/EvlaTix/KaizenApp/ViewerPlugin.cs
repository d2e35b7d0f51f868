/*
 * Hooks the Kaizen app into the viewer host: it supplies a menu entry that opens a new
 * KaizenStepSeq window, exposes a static Config and resource strings, and reopens shared configs
 * saved as KaizenAppShareConfig. Shared configs take two steps: ReadShareConfig turns a file into
 * a config object, and OpenFronShareConfig shows a window from that object. Init and Term do no
 * work and always report success.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;

namespace EvlaTix.KaizenApp
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        /// <summary>
        /// Returns null rather than an empty list when the server reports no accessible machine, so
        /// the host then gets no entry from this plugin.
        /// </summary>
        public override IList<MenuItem> GetMenuItems()
            => Program.Viewer.ServerInfo.AccessableMcExists.Not() ? null : new List<MenuItem> { MenuItem };

        /// <summary>
        /// Unlike GetMenuItems, this always offers the entry, with no machine-access check.
        /// </summary>
        public override IList<MenuItem> GetDefaultFavoriteMenuItems() => new List<MenuItem> { MenuItem };

        /// <summary>
        /// A new MenuItem is built on every read; label and tooltip are entries 1 and 2 of the
        /// "ViewerPlugin" resource section.
        /// </summary>
        private MenuItem MenuItem
            => new MenuItem(ResStr2(1), () => new KaizenStepSeq().Show(), Properties.Resources.KaizenApp, category: MenuCategory.None,
                tooltip: ResStr2(2), menuId: MenuId);

        internal static Config Config { get; } = new Config();

        public static ResString ResStr { get; } = new ResString(EvlaTix.KaizenApp.Resources.CommonResString.ResourceManager);

        /// <summary>
        /// The assembly name with "KaizenApp" appended, e.g. assembly "Foo" gives "FooKaizenApp".
        /// </summary>
        public static string MenuId => $"{typeof(ViewerPlugin).GetAssemblyName()}KaizenApp";

        /// <summary>
        /// Init
        /// </summary>
        /// <returns>Successful Initialization = true, Failure = false</returns>
        public override bool Init()
        {
            return true;
        }

        /// <summary>
        /// Term
        /// Release resources.
        /// </summary>
        /// <returns>Successful Termination = true, Failure = false</returns>
        public override bool Term()
        {
            return true;
        }

        /// <summary>
        /// Get the resource that holds the Settings value
        /// </summary>
        /// <returns>resource</returns>
        public override ConfigBase GetConfig()
        {
            return Config;
        }

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            // A config with any other GUID belongs to another plugin, so the file is left unread
            // and null is returned.
            if (configGuid != KaizenAppShareConfig.GUID) return null;

            var cfg = new KaizenAppShareConfig();
            cfg.Read(filePath);
            return cfg;
        }

        public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
        {
            // Configs of any other type are ignored without opening a window.
            if (!(shareConfig is KaizenAppShareConfig cfg)) return;
            new KaizenStepSeq().Show(cfg);
        }

        private static string ResStr2(int no) => ResStr.Get("ViewerPlugin", no);

        public override void OpenKaizenForm(KaizenCondition cond) => new KaizenStepSeq().ShowFromCondition(cond);
    }
}
