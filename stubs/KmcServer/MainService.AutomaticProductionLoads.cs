// Stand-in for the server's production schedules (the automatic production load forecast and the load distribution
// study): uploaded schedule CSVs (production_schedules.csv lists them, production_schedules/{Id}.csv holds each), the
// planned quantities read from a schedule per machine, part/process and month (a row's vendor code names its machines,
// vender_codes.csv; a code without machines is not distributed, an unknown code is left out), the produced quantities (production_volumes.csv) and
// the analysed cycle times (cycle_time_analyses.csv). The remote tasks end before their id is returned.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetProductionScheduleCsvInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetProductionScheduleCsvInfosResponse")]
        List<ProductionScheduleCsvInfo> GetProductionScheduleCsvInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddProductionScheduleCsv", ReplyAction = MainServiceNs.Ns + "/IMainService/AddProductionScheduleCsvResponse")]
        RemoteTaskId AddProductionScheduleCsv(string loginKey, ProductionScheduleCsvArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetTaskStateForAddProductionScheduleCsv", ReplyAction = MainServiceNs.Ns + "/IMainService/GetTaskStateForAddProductionScheduleCsvResponse")]
        RemoteTaskState<object> GetTaskStateForAddProductionScheduleCsv(string loginKey, RemoteTaskId id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateProductionScheduleCsvInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateProductionScheduleCsvInfosResponse")]
        void UpdateProductionScheduleCsvInfos(string loginKey, List<ProductionScheduleCsvInfo> editedItemsList);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteProductionScheduleCsvInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteProductionScheduleCsvInfosResponse")]
        void DeleteProductionScheduleCsvInfos(string loginKey, List<ProductionScheduleCsvInfo> deleteItemsList);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchScheduleData", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchScheduleDataResponse")]
        RemoteTaskId SearchScheduleData(string loginKey, GetAutomaticProductionDataArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetTaskStateForSearchScheduleData", ReplyAction = MainServiceNs.Ns + "/IMainService/GetTaskStateForSearchScheduleDataResponse")]
        RemoteTaskState<ScheduleDataList> GetTaskStateForSearchScheduleData(string loginKey, RemoteTaskId id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetProducedQuantity", ReplyAction = MainServiceNs.Ns + "/IMainService/GetProducedQuantityResponse")]
        ScheduleDataList GetProducedQuantity(string loginKey, GetProducedQuantityArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchCycleTimeAnalysisInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchCycleTimeAnalysisInfosResponse")]
        List<CycleTimeAnalysisInfo> SearchCycleTimeAnalysisInfos(string loginKey, CycleTimeAnalysisSearchCondition condition);
    }

    public partial class MainService
    {
        const string SchedulesFile = "production_schedules.csv";
        const string SchedulesDir = "production_schedules";
        readonly Dictionary<Guid, RemoteTaskState<object>> AddCsvTasks = new Dictionary<Guid, RemoteTaskState<object>>();
        readonly Dictionary<Guid, RemoteTaskState<ScheduleDataList>> ScheduleTasks = new Dictionary<Guid, RemoteTaskState<ScheduleDataList>>();

        public List<ProductionScheduleCsvInfo> GetProductionScheduleCsvInfos(string loginKey)
        {
            Get(loginKey);
            lock (SchedulesFile)
                return ReadSchedules();
        }

        /// <summary>Stores the CSV (one of the same name is replaced); a CSV with no row of all the columns fails the task</summary>
        public RemoteTaskId AddProductionScheduleCsv(string loginKey, ProductionScheduleCsvArgs args)
        {
            Get(loginKey);
            var id = RemoteTaskId.Create();
            var state = new RemoteTaskState<object>();
            if (ScheduleRows(args.CsvBin).Any() == false)
            {
                state.IsFaulted = true;
                state.ExceptionMessage = "The CSV has no schedule row: " + args.CsvFileName;
            }
            else
            {
                lock (SchedulesFile)
                {
                    var list = ReadSchedules();
                    var info = list.FirstOrDefault(x => x.CsvName == args.CsvFileName);
                    if (info == null)
                        list.Add(info = new ProductionScheduleCsvInfo { Id = Guid.NewGuid().ToString("N"), CsvName = args.CsvFileName });
                    info.ScheduleName = args.ScheduleName ?? "";
                    info.IsAutoUploadData = args.IsAutoUpload;
                    info.UpdateDate = DateTime.Now;
                    Directory.CreateDirectory(Path.Combine(Store.Dir, SchedulesDir));
                    File.WriteAllBytes(Path.Combine(Store.Dir, SchedulesDir, info.Id + ".csv"), args.CsvBin);
                    WriteSchedules(list);
                }
                state.IsCompleted = true;
            }
            lock (AddCsvTasks)
                AddCsvTasks[id] = state;
            return id;
        }

        public RemoteTaskState<object> GetTaskStateForAddProductionScheduleCsv(string loginKey, RemoteTaskId id)
        {
            Get(loginKey);
            lock (AddCsvTasks)
                return AddCsvTasks.TryGetValue(id, out var state) ? state : new RemoteTaskState<object> { IsFaulted = true, ExceptionMessage = "No such task." };
        }

        public void UpdateProductionScheduleCsvInfos(string loginKey, List<ProductionScheduleCsvInfo> editedItemsList)
        {
            Get(loginKey);
            lock (SchedulesFile)
            {
                var list = ReadSchedules();
                foreach (var edited in editedItemsList ?? new List<ProductionScheduleCsvInfo>())
                    list.Where(x => x.Id == edited.Id).ToList().ForEach(x => x.ScheduleName = edited.ScheduleName ?? "");
                WriteSchedules(list);
            }
        }

        public void DeleteProductionScheduleCsvInfos(string loginKey, List<ProductionScheduleCsvInfo> deleteItemsList)
        {
            Get(loginKey);
            lock (SchedulesFile)
            {
                var ids = (deleteItemsList ?? new List<ProductionScheduleCsvInfo>()).Select(x => x.Id).ToList();
                WriteSchedules(ReadSchedules().Where(x => !ids.Contains(x.Id)).ToList());
                ids.ForEach(x => File.Delete(Path.Combine(Store.Dir, SchedulesDir, x + ".csv")));
            }
        }

        /// <summary>
        /// The planned quantities of the schedule (the newest, or the one asked for) due in the span: a row's quantity split
        /// evenly over its vendor code's machines among the asked ones, with their completed quantities beside; per vendor
        /// code where it names none of them
        /// </summary>
        public RemoteTaskId SearchScheduleData(string loginKey, GetAutomaticProductionDataArgs args)
        {
            var user = Get(loginKey).User;
            var ret = new ScheduleDataList();
            List<ProductionScheduleCsvInfo> schedules;
            lock (SchedulesFile)
                schedules = ReadSchedules();
            var schedule = args.TargetIsNewest ? schedules.OrderByDescending(x => x.UpdateDate).FirstOrDefault() : schedules.FirstOrDefault(x => x.Id == args.TargetScheduleId);
            var path = schedule == null ? "" : Path.Combine(Store.Dir, SchedulesDir, schedule.Id + ".csv");
            var codes = ReadVenderCodes().Where(x => CompanyOf(x.UserId) == user.Company).ToList();
            var produced = ProducedRows(args.TargetMcId ?? new List<string>(), new List<string>(), args.StartSpan, args.EndSpan);
            foreach (var r in File.Exists(path) ? ScheduleRows(File.ReadAllBytes(path)) : new List<string[]>())
            {
                var due = DateTime.Parse(r[4], CultureInfo.InvariantCulture);
                if (due < args.StartSpan || due > args.EndSpan)
                    continue;
                var month = new DateTime(due.Year, due.Month, 1);
                var key = new ScheduleDataKey { PartsNum = r[1], ProcessName = r[3] };
                var quantity = double.Parse(r[5], CultureInfo.InvariantCulture);
                ret.PartsNumNameSet[r[1]] = r[2];
                var code = codes.FirstOrDefault(x => x.VenderCode.ToUpper() == r[0].ToUpper());
                if (code == null)
                    continue;
                var mcIds = (code.TypicalMcIds ?? new List<string>())
                    .Where(x => args.TargetMcId == null || args.TargetMcId.Count == 0 || args.TargetMcId.Contains(x)).ToList();
                if (mcIds.Count == 0)
                {
                    AddQuantity(ret.NotDistributedValues, r[0], key, month, quantity);
                    continue;
                }
                foreach (var mcId in mcIds)
                {
                    AddQuantity(ret.Values, mcId, key, month, quantity / mcIds.Count);
                    AddQuantity(ret.CompValues, mcId, key, month, 0);
                }
            }
            foreach (var (mcId, rows) in ret.CompValues.Select(x => (x.Key, x.Value)))
                foreach (var (key, months) in rows.Select(x => (x.Key, x.Value)))
                    foreach (var month in months.Keys.ToList())
                        months[month] = produced.Values.TryGetValue(mcId, out var p) && p.TryGetValue(key, out var m) && m.TryGetValue(month, out var v) ? v : 0;
            var id = RemoteTaskId.Create();
            lock (ScheduleTasks)
                ScheduleTasks[id] = new RemoteTaskState<ScheduleDataList> { IsCompleted = true, Result = ret };
            return id;
        }

        public RemoteTaskState<ScheduleDataList> GetTaskStateForSearchScheduleData(string loginKey, RemoteTaskId id)
        {
            Get(loginKey);
            lock (ScheduleTasks)
                return ScheduleTasks.TryGetValue(id, out var state) ? state : new RemoteTaskState<ScheduleDataList> { IsFaulted = true, ExceptionMessage = "No such task." };
        }

        /// <summary>The good parts made (production_volumes.csv) per machine, part/process and month, of the parts asked for (all when none)</summary>
        public ScheduleDataList GetProducedQuantity(string loginKey, GetProducedQuantityArgs args)
        {
            var visible = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            return ProducedRows((args.SelectedMcIdList ?? new List<string>()).Where(visible.Contains).ToList(), args.SelectedWorkPartsNoList ?? new List<string>(), args.FromDate, args.ToDate);
        }

        public List<CycleTimeAnalysisInfo> SearchCycleTimeAnalysisInfos(string loginKey, CycleTimeAnalysisSearchCondition condition)
        {
            var visible = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            return DataRows("cycle_time_analyses.csv")
                .Where(r => visible.Contains(r[0]) && (!condition.McIdFilterEnabled || (condition.SelectedMcIdList ?? new List<string>()).Contains(r[0])))
                .Select(r => new CycleTimeAnalysisInfo
                {
                    McId = r[0],
                    PartsNum = r[1],
                    PartsName = r[2],
                    ProcessName = r[3],
                    MainPrgName = r[4],
                    ProcessTimeMid = double.Parse(r[5], CultureInfo.InvariantCulture),
                }).ToList();
        }

        ScheduleDataList ProducedRows(List<string> mcIds, List<string> partsNums, DateTime from, DateTime to)
        {
            var ret = new ScheduleDataList();
            foreach (var r in DataRows("production_volumes.csv"))
            {
                var start = DateTime.Parse(r[2], CultureInfo.InvariantCulture);
                if (!mcIds.Contains(r[0]) || (partsNums.Count > 0 && !partsNums.Contains(r[5])) || start < from || start > to)
                    continue;
                AddQuantity(ret.Values, r[0], new ScheduleDataKey { PartsNum = r[5], ProcessName = r[7] }, new DateTime(start.Year, start.Month, 1), double.Parse(r[8], CultureInfo.InvariantCulture));
                ret.PartsNumNameSet[r[5]] = r[6];
            }
            return ret;
        }

        static void AddQuantity(Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>> values, string id, ScheduleDataKey key, DateTime month, double quantity)
        {
            if (!values.TryGetValue(id, out var rows)) values[id] = rows = new Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>();
            if (!rows.TryGetValue(key, out var months)) rows[key] = months = new Dictionary<DateTime, double>();
            months[month] = (months.TryGetValue(month, out var v) ? v : 0) + quantity;
        }

        /// <summary>The rows of a schedule CSV (Shift-JIS; a title line, then vendor code, part number, part name, process, due date, quantity) that have all the columns, a date and a quantity</summary>
        static List<string[]> ScheduleRows(byte[] csv) =>
            Ralvero.Common.Data.SJis.Encoding.GetString(csv ?? new byte[0]).Split('\n').Skip(1)
                .Select(x => x.Trim().Split(',').Select(c => c.Trim()).ToArray())
                .Where(r => r.Length >= 6 && DateTime.TryParse(r[4], CultureInfo.InvariantCulture, DateTimeStyles.None, out _) && double.TryParse(r[5], NumberStyles.Float, CultureInfo.InvariantCulture, out _))
                .ToList();

        IEnumerable<string[]> DataRows(string file)
        {
            var path = Path.Combine(Store.Dir, file);
            return File.Exists(path)
                ? File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#")).Select(x => x.Split(',').Select(c => c.Trim()).ToArray()).ToList()
                : new List<string[]>();
        }

        List<ProductionScheduleCsvInfo> ReadSchedules() => DataRows(SchedulesFile).Select(r => new ProductionScheduleCsvInfo
        {
            Id = r[0],
            CsvName = r[1],
            ScheduleName = r[2],
            UpdateDate = DateTime.Parse(r[3], CultureInfo.InvariantCulture),
            IsAutoUploadData = bool.Parse(r[4]),
        }).ToList();

        void WriteSchedules(List<ProductionScheduleCsvInfo> list) =>
            File.WriteAllLines(Path.Combine(Store.Dir, SchedulesFile), new[] { "# Id,CsvName,ScheduleName,UpdateDate,IsAutoUploadData" }
                .Concat(list.Select(x => string.Join(",", x.Id, x.CsvName, x.ScheduleName, x.UpdateDate.ToString("s"), x.IsAutoUploadData))));
    }
}
