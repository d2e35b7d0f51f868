using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.PotentialTransitionPlugin
{
    /// <summary>The plug-in: its menu item opens the improvement-potential trend; it reads and opens its share files.</summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        public override string Name => GetType().GetAssemblyName();

        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "PotentialTransition";

        public override bool Init() => true;

        public override bool Term() => true;

        public override IList<MenuItem> GetMenuItems()
        {
            // No menu entry is offered when the user cannot access any machine.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;
            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), () => new TransitionSeq().Show(), Properties.Resources.PotentialTransition, 5100, MenuCategory.KxAnalysis, ResStr2(2), MenuId),
            };
        }

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            if (configGuid != PotentialTransitionConfig.GUID) return null;
            var config = new PotentialTransitionConfig();
            config.Read(filePath);
            return config;
        }

        public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
        {
            if (shareConfig is PotentialTransitionConfig config) new TransitionSeq(config).Show();
        }

        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
