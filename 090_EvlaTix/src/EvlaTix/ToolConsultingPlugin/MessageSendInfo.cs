using System.Collections.Generic;

namespace EvlaTix.ToolConsultingPlugin
{
	/// <summary>A chat message the user writes: its text and the files attached to it</summary>
	class MessageSendInfo
	{
		public string Text { get; set; } = "";

		public List<(string Name, byte[] Bytes)> Attachments { get; } = new List<(string Name, byte[] Bytes)>();
	}
}
