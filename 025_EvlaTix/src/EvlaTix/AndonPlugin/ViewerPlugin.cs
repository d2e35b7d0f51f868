/*
 * Adds the andon screen to the viewer: it offers one main-menu entry, but only when accessible
 * machines exist. On start-up it clears its temp folder, and it hands out the shared config and
 * resource strings.
 */
using Common = Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;
using System.Windows.Forms;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.AndonPlugin {
	public class ViewerPlugin: ViewerPluginBase.ViewerPluginBase {
		public override string Name => GetType().GetAssemblyName();
		public override IList<MenuItem> GetMenuItems() {
			// With no accessible machine this returns null rather than a list.
			if(Program.Viewer.ServerInfo.AccessableMcExists.Not())
				return null;
			return new List<MenuItem> {
				new MenuItem(ResStr2(1), ShowForm, EvlaTix.AndonPlugin.Properties.Resources.Andon, 15d, KMLib.MenuCategory.Main, ResStr2(2), MenuId, Andon.GetFormFunc())
			};
		}
		/// <summary>
		/// The assembly name with "Andon" appended, so the id is the same on every call.
		/// </summary>
		public static string MenuId => Common.Data.TypeMixIn.GetAssemblyName(typeof(ViewerPlugin)) + "Andon";
		public override bool Init() {
			// Temp files left from earlier runs are removed; Init and Term both always return
			// true.
			ClearTempFiles();
			return true;
		}
		void ClearTempFiles() {
			TempFolder.ToDir().Clear();
		}
		public static string TempFolder => Program.Viewer.TempPath + "\\Andon";
		internal static Config Config { get; } = new Config();
		public override bool Term() {
			return true;
		}
		public void ShowForm() {
			Andon.Show();
		}
		public override ConfigBase GetConfig() {
			return Config;
		}
		public override void EditFloorPlan(IWin32Window owner, LatLng pos, double zoom) {
			new FloorPlanEditSeq().Show(owner, pos, zoom);
		}
		public static Common.ResString ResStr { get; } = new Common.ResString(Resources.CommonResString.ResourceManager);
		static string ResStr2(int no) => ResStr.Get("ViewerPlugin", no);
	}
}
