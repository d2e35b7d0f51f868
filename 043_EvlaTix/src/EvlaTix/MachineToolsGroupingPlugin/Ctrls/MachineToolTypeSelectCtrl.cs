/*
 * Offers a choice between machining and lathe machine tool types. After construction fills in the
 * button and label texts from resources, Init must hand over the sequence object, because each
 * button's click handler passes its type to that sequence.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.MachineToolsGroupingPlugin.Properties;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.MachineToolsGroupingPlugin.Ctrls {
	public partial class MachineToolTypeSelectCtrl : UserControl {
		MachineToolsGroupingSeq Seq { get; set; }
		public MachineToolTypeSelectCtrl() {
			InitializeComponent();
			// In design mode it stops here, so the designer shows the placeholder texts rather
			// than resource lookups.
			if (Program.IsDesignMode)
				return;

			Gui.Init(this);
			// 既存コントロールのタブストップ
			ControlMixIn.ChangeFont(this);
			ControlMixIn.RefreshTabIndex(this);
			btnSelectLathe.Text = ResStr(1);
			btnSelectMaching.Text = ResStr(2);
			label1.Text = ResStr(3);
		}
		/// <summary>
		/// Seq stays unset until this runs, and both click handlers call it.
		/// </summary>
		public void Init(MachineToolsGroupingSeq seq) {
			this.Seq = seq;
		}

		private void btnSelectMaching_Click(object sender, EventArgs e) {
			Seq.OnSelectMachineToolType(MachineToolType.Machining);
		}

		private void btnSelectLathe_Click(object sender, EventArgs e) {
			Seq.OnSelectMachineToolType(MachineToolType.Lathe);
		}

        /// <summary>
        /// リソース文字列を取得します。
        /// </summary>
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("MachineToolTypeSelectCtrl", no); }
	}
}
