// Stand-in for the server's breakdown and repair status (SearchMcAccident2Infos, GetMcAccident2Info,
// UpdateMcAccident2Info, GetMcAccident2Document, GetAllMcAccident2StaffList, UpdateMcAccident2StaffList) and the mail
// groups (GetMailGroupInfos): the accidents, with their request, status and document list, in mc_accidents.json; each
// document's bytes in mc_accident_docs/<file id>; the staff lists in mc_accident_staff_lists.json; the mail groups in
// mail_groups.csv (Id, UserId, GroupName, CreatorMailAddress, addresses separated by ';'). Only the machines the
// session's user sees. A save based on an older copy than the stored one is refused as already edited unless forced.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.McAccidentStatus2;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using Newtonsoft.Json;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMailGroupInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMailGroupInfosResponse")]
        List<MailGroupInfo> GetMailGroupInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchMcAccident2Infos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchMcAccident2InfosResponse")]
        List<McAccident2Info> SearchMcAccident2Infos(string loginKey, SearchMcAccident2InfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcAccident2Info", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcAccident2InfoResponse")]
        McAccident2Info GetMcAccident2Info(string loginKey, string accidentId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateMcAccident2Info", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateMcAccident2InfoResponse")]
        UpdateMcAccident2InfoResult UpdateMcAccident2Info(string loginKey, UpdateMcAccident2InfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcAccident2Document", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcAccident2DocumentResponse")]
        McAccident2FileInfo GetMcAccident2Document(string loginKey, GetMcAccident2DocumentArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllMcAccident2StaffList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllMcAccident2StaffListResponse")]
        List<McAccident2StaffList> GetAllMcAccident2StaffList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateMcAccident2StaffList", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateMcAccident2StaffListResponse")]
        void UpdateMcAccident2StaffList(string loginKey, UpdateMcAccident2StaffListArgs args);
    }

    public partial class MainService
    {
        string AccidentsPath => Path.Combine(Store.Dir, "mc_accidents.json");
        string StaffListsPath => Path.Combine(Store.Dir, "mc_accident_staff_lists.json");
        string AccidentDocFile(string fileId) => Path.Combine(Store.Dir, "mc_accident_docs", fileId);

        List<T> ReadJson<T>(string path) =>
            File.Exists(path) ? JsonConvert.DeserializeObject<List<T>>(File.ReadAllText(path)) ?? new List<T>() : new List<T>();

        void WriteJson<T>(string path, List<T> items) => File.WriteAllText(path, JsonConvert.SerializeObject(items, Formatting.Indented));

        /// <summary>The accidents of the machines the session's user sees</summary>
        List<McAccident2Info> Accidents(string loginKey)
        {
            var mcIds = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            return ReadJson<McAccident2Info>(AccidentsPath).Where(x => mcIds.Contains(x.McId)).ToList();
        }

        public List<MailGroupInfo> GetMailGroupInfos(string loginKey)
        {
            Get(loginKey);
            var path = Path.Combine(Store.Dir, "mail_groups.csv");
            if (!File.Exists(path)) return new List<MailGroupInfo>();
            return File.ReadAllLines(path)
                .Where(x => x.Trim().Length > 0 && !x.StartsWith("#"))
                .Select(x => x.Split(','))
                .Select(r => new MailGroupInfo { Id = r[0], UserId = r[1], GroupName = r[2], CreatorMailAddress = r[3], RegisteredMailAddresses = r[4] })
                .ToList();
        }

        public List<McAccident2Info> SearchMcAccident2Infos(string loginKey, SearchMcAccident2InfoArgs args)
        {
            lock (Store)
                return Accidents(loginKey)
                    .Where(x => args.McIds.Contains(x.McId))
                    .Where(x => args.States.Count == 0 || args.States.Contains(x.State))
                    .Where(x => args.EndDate <= McAccident2Info.DefaultDate || x.OccuredDate >= args.EndDate)
                    .ToList();
        }

        public McAccident2Info GetMcAccident2Info(string loginKey, string accidentId)
        {
            lock (Store)
                return Accidents(loginKey).FirstOrDefault(x => x.Id == accidentId);
        }

        public UpdateMcAccident2InfoResult UpdateMcAccident2Info(string loginKey, UpdateMcAccident2InfoArgs args)
        {
            var accident = args.Accident;
            if (Visible(Get(loginKey).User, false).All(x => x.McId != accident.McId)) throw new FaultException("No such machine: " + accident.McId);
            lock (Store)
            {
                var all = ReadJson<McAccident2Info>(AccidentsPath);
                var stored = all.FirstOrDefault(x => x.Id == accident.Id && accident.Id != "");
                if (stored != null && stored.UpdatedDate != accident.UpdatedDate && !args.ForceOverwrite)
                    return new UpdateMcAccident2InfoResult { IsAlreadyEdited = true, Accident = stored };
                if (stored == null)
                {
                    accident.Id = Guid.NewGuid().ToString("N");
                    accident.RequestedDate = DateTimeOffset.Now;
                }
                else
                {
                    accident.Docs = stored.Docs;
                    all.Remove(stored);
                }
                var edit = args.DocsEdit ?? new McAccident2DocsEditInfo();
                Directory.CreateDirectory(Path.GetDirectoryName(AccidentDocFile("x")));
                foreach (var file in edit.AddDocs)
                {
                    File.WriteAllBytes(AccidentDocFile(file.Id), file.DataBytes ?? new byte[0]);
                    file.DataBytes = null;
                }
                accident.Docs.ApplyEdit(edit, out _, out var deleted);
                deleted.ForEach(x => File.Delete(AccidentDocFile(x.Id)));
                accident.UpdatedDate = DateTimeOffset.Now;
                all.Add(accident);
                WriteJson(AccidentsPath, all);
                return new UpdateMcAccident2InfoResult { Success = true, Accident = accident };
            }
        }

        public McAccident2FileInfo GetMcAccident2Document(string loginKey, GetMcAccident2DocumentArgs args)
        {
            lock (Store)
            {
                var file = GetMcAccident2Info(loginKey, args.AccidentId)?.Docs.Files.FirstOrDefault(x => x.Id == args.File?.Id);
                if (file == null) throw new FaultException("No such document: " + args.File?.Id);
                file.DataBytes = File.ReadAllBytes(AccidentDocFile(file.Id));
                return file;
            }
        }

        public List<McAccident2StaffList> GetAllMcAccident2StaffList(string loginKey)
        {
            Get(loginKey);
            lock (Store)
                return ReadJson<McAccident2StaffList>(StaffListsPath);
        }

        public void UpdateMcAccident2StaffList(string loginKey, UpdateMcAccident2StaffListArgs args)
        {
            var list = args.StaffList;
            lock (Store)
            {
                var all = ReadJson<McAccident2StaffList>(StaffListsPath);
                if (list.Id == "")
                {
                    list.Id = Guid.NewGuid().ToString("N");
                    list.CreatorLoginId = Get(loginKey).User.Id;
                }
                all.RemoveAll(x => x.Id == list.Id);
                all.Add(list);
                WriteJson(StaffListsPath, all);
            }
        }
    }
}
