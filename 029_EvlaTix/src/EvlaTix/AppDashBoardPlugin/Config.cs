/*
 * Keeps the plugin's dashboard settings in a dictionary keyed by DashboardId and stores them in a
 * SQLite-backed INI file under the viewer's app data folder. Reads and writes go through an
 * IniFlow that maps the dictionary as a collection of child configs. Adding or removing a
 * dashboard ends in Validate, which renumbers OrderNo so the display order has no gaps.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AppDashBoardPlugin
{
	public class Config: ConfigBase
	{
		#region プロパティ

		protected override string DefaultFilePath => Program.Viewer.AppDataPath + @"\AppDashBoard.db";

		public Dictionary<string, DashboardAppConfig> DashboardAppConfigs { get; } = new Dictionary<string, DashboardAppConfig>();

		/// <summary>
		/// ダッシュボード操作でのソートに利用するDictionary(※ <see cref="DashboardAppConfig.OrderNo"/> でソートしてListに変換したものを返す)
		/// </summary>
		public List<DashboardAppConfig> OrderedDashboardAppConfigs
		{
			// Sorts on every access and returns a new list, so reordering that list does not
			// change the dictionary; OrderBy is stable, so equal OrderNo values keep dictionary
			// order.
			get { return DashboardAppConfigs.Values.OrderBy(x => x.OrderNo).ToList(); }
		}

		IniFlow<Config> Flow
		{
			get
			{
				var flow = new IniFlow<Config>(this);

				flow.AddChildConfigDictionary(DashboardAppConfigs, nameof(DashboardAppConfigs));

				return flow;
			}
		}

		#endregion プロパティ

		protected override IniBase CreateIni(string path)
		{
			return new IniOnSQLiteST(path);
		}

		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}

		public override void Validate()
		{
			base.Validate();

			// Rewrites OrderNo with each dashboard's position in the sorted order, closing gaps
			// left by deletions and moving the int.MaxValue entry from AddDashboardAppConfig to
			// the end.
			foreach (var (setting, index) in OrderedDashboardAppConfigs.AndIndex())
				setting.OrderNo = index;
		}

		/// <summary>
		/// ダッシュボード設定情報追加
		/// </summary>
		/// <param name="config"></param>
		/// <returns>追加したダッシュボードの状態を取得する元になる文字列</returns>
		public string AddDashboardAppConfig(DashboardAppConfig config)
		{
			// int.MaxValue sorts the new dashboard last, and Validate then gives it the next
			// position.
			config.OrderNo = int.MaxValue;

			// Assigning through the indexer replaces an entry with the same DashboardId instead of
			// throwing.
			DashboardAppConfigs[config.DashboardId] = config;

			Validate();

			return config.DashboardId;
		}

		/// <summary>
		/// ダッシュボード設定情報削除
		/// </summary>
		/// <param name="config"></param>
		public void DeleteDashboardAppConfig(DashboardAppConfig config)
		{
			DashboardAppConfigs.Remove(config.DashboardId);

			Validate();
		}

		public void Migrate()
		{
			DashboardAppConfigs.ForEach((_, appConfig) => appConfig.Migrate());
		}
	}
}
