using System;

namespace GalleVio.SqlServerModel
{
    public partial class MachinerySchedule
    {
        /// <summary>The start and end, held in UTC by the server, turned into local time</summary>
        public void DateToLocalTime()
        {
            StartDate = DateTime.SpecifyKind(StartDate, DateTimeKind.Utc).ToLocalTime();
            EndDate = DateTime.SpecifyKind(EndDate, DateTimeKind.Utc).ToLocalTime();
        }

        /// <summary>Whether the server can take the schedule: a machine, a start, and an end after the start</summary>
        public bool CheckDataValid() =>
            !string.IsNullOrEmpty(McId) && StartDate != default(DateTime) && EndDate > StartDate;
    }
}
