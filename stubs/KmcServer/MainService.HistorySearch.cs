// Stand-in for the server's history searches (the viewer's history data search: alarms, process start/end/pause/stop,
// cutting and welding conditions, machine indicators, photos, production volume, crane inspections, tooling, …).
// Each kind of record is one plain file of the data folder (alarms.csv, process_ends.csv, …) whose first line, a
// comment, names the record type's properties, one a column. A search answers the rows of the session user's
// machines whose date lies within the condition's range, narrowed by the filters the condition turns on
// (XxxFilterEnabled with SelectedXxxList or XxxFrom/XxxTo, matched against the record's Xxx), sorted by its sort
// column, then paged by limit and offset; the result's Count, where SearchResult carries one, is the number of rows
// before paging.
// Machine fields a row leaves out (Country, Company, Factory, Building, LineName, EquipmentName, EquipmentType) come
// from machines.csv.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.ServiceModel;
using System.Text;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhAlarm2", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhAlarm2Response")]
        SearchResult<Alarm> SearchDwhAlarm2(string loginKey, AlarmSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessStart", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessStartResponse")]
        SearchResult<ProcessStart> SearchDwhProcessStart(string loginKey, ProcessStartSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessEnd2", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessEnd2Response")]
        SearchResult<ProcessEnd> SearchDwhProcessEnd2(string loginKey, ProcessEndSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessPause2", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessPause2Response")]
        SearchResult<ProcessPause> SearchDwhProcessPause2(string loginKey, ProcessPauseSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessStop", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessStopResponse")]
        SearchResult<ProcessStop> SearchDwhProcessStop(string loginKey, ProcessStopSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhAggregate2", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhAggregate2Response")]
        SearchResult<Aggregate> SearchDwhAggregate2(string loginKey, AggregateSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhAiAlarm", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhAiAlarmResponse")]
        SearchResult<AiAlarm> SearchDwhAiAlarm(string loginKey, AiAlarmSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhMeasStartEnd2", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhMeasStartEnd2Response")]
        SearchResult<MeasStartEnd> SearchDwhMeasStartEnd2(string loginKey, MeasStartEndSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhCuttingCondition3", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhCuttingCondition3Response")]
        SearchResult<CuttingCondition2> SearchDwhCuttingCondition3(string loginKey, CuttingConditionSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhLatestCuttingCondition3", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhLatestCuttingCondition3Response")]
        SearchResult<LatestCuttingCondition2> SearchDwhLatestCuttingCondition3(string loginKey, CuttingConditionSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhCuttingChipsChange", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhCuttingChipsChangeResponse")]
        SearchResult<CuttingChipsChange> SearchDwhCuttingChipsChange(string loginKey, CuttingChipsChangeSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhWeldingCondition", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhWeldingConditionResponse")]
        SearchResult<WeldingCondition> SearchDwhWeldingCondition(string loginKey, WeldingConditionSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhLatestWeldingCondition", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhLatestWeldingConditionResponse")]
        SearchResult<LatestWeldingCondition> SearchDwhLatestWeldingCondition(string loginKey, WeldingConditionSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProductionVolume", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProductionVolumeResponse")]
        SearchResult<ProductionVolume> SearchDwhProductionVolume(string loginKey, ProductionVolumeSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhToolingList", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhToolingListResponse")]
        SearchResult<ToolingList> SearchDwhToolingList(string loginKey, ToolingListSearchCondition cond, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhPhoto", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhPhotoResponse")]
        SearchResult<Photo> SearchDwhPhoto(string loginKey, PhotoSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhImageJudge", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhImageJudgeResponse")]
        SearchResult<ImageJudge> SearchDwhImageJudge(string loginKey, ImageJudgeSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhMcIndicatorData", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhMcIndicatorDataResponse")]
        SearchResult<McIndicatorData> SearchDwhMcIndicatorData(string loginKey, McIndicatorDataSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchCraneInspection", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchCraneInspectionResponse")]
        SearchResult<CraneInspection> SearchCraneInspection(string loginKey, CraneInspectionSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhConsumableChange", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhConsumableChangeResponse")]
        SearchResult<ConsumableChange> SearchDwhConsumableChange(string loginKey, ConsumableChangeSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchLatestHobCuttingConditions", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchLatestHobCuttingConditionsResponse")]
        SearchResult<LatestHobCuttingCondition> SearchLatestHobCuttingConditions(string loginKey, HobSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhAnonymousCuttingCondition", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhAnonymousCuttingConditionResponse")]
        SearchResult<LatestCuttingCondition2> SearchDwhAnonymousCuttingCondition(string loginKey, AnonymousCuttingConditionSearchCondition condition, int limit, int offset);
    }

    public partial class MainService
    {
        public SearchResult<Alarm> SearchDwhAlarm2(string loginKey, AlarmSearchCondition condition, int limit, int offset) =>
            SearchHistory<Alarm>(loginKey, "alarms.csv", nameof(Alarm.AlarmStartDate), condition, limit, offset);

        public SearchResult<ProcessStart> SearchDwhProcessStart(string loginKey, ProcessStartSearchCondition condition, int limit, int offset) =>
            SearchHistory<ProcessStart>(loginKey, "process_starts.csv", "StartDate", condition, limit, offset,
                where: x => !condition.ProcessInfoEnabled || OfProcess(condition.ProcessInfo, x.WorkPartsNo, x.ProcessName, x.MainPrgNo));

        public SearchResult<ProcessEnd> SearchDwhProcessEnd2(string loginKey, ProcessEndSearchCondition condition, int limit, int offset) =>
            SearchHistory<ProcessEnd>(loginKey, "process_ends.csv|grouping_process_ends.csv|welder_process_ends.csv", "StartDate", condition, limit, offset);

        public SearchResult<ProcessPause> SearchDwhProcessPause2(string loginKey, ProcessPauseSearchCondition condition, int limit, int offset) =>
            SearchHistory<ProcessPause>(loginKey, "process_pauses.csv", "StartDate", condition, limit, offset);

        public SearchResult<ProcessStop> SearchDwhProcessStop(string loginKey, ProcessStopSearchCondition condition, int limit, int offset) =>
            SearchHistory<ProcessStop>(loginKey, "process_stops.csv", "StartDate", condition, limit, offset);

        public SearchResult<Aggregate> SearchDwhAggregate2(string loginKey, AggregateSearchCondition condition, int limit, int offset) =>
            SearchHistory<Aggregate>(loginKey, "aggregates.csv|power_aggregates.csv", "AggregateFrom", condition, limit, offset);

        /// <summary>The rows of the condition's message type: the measuring starts and ends, or the machines' power on and off.</summary>
        public SearchResult<MeasStartEnd> SearchDwhMeasStartEnd2(string loginKey, MeasStartEndSearchCondition condition, int limit, int offset) =>
            SearchHistory<MeasStartEnd>(loginKey, "meas_start_ends.csv", "StartDate", condition, limit, offset, where: x => x.MessageType == condition.MessageType);

        public SearchResult<CuttingCondition2> SearchDwhCuttingCondition3(string loginKey, CuttingConditionSearchCondition condition, int limit, int offset) =>
            SearchHistory<CuttingCondition2>(loginKey, "cutting_conditions.csv", "ProcessBeginDate", condition, limit, offset);

        public SearchResult<LatestCuttingCondition2> SearchDwhLatestCuttingCondition3(string loginKey, CuttingConditionSearchCondition condition, int limit, int offset) =>
            SearchHistory<LatestCuttingCondition2>(loginKey, "latest_cutting_conditions.csv", "ProcessBeginDate", condition, limit, offset);

        public SearchResult<CuttingChipsChange> SearchDwhCuttingChipsChange(string loginKey, CuttingChipsChangeSearchCondition condition, int limit, int offset) =>
            SearchHistory<CuttingChipsChange>(loginKey, "cutting_chips_changes.csv", "Date", condition, limit, offset);

        public SearchResult<WeldingCondition> SearchDwhWeldingCondition(string loginKey, WeldingConditionSearchCondition condition, int limit, int offset) =>
            SearchHistory<WeldingCondition>(loginKey, "welding_conditions.csv", "ProcessBeginDate", condition, limit, offset);

        public SearchResult<LatestWeldingCondition> SearchDwhLatestWeldingCondition(string loginKey, WeldingConditionSearchCondition condition, int limit, int offset) =>
            SearchHistory<LatestWeldingCondition>(loginKey, "latest_welding_conditions.csv", "ProcessBeginDate", condition, limit, offset);

        public SearchResult<ProductionVolume> SearchDwhProductionVolume(string loginKey, ProductionVolumeSearchCondition condition, int limit, int offset) =>
            SearchHistory<ProductionVolume>(loginKey, "production_volumes.csv", "StartDate", condition, limit, offset);

        /// <summary>The tools of the machines' process lists: no date to filter by.</summary>
        public SearchResult<ToolingList> SearchDwhToolingList(string loginKey, ToolingListSearchCondition cond, int limit, int offset) =>
            SearchHistory<ToolingList>(loginKey, "tooling_lists.csv", null, cond, limit, offset);

        public SearchResult<Photo> SearchDwhPhoto(string loginKey, PhotoSearchCondition condition, int limit, int offset) =>
            SearchHistory<Photo>(loginKey, "photos.csv", "Date", condition, limit, offset);

        public SearchResult<ImageJudge> SearchDwhImageJudge(string loginKey, ImageJudgeSearchCondition condition, int limit, int offset) =>
            SearchHistory<ImageJudge>(loginKey, "image_judges.csv", "Date", condition, limit, offset);

        public SearchResult<McIndicatorData> SearchDwhMcIndicatorData(string loginKey, McIndicatorDataSearchCondition condition, int limit, int offset) =>
            SearchHistory<McIndicatorData>(loginKey, "mc_indicator_data.csv", "StartDate", condition, limit, offset);

        public SearchResult<CraneInspection> SearchCraneInspection(string loginKey, CraneInspectionSearchCondition condition, int limit, int offset) =>
            SearchHistory<CraneInspection>(loginKey, "crane_inspections.csv", "InspectionDate", condition, limit, offset);

        public SearchResult<ConsumableChange> SearchDwhConsumableChange(string loginKey, ConsumableChangeSearchCondition condition, int limit, int offset) =>
            SearchHistory<ConsumableChange>(loginKey, "consumable_changes.csv", "Date", condition, limit, offset);

        public SearchResult<LatestHobCuttingCondition> SearchLatestHobCuttingConditions(string loginKey, HobSearchCondition condition, int limit, int offset) =>
            SearchHistory<LatestHobCuttingCondition>(loginKey, "hob_cutting_conditions.csv", "ProcessBeginDate", condition, limit, offset);

        /// <summary>The latest cutting conditions of every company's machines, without the machine and the part's name.</summary>
        public SearchResult<LatestCuttingCondition2> SearchDwhAnonymousCuttingCondition(string loginKey, AnonymousCuttingConditionSearchCondition condition, int limit, int offset)
        {
            var result = SearchHistory<LatestCuttingCondition2>(loginKey, "latest_cutting_conditions.csv", "ProcessBeginDate", condition, limit, offset, true);
            foreach (var x in result.ResultList)
            {
                x.McId = x.Country = x.Company = x.Factory = x.Building = x.LineName = x.EquipmentName = x.EquipmentType = "";
                x.WorkPartsName = "";
            }
            return result;
        }

        /// <summary>Condition members whose names differ from the record property they filter.</summary>
        static readonly Dictionary<string, string[]> FilterAliases = new Dictionary<string, string[]>
        {
            ["MainProgram"] = new[] { "MainPrgNo", "MainPrgName" },
            ["WorkPartsNo"] = new[] { "WorkPartsNo", "PartsNum", "PartsNo" },
            ["WorkPartsName"] = new[] { "WorkPartsName", "PartsName" },
            ["Result"] = new[] { "ResultType" },
        };

        /// <summary>
        /// The rows of file (records of T) within the condition's date range on dateProperty (its last day whole; none: every date) whose
        /// machine the session's user sees (every machine when allMachines), filtered (also by where), sorted and paged
        /// as the type comment says.
        /// </summary>
        SearchResult<T> SearchHistory<T>(string loginKey, string file, string dateProperty, object condition, int limit, int offset, bool allMachines = false, Func<T, bool> where = null)
            where T : new()
        {
            var user = Get(loginKey).User;
            var machines = (allMachines ? Store.Machines : Visible(user, false)).ToDictionary(x => x.McId);
            var mcIdProp = Property(typeof(T), "McId", file);
            var q = file.Split('|').SelectMany(ReadRecords<T>).Where(x => machines.ContainsKey((string)mcIdProp.GetValue(x) ?? ""));
            if (dateProperty != null)
            {
                var from = (DateTime)Member(condition, "FromDate");
                var to = (DateTime)Member(condition, "ToDate");
                var dateProp = Property(typeof(T), dateProperty, file);
                q = q.Where(x => DateOf(dateProp.GetValue(x)) is DateTime d && d >= from && d < to.Date.AddDays(1));
            }
            q = q.Where(x => Passes(condition, x) && (where == null || where(x)));
            var sortProp = typeof(T).GetProperty((string)Member(condition, "SortColumn") ?? "") ?? (dateProperty == null ? null : typeof(T).GetProperty(dateProperty));
            if (sortProp != null)
                q = (bool)Member(condition, "Acending") ? q.OrderBy(x => sortProp.GetValue(x)) : q.OrderByDescending(x => sortProp.GetValue(x));
            var rows = q.ToList();
            foreach (var x in rows)
                FillMachine(x, machines[(string)mcIdProp.GetValue(x)]);
            var result = new SearchResult<T>(rows.Skip(Math.Max(0, offset)).Take(Math.Max(0, limit)));
            var count = typeof(SearchResult<T>).GetProperty("Count");
            if (count?.CanWrite == true)
                count.SetValue(result, rows.Count);
            return result;
        }

        static object Member(object condition, string name) => condition.GetType().GetProperty(name)?.GetValue(condition);

        static PropertyInfo Property(Type type, string name, string file) =>
            type.GetProperty(name) ?? throw new InvalidDataException(file + ": " + type.Name + " has no property " + name);

        static DateTime? DateOf(object value) => value is DateTimeOffset o ? o.DateTime : value as DateTime?;

        /// <summary>
        /// False when a filter the condition turns on (XxxFilterEnabled, or XxxEnabled, true) leaves the record out:
        /// its Xxx (or the alias's) is not in SelectedXxxList (or XxxList, or Xxxs), or lies outside XxxFrom…XxxTo. A filter
        /// on a value the record does not hold, or with no list, passes.
        /// </summary>
        static bool Passes(object condition, object record)
        {
            var type = condition.GetType();
            foreach (var enabled in type.GetProperties().Where(p => p.PropertyType == typeof(bool) && p.Name.EndsWith("Enabled")))
            {
                if (!(bool)enabled.GetValue(condition))
                    continue;
                var name = new[] { "FilterEnabled", "FileterEnabled", "Enabled" }.Where(enabled.Name.EndsWith)
                    .Select(s => enabled.Name.Substring(0, enabled.Name.Length - s.Length)).First();
                var value = (FilterAliases.TryGetValue(name, out var aliases) ? aliases : new[] { name })
                    .Select(n => record.GetType().GetProperty(n)).FirstOrDefault(p => p != null)?.GetValue(record);
                if (value == null)
                    continue;
                if ((type.GetProperty("Selected" + name + "List") ?? type.GetProperty(name + "List") ?? type.GetProperty(name + "s"))?.GetValue(condition) is IEnumerable list
                    && !(list is string))
                {
                    if (!list.Cast<object>().Select(Key).Contains(Key(value)))
                        return false;
                }
                else if (type.GetProperty(name + "From")?.GetValue(condition) is double from && type.GetProperty(name + "To")?.GetValue(condition) is double to)
                {
                    var v = Convert.ToDouble(value, CultureInfo.InvariantCulture);
                    if (v < from || v > to)
                        return false;
                }
            }
            return true;
        }

        /// <summary>A value as a filter compares it: an enum by its number, others as invariant text.</summary>
        static string Key(object value) =>
            value is Enum e ? Convert.ToInt64(e).ToString(CultureInfo.InvariantCulture) : Convert.ToString(value, CultureInfo.InvariantCulture);

        void FillMachine(object record, MachineInfoKey mc)
        {
            foreach (var (name, value) in new[]
            {
                ("Country", mc.Country), ("Company", mc.Company), ("Factory", mc.Factory), ("Building", mc.Building),
                ("LineName", mc.LineName), ("EquipmentName", mc.Name), ("EquipmentType", mc.McType),
            })
            {
                var p = record.GetType().GetProperty(name);
                if (p != null && p.PropertyType == typeof(string) && p.CanWrite && string.IsNullOrEmpty((string)p.GetValue(record)))
                    p.SetValue(record, value);
            }
        }

        /// <summary>The records of a data file: the first line, a comment, names the properties the columns set.</summary>
        List<T> ReadRecords<T>(string file) where T : new()
        {
            var path = Path.Combine(Store.Dir, file);
            if (!File.Exists(path))
                return new List<T>();
            var lines = File.ReadAllLines(path);
            var header = lines.FirstOrDefault(x => x.TrimStart().StartsWith("#"))?.TrimStart().TrimStart('#')
                ?? throw new InvalidDataException(file + ": no comment line naming the columns");
            // a column "Xxx.Yyy" sets the member Yyy of the record's Xxx
            var props = header.Split(',').Select(x => x.Trim().Split('.')).Select(x => (Outer: x.Length > 1 ? Property(typeof(T), x[0], file) : null, Name: x.Last())).ToArray();
            var setters = props.Select(x => (Outer: x.Outer, Prop: Property(x.Outer?.PropertyType ?? typeof(T), x.Name, file))).ToArray();
            return lines.Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#")).Select(line =>
            {
                var cells = Cells(line);
                var record = new T();
                for (var i = 0; i < setters.Length && i < cells.Count; i++)
                {
                    var (outer, prop) = setters[i];
                    prop.SetValue(outer == null ? record : outer.GetValue(record), Parse(cells[i].Trim(), prop.PropertyType));
                }
                return record;
            }).ToList();
        }

        /// <summary>Writes record into a data file in place of the row with the same key (or after the rows), in the file's columns.</summary>
        void WriteRecord<T>(string file, T record, Func<T, string> key) where T : new()
        {
            lock (Store)
            {
                var path = Path.Combine(Store.Dir, file);
                var header = File.ReadAllLines(path).First(x => x.TrimStart().StartsWith("#"));
                var props = header.TrimStart().TrimStart('#').Split(',').Select(x => Property(typeof(T), x.Trim(), file)).ToArray();
                var records = ReadRecords<T>(file).Where(x => key(x) != key(record)).Concat(new[] { record });
                File.WriteAllLines(path, new[] { header }.Concat(records.Select(x => string.Join(",", props.Select(p => Cell(p.GetValue(x)))))));
            }
        }

        /// <summary>The cells of a line, split at commas; a cell in double quotes may hold commas and doubled quotes.</summary>
        static List<string> Cells(string line)
        {
            var cells = new List<string>();
            var cell = new StringBuilder();
            var quoted = false;
            for (var i = 0; i < line.Length; i++)
            {
                var c = line[i];
                if (quoted && c == '"' && i + 1 < line.Length && line[i + 1] == '"')
                    cell.Append(line[++i]);
                else if (c == '"')
                    quoted = !quoted;
                else if (c == ',' && !quoted)
                {
                    cells.Add(cell.ToString());
                    cell.Clear();
                }
                else
                    cell.Append(c);
            }
            cells.Add(cell.ToString());
            return cells;
        }

        static string Cell(object value)
        {
            var text = value is DateTime d ? d.ToString("s", CultureInfo.InvariantCulture)
                : value is DateTimeOffset o ? o.ToString("o", CultureInfo.InvariantCulture)
                : value is byte[] b ? Convert.ToBase64String(b)
                : Convert.ToString(value, CultureInfo.InvariantCulture);
            return text.IndexOfAny(new[] { ',', '"' }) < 0 ? text : "\"" + text.Replace("\"", "\"\"") + "\"";
        }

        static object Parse(string text, Type type)
        {
            var inner = Nullable.GetUnderlyingType(type) ?? type;
            if (type == typeof(byte[]))
                return Convert.FromBase64String(text);
            if (text == "")
                return type == typeof(string) ? "" : inner != type || !type.IsValueType ? null : Activator.CreateInstance(type);
            if (inner.IsEnum)
                return Enum.Parse(inner, text, true);
            if (inner == typeof(DateTimeOffset))
                return DateTimeOffset.Parse(text, CultureInfo.InvariantCulture);
            return Convert.ChangeType(text, inner, CultureInfo.InvariantCulture);
        }
    }
}
