// Stand-in for the server's viewer login history (GetViewerLoginHistory, GetViewerLoginHistoryDailyUtc2), which the
// viewer's user statistics count: the sessions of viewer_logins.csv (user, login and logout in UTC, and the user's
// company, place, department, group and division) of the session user's company whose login falls in the period,
// summed per user (the daily one per user and day in the client's time zone). The time chart's operating states are
// the daily operation logs under files/Operations (MainService.EnOceanSensorData.cs hands them out).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetViewerLoginHistory", ReplyAction = MainServiceNs.Ns + "/IMainService/GetViewerLoginHistoryResponse")]
        SearchResult<ViewerLoginSummary> GetViewerLoginHistory(string loginKey, DateTime fromDate, DateTime toDate);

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
    }
}
