/*
 * Offers the grouping screen as a single Report menu entry. Config and the resource lookup are
 * shared statics used across the plugin.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;
using Ralvero.Common;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib;
using Res = EvlaTix.MachineToolsGroupingPlugin.Resources.CommonResString;

namespace EvlaTix.MachineToolsGroupingPlugin
{
    public class ViewerPlugin: ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();
		/// <summary>
		/// The assembly name followed by a fixed GUID text, so the id stays stable across runs.
		/// </summary>
		public static string MenuId => $"{typeof( ViewerPlugin ).GetAssemblyName()}479400D9-5155-4ED1-8EE2-97AB9613E39E";

		public static Config Config { get; } = new Config();
		public static ResString ResStr { get; } = new ResString( Res.ResourceManager );

		public override bool Init() => true;
		public override bool Term()=> true;

		public override IList<MenuItem> GetMenuItems()
		{
			// When the server reports no accessible machines, null is returned and no menu entry
			// appears.
			if( Program.Viewer.ServerInfo.AccessableMcExists.Not() ) return null;
			return new List<MenuItem>() {
				new MenuItem( GetResStr(1), ShowForm, Properties.Resources.MachineToolsGrouping,
							  2800, MenuCategory.Report, GetResStr(2), MenuId ),
			};
		}
		public override ConfigBase GetConfig() => Config;

		/// <summary>
		/// Each menu click opens a fresh sequence.
		/// </summary>
		private static void ShowForm() => new MachineToolsGroupingSeq().ShowForm();
		private static string GetResStr(int no) => ResStr.Get( nameof( ViewerPlugin ), no );
	}
}
