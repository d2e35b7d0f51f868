// Stand-in for the server's production plans (BeginProductionPlanEditing, CreateProductionPlanId, UpdateProductionPlans,
// RecoverSessionLife, EndSession): the plans of production_plans.tsv and their days of production_plan_days.tsv.
// An editing session holds one machine's plans over a range of dates (a second session on that machine is refused
// as locked); an update replaces the session's plans and their days within the range with the ones sent.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ProductionPlans;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/BeginProductionPlanEditing", ReplyAction = MainServiceNs.Ns + "/IMainService/BeginProductionPlanEditingResponse")]
        BeginEditingProductionPlanResult BeginProductionPlanEditing(string loginKey, ProductionPlanSearchConfig config);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/CreateProductionPlanId", ReplyAction = MainServiceNs.Ns + "/IMainService/CreateProductionPlanIdResponse")]
        string CreateProductionPlanId(string loginKey, RemoteSessionId id, DateTime date);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateProductionPlans", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateProductionPlansResponse")]
        void UpdateProductionPlans(string loginKey, RemoteSessionId id, ProductionPlanList plans);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessList", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessListResponse")]
        List<PipeProcessInfo> SearchDwhProcessList(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition);
    }

    public partial class MainService
    {
        const string PlansFile = "production_plans.tsv";
        const string PlanDaysFile = "production_plan_days.tsv";

        class PlanSession
        {
            public ProductionPlanSearchConfig Config;
            public List<string> PlanIds;
        }

        readonly Dictionary<Guid, PlanSession> PlanSessions = new Dictionary<Guid, PlanSession>();

        public BeginEditingProductionPlanResult BeginProductionPlanEditing(string loginKey, ProductionPlanSearchConfig config)
        {
            Get(loginKey);
            lock (PlanSessions)
            {
                if (PlanSessions.Values.Any(x => x.Config.McId == config.McId))
                    return new BeginEditingProductionPlanResult { IsErrorByLocked = true };
                var plans = PlansOf(config);
                var id = RemoteSessionId.Create();
                PlanSessions[id] = new PlanSession { Config = config, PlanIds = plans.Items.Select(x => x.Id).ToList() };
                return new BeginEditingProductionPlanResult { Plans = plans, SessionId = id };
            }
        }

        /// <summary>The machine's plans with their days within the config's dates, and those delivered within them</summary>
        ProductionPlanList PlansOf(ProductionPlanSearchConfig config)
        {
            var plans = new ProductionPlanList { Config = config };
            var days = ReadPlanDays().Where(x => x.McId == config.McId && x.Date >= config.DateMin.Date && x.Date < config.DateMax.Date.AddDays(1)).ToList();
            foreach (var plan in ReadPlans().Where(x => x.McId == config.McId))
            {
                foreach (var day in days.Where(x => x.PlanId == plan.Id))
                    plan.Items[day.Date.Date] = day;
                if (plan.Items.Count > 0 || (plan.DeliveryDate >= config.DateMin && plan.DeliveryDate <= config.DateMax))
                    plans.Items.Add(plan);
            }
            plans.Validate();
            return plans;
        }

        PlanSession PlanSessionOf(string loginKey, RemoteSessionId id)
        {
            Get(loginKey);
            lock (PlanSessions)
                return PlanSessions.TryGetValue(id, out var s) ? s : throw new FaultException("The editing session has ended.");
        }

        /// <summary>P, the date and a number one above the highest of that date's plans and of those handed out</summary>
        public string CreateProductionPlanId(string loginKey, RemoteSessionId id, DateTime date)
        {
            var session = PlanSessionOf(loginKey, id);
            lock (PlanSessions)
            {
                var prefix = "P" + date.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + "-";
                var used = ReadPlans().Select(x => x.Id).Concat(PlanSessions.Values.SelectMany(x => x.PlanIds)).Where(x => x.StartsWith(prefix));
                var newId = prefix + (used.Select(x => int.TryParse(x.Substring(prefix.Length), out var n) ? n : 0).DefaultIfEmpty(0).Max() + 1).ToString("000");
                session.PlanIds.Add(newId);
                return newId;
            }
        }

        public void UpdateProductionPlans(string loginKey, RemoteSessionId id, ProductionPlanList plans)
        {
            var session = PlanSessionOf(loginKey, id);
            lock (PlanSessions)
            {
                var config = session.Config;
                bool InRange(ProductionPlanItem d) => d.Date >= config.DateMin.Date && d.Date < config.DateMax.Date.AddDays(1);
                var sent = plans.Items.ToDictionary(x => x.Id);
                var keptPlans = ReadPlans().Where(x => !session.PlanIds.Contains(x.Id)).Concat(sent.Values.Where(x => !string.IsNullOrEmpty(x.Id)));
                var keptDays = ReadPlanDays().Where(x => !(session.PlanIds.Contains(x.PlanId) && (InRange(x) || !sent.ContainsKey(x.PlanId))));
                var newDays = sent.Values.SelectMany(p => p.Items.Select(d => { d.Value.Date = d.Key; d.Value.PlanId = p.Id; d.Value.McId = config.McId; return d.Value; })).Where(InRange);
                WritePlans(keptPlans.Select(x => { x.McId = string.IsNullOrEmpty(x.McId) ? config.McId : x.McId; return x; }).ToList(), keptDays.Concat(newDays).ToList());
                session.PlanIds = sent.Keys.ToList();
            }
        }

        /// <summary>The processes (part, process, program) the machines ran in the period, from the process records</summary>
        public List<PipeProcessInfo> SearchDwhProcessList(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition)
        {
            Get(loginKey);
            return Store.Records
                .Where(x => !condition.McIdFilterEnabled || (condition.SelectedMcIdList ?? new List<string>()).Contains(x.McId))
                .Where(x => x.StartDate >= condition.FromDate && x.StartDate <= condition.ToDate)
                .GroupBy(x => (x.WorkPartsNo, x.WorkPartsName, x.ProcessName, x.MainPrgNo))
                .Select(g => new PipeProcessInfo { PartsNum = g.Key.WorkPartsNo, PartsName = g.Key.WorkPartsName, ProcessName = g.Key.ProcessName,
                    PrgName = g.Key.MainPrgNo, StartDate = g.Min(x => x.StartDate), EndDate = g.Max(x => x.EndDate) })
                .ToList();
        }

        static string PlanDate(DateTime d) => d == default(DateTime) ? "" : d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
        static DateTime PlanDate(string s) => s == "" ? default(DateTime) : DateTime.ParseExact(s, "yyyy-MM-dd", CultureInfo.InvariantCulture);
        static double PlanNum(string s) => s == "" ? 0 : double.Parse(s, CultureInfo.InvariantCulture);
        static string Text(string s) => (s ?? "").Replace('\t', ' ').Replace('\n', ' ');

        IEnumerable<string[]> Tsv(string file)
        {
            var path = Path.Combine(Store.Dir, file);
            return File.Exists(path)
                ? File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.StartsWith("#")).Select(x => x.Split('\t')).ToList()
                : new List<string[]>();
        }

        // McId, Id, OrderNo, Client, PartsName, PartsNo, ProcessName, IntensityMode, DeliveryDate, ArrivalDate, StartDate, FinishDate,
        // ExpirationDate, AutoExpirationDate, AutoProcessMinute, StopInPrgMinute, FirstSetupMinute, LastSetupMinute, SpareRate, Comment
        List<ProductionPlan> ReadPlans() => Tsv(PlansFile).Select(r => new ProductionPlan
        {
            McId = r[0], Id = r[1], OrderNo = r[2], Client = r[3], PartsName = r[4], PartsNo = r[5], ProcessName = r[6], IntensityMode = r[7],
            DeliveryDate = PlanDate(r[8]), ArrivalDate = PlanDate(r[9]), StartDate = PlanDate(r[10]), FinishDate = PlanDate(r[11]), ExpirationDate = PlanDate(r[12]),
            AutoExpirationDate = r[13] == "true", AutoProcessMinute = r[14], StopInPrgMinute = r[15], FirstSetupMinute = PlanNum(r[16]),
            LastSetupMinute = PlanNum(r[17]), SpareRate = PlanNum(r[18]), Comment = r[19],
        }).ToList();

        // McId, PlanId, Date, PlanCount, FinishCount, NgCount, CorrectCount, PlanMinute, FinishMinute, Comment
        List<ProductionPlanItem> ReadPlanDays() => Tsv(PlanDaysFile).Select(r => new ProductionPlanItem
        {
            McId = r[0], PlanId = r[1], Date = PlanDate(r[2]), PlanCount = (int)PlanNum(r[3]), FinishCount = (int)PlanNum(r[4]), NgCount = (int)PlanNum(r[5]),
            CorrectCount = (int)PlanNum(r[6]), PlanMinute = PlanNum(r[7]), FinishMinute = PlanNum(r[8]), Comment = r[9],
        }).ToList();

        void WritePlans(List<ProductionPlan> plans, List<ProductionPlanItem> days)
        {
            string N(double d) => d.ToString(CultureInfo.InvariantCulture);
            File.WriteAllLines(Path.Combine(Store.Dir, PlansFile), (
                new[] { "# McId\tId\tOrderNo\tClient\tPartsName\tPartsNo\tProcessName\tIntensityMode\tDeliveryDate\tArrivalDate\tStartDate\tFinishDate\tExpirationDate\tAutoExpirationDate\tAutoProcessMinute\tStopInPrgMinute\tFirstSetupMinute\tLastSetupMinute\tSpareRate\tComment" })
                .Concat(plans.Select(x => string.Join("\t", x.McId, x.Id, Text(x.OrderNo), Text(x.Client), Text(x.PartsName), Text(x.PartsNo), Text(x.ProcessName), Text(x.IntensityMode),
                    PlanDate(x.DeliveryDate), PlanDate(x.ArrivalDate), PlanDate(x.StartDate), PlanDate(x.FinishDate), PlanDate(x.ExpirationDate), x.AutoExpirationDate ? "true" : "false",
                    Text(x.AutoProcessMinute), Text(x.StopInPrgMinute), N(x.FirstSetupMinute), N(x.LastSetupMinute), N(x.SpareRate), Text(x.Comment)))));
            File.WriteAllLines(Path.Combine(Store.Dir, PlanDaysFile),
                new[] { "# McId\tPlanId\tDate\tPlanCount\tFinishCount\tNgCount\tCorrectCount\tPlanMinute\tFinishMinute\tComment" }
                .Concat(days.Select(x => string.Join("\t", x.McId, x.PlanId, PlanDate(x.Date.DateTime), x.PlanCount, x.FinishCount, x.NgCount, x.CorrectCount,
                    N(x.PlanMinute), N(x.FinishMinute), Text(x.Comment)))));
        }
    }
}
