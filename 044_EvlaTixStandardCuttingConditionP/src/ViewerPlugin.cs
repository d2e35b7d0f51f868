/*
 * Registers the plugin with the viewer: it exposes a shared static settings object and resource
 * strings, and offers two menu entries that each create a fresh sequence object and show its
 * dialog, one for editing standard cutting conditions and one for their apply records.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.StandardCuttingConditionPlugin.Properties;
using EvlaTix.ViewerPluginBase;
using EvlaTix.StandardCuttingConditionPlugin.Resources;
using System.Collections.Generic;

namespace EvlaTix.StandardCuttingConditionPlugin
{
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        internal static Config Config { get; } = new Config();

        public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

        public override bool Init() {
			return true;
        }

        public override bool Term() {
            return true;
        }

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems() {
			// No menu entries are offered when ServerInfo.AccessableMcExists is false; null is
			// returned rather than an empty list.
			if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) {
                return null;
            }
            return new List<MenuItem>() {
                new MenuItem(GetResStr(1), ()=>{
                    var seq = new StandardCuttingConditionSeq();
                    seq.Show();
                }, Properties.Resources.StdCutCondition, category: MenuCategory.Dev, tooltip: GetResStr(3),
                    id: StandardCuttingConditionMenuId),
                new MenuItem(GetResStr(2), ()=>{
                    var seq = new StandardCCApplySeq();
                    seq.Show();
                }, Properties.Resources.StdCutConditionDestination, category: MenuCategory.Dev, tooltip: GetResStr(4),
                    id: StandardCCApplyMenuId)
            };
		}

		/// <summary>
		/// Menu ids are the assembly name plus a fixed suffix, e.g. an assembly named Plugin yields
		/// PluginStdCutCondition.
		/// </summary>
		public static string StandardCuttingConditionMenuId
            => $"{typeof(ViewerPlugin).GetAssemblyName()}StdCutCondition";

        public static string StandardCCApplyMenuId
            => $"{typeof(ViewerPlugin).GetAssemblyName()}StdCutConditionDestination";

        public override ConfigBase GetConfig()
			=> Config;

		/// <summary>
		/// Menu labels use entries 1 and 2 and tooltips entries 3 and 4 of the ViewerPlugin
		/// section.
		/// </summary>
		private static string GetResStr(int no) => ResStr.Get("ViewerPlugin", no);

    }


}
