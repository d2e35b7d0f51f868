// Stand-in for the server's viewer login history (GetViewerLoginHistory, GetViewerLoginHistoryDailyUtc2), which the
// viewer's user statistics count: the sessions of viewer_logins.csv (user, login and logout in UTC, and the user's
// company, place, department, group and division) of the session user's company whose login falls in the period,
// summed per user (the daily one per user and day in the client's time zone). The time chart's operating states are
// the daily operation logs under files/Operations (MainService.EnOceanSensorData.cs hands them out); the operating status
// monitor's daily rates (GetAggregatedDailyOperationRate) are computed from the same logs: the running time (the states
// of a running program) of each day in hours and as a share of the day, and their averages over the days with a log.
// The operation rates' thresholds (GetOperationRateThresholds, UpdateOperationRateThresholds) are kept in
// operation_rate_thresholds.csv (value type, lower, upper, lower is better); a type without a row has the default.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.OperationRates;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetViewerLoginHistory", ReplyAction = MainServiceNs.Ns + "/IMainService/GetViewerLoginHistoryResponse")]
        SearchResult<ViewerLoginSummary> GetViewerLoginHistory(string loginKey, DateTime fromDate, DateTime toDate);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAggregatedDailyOperationRate", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAggregatedDailyOperationRateResponse")]
        SearchResult<AggDailyOperationRate> GetAggregatedDailyOperationRate(string loginKey, AggregateSearchCondition condition);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetOperationRateThresholds", ReplyAction = MainServiceNs.Ns + "/IMainService/GetOperationRateThresholdsResponse")]
        Dictionary<OperationRateValueType, OperationRateThreshold> GetOperationRateThresholds(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateOperationRateThresholds", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateOperationRateThresholdsResponse")]
        void UpdateOperationRateThresholds(string loginKey, Dictionary<OperationRateValueType, OperationRateThreshold> thresholds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetViewerLoginHistoryDailyUtc2", ReplyAction = MainServiceNs.Ns + "/IMainService/GetViewerLoginHistoryDailyUtc2Response")]
        SearchResult<ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc2(string loginKey, DateTime fromDate, DateTime toDate, string timeZoneStr);
    }

    public partial class MainService
    {
        class ViewerLogin
        {
            public string UserId;
            public DateTime Login, Logout;
            public ViewerLoginSummary Org;
        }

        /// <summary>The sessions of the user's company that began in [fromDate, toDate) (UTC)</summary>
        List<ViewerLogin> ViewerLogins(string loginKey, DateTime fromDate, DateTime toDate)
        {
            var company = Get(loginKey).User.Company;
            DateTime Utc(string s) => DateTime.SpecifyKind(DateTime.ParseExact(s, "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), DateTimeKind.Utc);
            return CsvRows(Path.Combine(Store.Dir, "viewer_logins.csv"))
                .Where(c => c.Length >= 8 && c[3] == company)
                .Select(c => new ViewerLogin
                {
                    UserId = c[0], Login = Utc(c[1]), Logout = Utc(c[2]),
                    Org = new ViewerLoginSummary { CompanyName = c[3], Place = c[4], Department = c[5], Group = c[6], Division = c[7] },
                })
                .Where(x => fromDate.ToUniversalTime() <= x.Login && x.Login < toDate.ToUniversalTime())
                .ToList();
        }

        static T Sum<T>(IEnumerable<ViewerLogin> logins) where T : ViewerLoginSummary, new()
        {
            var org = logins.First().Org;
            return new T
            {
                CompanyName = org.CompanyName, Place = org.Place, Department = org.Department, Group = org.Group, Division = org.Division,
                LoginCount = logins.Count(),
                LoginMinutes = logins.Sum(x => (x.Logout - x.Login).TotalMinutes),
            };
        }

        public SearchResult<ViewerLoginSummary> GetViewerLoginHistory(string loginKey, DateTime fromDate, DateTime toDate)
        {
            var rows = ViewerLogins(loginKey, fromDate, toDate).GroupBy(x => x.UserId).Select(Sum<ViewerLoginSummary>).ToList();
            return new SearchResult<ViewerLoginSummary> { ResultList = rows, Count = rows.Count };
        }

        public SearchResult<ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc2(string loginKey, DateTime fromDate, DateTime toDate, string timeZoneStr)
        {
            var zone = string.IsNullOrEmpty(timeZoneStr) ? TimeZoneInfo.Utc : TimeZoneInfo.FromSerializedString(timeZoneStr);
            var rows = ViewerLogins(loginKey, fromDate, toDate)
                .GroupBy(x => (x.UserId, TimeZoneInfo.ConvertTimeFromUtc(x.Login, zone).Date))
                .Select(g =>
                {
                    var row = Sum<ViewerLoginSummaryDaily>(g);
                    row.LoginDate = g.Key.Date;
                    return row;
                }).ToList();
            return new SearchResult<ViewerLoginSummaryDaily> { ResultList = rows, Count = rows.Count };
        }

        public SearchResult<AggDailyOperationRate> GetAggregatedDailyOperationRate(string loginKey, AggregateSearchCondition condition)
        {
            var visible = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            var rows = new List<AggDailyOperationRate>();
            foreach (var mcId in condition.SelectedMcIdList.Where(visible.Contains))
            {
                var row = new AggDailyOperationRate { McId = mcId };
                var rates = new Dictionary<DateTimeOffset, double>();
                var hours = new Dictionary<DateTimeOffset, double>();
                for (var day = condition.FromDate.Date; day <= condition.ToDate.Date; day = day.AddDays(1))
                {
                    var path = Path.Combine(Store.Dir, "files", "Operations", mcId, $"{day:yyyyMMdd}.csv");
                    if (!File.Exists(path)) continue;
                    var running = CsvRows(path)
                        .Where(c => c.Length >= 4 && ((OperationType)Enum.Parse(typeof(OperationType), c[3], true)).IsPrgExec(false))
                        .Sum(c => (DateTime.ParseExact(c[2], "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture) - DateTime.ParseExact(c[1], "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture)).TotalHours);
                    rates[new DateTimeOffset(day)] = running / 24;
                    hours[new DateTimeOffset(day)] = running;
                }
                row.DailyValues[OperationRateValueType.RunningTimeRate] = rates;
                row.DailyValues[OperationRateValueType.RunningTime] = hours;
                row.Averages[OperationRateValueType.RunningTimeRate] = rates.Count == 0 ? AggDailyOperationRate.InvalidValue : rates.Values.Average();
                row.Averages[OperationRateValueType.RunningTime] = hours.Count == 0 ? AggDailyOperationRate.InvalidValue : hours.Values.Average();
                rows.Add(row);
            }
            return new SearchResult<AggDailyOperationRate> { ResultList = rows, Count = rows.Count };
        }

        const string ThresholdsFile = "operation_rate_thresholds.csv";

        public Dictionary<OperationRateValueType, OperationRateThreshold> GetOperationRateThresholds(string loginKey)
        {
            Get(loginKey);
            var ret = OperationRateValueTypeMixIn.GetAll().ToDictionary(x => x, x => x.DefaultThreshold());
            lock (ThresholdsFile)
                foreach (var c in CsvRows(Path.Combine(Store.Dir, ThresholdsFile)).Where(c => c.Length >= 4))
                    ret[(OperationRateValueType)Enum.Parse(typeof(OperationRateValueType), c[0])] = new OperationRateThreshold
                    {
                        Lower = double.Parse(c[1], CultureInfo.InvariantCulture),
                        Upper = double.Parse(c[2], CultureInfo.InvariantCulture),
                        LowerIsBetter = bool.Parse(c[3]),
                    };
            return ret;
        }

        public void UpdateOperationRateThresholds(string loginKey, Dictionary<OperationRateValueType, OperationRateThreshold> thresholds)
        {
            Get(loginKey);
            var stored = GetOperationRateThresholds(loginKey);
            foreach (var item in thresholds) stored[item.Key] = item.Value;
            lock (ThresholdsFile)
                File.WriteAllLines(Path.Combine(Store.Dir, ThresholdsFile), new[] { "# value type,lower,upper,lower is better" }
                    .Concat(stored.Select(x => string.Join(",", x.Key, x.Value.Lower.ToString(CultureInfo.InvariantCulture), x.Value.Upper.ToString(CultureInfo.InvariantCulture), x.Value.LowerIsBetter))));
        }
    }
}
