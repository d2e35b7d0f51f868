/*
 * Describes one application placed on a dashboard and one tab of a dashboard, and stores each
 * through an IniFlow that binds properties to keys. The app record holds a grid rectangle used for
 * collision checks, a type, opaque per-app bytes and outgoing link IDs. The tab record lists the
 * IDs of the apps shown on it. DashboardAppConfig holds both kinds and keeps the IDs between them
 * consistent.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL.AppDashboards;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq.Expressions;

namespace EvlaTix.AppDashBoardPlugin
{
	/// <summary>
	/// <see cref="DashboardAppConfig"/>内部のアプリケーション情報
	/// </summary>
	public class DashboardAppChildConfig: ConfigBase
	{
		#region プロパティ

		/// <summary>
		/// アプリケーションのID
		/// </summary>
		public string AppId { get; set; } = Guid.NewGuid().ToString();

		/// <summary>
		/// リンクされているアプリケーションID(※リンクはリンク元に対して一方向で行う)
		/// </summary>
		public List<string> LinkAppIds { get; set; } = new List<string>();

		/// <summary>
		/// アプリケーション配置エリアの座標
		/// </summary>
		public Rectangle AppPosition { get; set; }

		/// <summary>
		/// アプリケーションの種別
		/// </summary>
		public DashboardAppType AppType { get; set; }

		/// <summary>
		/// アプリケーション毎の構成情報
		/// </summary>
		public List<byte> AppConfig { get; set; } = new List<byte>();

		/// <summary>
		/// 配置時の順番
		/// </summary>
		public int ConfigNo { get; set; } = 1;

		/// <summary>
		/// WEBアプリケーションを作成したときに開くURL(※WEBアプリケーション以外は空文字で良い)
		/// </summary>
		public string UrlForWebBrowser { get; set; } = "";

		#endregion プロパティ

		#region メソッド

		/// <summary>
		/// Built again on every access, so each read or write uses a new IniFlow bound to this
		/// instance.
		/// </summary>
		IniFlow<DashboardAppChildConfig> Flow
		{
			get
			{
				var flow = new IniFlow<DashboardAppChildConfig>(this);

				// The value given here for AppId is an empty string, unlike the property
				// initializer, which makes a new GUID.
				flow.Add(x => x.AppId, "");
				flow.Add(x => x.AppPosition, default(Rectangle));
				flow.Add(x => x.AppType, DashboardAppType.Default);
				flow.Add(x => x.LinkAppIds, new List<string>());
				flow.Add(x => x.ConfigNo, 1);
				flow.Add(x => x.AppConfig, new List<byte>());
				flow.Add(x => x.UrlForWebBrowser, "");

				return flow;
			}
		}

		/// <summary>
		/// 矩形領域が交差しているか取得する
		/// </summary>
		/// <param name="rect"></param>
		/// <returns></returns>
		public bool HitAppPosition(Rectangle rect) => AppPosition.IntersectsWith(rect);

		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}
		#endregion メソッド
	}

	/// <summary>
	/// ダッシュボードに追加されるタブに関する構成情報
	/// </summary>
	public class DashboardTabConfig: ConfigBase
	{
		/// <summary>
		/// Unlike the other configs, this flow is built once in the constructor and reused for
		/// every read and write.
		/// </summary>
		IniFlow<DashboardTabConfig> Flow { get; }

		public string TabId { get; set; } = Guid.NewGuid().ToString();

		public string TabName { get; set; } = "";

		/// <summary>
		/// Ordered IDs of the apps on this tab; AddApp appends without checking for duplicates.
		/// </summary>
		public List<string> AppIds { get; set; } = new List<string>();

		public DashboardTabConfig()
		{
			Flow = new IniFlow<DashboardTabConfig>(this);

			Flow.Add(x => x.TabId, "");
			Flow.Add(x => x.TabName, "");
			Flow.Add(x => x.AppIds, new List<string>());
		}

		public void AddApp(string appId)
		{
			AppIds.Add(appId);
		}

		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}
	}
}
