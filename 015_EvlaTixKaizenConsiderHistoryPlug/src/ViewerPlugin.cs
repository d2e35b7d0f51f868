/*
 * Registers the kaizen consider history tool with the viewer host. It offers one menu item when
 * accessible machines exist, opens the history form through a new KaizenConsiderHistorySeq, and
 * exposes its config and resource strings.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		public override string Name => TypeMixIn.GetAssemblyName(GetType());
		internal static Config Config { get; } = new Config();
		public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

		/// <summary>
		/// This is the assembly name plus a fixed suffix, and the host's DisableAppMenuIds list is
		/// checked against it.
		/// </summary>
		public static string MenuId => TypeMixIn.GetAssemblyName(typeof(ViewerPlugin)) + "5D68E673-F082-44E3-8B85-FBD9606A9138";

		public static string AppName => GetResStr(1);
		public static string AppNameWithoutSpace => GetResStr(3);

		public override bool Init()
		{
			return true;
		}

		public override bool Term()
		{
			return true;
		}

		public override IList<MenuItem> GetMenuItems()
		{
			// Returns null rather than an empty list when no accessible machine exists.
			if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
			{
				return null;
			}
			var ret = new List<MenuItem>()
			{
				new MenuItem(
					AppName,
					() => ShowForm(),
					Properties.Resources.KaizenConsiderHistory,
					100,
					MenuCategory.Tool,
					GetResStr(2),
					MenuId
				)
			};
			return ret;
		}

		private static void ShowForm(KaizenConsiderResultSearchCondition condition = null)
		{
			// Each call creates a new sequence. The menu passes a null condition, and the host
			// passes its own through ShowKaizenConsiderHistoryForm.
			KaizenConsiderHistorySeq seq = new KaizenConsiderHistorySeq();
			seq.ShowForm(condition);
		}

		public override void ShowKaizenConsiderHistoryForm(KaizenConsiderResultSearchCondition cond)
		{
			ShowForm(cond);
		}

		public override bool KaizenConsiderHistoryMenuEnabled => Program.Viewer.DisableAppMenuIds.Contains(MenuId).Not();

		public override ConfigBase GetConfig()
		{
			return Config;
		}

		private static string GetResStr(int no) => ResStr.Get(nameof(ViewerPlugin), no);
	}
}
