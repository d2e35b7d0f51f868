using System;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolConsultings;

namespace EvlaTix.ToolConsultingPlugin.Guis
{
	/// <summary>The mail addresses that get a copy of the consulting's mails: one a line</summary>
	class RecipientMailsForm : KmDialogBase
	{
		readonly TextBox txtMails = new TextBox { Dock = DockStyle.Fill, Name = "txtMails", Multiline = true, ScrollBars = ScrollBars.Vertical };
		readonly KmButton btnOk = new KmButton { Dock = DockStyle.Right, Name = "btnOk", Width = 120 };

		public ToolConsultingRecipientInfo Info { get; }

		/// <summary>A completed consulting's recipients are only shown</summary>
		public bool ReadOnly { get; set; }

		public bool Changed { get; private set; }

		public RecipientMailsForm(ToolConsultingRecipientInfo info)
		{
			Info = info ?? new ToolConsultingRecipientInfo();
			Size = new System.Drawing.Size(500, 400);
			Text = ResStr(1);
			var lblCaption = new Label { Dock = DockStyle.Top, Height = 24, Text = ResStr(2) };
			var btnCancel = new KmButton { Dock = DockStyle.Right, Name = "btnCancel", Width = 120, Text = ResStr(4) };
			btnOk.Text = ResStr(3);
			pnlMain.Controls.Add(txtMails);
			pnlMain.Controls.Add(lblCaption);
			pnlMenu.Controls.Add(btnOk);
			pnlMenu.Controls.Add(btnCancel);
			txtMails.Text = string.Join(Environment.NewLine, Info.MailAddresses);
			btnOk.Click += (s, e) =>
			{
				var mails = txtMails.Lines.Select(x => x.Trim()).Where(x => x != "").Distinct().ToList();
				Changed = !mails.SequenceEqual(Info.MailAddresses);
				Info.MailAddresses = mails;
				DialogResult = DialogResult.OK;
			};
			btnCancel.Click += (s, e) => DialogResult = DialogResult.Cancel;
			Load += (s, e) =>
			{
				txtMails.ReadOnly = ReadOnly;
				btnOk.Enabled = !ReadOnly;
			};
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(RecipientMailsForm), no);
	}
}
