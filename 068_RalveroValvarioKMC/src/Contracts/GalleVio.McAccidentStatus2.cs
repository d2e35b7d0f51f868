// Data contracts the server operations of MainServiceReference carry, written from their use in WebService and in the
// breakdown and repair status plug-in (058): an accident with its request, repair status and documents, the staff lists.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using GalleVio.McAccidentStatus2;
using Newtonsoft.Json;
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus2
{
    /// <summary>Copy and comparison of the accident records through their JSON form (every public property)</summary>
    static class McAccident2Json
    {
        static readonly JsonSerializerSettings Settings = new JsonSerializerSettings { ObjectCreationHandling = ObjectCreationHandling.Replace };

        public static void Populate(object target, object source) =>
            JsonConvert.PopulateObject(JsonConvert.SerializeObject(source), target, Settings);

        public static bool Same(object x, object y) =>
            y != null && JsonConvert.SerializeObject(x) == JsonConvert.SerializeObject(y);
    }

    /// <summary>One document or photo of an accident; DataBytes carry its content when added or fetched</summary>
    public partial class McAccident2FileInfo
    {
        public string Id { get; set; } = Guid.NewGuid().ToString("N");
        public McAccident2DocumentType Type { get; set; }
        public string Title { get; set; } = "";
        public DateTimeOffset CreatedDate { get; set; }
        public byte[] DataBytes { get; set; }
    }

    /// <summary>The documents of an accident</summary>
    public class McAccident2DocsInfo
    {
        public List<McAccident2FileInfo> Files { get; set; } = new List<McAccident2FileInfo>();

        /// <summary>The files attached to the request's mail</summary>
        [JsonIgnore]
        public List<McAccident2FileInfo> MailAttachFiles => Files.Where(x => x.Type == McAccident2DocumentType.MailAttach).ToList();

        /// <summary>The documents registered for the accident (all but the mail attachments)</summary>
        [JsonIgnore]
        public List<McAccident2FileInfo> RegistDocFiles => Files.Where(x => x.Type != McAccident2DocumentType.MailAttach).ToList();

        /// <summary>Adds the edit's added files and removes its deleted ones (by id); add and del are the files that changed</summary>
        public void ApplyEdit(McAccident2DocsEditInfo edit, out List<McAccident2FileInfo> add, out List<McAccident2FileInfo> del)
        {
            var delIds = new HashSet<string>(edit.DelDocs.Select(x => x.Id));
            del = Files.Where(x => delIds.Contains(x.Id)).ToList();
            add = edit.AddDocs.Where(x => !delIds.Contains(x.Id)).ToList();
            Files = Files.Where(x => !delIds.Contains(x.Id)).Concat(add).ToList();
        }

        public void CopyFrom(McAccident2DocsInfo src) => McAccident2Json.Populate(this, src);
        public bool Equals(McAccident2DocsInfo other) => McAccident2Json.Same(this, other);
    }

    /// <summary>Pending document changes: files to add (with their bytes) and to delete</summary>
    public class McAccident2DocsEditInfo
    {
        public List<McAccident2FileInfo> AddDocs { get; set; } = new List<McAccident2FileInfo>();
        public List<McAccident2FileInfo> DelDocs { get; set; } = new List<McAccident2FileInfo>();

        public void CopyFrom(McAccident2DocsEditInfo src) => McAccident2Json.Populate(this, src);
        public bool Equals(McAccident2DocsEditInfo other) => McAccident2Json.Same(this, other);
    }

    /// <summary>The mail recipients of a request: mail groups (by id) and addresses; kept in the plug-in's settings too</summary>
    [DataContract]
    public class McAccident2MailsInfo : ConfigBase
    {
        [DataMember]
        public List<string> GroupIdList { get; set; } = new List<string>();
        [DataMember]
        public List<string> AddressList { get; set; } = new List<string>();

        [JsonIgnore]
        public bool IsEmpty => GroupIdList.Count == 0 && AddressList.Count == 0;

        IniFlow<McAccident2MailsInfo> Flow
        {
            get
            {
                var flow = new IniFlow<McAccident2MailsInfo>(this);
                flow.Add(x => x.GroupIdList, new List<string>());
                flow.Add(x => x.AddressList, new List<string>());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The request of an accident: what happened and who asked</summary>
    public class McAccident2RequestInfo
    {
        public McAccident2OperationType OpeType { get; set; }
        public string Subject { get; set; } = "";
        public string Notices { get; set; } = "";
        public string ClientCenter { get; set; } = "";
        public string ClientGroup { get; set; } = "";
        public string ClientName { get; set; } = "";
        public McAccident2MailsInfo Mails { get; set; } = new McAccident2MailsInfo();
    }

    /// <summary>One staff member's work on a day, in hours per kind of work</summary>
    public class McAccident2StaffWorkInfo
    {
        public DateTimeOffset ActionDate { get; set; } = DateTimeOffset.Now.Date;
        public string StaffName { get; set; } = "";
        public double Waiting { get; set; }
        public double Diagnosis { get; set; }
        public double Repair { get; set; }
        public double TestRun { get; set; }
        public double Cleanup { get; set; }
    }

    public class McAccident2StaffInfo
    {
        public string Name { get; set; } = "";
    }

    /// <summary>The repair status of an accident; an hour value of InvalidHours is unset</summary>
    public class McAccident2StatusInfo
    {
        public double RepairingTime { get; set; } = SqlServerModel.McAccident2Info.InvalidHours;
        public double ProductionStopTime { get; set; } = SqlServerModel.McAccident2Info.InvalidHours;
        public double TotalHours { get; set; } = SqlServerModel.McAccident2Info.InvalidHours;
        public List<McAccident2StaffWorkInfo> StaffWorks { get; set; } = new List<McAccident2StaffWorkInfo>();
        public string FailureDetails { get; set; } = "";
        public string DefectiveParts { get; set; } = "";
        public string FailureCause { get; set; } = "";
        public McAccident2SpecialtyType SpecialtyType { get; set; }
        public string RepairDetails { get; set; } = "";
        public string RecurrencePreventions { get; set; } = "";
        public string Remarks { get; set; } = "";
        public McAccident2PauseReasonType PauseReason { get; set; }

        [JsonIgnore] public double StaffWaiting => StaffWorks.Sum(x => x.Waiting);
        [JsonIgnore] public double StaffDiagnosis => StaffWorks.Sum(x => x.Diagnosis);
        [JsonIgnore] public double StaffRepair => StaffWorks.Sum(x => x.Repair);
        [JsonIgnore] public double StaffTestRun => StaffWorks.Sum(x => x.TestRun);
        [JsonIgnore] public double StaffCleanup => StaffWorks.Sum(x => x.Cleanup);
        /// <summary>All the staff's hours together</summary>
        [JsonIgnore] public double StaffTotalHours => StaffWaiting + StaffDiagnosis + StaffRepair + StaffTestRun + StaffCleanup;

        [JsonIgnore] public Range<double> HoursRange => Range.New(0.0, 999.0, 0.25);

        public void Validate()
        {
            StaffWorks = StaffWorks ?? new List<McAccident2StaffWorkInfo>();
        }

        public void CopyFrom(McAccident2StatusInfo src) => McAccident2Json.Populate(this, src);
        public bool Equals(McAccident2StatusInfo other) => McAccident2Json.Same(this, other);
    }
}

namespace GalleVio.SqlServerModel
{
    /// <summary>One breakdown: its machine, state, dates, request, repair status and documents</summary>
    public partial class McAccident2Info
    {
        /// <summary>A date at or before this one is unset</summary>
        public static DateTimeOffset DefaultDate => DateTimeOffset.MinValue;
        /// <summary>The value of unset hours</summary>
        public const double InvalidHours = -1;

        public string Id { get; set; } = "";
        public string McId { get; set; } = "";
        public McAccident2StateType State { get; set; }
        public DateTimeOffset OccuredDate { get; set; } = DefaultDate;
        public DateTimeOffset RequestedDate { get; set; } = DefaultDate;
        public DateTimeOffset RepairStartDate { get; set; } = DefaultDate;
        public DateTimeOffset RecoveryCompletionDate { get; set; } = DefaultDate;
        public DateTimeOffset ProductionStartDate { get; set; } = DefaultDate;
        /// <summary>Set by the server at each save: a save based on an older one is told IsAlreadyEdited</summary>
        public DateTimeOffset UpdatedDate { get; set; } = DefaultDate;
        public McAccident2RequestInfo Request { get; set; } = new McAccident2RequestInfo();
        public McAccident2StatusInfo Status { get; set; } = new McAccident2StatusInfo();
        public McAccident2DocsInfo Docs { get; set; } = new McAccident2DocsInfo();

        /// <summary>Hours from the breakdown to the restart of production (unset while either date is)</summary>
        [JsonIgnore]
        public double FailureDowntime => Hours(OccuredDate, ProductionStartDate);

        /// <summary>Hours from the start of the repair to the recovery (unset while either date is)</summary>
        [JsonIgnore]
        public double RepairingTimeForAuto => Hours(RepairStartDate, RecoveryCompletionDate);

        static double Hours(DateTimeOffset from, DateTimeOffset to) =>
            from <= DefaultDate || to <= DefaultDate ? InvalidHours : Math.Round((to - from).TotalHours, 2);

        public void Validate()
        {
            Request = Request ?? new McAccident2RequestInfo();
            Request.Mails = Request.Mails ?? new McAccident2MailsInfo();
            Status = Status ?? new McAccident2StatusInfo();
            Status.Validate();
            Docs = Docs ?? new McAccident2DocsInfo();
        }

        public void CopyFrom(McAccident2Info src) => McAccident2Json.Populate(this, src);
        public bool Equals(McAccident2Info other) => McAccident2Json.Same(this, other);
    }

    /// <summary>A named list of maintenance staff, offered as names in the staff work-hours form</summary>
    public partial class McAccident2StaffList
    {
        public string Id { get; set; } = "";
        public string Name { get; set; } = "";
        /// <summary>The login id of the user who made the list (blank: no list chosen)</summary>
        public string CreatorLoginId { get; set; } = "";
        public List<McAccident2StaffInfo> Staffs { get; set; } = new List<McAccident2StaffInfo>();

        public void Validate()
        {
            Staffs = Staffs ?? new List<McAccident2StaffInfo>();
        }

        public void CopyFrom(McAccident2StaffList src) => McAccident2Json.Populate(this, src);
        public bool Equals(McAccident2StaffList other) => McAccident2Json.Same(this, other);
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class SearchMcAccident2InfoArgs
    {
        public List<string> McIds { get; set; } = new List<string>();
        /// <summary>The states searched (empty: all)</summary>
        public List<McAccident2StateType> States { get; set; } = new List<McAccident2StateType>();
        /// <summary>The oldest breakdown date searched (unset: no limit)</summary>
        public DateTimeOffset EndDate { get; set; } = SqlServerModel.McAccident2Info.DefaultDate;
    }

    public partial class UpdateMcAccident2InfoArgs
    {
        public McAccident2DocsEditInfo DocsEdit { get; set; }
    }

    public partial class UpdateMcAccident2InfoResult
    {
        public bool Success { get; set; }
        /// <summary>Another user saved the accident after the copy sent was read</summary>
        public bool IsAlreadyEdited { get; set; }
        /// <summary>The accident as saved</summary>
        public SqlServerModel.McAccident2Info Accident { get; set; }
    }

    public partial class GetMcAccident2DocumentArgs
    {
        public string AccidentId { get; set; } = "";
        public McAccident2FileInfo File { get; set; }
    }

    public partial class UpdateMcAccident2StaffListArgs
    {
        public SqlServerModel.McAccident2StaffList StaffList { get; set; }
    }
}
