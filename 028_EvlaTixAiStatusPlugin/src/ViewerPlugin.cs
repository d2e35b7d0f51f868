using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;

namespace EvlaTix.AiStatusPlugin
{
    /// <summary>
    /// Entry point the viewer loads: one menu item that opens the AI status screen. Its settings (the screen's
    /// conditions and the grid's column visibility) are the viewer-kept Config.
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        internal static Config Config { get; } = new Config();

        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "AiStatus";

        public override string Name => GetType().GetAssemblyName();

        public override bool Init() => true;

        public override bool Term() => true;

        public override ConfigBase GetConfig() => Config;

        public override IList<MenuItem> GetMenuItems() => new List<MenuItem>
        {
            new MenuItem(ResStr2(1), () => new AiStatusSeq().Show(), Properties.Resources.AiStatus, 102, MenuCategory.Analysis, ResStr2(2), MenuId),
        };

        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
