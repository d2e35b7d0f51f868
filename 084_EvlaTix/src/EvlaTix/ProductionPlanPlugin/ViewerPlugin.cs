/*
 * Serves as the plugin entry point for the viewer. It offers one Tools menu item and a direct
 * call, each of which opens a new ProductionPlanSeq window, and both are available only when the
 * server reports an accessible machine. It also holds the shared Config and the resource strings
 * that those windows read and write.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common;
using EvlaTix.KMLib;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;

using GalleVio;


namespace EvlaTix.ProductionPlanPlugin
{
	/// <summary>
	/// KOM-MICS-ViewerのUIから本プラグイン用の機能を呼び出すエントリーポイントを持つクラス
	/// </summary>
	public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
	{
		#region Public

		public override String Name {
			get {
				return TypeMixIn.GetAssemblyName(this.GetType());
			}
		}

		public override IList<MenuItem> GetMenuItems() {
			if (!Program.Viewer.ServerInfo.AccessableMcExists) {
				// Returning null adds no menu entry when no machine is accessible.
				return null;
			}
			return new List<MenuItem>() {
				new MenuItem(
					ResStr2(1),
					delegate {
						new ProductionPlanSeq().Show();
					},
					Properties.Resources.Scheduler,
					20.0,
					MenuCategory.Tools,
					ResStr2(2),
					MenuId
				),
			};
		}

		public static string MenuId {
			get {
				// ProductionPlanSupport checks this id against the viewer's disabled menu ids.
				return TypeMixIn.GetAssemblyName(typeof(ViewerPlugin)) + "Scheduler"; // プラグイン内に一意な文字列であれば何でも良い
			}
		}

		public override Boolean Init() {
			return true;
		}

		public override Boolean Term() {
			return true;
		}

		/// <summary>
		/// A single instance is shared by every window; each window copies its Search settings when
		/// it opens and writes them back when it closes.
		/// </summary>
		internal static Config Config { get; } = new Config();

		public override ConfigBase GetConfig() {
			return Config;
		}

		public override void ShowProductionPlanForm(string mcId) {
			// The direct call is ignored when no machine is accessible or the menu id is disabled.
			if (!ProductionPlanSupport) {
				return;
			}
			new ProductionPlanSeq().Show(mcId);
		}

		#endregion

		#region public static

        public override bool ProductionPlanSupport {
            get {
				return Program.Viewer.ServerInfo.AccessableMcExists && !Program.Viewer.DisableAppMenuIds.Contains(MenuId);
			}
		}

		public static ResString ResStr { get; } = new ResString(EvlaTix.ProductionPlanPlugin.Resources.CommonResString.ResourceManager);

		#endregion

		#region Utility

		private static string ResStr2(int no) {
			return ResStr.Get(
				"ViewerPlugin",
				no
			);
		}

		#endregion

	}
}
