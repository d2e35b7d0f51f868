// Stand-in for the server's standard cutting conditions: the conditions of the session user's company
// (standard_cutting_conditions.csv) searched by update date, edited under a session that locks them for the
// company (renewed by RecoverSessionLife, freed by EndSession or after 10 minutes without renewal), and where
// they apply (standard_cc_apply.csv: per company and data attribute, the users whose conditions apply by priority).
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.StandardCuttingConditions;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchStandardCuttingCondition", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchStandardCuttingConditionResponse")]
        StandardCuttingConditionList SearchStandardCuttingCondition(string loginKey, StandardCuttingConditionSearchArgs config);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/BeginEditingStandardCuttingCondition", ReplyAction = MainServiceNs.Ns + "/IMainService/BeginEditingStandardCuttingConditionResponse")]
        BeginEditingStandardCCResult BeginEditingStandardCuttingCondition(string loginKey, StandardCuttingConditionSearchArgs config);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateStandardCuttingCondition", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateStandardCuttingConditionResponse")]
        void UpdateStandardCuttingCondition(string loginKey, RemoteSessionId id, StandardCuttingConditionList conditionList);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/RecoverSessionLife", ReplyAction = MainServiceNs.Ns + "/IMainService/RecoverSessionLifeResponse")]
        void RecoverSessionLife(string loginKey, RemoteSessionId id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/EndSession", ReplyAction = MainServiceNs.Ns + "/IMainService/EndSessionResponse")]
        void EndSession(string loginKey, RemoteSessionId id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetStandardCCApplyInfoList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetStandardCCApplyInfoListResponse")]
        List<StandardCCApplyInfo> GetStandardCCApplyInfoList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateStandardCCApplyInfoList", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateStandardCCApplyInfoListResponse")]
        void UpdateStandardCCApplyInfoList(string loginKey, StandardCCApplyInfo info);
    }

    /// <summary>A row of standard_cc_apply.csv</summary>
    public class StandardCCApplyRow
    {
        public string Company { get; set; } = "";
        public int DataAttributeId { get; set; }
        public string Priority1UserName { get; set; } = "";
        public string Priority2UserName { get; set; } = "";
        public string Priority3UserName { get; set; } = "";
    }

    public partial class MainService
    {
        const string StandardCCFile = "standard_cutting_conditions.csv";
        const string StandardCCApplyFile = "standard_cc_apply.csv";
        static readonly TimeSpan EditSessionLife = TimeSpan.FromMinutes(10);

        /// <summary>An open edit session: its company, user, the ids it loaded and when it was last renewed</summary>
        class EditSession
        {
            public string Company;
            public string User;
            public HashSet<string> LoadedIds;
            public DateTime Renewed;
        }

        readonly Dictionary<Guid, EditSession> EditSessions = new Dictionary<Guid, EditSession>();

        List<StandardCuttingCondition> CompanyConditions(string company, StandardCuttingConditionSearchArgs config) =>
            ReadRecords<StandardCuttingCondition>(StandardCCFile)
                .Where(x => CompanyOf(x.OperationUser) == company)
                .Where(x => config == null || (x.UpdateDate.LocalDateTime >= config.StartDate && x.UpdateDate.LocalDateTime <= config.EndDate))
                .Select(x => { x.CreateCompany = company; return x; }).ToList();

        public StandardCuttingConditionList SearchStandardCuttingCondition(string loginKey, StandardCuttingConditionSearchArgs config)
        {
            var company = Get(loginKey).User.Company;
            lock (EditSessions)
                return new StandardCuttingConditionList { Items = CompanyConditions(company, config) };
        }

        public BeginEditingStandardCCResult BeginEditingStandardCuttingCondition(string loginKey, StandardCuttingConditionSearchArgs config)
        {
            var user = Get(loginKey).User;
            lock (EditSessions)
            {
                foreach (var old in EditSessions.Where(x => DateTime.UtcNow - x.Value.Renewed > EditSessionLife).Select(x => x.Key).ToList())
                    EditSessions.Remove(old);
                if (EditSessions.Values.Any(x => x.Company == user.Company))
                    return new BeginEditingStandardCCResult { IsErrorByLocked = true };
                var items = CompanyConditions(user.Company, config);
                var id = RemoteSessionId.Create();
                EditSessions[id.Id] = new EditSession { Company = user.Company, User = user.Id, LoadedIds = new HashSet<string>(items.Select(x => x.ID)), Renewed = DateTime.UtcNow };
                return new BeginEditingStandardCCResult { SessionId = id, Conditions = new StandardCuttingConditionList { Items = items } };
            }
        }

        EditSession OpenSession(string loginKey, RemoteSessionId id)
        {
            Get(loginKey);
            if (!EditSessions.TryGetValue(id.Id, out var session))
                throw new FaultException("The edit session has ended.");
            return session;
        }

        /// <summary>
        /// The conditions the session loaded are replaced by the ones sent: those it loaded and no longer sends are
        /// deleted, new or changed ones are stamped with the session's user and the time of the update.
        /// </summary>
        public void UpdateStandardCuttingCondition(string loginKey, RemoteSessionId id, StandardCuttingConditionList conditionList)
        {
            lock (EditSessions)
            {
                var session = OpenSession(loginKey, id);
                var all = ReadRecords<StandardCuttingCondition>(StandardCCFile);
                var sent = conditionList?.Items ?? new List<StandardCuttingCondition>();
                var kept = all.Where(x => !session.LoadedIds.Contains(x.ID) && !sent.Any(s => s.ID == x.ID)).ToList();
                foreach (var item in sent)
                {
                    var stored = all.FirstOrDefault(x => x.ID == item.ID);
                    if (stored == null || Row(stored) != Row(item))
                    {
                        item.OperationUser = session.User;
                        item.UpdateDate = DateTimeOffset.Now;
                    }
                    else
                    {
                        item.OperationUser = stored.OperationUser;
                        item.UpdateDate = stored.UpdateDate;
                    }
                }
                WriteRecords(StandardCCFile, kept.Concat(sent));
                session.LoadedIds = new HashSet<string>(sent.Select(x => x.ID));
            }
        }

        /// <summary>The condition's values (without who and when) to tell a changed one</summary>
        static string Row(StandardCuttingCondition x) => string.Join(",", typeof(StandardCuttingCondition).GetProperties()
            .Where(p => p.CanWrite && p.Name != nameof(x.OperationUser) && p.Name != nameof(x.UpdateDate) && p.Name != nameof(x.CreateCompany))
            .Select(p => Cell(p.GetValue(x))));

        /// <summary>Renews a standard cutting conditions' edit session; a production plan's (084) is only checked, it has no life</summary>
        public void RecoverSessionLife(string loginKey, RemoteSessionId id)
        {
            lock (PlanSessions)
                if (PlanSessions.ContainsKey(id.Id)) { PlanSessionOf(loginKey, id); return; }
            lock (EditSessions)
                OpenSession(loginKey, id).Renewed = DateTime.UtcNow;
        }

        /// <summary>Ends an edit session of the standard cutting conditions or of a production plan (084)</summary>
        public void EndSession(string loginKey, RemoteSessionId id)
        {
            Get(loginKey);
            lock (PlanSessions)
                PlanSessions.Remove(id.Id);
            lock (EditSessions)
                EditSessions.Remove(id.Id);
        }

        /// <summary>
        /// For no attribute (0) and each data attribute: the users of the session's company chosen by priority, the users
        /// they may choose (their own company's and the attribute creator's company's) with their companies; an attribute
        /// a master user created is the administrator's.
        /// </summary>
        public List<StandardCCApplyInfo> GetStandardCCApplyInfoList(string loginKey)
        {
            var user = Get(loginKey).User;
            var rows = ReadRecords<StandardCCApplyRow>(StandardCCApplyFile).Where(x => x.Company == user.Company).ToList();
            var atts = new[] { new GalleVio.SqlServerModel.DataAttributeInfo { ID = 0, CreateCompany = user.Company } }.Concat(GetDataAttributeInfos(loginKey));
            return atts.Select(att =>
            {
                var row = rows.FirstOrDefault(x => x.DataAttributeId == att.ID) ?? new StandardCCApplyRow();
                return new StandardCCApplyInfo
                {
                    DataAttributeId = att.ID,
                    AttributeName = att.Name,
                    AttIsAdmin = Store.Users.Any(u => u.Id == att.CreateUser && u.IsMaster),
                    Priority1UserName = row.Priority1UserName,
                    Priority2UserName = row.Priority2UserName,
                    Priority3UserName = row.Priority3UserName,
                    RelatedUsers = Store.Users.Where(u => u.Company == user.Company || u.Company == att.CreateCompany).ToDictionary(u => u.Id, u => u.Company),
                };
            }).ToList();
        }

        public void UpdateStandardCCApplyInfoList(string loginKey, StandardCCApplyInfo info)
        {
            var company = Get(loginKey).User.Company;
            lock (EditSessions)
            {
                var rows = ReadRecords<StandardCCApplyRow>(StandardCCApplyFile).Where(x => !(x.Company == company && x.DataAttributeId == info.DataAttributeId)).ToList();
                rows.Add(new StandardCCApplyRow { Company = company, DataAttributeId = info.DataAttributeId, Priority1UserName = info.Priority1UserName ?? "", Priority2UserName = info.Priority2UserName ?? "", Priority3UserName = info.Priority3UserName ?? "" });
                WriteRecords(StandardCCApplyFile, rows);
            }
        }
    }
}
