using System;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.ToolConsultingPlugin.Guis
{
	/// <summary>One page of the wizard on its own, in a dialog (editing a proposal, a tool, a process config or a trial)</summary>
	class SinglePageForm : KmDialogBase
	{
		readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill, Name = "navigationFrame" };

		public PageBase Page { get; }

		public SinglePageForm(ConsultingSeq seq, PageBase page)
		{
			Page = page;
			Size = new System.Drawing.Size(1280, 900);
			Text = ResStr(1);
			var btnOk = new KmButton { Dock = DockStyle.Right, Name = "btnOk", Width = 120, Text = ResStr(2) };
			var btnCancel = new KmButton { Dock = DockStyle.Right, Name = "btnCancel", Width = 120, Text = ViewerPlugin.ResStr.Get("", "Cancel") };
			pnlMenu.Controls.Add(btnOk);
			pnlMenu.Controls.Add(btnCancel);
			pnlMain.Controls.Add(navigationFrame);
			btnOk.Click += (s, e) =>
			{
				Page.ValidateAll();
				DialogResult = DialogResult.OK;
			};
			btnCancel.Click += (s, e) => DialogResult = DialogResult.Cancel;
			navigationFrame.Navigating += (s, e) => (e.Page as PageBase)?.OnNavigating(seq);
			navigationFrame.Navigate(page);
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SinglePageForm), no);
	}
}
