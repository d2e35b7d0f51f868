/*
 * Registers the tool-consulting viewer plugin, which offers a menu entry that opens a new
 * ConsultingSeq. The entry is offered unless the server reports both no accessible Mc and no tool
 * maker. Share config files are read only for this plugin's GUID, and opening one starts
 * ConsultingSeq with its stored Id.
 */
using System.Collections.Generic;
using System.Drawing;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ToolConsultingPlugin
{
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		public static Ralvero.Common.ResString ResStr { get; } = new Ralvero.Common.ResString(Resources.CommonResString.ResourceManager);
		internal static Config Config { get; } = new Config();

		public override string Name => GetType().GetAssemblyName();

		public override IList<MenuItem> GetMenuItems()
		{
			// Null, meaning no menu items, is returned only when both flags are false.
			if (ViewerPluginBase.Program.Viewer.ServerInfo.AccessableMcExists.Not() && ViewerPluginBase.Program.Viewer.ServerInfo.IsToolMaker.Not())
			{
				return null;
			}
			return new List<MenuItem>
			{
				new MenuItem(ResStr2(1), () =>
				{
					// An empty string opens the sequence without an id, unlike
					// OpenFronShareConfig, which passes the stored Id.
					new ConsultingSeq().Show("");
				}, Properties.Resources.ToolConsulting, 2000, KMLib.MenuCategory.Approval, ResStr2(2),MenuId),
			};
		}

		public static string MenuId { get; } = "FB2A6D0D-7ACB-4E15-86ED-C2F6B01F0817";

		public override bool Init() => true;

		public override bool Term() => true;

		public override ConfigBase GetConfig() => Config;

		const string ShareConfigGuid = "BF391564-EF80-431A-B1C4-F336E0D17268";
		public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
		{
			// A config with any other GUID gives null, and no file is read.
			if (configGuid != ShareConfigGuid)
			{
				return null;
			}
			var config = new ToolConsultingShareConfig();
			config.Read(filePath);
			return config;
		}

		public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
		{
			// Share configs of any other type are ignored.
			if (shareConfig is not ToolConsultingShareConfig toolshareConfig)
			{
				return;
			}
			new ConsultingSeq().Show(toolshareConfig.Id);
		}

		static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

		public static Color DiffColor { get; } = Color.RoyalBlue;

		/// <summary>
		/// Recomputed on each access, so it follows the current Gui.BackColor by blending red with
		/// it at 0.7.
		/// </summary>
		public static Color InvalidColor =>
			Color.Red.Blend(Gui.BackColor, 0.7);
	}
}
