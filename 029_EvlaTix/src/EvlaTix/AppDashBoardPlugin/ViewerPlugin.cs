/*
 * Plugin entry point that loads the dashboard settings at start, saves them at shutdown and builds
 * the menu: a fixed manager item followed by one item per saved dashboard in display order. It
 * also finds menu items for app types, with web apps using an item built here. Add-app requests
 * and share-file imports are sent to the dashboard manager. Share files are recognized only by the
 * dashboard share GUID.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AppDashBoardPlugin.DashboardMngs;
using EvlaTix.AppDashBoardPlugin.WerBrowserFunc;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;
using System.Resources;
using System.Linq;

namespace EvlaTix.AppDashBoardPlugin
{
	/// <summary>
	/// DLLエントリポイント
	/// </summary>
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		#region プロパティ

		/// <summary>
		/// プラグインの設定情報
		/// </summary>
		internal static Config Config { get; } = new Config();

		/// <summary>
		/// プラグイン名を返します。
		/// </summary>
		public override string Name => GetType().GetAssemblyName();

		/// <summary>
		/// このメニューのメニューIDを返します。
		/// </summary>
		public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + @"BB4E0342-70C7-4463-A1B8-C3D4894B5C1F";

		/// <summary>
		/// Strings are looked up by section name plus number, as GetResStr and
		/// DashboardAppConfig.ResStr do.
		/// </summary>
		public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

		#endregion プロパティ

		#region メソッド

		/// <summary>
		/// 起動時に行うことをここに記述します
		/// ダイアログを利用する場合には、IMainFormでライブラリを使うようにすると、メインフォーム表示後に行うことができます
		/// </summary>
		/// <returns></returns>
		public override bool Init()
		{
			// Migrate runs right after Read, so dashboards saved without tabs get one before other
			// code uses them.
			Config.Read();
			Config.Migrate();

			return true;
		}

		/// <summary>
		/// 終了時に行うことをここに記述します
		/// </summary>
		/// <returns></returns>
		public override bool Term()
		{
			// Writes the whole static Config back to its file at shutdown.
			Config.Write();

			return true;
		}

		/// <summary>
		/// メニュー項目のデータを取得して返す
		/// </summary>
		/// <returns>返却値がnullの場合はメニューには何も登録しない</returns>
		public override IList<MenuItem> GetMenuItems()
		{
			// If AccessableMcExists is false, nothing is registered, not even the manager item.
			if (!Program.Viewer.ServerInfo.AccessableMcExists)
				return null;

			//DashboardのアプリケーションメニューにDashBoardマネージャーを表示する。(表示順は先頭に固定する)
			var managerMenu = new MenuItem(
				GetResStr(1),
				ShowMngForm,
				Properties.Resources.AppDashBoardMenuIcon,
				0d,
				MenuCategory.DashboardMng,
				GetResStr(2),
				MenuId
			);

			List<MenuItem> GetDefaultMenuItems()
			{
				// Uses OrderedDashboardAppConfigs, so the dashboard items follow OrderNo.
				var menus = Config.OrderedDashboardAppConfigs.Select(x => MenuItemCreator.CreateMenuItem(x)).ToList();

				// The manager item always comes first, ahead of the dashboard items.
				return new List<MenuItem> { managerMenu }.Concat(menus).ToList();
			}

			return GetDefaultMenuItems();
		}

		/// <summary>
		/// ダッシュボードマネージャーの場合は開いていたらそのフォームをActiveにするし、開いていなかったら開く。
		/// </summary>
		static void ShowMngForm()
		{
			DashboardMngSeq.ShowForm();
		}

		static string GetResStr(int no) => ResStr.Get(nameof(ViewerPlugin), no);

		/// <summary>
		/// GUIDをキーにしてメニューを取得する。
		/// </summary>
		/// <param name="appIds"></param>
		/// <returns></returns>
		internal static Dictionary<string, MenuItem> GetMenuItems(List<string> appIds) => Program.Viewer.IMainForm.GetMenuItems(appIds);

		/// <summary>
		/// アプリケーションタイプから、メニューを取得する。
		/// </summary>
		/// <param name="appType"></param>
		internal static MenuItem GetMenuItem(DashboardAppType appType)
		{
			if (appType == DashboardAppType.WebApp)
				return GetWebAppMenu();

			// If no menu matches, FirstOrDefault gives a default pair whose Value is null, so this
			// returns null.
			return GetMenuItems(new List<string> { DashboardAppTypeMixIn.GetMenuId(appType) }).FirstOrDefault().Value;
		}

		/// <summary>
		/// Built again on each call, with a click action that does nothing and ShowWebForm as the
		/// last argument.
		/// </summary>
		static MenuItem GetWebAppMenu() =>
			new MenuItem(
				GetResStr(3),
				() => { },
				Properties.Resources.WebBrowserIcon,
				0d,
				MenuCategory.DashboardApp,
				"",
				"WebBrowser",
				ShowWebForm
				);

		static System.Windows.Forms.Form ShowWebForm(KMLib.AppDashBoards.AppDashboardSeq appSeq)
		{
			return WebBrowserSeq.ShowFrom(appSeq);
		}

		/// <summary>
		/// ダッシュボードマネージャーを開いてから選択されているアプリケーションに対して追加実行する
		/// </summary>
		public override void AddDashboardApp(DashboardAppType appType)
		{
			// ShowForm is called first, here and in OpenFronShareConfig, before anything is done
			// through DashboardMngSeq.Seq.
			DashboardMngSeq.ShowForm();

			DashboardMngSeq.Seq.AddDashboard(appType);
		}
		#endregion メソッド

		public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
		{
			// Only the dashboard share GUID is handled; any other GUID returns null without
			// reading the file.
			switch (configGuid)
			{
				case DashboardAppShareConfig.GUID:
					var shareConfig = new DashboardAppShareConfig();

					shareConfig.Read(filePath);

					return shareConfig;

				default:
					break;
			}

			return null;
		}

		public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
		{
			// Share configs of any other type are ignored without a message.
			if (!(shareConfig is DashboardAppShareConfig dapShareSetting))
				return;

			DashboardMngSeq.ShowForm();
			DashboardMngSeq.Seq.ImportShareFile(dapShareSetting);
		}
	}
}
