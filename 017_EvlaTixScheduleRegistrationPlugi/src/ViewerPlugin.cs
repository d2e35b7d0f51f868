/*
 * Plugin entry point. It offers one system-settings menu item that opens the configuration form,
 * and it keeps static singletons for the settings, the schedule upload sequence and the import
 * history. InitDevice sets up both sequences under a progress display, Term stops them, and the
 * debug command starts the synthetic CSV timer.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ScheduleRegistrationPlugin
{
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
		internal static Config Config { get; } = new Config();
		internal static ScheduleSeq ScheduleSeq { get; } = new ScheduleSeq();
		internal static ImportHistorySeq HistorySeq { get; } = new ImportHistorySeq();

		public override string Name { get { return GetType().GetAssemblyName(); } }

		public override IList<MenuItem> GetMenuItems()
		{
			return new List<MenuItem>
			{
				new MenuItem(ResStr2(1), ShowConfigForm, Properties.Resources.ScheduleRegistrationPluginMenu, 5000, MenuCategory.SystemSetting, ResStr2(2), MenuId),
			};
		}

		public static string MenuId
		{
			get
			{
				return typeof(ViewerPlugin).GetAssemblyName();
			}
		}

		public override bool Init()
		{
			return true;
		}

		public override bool Term()
		{
			ScheduleSeq.Term();
			HistorySeq.Term();
			return true;
		}

		private void ShowConfigForm()
		{
			ConfigSeq.ShowForm();
		}

		private static string ResStr2(int no)
		{
			return ResStr.Get(nameof(ViewerPlugin), no);
		}

		public override ConfigBase GetConfig()
		{
			return Config;
		}

		public override void InitDevice()
		{
			Skin.Progress(ResStr2(3), () => {
				// ScheduleSeq.Init loads the shared Config into its own instance through CopyFrom,
				// so it only sees settings changed afterwards when InitDevice runs again.
				ScheduleSeq.Init(Config);
				HistorySeq.Init();
			});
		}

		public override void CreateDebugScheduleCsv()
		{
			ScheduleSeq.StartDebugCsv();
		}
    }
}
