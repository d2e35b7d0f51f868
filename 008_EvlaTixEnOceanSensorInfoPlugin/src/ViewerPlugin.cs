using System.Collections.Generic;
using System.Linq;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.EnOceanSensorInfoPlugin
{
    /// <summary>
    /// Plug-in entry point: the menu item of the installed sensor list, its share files, and the
    /// list's Excel output for the viewer's history export.
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.EnOceanSensorInfoPlugin.Resources.CommonResString", typeof(ViewerPlugin).Assembly));

        internal static string MenuId => nameof(EnOceanSensorInfoPlugin);

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                new MenuItem(ResStr.Get("ViewerPlugin", 1), () => new InfoSeq().Show(), Properties.Resources.EnOceanSensorInfo, 5101d, MenuCategory.McOpe, ResStr.Get("ViewerPlugin", 2), MenuId),
            };
        }

        public override bool Init() => true;

        public override bool Term() => true;

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            if (configGuid != Config.Guid) return null;
            var config = new Config();
            return config.Read(filePath) ? config : null;
        }

        public override void OpenFronShareConfig(DataShareConfigBase config)
        {
            if (config is Config x) new InfoSeq(x).Show();
        }

        /// <summary>Writes the sensor list of the machines given to an Excel file, without showing it</summary>
        public override void ExportEnOceanSensorInfoExcel(string excelFilePath, List<string> mcIds, List<GridDisplayInfo> customInfos = null)
        {
            var seq = new InfoSeq(new Config { McIds = mcIds.ToList() });
            seq.Refresh();
            using (var form = new InfoForm(seq) { ForOnlyExportExcel = true })
            {
                form.Draw();
                form.ExportExcel(excelFilePath, customInfos, false);
            }
        }
    }
}
