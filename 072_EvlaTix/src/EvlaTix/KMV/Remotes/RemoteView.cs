/*
 * Opens a remote-operation web page for a machine in the plugin host's web viewer. Show asks the
 * user to pick a machine through SelectMc when no ID is given, builds the page address with
 * CreateUrl, and then passes the viewer's returned sequence value and the machine ID to the custom
 * toolbar attached to the arguments.
 */
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using EvlaTix.KMLib;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using EvlaTix.ViewerPluginBase.FuncArgses;
using System.IO.Ports;
namespace EvlaTix.KMV.Remotes {
	internal static class RemoteView {
		public static void Show(string? mcId = null) {
			if(mcId == null) {
				mcId = SelectMc(mcId);
			}
			var args = new ShowWebArgs() {
				Url = CreateUrl(mcId),
				Title = ResStr(1),
				DisableToolPanel = false,
				NavigationVisible = false,
				FormIcon = Properties.Resources.RemoteIcon
			};
			var toolBar = new ToolBar();
			args.ToolBarCustomControl = toolBar;
			var seq = Program.PluginMng.ShowWeb(args);
			// These are set only after ShowWeb returns, because that call supplies the sequence
			// value.
			toolBar.Seq = seq;
			toolBar.McId = mcId;
		}
		/// <summary>
		/// McIdパラメータとして受けたマシンIDを補正する。
		/// </summary>
		/// <param name="mcId">McIdパラメータ。</param>
		public static string? SelectMc(string? mcId) {
			var mcs = new MachineInfos();
			mcs.Refresh(false);
			var mcList = mcs.Where(x => x.IsRemoteCameraEnabled).ToList();
			// A null ID, or one matching no camera-enabled machine, leaves nothing preselected.
			var selectedItem = mcId == null ? null : mcList.FirstOrDefault(x => x.McId == mcId);
			return mcList
				.SelectItem(Program.MainForm, selectedItem, true, null)
				.IfNullThenCancel().McId;
		}
		public static string CreateUrl(string mcId) {
			var url = Program.Service.GetWebAppUrlBase();
			url += ResString.Language;
			url += "/RealtimeOperatingStatus/RemoteOperationIndex";
			// A null machine ID or user name becomes an empty query value.
			url += "?McId=" + System.Uri.EscapeDataString(mcId ?? "");
			url += "&LoginId=" + System.Uri.EscapeDataString(Program.Service.OperationUserName ?? "");
			url += "&LoginKey=" + Program.Service.LoginKey.EncodeToBytes().ToHexStr();
			url += "&ForMobile=false";
			return url;
		}
		private static string ResStr(int no) => Program.ResStr.Get(nameof(RemoteView), no);
	}
}
