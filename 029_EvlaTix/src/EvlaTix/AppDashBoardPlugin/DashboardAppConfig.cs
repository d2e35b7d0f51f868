/*
 * Models one dashboard: its name, description, icon and display order, the apps placed on a 12 by
 * 12 grid, and the tabs that say which apps appear where. Apps are stored once in a dictionary
 * keyed by AppId, and tabs hold only ID lists. Adding apps, deleting tabs and migrating each end
 * in Validate, which drops dangling IDs, deletes apps that no tab lists, renumbers ConfigNo and
 * checks LastTabPageNo. A new app gets a 2 by 2 cell found by scanning the current tab for free
 * space.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using Program = EvlaTix.ViewerPluginBase.Program;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System;
using System.Linq.Expressions;

namespace EvlaTix.AppDashBoardPlugin
{
	/// <summary>
	/// ダッシュボードのアプリケーションの構成情報
	/// </summary>
	public class DashboardAppConfig: ConfigBase
	{
		/// <summary>
		/// Looks up localized strings by number in the DashboardAppConfig section.
		/// </summary>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DashboardAppConfig), no);

		#region プロパティ

		/// <summary>
		/// ダッシュボード名
		/// </summary>
		public string Name { get; set; }

		/// <summary>
		///ダッシュボードの説明
		/// </summary>
		public string Description { get; set; }

		/// <summary>
		/// 表示順
		/// </summary>
		public int OrderNo { get; set; }

		/// <summary>
		/// ダッシュボードのID
		/// </summary>
		public string DashboardId { get; set; } = Guid.NewGuid().ToString();

		/// <summary>
		/// ダッシュボード内に配置されたアプリケーションの管理情報
		/// </summary>
		public Dictionary<string, DashboardAppChildConfig> Apps { get; set; } = new Dictionary<string, DashboardAppChildConfig>();

		/// <summary>
		///タブのリスト
		/// </summary>
		public List<DashboardTabConfig> TabPages { get; set; } = new List<DashboardTabConfig>();

		/// <summary>
		///アイコン(シリアライズ用に内部ではbyte配列にして保存する)
		/// </summary>
		byte[] IconBytes { get; set; }

		/// <summary>
		///アイコン(※必要あるときに<see cref="IconBytes"/>からbinaryを取り出してBitmapにする)
		/// </summary>
		public Bitmap Icon
		{
			// Decodes the bitmap again on each get; null or empty bytes give null.
			get => IconBytes != null && IconBytes.Any() ? IconBytes.ToBitmap() : null;
			// Assigning null sets IconBytes to null.
			set => IconBytes = value?.ToByteList().ToArray();
		}

		/// <summary>
		///最後に開いていたタブページの番号
		/// </summary>
		public int LastTabPageNo { get; set; }

		#endregion プロパティ

		#region 定数

		/// <summary>
		/// 最大登録数
		/// </summary>
		public const int AppCountLimit = 10;

		/// <summary>
		/// タブページの最大登録数
		/// </summary>
		public const int TabPageCountLimit = 5;

		/// <summary>
		/// グリッドの横列の最大数
		/// </summary>
		internal static int GridColumnCount => 12;

		/// <summary>
		/// グリッドの縦行の最大数
		/// </summary>
		internal static int GridRowCount => 12;

		#endregion 定数

		/// <summary>
		/// Every new dashboard starts with one tab that gets the default name. DeleteTabPage
		/// refuses to remove the last tab.
		/// </summary>
		public DashboardAppConfig()
		{
			AddTabPage();
		}

		/// <summary>
		/// WEBアプリケーションにURLがすべて設定されているか確認する
		/// </summary>
		/// <returns></returns>
		public bool CheckWebAppConfig()
		{
			// Returns true when there are no web apps; any web app with an empty URL makes it
			// false.
			return Apps.Values
				.Where(x => x.AppType == DashboardAppType.WebApp)
				.All(x => x.UrlForWebBrowser.IsNullOrEmpty().Not());
		}

		/// <summary>
		/// Built again on each access, binding the scalar properties and the nested Apps and
		/// TabPages collections.
		/// </summary>
		IniFlow<DashboardAppConfig> Flow
		{
			get
			{
				var flow = new IniFlow<DashboardAppConfig>(this);

				flow.Add(x => x.Name, "");
				flow.Add(x => x.Description, "");
				flow.Add(x => x.OrderNo, 0);
				flow.Add(x => x.DashboardId, "");
				// IconBytes is private, but this lambda can reach it because it is written inside
				// the class.
				flow.Add(x => x.IconBytes, new byte[0]);
				flow.AddChildConfigDictionary(Apps, nameof(Apps));
				flow.AddChildConfigList(TabPages, nameof(TabPages));
				flow.Add(x => x.LastTabPageNo, 0);

				return flow;
			}
		}
		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}

		/// <summary>
		/// 指定したアプリケーション種別を追加する
		/// </summary>
		/// <param name="type"></param>
		/// <param name="currentTabNo"></param>
		public void AddApp(DashboardAppType type, int currentTabNo)
		{
			// The count limit is checked before the search for space, so with 10 apps the limit
			// message is used even if the grid is also full.
			if (Apps.Count >= AppCountLimit)
				Program.ThrowException(ResStr(1).FormatStr(AppCountLimit));

			var index = SearchEmptyArea(currentTabNo);

			// SearchEmptyArea reports no space as (-1, -1), and a found position never has
			// negative coordinates.
			if (index.X < 0 && index.Y < 0)
				Program.ThrowException(ResStr(2));

			// A ConfigNo of int.MaxValue sorts the new app last until Validate renumbers it.
			var config = new DashboardAppChildConfig
			{
				ConfigNo = int.MaxValue,
				AppType = type,
				AppPosition = new Rectangle(index.X, index.Y, 2, 2),
			};

			Apps.Add(config.AppId, config);
			// The ID must go into the current tab, or the following Validate would delete the app
			// because no tab lists it.
			TabPages.ValueOrDefault(currentTabNo).AppIds.Add(config.AppId);

			Validate();
		}

		/// <summary>
		/// まだ登録されていないグリッドの領域を探索する
		/// </summary>
		/// <param name="currentTabNo"></param>
		/// <returns></returns>
		Point SearchEmptyArea(int currentTabNo)
		{
			//対象となるタブとその配下にある登録済みのアプリケーションを探す
			var currentTabAppIds = TabPages.ValueOrDefault(currentTabNo).AppIds;
			// Only apps on the current tab count as obstacles, so apps on other tabs can use the
			// same grid cells.
			var registeredApps = Apps.Where(x => currentTabAppIds.Contains(x.Key)).ToList(x => x.Value);

			//矩形領域
			var gridArea = new Rectangle(0, 0, GridColumnCount, GridRowCount);

			//ダッシュボードの一番上の左端のマスから順に衝突があるか確認する
			for (var y = 0; y < GridRowCount; y++)
				for (var x = 0; x < GridColumnCount; x++)
				{
					// Each candidate is 2 by 2, and the Contains test rejects any that cross the
					// right or bottom edge, so x can go up to 10. Example: with one app at
					// (0,0,2,2), the candidates (0,0) and (1,0) intersect it and (2,0) is
					// returned.
					var hitcheckarea = new Rectangle(x, y, 2, 2);
					
					//もし衝突がなければそこを返す(4つの辺のいずれかで衝突すればFalse)
					if (!registeredApps.Select(app => app.AppPosition).Any(pos => pos.IntersectsWith(hitcheckarea))
						&& gridArea.Contains(hitcheckarea))
						return hitcheckarea.Location;
				}

			//空きがなければ適当に返す
			return new Point(-1, -1);
		}

		/// <summary>
		/// タブページを追加し、そのままそのタブページの<see cref="DashboardTabConfig"/>を返す
		/// </summary>
		/// <returns></returns>
		public DashboardTabConfig AddTabPage()
		{
			// Builds a tab whose name is the localized header followed by the next number.
			DashboardTabConfig GetNextTab()
			{
				var header = ResStr(6);

				var no = GetNextTabNo(header);

				var tabName = $"{header}{no}";

				return new DashboardTabConfig { TabName = tabName };
			}

			// If tabs "Tab1" and "Tab3" exist, the result is 3+1 = 4. If no name matches, two
			// existing tabs give 3.
			int GetNextTabNo(string header)
			{
				//ヘッダ「Tab」が存在しないなら登録済みタブ数に1加えて返す
				if (!TabPages.Exists(x => HeaderAndNo(x.TabName, header).IsMatch))
					return TabPages.Count + 1;

				//存在するなら、既に登録されている最大値に1加えて返す
				return TabPages.Select(x => HeaderAndNo(x.TabName, header).No).Max() + 1;
			}

			// The limit of 5 tabs is checked before a name is built.
			if (TabPages.Count >= TabPageCountLimit)
				Program.ThrowException(ResStr(5).FormatStr(TabPageCountLimit));


			var config = GetNextTab();

			TabPages.Add(config);

			return config;
		}

		/// <summary>
		/// タブページを削除する
		/// </summary>
		/// <param name="no"></param>
		public void DeleteTabPage(int no)
		{
			// Refuses to remove the last tab, so a dashboard always keeps at least one.
			if (TabPages.Count <= 1)
				Program.ThrowException(ResStr(7));

			// Apps listed only on the removed tab are deleted by the Validate that follows.
			TabPages.RemoveAt(no);

			Validate();
		}

		/// <summary>
		/// アプリケーションの配置情報がタブ情報に対応していない旧形式だったときに、1つのタブとしてコンバートする。
		/// </summary>
		public void Migrate()
		{
			// Data that already has tabs is left alone. Otherwise every app is put on one new tab,
			// in dictionary order.
			if (!TabPages.IsNullOrEmpty())
				return;

			var tab = AddTabPage();

			// This must come before Validate, which would otherwise delete every app because no
			// tab lists it.
			Apps.ForEach((_, app) => tab.AddApp(app.AppId));

			Validate();
		}

		public override void Validate()
		{
			// The steps depend on their order: dangling IDs leave the tabs first, then apps that
			// no tab lists are removed, and only the apps that remain are renumbered and have
			// their links checked.
			base.Validate();

			//存在しないアプリケーションIDを除去
			TabPages.ForEach(x => x.AppIds = x.AppIds.Where(Apps.ContainsKey).ToList());

			//配置情報がないものは削除
			var tabAppIds = TabPages.Select(x => x.AppIds).Flat().ToList();
			// ToList copies the keys first, so removing from Apps does not change the collection
			// being enumerated.
			Apps.Keys.Where(x => !tabAppIds.Contains(x)).ToList().ForEach(x => Apps.Remove(x));

			// ConfigNo becomes 1..n in the order of the old values; for example, old values 3,
			// int.MaxValue, 5 become 1, 3, 2.
			var apps = TabPages.Select(x => x.AppIds).Flat().ToList(x => Apps.ValueOrDefault(x)).OrderBy(x => x.ConfigNo);

			int i = 1;
			foreach (var app in apps)
			{
				app.ConfigNo = i;
				i++;
			}

			// The keys are read after removal, so links to deleted apps are dropped.
			var keys = Apps.Keys.ToList();

			//存在しないアプリケーションへのリンクを除去
			foreach (var app in Apps.Values)
				app.LinkAppIds = app.LinkAppIds.Where(x => keys.Contains(x)).ToList();

			// Runs LastTabPageNo through Range(0, TabPages.Count).ValidateValue, so it is checked
			// against the tab count that remains after deletions.
			LastTabPageNo = Range.New(0, TabPages.Count).ValidateValue(LastTabPageNo);
		}

		public void ConfigCheck()
		{
			// The checks run in order, so the first one that fails decides the message.
			if (Name.IsNullOrEmpty() || Description.IsNullOrEmpty())
				Program.ThrowException(ResStr(3));

			if (Apps.Count <= 0)
				Program.ThrowException(ResStr(4));

			if (TabPages.Count <= 0)
				Program.ThrowException(ResStr(8));
		}

		public bool CanConfigSaved()
		{
			return Skin.ExceptionResult(ConfigCheck);
		}

		/// <summary>
		/// ダッシュボードのコピーを作成する
		/// </summary>
		/// <returns></returns>
		public DashboardAppConfig Copy()
		{
			var copy = new DashboardAppConfig();

			// The new instance's own GUID is saved before CopyFrom and restored after it, so the
			// copy does not share the source's DashboardId.
			var key = copy.DashboardId;
			copy.CopyFrom(this);
			copy.DashboardId = key;

			return copy;
		}

		/// <summary>
		/// 名前がヘッダで始まる場合、ヘッダに続く番号を取得する
		/// </summary>
		/// <param name="name"></param>
		/// <param name="header"></param>
		/// <returns></returns>
		internal static (bool IsMatch, int No) HeaderAndNo(string name, string header)
		{
			// A name that does not begin with header gives (false, -1).
			if (!name.StartsWith(header))
				return (false, -1);

			// TrimStart removes leading characters that appear anywhere in header, not just the
			// header as a prefix. For example, header "Tab" and name "Tab12" give (true, 12). If
			// parsing fails, the result is IsMatch false with No 0.
			var isMatch = int.TryParse(name.TrimStart(header.ToCharArray()), out var no) && no >= 0;

			return (isMatch, no);
		}
	}
}
