// Stand-in for the server's tool consulting (090): the consultings, one XML file each in tool_consultings/
// (their contract form), listed to the client, the maker and the users of the machine's company; an update
// stores what the screen sends, stamps its date and steps its state (tried once every item's trial has its
// result), and refuses (IsSuccesss false, the stored one back) one based on an older copy; a requested one gets
// its chat thread in chat_threads.tsv (the maker chat's file: client and maker post and read there) and one approval
// token for each side in tool_consulting_approvals.tsv (token, id, side, login: what the server's approval mails carry);
// ApproveToolConsultingInfo sets that side's Approved for its own user, which an update keeps (the server's alone); the makers
// of tool_consulting_makers.csv; a consulting's files in tool_consulting_files/<machine>/<file id>; the mail
// addresses copied in tool_consulting_recipients/<id>.txt.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;
using EvlaTix.KMLib.ToolConsultings;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolConsultingInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolConsultingInfosResponse")]
        List<ToolConsultingInfo> GetToolConsultingInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolConsultingInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolConsultingInfoResponse")]
        ToolConsultingInfo GetToolConsultingInfo(string loginKey, string id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateToolConsultingInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateToolConsultingInfoResponse")]
        UpdateToolConsultingInfoResult UpdateToolConsultingInfo(string loginKey, UpdateToolConsultingInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteToolConsultingInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteToolConsultingInfoResponse")]
        void DeleteToolConsultingInfo(string loginKey, string id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolConsultingMakers", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolConsultingMakersResponse")]
        GetToolConsultingMakersResult GetToolConsultingMakers(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddToolConsultingFile", ReplyAction = MainServiceNs.Ns + "/IMainService/AddToolConsultingFileResponse")]
        void AddToolConsultingFile(string loginKey, AddToolConsultingFileArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/RemoveToolConsultingFile", ReplyAction = MainServiceNs.Ns + "/IMainService/RemoveToolConsultingFileResponse")]
        void RemoveToolConsultingFile(string loginKey, RemoveToolConsultingFileArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolConsultingFile", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolConsultingFileResponse")]
        byte[] GetToolConsultingFile(string loginKey, GetToolConsultingFileArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolConsultingRecipientInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolConsultingRecipientInfoResponse")]
        ToolConsultingRecipientInfo GetToolConsultingRecipientInfo(string loginKey, string id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateToolConsultingRecipientInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateToolConsultingRecipientInfoResponse")]
        void UpdateToolConsultingRecipientInfo(string loginKey, string id, ToolConsultingRecipientInfo info);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ApproveToolConsultingInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/ApproveToolConsultingInfoResponse")]
        void ApproveToolConsultingInfo(string loginKey, string token);
    }

    public partial class MainService
    {
        const string ToolConsultingsDir = "tool_consultings";

        string ToolConsultingPath(string id) => Path.Combine(Store.Dir, ToolConsultingsDir, Path.GetFileName(id) + ".xml");

        List<ToolConsultingInfo> ReadToolConsultings()
        {
            var dir = Path.Combine(Store.Dir, ToolConsultingsDir);
            if (!Directory.Exists(dir)) return new List<ToolConsultingInfo>();
            return Directory.GetFiles(dir, "*.xml").Select(f =>
            {
                using (var stream = File.OpenRead(f))
                    return (ToolConsultingInfo)new DataContractSerializer(typeof(ToolConsultingInfo)).ReadObject(stream);
            }).ToList();
        }

        void WriteToolConsulting(ToolConsultingInfo info)
        {
            Directory.CreateDirectory(Path.Combine(Store.Dir, ToolConsultingsDir));
            using (var stream = File.Create(ToolConsultingPath(info.Id)))
                new DataContractSerializer(typeof(ToolConsultingInfo)).WriteObject(stream, info);
        }

        /// <summary>The client's, the maker's and those of the users of the machine's company</summary>
        public List<ToolConsultingInfo> GetToolConsultingInfos(string loginKey)
        {
            var user = Get(loginKey).User;
            bool Mine(ToolConsultingInfo x) => x.Client.LoginId.Equals(user.Id, StringComparison.OrdinalIgnoreCase)
                || x.Maker.LoginId.Equals(user.Id, StringComparison.OrdinalIgnoreCase) || x.Mc.Company == user.Company;
            lock (ToolConsultingsDir)
                return ReadToolConsultings().Where(Mine).ToList();
        }

        public ToolConsultingInfo GetToolConsultingInfo(string loginKey, string id) =>
            GetToolConsultingInfos(loginKey).FirstOrDefault(x => x.Id == id) ?? throw new FaultException("No such consulting.");

        public UpdateToolConsultingInfoResult UpdateToolConsultingInfo(string loginKey, UpdateToolConsultingInfoArgs args)
        {
            var user = Get(loginKey).User;
            var info = args.Info;
            lock (ToolConsultingsDir)
            {
                var stored = info.Id == "" ? null : ReadToolConsultings().FirstOrDefault(x => x.Id == info.Id);
                // Another user stored it since this copy was read: the stored one comes back
                if (stored != null && stored.UpdateDate != info.UpdateDate)
                    return new UpdateToolConsultingInfoResult { Info = stored, IsSuccesss = false };
                if (info.Id == "") info.Id = Guid.NewGuid().ToString("N");
                info.Client.Approved = stored?.Client.Approved ?? false;
                info.Maker.Approved = stored?.Maker.Approved ?? false;
                // A requested consulting gets its chat thread between the client and the maker (chat_threads.tsv) and the sides' approval tokens
                if (info.Requested && info.ChatThreadId == "")
                    lock (ChatThreadsFile)
                    {
                        info.ChatThreadId = "tc-" + info.Id;
                        File.AppendAllText(Path.Combine(Store.Dir, ChatThreadsFile), string.Join("\t", info.ChatThreadId, info.Client.LoginId, info.Client.UserName,
                            info.Client.MailAddress, "", info.Maker.LoginId, info.Mc.McId, "EstimationWait", DateTimeOffset.Now.ToString("o")) + Environment.NewLine);
                        File.AppendAllLines(ApprovalsPath, new[] { ("Client", info.Client.LoginId), ("Maker", info.Maker.LoginId) }
                            .Select(x => string.Join("\t", Guid.NewGuid().ToString("N"), info.Id, x.Item1, x.Item2)));
                    }
                info.UpdateDate = DateTime.Now;
                var item = args.ItemIndex >= 0 && args.ItemIndex < info.Items.Count ? info.Items[args.ItemIndex] : null;
                if (args.ForProposal && item != null) { item.Proposal.UpdateDate = info.UpdateDate; item.Proposal.UpdateUser = user.Id; }
                if (args.ForTrial && item != null) { item.Trial.UpdateDate = info.UpdateDate; item.Trial.UpdateUser = user.Id; }
                if (args.ForNextProposal && item != null)
                {
                    // The tried proposal goes to the item's history and a new one starts from it
                    item.Histories.Add(new ToolConsultingProposalHistory { Proposal = item.Proposal, Trial = item.Trial, UpdateDate = info.UpdateDate });
                    var next = new ToolConsultingProposalInfo();
                    next.Tool.CopyFrom(item.Proposal.Tool);
                    next.ProcessConfig.CopyFrom(item.Proposal.ProcessConfig);
                    item.Proposal = next;
                    item.Trial = new ToolConsultingTrialInfo();
                }
                if (args.ForChangeCurrent && item != null)
                    item.CurrentHistories.Add(new ToolConsultingCurrentHistory { Current = item.Current, UpdateDate = info.UpdateDate });
                info.State = args.ForCompleted ? ToolConsultingState.Completed
                    : args.ForStarted ? ToolConsultingState.Consulting
                    : info.Items.Any() && info.Items.All(x => x.Trial.State.IsTried()) ? ToolConsultingState.Tried
                    : info.Items.Any(x => x.Trial.State != ToolConsultingTrialState.None) ? ToolConsultingState.Trial
                    : info.Items.Any(x => x.Proposal.Completed) ? ToolConsultingState.Proposed
                    : info.Requested ? ToolConsultingState.ShareWait
                    : ToolConsultingState.Setting;
                WriteToolConsulting(info);
                return new UpdateToolConsultingInfoResult { Info = info, IsSuccesss = true };
            }
        }

        string ApprovalsPath => Path.Combine(Store.Dir, "tool_consulting_approvals.tsv");

        /// <summary>The side that the token was given to approves the sharing, by its own user</summary>
        public void ApproveToolConsultingInfo(string loginKey, string token)
        {
            var user = Get(loginKey).User;
            lock (ToolConsultingsDir)
            {
                var row = (File.Exists(ApprovalsPath) ? File.ReadAllLines(ApprovalsPath) : new string[0]).Select(l => l.Split('\t'))
                    .FirstOrDefault(r => r[0] == token) ?? throw new FaultException("No such approval.");
                if (!row[3].Equals(user.Id, StringComparison.OrdinalIgnoreCase)) throw new FaultException("The approval is another user's.");
                var info = ReadToolConsultings().FirstOrDefault(x => x.Id == row[1]) ?? throw new FaultException("No such consulting.");
                (row[2] == "Client" ? info.Client : info.Maker).Approved = true;
                WriteToolConsulting(info);
            }
        }

        public void DeleteToolConsultingInfo(string loginKey, string id)
        {
            var info = GetToolConsultingInfo(loginKey, id);
            if (!info.Client.LoginId.Equals(Get(loginKey).User.Id, StringComparison.OrdinalIgnoreCase))
                throw new FaultException("Only the client deletes a consulting.");
            lock (ToolConsultingsDir)
                File.Delete(ToolConsultingPath(id));
        }

        public GetToolConsultingMakersResult GetToolConsultingMakers(string loginKey)
        {
            Get(loginKey);
            var file = Path.Combine(Store.Dir, "tool_consulting_makers.csv");
            return new GetToolConsultingMakersResult
            {
                Items = (File.Exists(file) ? File.ReadAllLines(file) : new string[0]).Where(l => l.Trim() != "" && !l.StartsWith("#"))
                    .Select(l => l.Split(',')).Select(r => new GetToolConsultingMakersResultItem { LoginId = r[0].Trim(), Name = r[1].Trim() }).ToList(),
            };
        }

        string ToolConsultingFilePath(string loginKey, string mcId, string fileId)
        {
            Get(loginKey);
            var dir = Path.Combine(Store.Dir, "tool_consulting_files", Path.GetFileName(mcId ?? ""));
            Directory.CreateDirectory(dir);
            return Path.Combine(dir, Path.GetFileName(fileId ?? ""));
        }

        public void AddToolConsultingFile(string loginKey, AddToolConsultingFileArgs args) =>
            File.WriteAllBytes(ToolConsultingFilePath(loginKey, args.McId, args.FileId.ToString()), args.Bytes ?? new byte[0]);

        public void RemoveToolConsultingFile(string loginKey, RemoveToolConsultingFileArgs args) =>
            File.Delete(ToolConsultingFilePath(loginKey, args.McId, args.FileId));

        public byte[] GetToolConsultingFile(string loginKey, GetToolConsultingFileArgs args)
        {
            var path = ToolConsultingFilePath(loginKey, args.McId, args.FileId);
            return File.Exists(path) ? File.ReadAllBytes(path) : throw new FaultException("No such file.");
        }

        string RecipientsPath(string loginKey, string id)
        {
            GetToolConsultingInfo(loginKey, id);
            var dir = Path.Combine(Store.Dir, "tool_consulting_recipients");
            Directory.CreateDirectory(dir);
            return Path.Combine(dir, Path.GetFileName(id) + ".txt");
        }

        public ToolConsultingRecipientInfo GetToolConsultingRecipientInfo(string loginKey, string id)
        {
            var path = RecipientsPath(loginKey, id);
            return new ToolConsultingRecipientInfo { MailAddresses = File.Exists(path) ? File.ReadAllLines(path).Where(x => x.Trim() != "").ToList() : new List<string>() };
        }

        public void UpdateToolConsultingRecipientInfo(string loginKey, string id, ToolConsultingRecipientInfo info) =>
            File.WriteAllLines(RecipientsPath(loginKey, id), info.MailAddresses);
    }
}
