/*
 * Event handlers for an editing control that picks target machines for a part and manages its spec
 * PDF, plus helpers that split and join mail addresses across two text boxes. Each editing handler
 * returns early when ReadOnly is set. Changes are followed by Draw(true) to refresh the view.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.ManageSpareParts.Ctrls {
	public partial class ExpendablePartsInfoCtrl : UserControl {

		private void btnSelectMcs_Click(object sender, EventArgs e) {
			// In read-only mode the current targets are only listed in a message box, one per
			// line.
			if(ReadOnly) {
				List<MachineInfoKey> list = Item.GetTargetMcs(Mcs);
				MsgBox.Show(
					string.Format(
						"{0}",
						(from x in list select x.McStr(", ")).JoinStr(
							"\n",
							x => ResStr(42) + x
						)
					),
					ResStr(43),
					MsgBoxButtons.OK
				);
				return;
			}
			List<MachineInfoKey> list_tmp = Item.GetTargetMcs(Mcs);
			var res = Mcs.Values.SelectItemsAndSuccess(
				this,
				false,
				list_tmp,
				true,
				ExpendablePartsInfo.TargetMcsCountLimit,
				true,
				x => x.MajorType.IsVirtual().Not(),
				false,
				6,
				true
				);
			// A cancelled or failed selection leaves TargetMcIds unchanged.
			if(res.IsFail) {
				return;
			}
			// Ids are stored sorted, so the same set always compares and displays in one order.
			Item.TargetMcIds = (from x in res.Value select x.McId).OrderBy().ToList();
			Draw(true);
		}

		private void lblSpecPdf_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e) {
			if(Item.SpecPdfFileName.IsNullOrWhiteSpace()) {
				return;
			}
			Draw(true);
			// The callback redraws once the open sequence completes.
			SpecPdfSeq.Open(Item, () => {
				Draw(true);
			});
		}

		private void btnDeleteSpecPdf_Click(object sender, EventArgs e) {
			if(ReadOnly) {
				return;
			}
			Draw(true);
			SpecPdfSeq.Delete(Item);
			Draw(true);
		}

		private void btnAddSpecPdf_Click(object sender, EventArgs e) {
			if(ReadOnly) {
				return;
			}
			Draw(true);
			SpecPdfSeq.Register(this, Item);
			Draw(true);
		}

		// An address is edited in two boxes: the part before the '@' and the domain after it.
		private static void SetMailAddress(TextBox body, TextBox domain, string address) {
			// Splitting at the last '@' means "a@b@c" gives body "a@b" and domain "c"; null yields
			// an empty body.
			var i = (address ?? "").LastIndexOf('@');
			body.Text = i < 0 ? address ?? "" : address.Substring(0, i);
			domain.Text = i < 0 ? "" : address.Substring(i + 1);
		}

		private static void GetMailAddress(TextBox body, TextBox domain, Action<string> setAddress) {
			// Only both boxes blank gives ""; a blank domain alone still yields "body@".
			setAddress(body.Text.Trim().IsNullOrWhiteSpace() && domain.Text.Trim().IsNullOrWhiteSpace() ? "" : body.Text.Trim() + "@" + domain.Text.Trim());
		}

		private static string ResStr(int no) =>
			ViewerPlugin.ResStr.Get("ExpendablePartsInfoCtrl", no);

		protected override void Dispose(bool disposing) {
			if(disposing && components != null) {
				components.Dispose();
			}

			base.Dispose(disposing);
		}
	}
}
