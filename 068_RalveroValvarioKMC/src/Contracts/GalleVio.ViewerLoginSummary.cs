// Members of the ViewerLoginSummary data contracts (GetViewerLoginHistory, GetViewerLoginHistoryDailyUtc2), written from
// their use in the viewer's user statistics (LoginAggregateForm): the logins of a user of the viewer in the period (or a
// day of it), with the user's company and place in the organisation.
using System;
using System.Linq;

namespace GalleVio
{
    public partial class ViewerLoginSummary
    {
        public string CompanyName { get; set; } = "";
        public string Place { get; set; } = "";
        public string Department { get; set; } = "";
        public string Group { get; set; } = "";
        public string Division { get; set; } = "";
        public int LoginCount { get; set; }
        public double LoginMinutes { get; set; }

        /// <summary>The row names no part of the organisation</summary>
        public bool InfoIsEmpty() => new[] { CompanyName, Place, Department, Group, Division }.All(string.IsNullOrEmpty);
    }

    /// <summary>The logins of a user on one day (the day in the client's time zone)</summary>
    public partial class ViewerLoginSummaryDaily : ViewerLoginSummary
    {
        public DateTime LoginDate { get; set; }
    }
}
