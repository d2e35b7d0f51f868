/*
 * Plugin entry point. It offers one menu item, only when the server reports an accessible machine,
 * that opens a MainSeq on the shared static Config. It can also read and open share configs saved
 * with its own GUID. Every MainSeq created without an argument starts from Config and writes its
 * settings back when closed.
 */
using System.Collections.Generic;

using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ObjectDetectionResultPlugin
{
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		public override string Name => GetType().GetAssemblyName();

		internal static string MenuId => "55D40944-8F18-4DA0-A8AF-B22E8B2DD1B9";

		public override IList<MenuItem> GetMenuItems()
		{
			if(!Program.Viewer.ServerInfo.AccessableMcExists )
			{
				return null;
			}
			return new List<MenuItem>()
			{
				new MenuItem(
					ResStr2( 1 ),
					() => new MainSeq().ShowForm(),
					Properties.Resources.ObjectDetectionResult,
					10000,
					default( MenuCategory ),
					ResStr2( 2 ),
					MenuId)
			};
		}

		private static string ResStr2( int no ) => ResStr.Get( nameof( ViewerPlugin ), no );
		
		internal static Config Config { get; } = new();

		public override bool Init()
		{
			return true;
		}
		public override bool Term()
		{
			return true;
		}

		public override ConfigBase GetConfig()
		{
			return Config;
		}

		public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
		{
			// Share files carrying any other GUID are not handled here and yield null.
			if( configGuid != "4289E1DC-F0AC-4D70-B6BD-6B577B1BBBF2" ) return null;

			var config = new Config();
			config.Read(filePath);

			return config;
		}

		public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
		{
			if (shareConfig is not Config sourceConfig) return;

			var frm = new MainSeq(sourceConfig);
			frm.ShowForm();

			// Update runs right after the form is shown, so a shortcut opens with its data already
			// loaded.
			Skin.Async(frm.Update);
		}

		public static ResString ResStr { get; } = new( Resources.CommonResString.ResourceManager );
	}
}
