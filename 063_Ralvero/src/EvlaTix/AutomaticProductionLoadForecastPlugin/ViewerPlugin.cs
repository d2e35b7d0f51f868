/*
 * Hooks the load-forecast features into the viewer host by offering two plugin menu entries, each
 * of which opens a newly created sequence. It also holds static objects shared across the plugin.
 * Config is the one settings instance returned to the host through GetConfig. ResStr is the
 * resource lookup that other classes in this plugin also call. The CSV auto-upload sequence is
 * started in Init and stopped in Term.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast;
using EvlaTix.AutomaticProductionLoadForecastPlugin.CsvAutoUploadFunc;
using EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute;
using EvlaTix.AutomaticProductionLoadForecastPlugin.Properties;
using EvlaTix.AutomaticProductionLoadForecastPlugin.Resources;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.ViewerPluginBase.Program;
using ResString = Ralvero.Common.ResString;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin
{
	/// <summary>
	/// KOM-MICS Viewerのプラグイン.
	/// </summary>
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		/// <summary>
		/// プラグイン名称.
		/// </summary>
		public override string Name => this.GetType().GetAssemblyName();

		/// <summary>
		/// メニューを取得
		/// </summary>
		public override IList<MenuItem> GetMenuItems()
		{
			// With no accessible machine, the plugin returns null rather than an empty list.
			if (Viewer.ServerInfo.AccessableMcExists.Not())
				return null;

			// 使用するメニュー回数の多いものから順に処理させるためにこの順
			return new List<MenuItem>() {
				new MenuItem(ResStr2(1), ShowAutoForecastForm, Properties.Resources.AutomaticProductionLoadForecast, positionIndex : 8000d, category : MenuCategory.Plugin, tooltip : ResStr2(2), menuId: AutoForecastMenuId),
				new MenuItem(ResStr2(3), ShowLoadDistributeForm, Properties.Resources.DistributeTheProductionLoad, positionIndex : 8001d, category : MenuCategory.Plugin, tooltip : ResStr2(4), menuId: LoadDistributeMenuId)
			};
		}

		/// <summary>
		/// 自動予測メニューID.
		/// </summary>
		public static string AutoForecastMenuId => $"{typeof(ViewerPlugin).GetAssemblyName()}AutomaticProductionLoadForecast";

		/// <summary>
		/// 稼働率・負荷メニューID.
		/// </summary>
		public static string LoadDistributeMenuId => $"{typeof(ViewerPlugin).GetAssemblyName()}DistributeTheProductionLoad";

		/// <summary>
		/// Built once in a static initializer, so every caller sees the same settings object.
		/// </summary>
		internal static Config Config { get; } = new Config();

		/// <summary>
		/// プラグインの初期化を行う.
		/// </summary>
		public override bool Init()
		{
			CsvAutoUploadSeq.Init();
			return true;
		}

		/// <summary>
		/// プラグインの終了処理を行う.
		/// </summary>
		public override bool Term()
		{
			CsvAutoUploadSeq.Term();
			return true;
		}

		/// <summary>
		/// Each menu click constructs a new sequence object and shows it.
		/// </summary>
		void ShowAutoForecastForm() => new AutoForecastSeq().Show();
		void ShowLoadDistributeForm() => new LoadDistributeSeq().Show();

		/// <summary>
		/// コンフィグを取得.
		/// </summary>
		public override ConfigBase GetConfig() => Config;

		/// <summary>
		/// リソース文字列
		/// </summary>
		public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

		/// <summary>
		/// Looks strings up under the section name ViewerPlugin; numbers 1 to 4 are the two menu
		/// labels and their tooltips.
		/// </summary>
		static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

		/// <summary>
		/// One shared instance, so Init and Term act on the same sequence.
		/// </summary>
		internal static CsvAutoUploadSeq CsvAutoUploadSeq { get; } = new CsvAutoUploadSeq();
	}


}
