/*
 * Entry point of the remote-camera plugin. It holds the shared resource strings and the single
 * Config that ConfigSeqBase copies in and out. It adds one site-config menu item only when the
 * server reports an accessible machine, and that item opens MenuForm as a child form.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.RemoteCameraPlugin.Properties;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;

namespace EvlaTix.RemoteCameraPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        /// <summary>
        /// Shared resource lookup, keyed by a section name and a number.
        /// </summary>
        public static ResString ResStr { get; } = new(Resources.CommonResString.ResourceManager);
        internal static Config Config { get; } = new();

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem>? GetMenuItems()
        {
            // Returning null adds no menu entry at all.
            if (!Program.Viewer.ServerInfo.AccessableMcExists)
            {
                return null;
            }
            return new List<MenuItem>()
            {
                new MenuItem(GetResStr(1), ShoeMenu, Properties.Resources.RemoteCamera, 30000d, MenuCategory.SiteConfig, GetResStr(2), MenuId),
            };
        }
        private void ShoeMenu()
        {
            Program.Viewer.AddChildForm(new MenuForm());
        }

        public static string MenuId => "D9BEA675-B873-436B-9115-179288D242B6";

        public override bool Init()
        {
            // No setup is needed, so start and stop always report success.
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        public override Ralvero.Common.Data.ConfigBase GetConfig()
        {
            // The host receives the same static instance that the config screens read and write.
            return Config;
        }

        #region Resources
        private static string GetResStr(int no)
        {
            return ResStr.Get(nameof(ViewerPlugin), no);
        }

        #endregion Resources
    }
}
