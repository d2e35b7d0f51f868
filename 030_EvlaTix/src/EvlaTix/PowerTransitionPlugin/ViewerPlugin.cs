using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.PowerTransitionPlugin
{
    /// <summary>The plug-in: its menu item opens the power trend; it keeps the CO2 and price settings and opens its share files.</summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        public override string Name => GetType().GetAssemblyName();

        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "PowerTransition";

        /// <summary>The settings kept between runs (the last CO2 coefficient and electricity price)</summary>
        internal static Config Config { get; } = new Config();

        public override ConfigBase GetConfig() => Config;

        public override bool Init() => true;

        public override bool Term() => true;

        public override IList<MenuItem> GetMenuItems()
        {
            // No menu entry is offered when the user cannot access any machine.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;
            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), () => new PowerTransitionSeq().Show(), Properties.Resources.PowerTransition, 5200, MenuCategory.KxAnalysis, ResStr2(2), MenuId),
            };
        }

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            if (configGuid != PowerTransitionConfig.GUID) return null;
            var config = new PowerTransitionConfig();
            config.Read(filePath);
            return config;
        }

        public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
        {
            if (shareConfig is PowerTransitionConfig config) new PowerTransitionSeq(config).Show();
        }

        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
