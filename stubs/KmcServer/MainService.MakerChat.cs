// Stand-in for the server's maker chat (GetChatThreads, GetChatMessages, AddChatMessage): the threads of
// chat_threads.tsv whose creator or partner is the session's user, with their machine from machines.csv; the
// messages of chat_messages.tsv (a text's line breaks written \n); a message's attachments kept as files in
// chat_attachments/. A message may move its thread to a state the thread's rules (ChatThread.CanChangeState) allow.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.Chats;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetChatThreads", ReplyAction = MainServiceNs.Ns + "/IMainService/GetChatThreadsResponse")]
        List<ChatThread> GetChatThreads(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetChatMessages", ReplyAction = MainServiceNs.Ns + "/IMainService/GetChatMessagesResponse")]
        GetChatMessagesResult GetChatMessages(string loginKey, string threadId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddChatMessage", ReplyAction = MainServiceNs.Ns + "/IMainService/AddChatMessageResponse")]
        void AddChatMessage(string loginKey, AddChatMessageArgs args);
    }

    public partial class MainService
    {
        const string ChatThreadsFile = "chat_threads.tsv", ChatMessagesFile = "chat_messages.tsv";

        public List<ChatThread> GetChatThreads(string loginKey)
        {
            var user = Get(loginKey).User.Id;
            lock (ChatThreadsFile)
                return ReadChatThreads().Where(x => x.IsCreater(user) || x.PartnerId.Equals(user, StringComparison.OrdinalIgnoreCase)).OrderBy(x => x.LastModifiedDate).ToList();
        }

        public GetChatMessagesResult GetChatMessages(string loginKey, string threadId)
        {
            var thread = GetChatThreads(loginKey).FirstOrDefault(x => x.Id == threadId);
            if (thread == null) return new GetChatMessagesResult();
            lock (ChatThreadsFile)
                return new GetChatMessagesResult
                {
                    Messageses = ChatRows(ChatMessagesFile).Where(r => r[1] == threadId).Select(r => new ChatMessage
                    {
                        Id = r[0], ThreadId = r[1], CreaterId = r[2], CreaterCompany = r[3], CreaterName = r[4],
                        CreateDate = DateTimeOffset.Parse(r[5], CultureInfo.InvariantCulture), Text = r[6].Replace("\\n", "\n"),
                        AttachmentNamesStr = r[7], AttachmentIdsStr = r[8],
                    }).OrderBy(x => x.CreateDate).ToList(),
                    // A cancelled or approved thread is closed
                    IsAddable = thread.State != ChatThreadState.Cancel && thread.State != ChatThreadState.Approval,
                };
        }

        public void AddChatMessage(string loginKey, AddChatMessageArgs args)
        {
            var user = Get(loginKey).User;
            var threads = GetChatThreads(loginKey);
            var thread = threads.FirstOrDefault(x => x.Id == args.ThreadId) ?? throw new FaultException("No such thread.");
            if (args.State != null && !thread.CanChangeState(args.State.Value, user.Id))
                throw new FaultException("The thread cannot change to " + args.State + ".");
            lock (ChatThreadsFile)
            {
                var attachments = (args.Attachments ?? new List<(string Name, byte[] Bytes)>()).Select(a =>
                {
                    var id = Guid.NewGuid().ToString("N");
                    Directory.CreateDirectory(Path.Combine(Store.Dir, "chat_attachments"));
                    File.WriteAllBytes(Path.Combine(Store.Dir, "chat_attachments", id), a.Bytes);
                    return (a.Name, Id: id);
                }).ToList();
                var message = new ChatMessage { CreaterMailAddress = "" };
                message.SetAttachments(attachments);
                File.AppendAllText(Path.Combine(Store.Dir, ChatMessagesFile), string.Join("\t", Guid.NewGuid().ToString("N"), thread.Id, user.Id, user.Company,
                    args.CreaterName ?? "", DateTimeOffset.Now.ToString("o"), (args.Text ?? "").Replace("\r", "").Replace("\n", "\\n"),
                    message.AttachmentNamesStr, message.AttachmentIdsStr) + Environment.NewLine);
                var all = ReadChatThreads();
                var stored = all.First(x => x.Id == thread.Id);
                stored.State = args.State ?? stored.State;
                stored.LastModifiedDate = DateTimeOffset.Now;
                var path = Path.Combine(Store.Dir, ChatThreadsFile);
                File.WriteAllLines(path, File.ReadAllLines(path).TakeWhile(x => x.StartsWith("#")).Concat(all.Select(x => string.Join("\t",
                    x.Id, x.CreaterId, x.CreaterName, x.CreaterMailAddress, x.CreaterTell, x.PartnerId, x.McId, x.State, x.LastModifiedDate.ToString("o")))));
            }
        }

        List<ChatThread> ReadChatThreads() => ChatRows(ChatThreadsFile).Select(r => new ChatThread
        {
            Id = r[0], CreaterId = r[1], CreaterName = r[2], CreaterMailAddress = r[3], CreaterTell = r[4], PartnerId = r[5], McId = r[6],
            McInfo = Store.Machines.FirstOrDefault(m => m.McId == r[6]) ?? new MachineInfoKey(),
            State = (ChatThreadState)Enum.Parse(typeof(ChatThreadState), r[7], true),
            LastModifiedDate = DateTimeOffset.Parse(r[8], CultureInfo.InvariantCulture),
        }).ToList();

        IEnumerable<string[]> ChatRows(string file)
        {
            var path = Path.Combine(Store.Dir, file);
            if (!File.Exists(path)) return Enumerable.Empty<string[]>();
            return File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.StartsWith("#")).Select(x => x.Split('\t')).ToList();
        }
    }
}
