/*
 * Registers the plugin with the viewer. It offers one System menu entry, and only when the server
 * reports an accessible machine. The entry opens the McAccident2Seq form. The class also exposes
 * the single static Config and the resource strings used across the plugin.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.McAccidentStatusPlugin.Properties;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McAccidentStatusPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();
        /// <summary>
        /// The assembly name is followed by fixed GUID text.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "0A8B7546-B1F8-4121-A65D-3221E01F4859";

        public override bool Init() => true;
        public override bool Term() => true;

        public override IList<MenuItem> GetMenuItems()
        {
            // With no accessible machine, null is returned and no menu item is offered.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
                return null;
            return new List<MenuItem>
            {
                new MenuItem(
                    GetResStr(1),
                    ShowForm, Properties.Resources.McAccidentStatus, 2200, MenuCategory.System,
                    GetResStr(2), MenuId) };
        }

        static void ShowForm() => new McAccident2Seq().ShowForm();

        /// <summary>
        /// One instance for the whole process, which is the same object GetConfig returns and the
        /// one the rest of the plugin reads.
        /// </summary>
        internal static Config Config { get; } = new Config();

        public override ConfigBase GetConfig() => Config;

        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        static string GetResStr(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
