/*
 * Registers the chip-fragmentation tool with the viewer as a plugin. It offers one top-menu item,
 * and only when the server reports an accessible machine. The menu item and
 * ShowChipFragmentFormWithConfig both open the form through ChipFragmentSeq. They share one static
 * ChipFragmentConfig with the whole plugin.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ChipFragmentationPrgPlugin
{
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		/// <summary> プラグイン名を取得します。 </summary>
		public override string Name
		{
			get
			{
				// The name comes from the assembly of the runtime type.
				return GetType().GetAssemblyName();
			}
		}
		/// <summary> Viewerメニュー項目のGUID </summary>
		public static string MenuId
		{
			get
			{
				return "85F81600-A1D0-4C33-9A20-43D74833F2AB";
			}
		}
		public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

		/// <summary>
		/// メニュー項目を返します。
		/// </summary>
		public override IList<MenuItem> GetMenuItems()
		{
			if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
			{	// 使用可能な機械がない
				// Returning null adds no menu item for this plugin.
				return null;
			}
			return new List<MenuItem>()
			{
				new MenuItem(ResStr2(1), ShowForm, Properties.Resources.ChipFlagmentForm, 1200, MenuCategory.TopMenu,
					ResStr2(2), MenuId)
			};
		}

		/// <summary>
		/// このプラグインで管理しているConfigを返します。
		/// </summary>
		public override ConfigBase GetConfig()
		{
			return Config;
		}

		/// <summary>
		/// Init and Term do no work and report success.
		/// </summary>
		public override bool Init()
		{
			return true;
		}

		public override bool Term()
		{
			return true;
		}

		/// <summary>
		/// The same instance is returned by GetConfig and read by the sequence for its auto-tune
		/// history settings.
		/// </summary>
		internal static ChipFragmentConfig Config { get; set; } = new ChipFragmentConfig();

		private static string ResStr2(int no)
		{
			return ResStr.Get(nameof(ViewerPlugin), no);
		}

		private void ShowForm()
		{
			ChipFragmentSeq.ShowForm(Config);
		}

		public override void ShowChipFragmentFormWithConfig(ChipFragmentCondition config)
		{
			ChipFragmentSeq.ShowFormWithConfig(Config, config);
		}

		public override bool ChipFragmentMenuEnabled
		{
			get
			{
				// Enabled unless the viewer's disabled menu IDs contain this plugin's MenuId.
				return Program.Viewer.DisableAppMenuIds.Contains(MenuId).Not();
			}
		}
	}
}
