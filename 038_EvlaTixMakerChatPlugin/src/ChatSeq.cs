/*
 * Holds the chat state for one chat form: the thread list, the selected thread and that thread's
 * messages, all loaded through Program.Viewer.Service. Show, Refresh and AddMessage reload that
 * state inside Skin.Async/Skin.Progress and then redraw the form with DrawAll. Selecting a thread
 * always reloads its messages, and the form is told only when the thread Id actually changes.
 * MessageSendInfo collects the text, target state and attachments for one send, which AddMessage
 * turns into AddChatMessageArgs.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using GalleVio.ServiceArgses;
using System.Collections.ObjectModel;
using System.Drawing.Imaging;
using System.IO;
using GalleVio.Chats;
using GalleVio;

namespace EvlaTix.MakerChatPlugin
{
	/// <summary>
	/// Its State starts as the selected thread's state, so an untouched send keeps the thread state
	/// as it is.
	/// </summary>
	internal class MessageSendInfo
	{
		public ChatThreadState State { get; set; }
		private ChatSeq Seq { get; }
		public string Text { get; set; } = "";
		public List<(string fileName, byte[] bytes)> Attachments { get; } = new();
		public MessageSendInfo(ChatSeq seq)
		{
			this.Seq = seq;
			this.State = Seq.SelectedThread.State;
		}
		public void Validate()
		{
			// Falls back to the thread's current state when the chosen one is not allowed for the
			// operation user.
			if (!CanChangeState(State)) State = Seq.SelectedThread.State;
		}
		/// <summary>
		/// Keeping the current state is always allowed; any other state is decided by the thread
		/// for the operation user.
		/// </summary>
		public bool CanChangeState(ChatThreadState state) => state == Seq.SelectedThread.State || Seq.SelectedThread.CanChangeState(state, Program.Viewer.Service.OperationUserName);
	}
	internal class ChatSeq
	{
		private ChatForm Form { get; }
		public bool IsMessageAddable { get; private set; } = false;
		public ReadOnlyCollection<ChatThread> Threads { get; private set; } = new List<ChatThread>().AsReadOnly();
		public ChatThread SelectedThread { get; private set; } = ChatThread.Empty;
		public ReadOnlyCollection<ChatMessage> Messages { get; private set; } = new List<ChatMessage>().AsReadOnly();
		public ChatSeq()
		{
			Form = new ChatForm(this);
		}
		public void Show(string threadId = "")
		{
			Program.Viewer.AddChildForm(Form);

			Skin.Async(() => Skin.Progress(ResStr(1), () =>
			{
				Refresh();
				if (!threadId.IsNullOrEmpty())
				{
					this.SetSelectedThread(threadId, true);
				}
				Form.DrawAll();
			}));
		}
		public void Refresh()
		{
			Threads = Program.Viewer.Service.GetChatThreads().AsReadOnly();
			// Keeps the selection by Id across reloads; if that thread is gone or nothing was
			// selected yet, the last thread is chosen, or Empty when the list is empty.
			var thread = Threads.FirstOrDefault(x => x.Id == SelectedThread.Id, ChatThread.Empty);
			if (!thread.Valid) thread = Threads.LastOrDefault(ChatThread.Empty);
			// Passes force so the messages reload even when the same thread stays selected.
			SetSelectedThread(thread, true);
		}
		public void SetSelectedThread(string threadId, bool force)
		{
			var s = Threads.FirstOrDefault(x => x.Id == threadId, ChatThread.Empty);
			SetSelectedThread(s, force);
		}
		public void SetSelectedThread(ChatThread thread, bool force)
		{
			var isChanged = thread.Id != SelectedThread.Id;
			// With force and an unchanged Id, the messages still reload but OnThreadChanged is not
			// raised.
			if (!isChanged && !force) return;

			SelectedThread = thread;
			RefreshMessages();
			if (isChanged) Form?.OnThreadChanged();
		}
		private void RefreshMessages()
		{
			var result = Program.Viewer.Service.GetChatMessages(SelectedThread.Id);
			Messages = result.Messageses.AsReadOnly();
			IsMessageAddable = result.IsAddable;
		}
		public void AddMessage(MessageSendInfo info)
		{
			// Blank or whitespace-only text stops the send before any arguments are built.
			if (info.Text.IsNullOrWhiteSpace())
				Program.ThrowException(ResStr(2));
			var args = new AddChatMessageArgs();
			args.ThreadId = SelectedThread.Id;
			args.Text = info.Text;
			args.State = info.State;
			// A state equal to the current one is sent as null, so the server gets a change only
			// when there is one.
			if (SelectedThread.State == args.State) args.State = null;
			args.CreaterName = Program.Viewer.Config.App.PersonalName;
			args.Attachments.CopyFrom(info.Attachments);

			Skin.Async(() => Skin.Progress(ResStr(5), () =>
			{
				Program.Viewer.Service.AddChatMessage(args);
				// Reloads threads as well as messages, because a sent state change can alter the
				// thread list.
				Refresh();
				Form.DrawAll();
			}));
		}
		public void OpenAttachment(string attachmentName, byte[] bytes)
		{
			// Only the last path segment of the attachment name is kept, so the file is written
			// inside the download folder.
			var file = DownloadDir.GetFile(Path.GetFileName(attachmentName)).ToUniqueName();
			file.WriteAllBytes(bytes);
			System.Diagnostics.Process.Start(file.FullName);
		}
		private static DirectoryInfo DownloadDir
		{
			get
			{
				var dir = Program.Viewer.DocPath.ToDir().GetDirectory("MakerChatDocuments");
				// Runs on every access; DirectoryInfo.Create does nothing when the folder already
				// exists.
				dir.Create();
				return dir;
			}
		}
		public static string GetName(string? langage = null)
		{
			// Returns resource 3 on a maker machine and resource 4 otherwise.
			if (!Program.Viewer.ServerInfo.IsMachineMaker)
				return ResStr(4, langage);
			return ResStr(3, langage);
		}
		private static string ResStr(int no, string? langage = null)
		{
			// A null language falls back to the current ResString.Language.
			if (langage is null) langage = ResString.Language;
			return ViewerPlugin.ResStr.Get(nameof(ChatSeq), no, langage);
		}
	}
}
