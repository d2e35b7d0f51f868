/*
 * Wraps a single dashboard for export and import as a share file, tagged with a fixed plugin GUID
 * and the dashboard manager target. Reads and writes first handle the base share fields, then the
 * nested AppConfig as a named child, then the flow. They stop at the first step that returns
 * false.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using System.Linq.Expressions;

namespace EvlaTix.AppDashBoardPlugin
{
	/// <summary>
	/// ダッシュボード情報共有用設定
	/// </summary>
	public class DashboardAppShareConfig : DataShareConfigBase
	{
		public DashboardAppConfig AppConfig { get; set; } = new DashboardAppConfig();

		public const string GUID = "D3B86307-DD12-4F4E-B4F7-9328F58324CA";

		public DashboardAppShareConfig()
		{
			Clear();
		}
		protected override TargetFormType DefaultTargetType => TargetFormType.DashboardMng;

		protected override string DefaultPluginGuid => GUID;

		/// <summary>
		/// For example, a dashboard named "Sales" gives "Dashboard[Sales]" once the name has passed
		/// through ToValidFileName.
		/// </summary>
		public override string FileNameHeader => $"Dashboard[{AppConfig.Name.ToValidFileName()}]";

		IniFlow<DashboardAppShareConfig> Flow
		{
			get
			{
				var flow = new IniFlow<DashboardAppShareConfig>(this);

				flow.AddChildConfig(AppConfig, nameof(AppConfig));

				return flow;
			}
		}

		protected override bool ReadInner(IniBase ini)
		{
			if (!base.ReadInner(ini)) return false;
			if (!AppConfig.ReadChild(ini, nameof(AppConfig))) return false;

			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			if (!base.WriteInner(ini, all)) return false;
			if (!AppConfig.WriteChild(ini, all, nameof(AppConfig))) return false;

			return Flow.Write(ini, all);
		}
	}
}
