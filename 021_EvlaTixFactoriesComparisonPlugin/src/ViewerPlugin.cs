using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.FactoriesComparisonPlugin.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.FactoriesComparisonPlugin
{
    /// <summary>The factory comparison plug-in: its menu item (and dashboard app) opens FactoriesComparisonForm, and its share files open it with their condition</summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        public override bool Init() => true;

        public override bool Term() => true;

        public override string Name => GetType().GetAssemblyName();

        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "MenuIcon";

        public override IList<MenuItem> GetMenuItems()
        {
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
            {
                return null;
            }
            return new List<MenuItem>
            {
                new MenuItem(ResStr.Get(nameof(ViewerPlugin), 1), ShowForm, Properties.Resources.MenuIcon, 5010, MenuCategory.KxAnalysis,
                    ResStr.Get(nameof(ViewerPlugin), 2), MenuId, FactoriesComparisonForm.GetFormFunc())
            };
        }

        public void ShowForm() => Program.Viewer.AddChildForm(new FactoriesComparisonForm());

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            if (configGuid != FactoriesComparisonShareConfig.Guid)
            {
                return null;
            }
            var config = new FactoriesComparisonShareConfig();
            config.Read(filePath);
            return config;
        }

        public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
        {
            if (shareConfig is FactoriesComparisonShareConfig config)
            {
                var form = new FactoriesComparisonForm();
                form.SetConfigFromShare(config);
                Program.Viewer.AddChildForm(form);
            }
        }
    }
}
