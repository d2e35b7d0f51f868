// Stand-in for the server's transfer robot links (part 019, the logger's 071): the robot-to-machine link rows of
// transfer_links.tsv (a link's config string with its line breaks as \n), the robots' states of transfer_states.tsv
// (as the logger sends them), and the robot actions sent to a robot's logger, kept in transfer_robot_actions.csv,
// whence the robot's logger takes them up as its callback's robot controls when it polls (the server does not
// drive the robot itself).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchTransferLinkInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchTransferLinkInfoResponse")]
        List<TransferLinkInfo> SearchTransferLinkInfo(string loginKey, SearchTransferLinkInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateTransferLinkInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateTransferLinkInfoResponse")]
        void UpdateTransferLinkInfo(string loginKey, UpdateTransferLinkInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteTransferLinkInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteTransferLinkInfoResponse")]
        void DeleteTransferLinkInfo(string loginKey, DeleteTransferLinkInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchTransferState", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchTransferStateResponse")]
        List<TransferRobotArmStateInfo> SearchTransferState(string loginKey, SearchTransferStateArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateTransferState", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateTransferStateResponse")]
        void UpdateTransferState(string loginKey, UpdateTransferStateArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetCallbackNotifications2", ReplyAction = MainServiceNs.Ns + "/IMainService/GetCallbackNotifications2Response")]
        List<byte[]> GetCallbackNotifications2(string loginKey, GalleVio.GetCallbackNotificationsArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SendTransferRobotAction", ReplyAction = MainServiceNs.Ns + "/IMainService/SendTransferRobotActionResponse")]
        void SendTransferRobotAction(string loginKey, SendTransferRobotActionArgs args);
    }

    public partial class MainService
    {
        const string TransferLinksFile = "transfer_links.tsv", TransferStatesFile = "transfer_states.tsv", TransferActionsFile = "transfer_robot_actions.csv";

        static string Escape(string s) => (s ?? "").Replace("\\", "\\\\").Replace("\t", "\\t").Replace("\n", "\\n");
        static string Unescape(string s) => s.Replace("\\n", "\n").Replace("\\t", "\t").Replace("\\\\", "\\");

        List<string[]> ReadTsv(string file)
        {
            var path = Path.Combine(Store.Dir, file);
            return !File.Exists(path) ? new List<string[]>() : File.ReadAllLines(path)
                .Where(x => x.Trim().Length > 0 && !x.StartsWith("#")).Select(x => x.Split('\t').Select(Unescape).ToArray()).ToList();
        }

        void WriteTsv(string file, IEnumerable<string[]> rows)
        {
            var path = Path.Combine(Store.Dir, file);
            var header = File.Exists(path) ? File.ReadAllLines(path).TakeWhile(x => x.StartsWith("#")).ToList() : new List<string>();
            File.WriteAllLines(path, header.Concat(rows.Select(r => string.Join("\t", r.Select(Escape)))));
        }

        // Id, InfoName, TransferRobotId, TargetMcIdsStr, UpdateDate (ISO with offset), EditedUser, IsEnabled, IsMcLinkActEnabled, ConfigByte
        List<TransferLinkInfo> ReadTransferLinks() => ReadTsv(TransferLinksFile).Select(r => new TransferLinkInfo
        {
            Id = r[0], InfoName = r[1], TransferRobotId = r[2], TargetMcIdsStr = r[3], UpdateDate = DateTimeOffset.Parse(r[4]),
            EditedUser = r[5], IsEnabled = bool.Parse(r[6]), IsMcLinkActEnabled = bool.Parse(r[7]), ConfigByte = r[8],
        }).ToList();

        void WriteTransferLinks(IEnumerable<TransferLinkInfo> links) => WriteTsv(TransferLinksFile, links.Select(x => new[]
        {
            x.Id, x.InfoName, x.TransferRobotId, x.TargetMcIdsStr, x.UpdateDate.ToString("o"), x.EditedUser,
            x.IsEnabled.ToString(), x.IsMcLinkActEnabled.ToString(), x.ConfigByte,
        }));

        /// <summary>The links of the robots asked for (all when none is named)</summary>
        public List<TransferLinkInfo> SearchTransferLinkInfo(string loginKey, SearchTransferLinkInfoArgs args)
        {
            Get(loginKey);
            lock (TransferLinksFile)
                return ReadTransferLinks().Where(x => args?.McIds == null || args.McIds.Count == 0 || args.McIds.Contains(x.TransferRobotId)).ToList();
        }

        /// <summary>Stores the link sent (a new one, without an id, gets one), stamped with the time and the user</summary>
        public void UpdateTransferLinkInfo(string loginKey, UpdateTransferLinkInfoArgs args)
        {
            var user = Get(loginKey).User.Id;
            var link = args.Data;
            if (string.IsNullOrEmpty(link.Id)) link.Id = Guid.NewGuid().ToString("N");
            (link.UpdateDate, link.EditedUser) = (DateTimeOffset.Now, user);
            lock (TransferLinksFile)
                WriteTransferLinks(ReadTransferLinks().Where(x => x.Id != link.Id).Concat(new[] { link }));
        }

        public void DeleteTransferLinkInfo(string loginKey, DeleteTransferLinkInfoArgs args)
        {
            Get(loginKey);
            lock (TransferLinksFile)
                WriteTransferLinks(ReadTransferLinks().Where(x => !(args.Ids ?? new List<string>()).Contains(x.Id)));
        }

        // Id, McId, UpdateDate, TransferRobotOperationTypeInt, StatusDetail
        List<TransferRobotArmStateInfo> ReadTransferStates() => ReadTsv(TransferStatesFile).Select(r => new TransferRobotArmStateInfo
        {
            Id = r[0], McId = r[1], UpdateDate = DateTime.Parse(r[2]), TransferRobotOperationTypeInt = r[3], StatusDetail = r[4],
        }).ToList();

        public List<TransferRobotArmStateInfo> SearchTransferState(string loginKey, SearchTransferStateArgs args)
        {
            Get(loginKey);
            lock (TransferStatesFile)
                return ReadTransferStates().Where(x => args?.McIds == null || args.McIds.Contains(x.McId)).ToList();
        }

        /// <summary>A robot's logger sends its state: it replaces that robot's last one</summary>
        public void UpdateTransferState(string loginKey, UpdateTransferStateArgs args)
        {
            Get(loginKey);
            var state = args.State;
            if (string.IsNullOrEmpty(state.Id)) state.Id = state.McId;
            state.UpdateDate = DateTime.Now;
            lock (TransferStatesFile)
                WriteTsv(TransferStatesFile, ReadTransferStates().Where(x => x.McId != state.McId).Concat(new[] { state })
                    .Select(x => new[] { x.Id, x.McId, x.UpdateDate.ToString("s"), x.TransferRobotOperationTypeInt, x.StatusDetail }));
        }

        /// <summary>Keeps the action for the robot's logger: time, robot, action, user</summary>
        public void SendTransferRobotAction(string loginKey, SendTransferRobotActionArgs args)
        {
            var user = Get(loginKey).User.Id;
            lock (TransferActionsFile)
                File.AppendAllLines(Path.Combine(Store.Dir, TransferActionsFile),
                    new[] { string.Join(",", DateTime.Now.ToString("s"), args.TransferRobotId, args.ActionType, user) });
        }

        /// <summary>
        /// The callback notifications of the polling session's machine: the robot actions kept for it and not yet taken
        /// (each then marked "sent" in a fifth column), as robot controls
        /// </summary>
        public List<byte[]> GetCallbackNotifications2(string loginKey, GalleVio.GetCallbackNotificationsArgs args)
        {
            Get(loginKey);
            var path = Path.Combine(Store.Dir, TransferActionsFile);
            lock (TransferActionsFile)
            {
                var rows = File.Exists(path) ? File.ReadAllLines(path).Select(x => x.Split(',')).ToList() : new List<string[]>();
                var due = rows.Where(r => r.Length == 4 && r[1] == args.McId).ToList();
                if (due.Count > 0) File.WriteAllLines(path, rows.Select(r => string.Join(",", due.Contains(r) ? r.Concat(new[] { "sent" }) : r)));
                return due.Select(r =>
                {
                    var ini = new Ralvero.Common.Data.IniOnMemory();
                    new GalleVio.Callbacks.CallbackNotifyInfo { McId = r[1], Type = GalleVio.CallbackNotifyType.TransferRobotControl, CallbackId = "", EdgeDeviceId = "" }.Write(ini, true);
                    new GalleVio.Callbacks.TransferRobotControlNotifyInfo { ActionType = (GalleVio.TransferRobots.TransferRobotControlType)Enum.Parse(typeof(GalleVio.TransferRobots.TransferRobotControlType), r[2]) }.Write(ini, true);
                    return ini.ToBytes();
                }).ToList();
            }
        }
    }
}
