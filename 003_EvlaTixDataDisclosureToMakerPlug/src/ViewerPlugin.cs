using System.Collections.Generic;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.DataDisclosureToMakerPlugin
{
    /// <summary>
    /// Plug-in entry point: one menu item for the machine makers and one for the tool makers, each
    /// opening the disclosure dialog for its kind of maker.
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.DataDisclosureToMakerPlugin.Resources.CommonResString", typeof(ViewerPlugin).Assembly));

        internal static string MenuId => nameof(DataDisclosureToMakerPlugin);

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                new MenuItem(ResStr2(1), () => new DataDisclosureSeq(false).Show(), Properties.Resources.DataDisclosure, 9001d, MenuCategory.Setting, ResStr2(2), MenuId),
                new MenuItem(ResStr2(3), () => new DataDisclosureSeq(true).Show(), Properties.Resources.DataDisclosure, 9002d, MenuCategory.Setting, ResStr2(4), MenuId),
            };
        }

        public override bool Init() => true;

        public override bool Term() => true;

        static string ResStr2(int no) => ResStr.Get("ViewerPlugin", no);
    }
}
