using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McProgramHistoryPlugin
{
    /// <summary>The plug-in's entry: its menu item opens the program change history (<see cref="MainSeq.Show"/>)</summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => TypeMixIn.GetAssemblyName(GetType());
        internal static Config Config { get; } = new Config();
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        public static string MenuId => TypeMixIn.GetAssemblyName(typeof(ViewerPlugin)) + "McProgramHistory";

        public override bool Init() => true;

        public override bool Term() => true;

        public override ConfigBase GetConfig() => Config;

        public override IList<MenuItem> GetMenuItems()
        {
            // No menu entry when the user cannot access any machine
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
            {
                return null;
            }
            return new List<MenuItem>
            {
                new MenuItem(ResStr.Get(nameof(ViewerPlugin), 1), MainSeq.Show, Properties.Resources.McProgramHistory, 100,
                    MenuCategory.DataAnalyze, ResStr.Get(nameof(ViewerPlugin), 2), MenuId)
            };
        }
    }
}
