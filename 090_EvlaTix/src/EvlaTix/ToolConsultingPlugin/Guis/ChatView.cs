using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolConsultingPlugin.Guis
{
	/// <summary>The consulting's chat beside the wizard: the thread's messages and a box to send one</summary>
	class ChatView : UserControl
	{
		ConsultingSeq Seq { get; set; }

		readonly ListBox lstMessages = new ListBox { Dock = DockStyle.Fill, Name = "lstMessages", IntegralHeight = false };
		readonly TextBox txtMessage = new TextBox { Dock = DockStyle.Fill, Name = "txtMessage", Multiline = true };
		readonly KmButton btnSend = new KmButton { Dock = DockStyle.Right, Name = "btnSend", Width = 80 };

		public ChatView()
		{
			var pnlSend = new Panel { Dock = DockStyle.Bottom, Height = 60 };
			pnlSend.Controls.Add(txtMessage);
			pnlSend.Controls.Add(btnSend);
			Controls.Add(lstMessages);
			Controls.Add(pnlSend);
			btnSend.Click += btnSend_Click;
		}

		public void Init(ConsultingSeq seq)
		{
			Seq = seq;
			btnSend.Text = ResStr(1);
		}

		public void Draw()
		{
			if (Seq == null) return;
			var lines = Seq.Messages.Select(x => $"{x.CreaterName}: {x.Text}").ToList();
			if (lines.SequenceEqual(lstMessages.Items.Cast<string>())) return;
			lstMessages.Items.Clear();
			lstMessages.Items.AddRange(lines.ToArray());
			// A thread not yet opened by the server has no id: nothing can be sent to it
			btnSend.Enabled = !string.IsNullOrEmpty(Seq.Info.ChatThreadId);
		}

		void btnSend_Click(object sender, EventArgs e)
		{
			if (string.IsNullOrEmpty(Seq.Info.ChatThreadId))
			{
				MsgBox.Show(ResStr(2));
				return;
			}
			Seq.AddMessage(new MessageSendInfo { Text = txtMessage.Text });
			txtMessage.Text = "";
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ChatView), no);
	}
}
