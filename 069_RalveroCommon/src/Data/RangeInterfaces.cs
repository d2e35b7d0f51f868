using System;

namespace Ralvero.Common.Data
{
    /// <summary>A span between two dates and times</summary>
    public interface IDateTimeRange
    {
        DateTime BeginDate { get; set; }
        DateTime EndDate { get; set; }
    }

    /// <summary>A span between two times of day (or elapsed times)</summary>
    public interface ITimeSpanRange
    {
        TimeSpan BeginTime { get; set; }
        TimeSpan EndTime { get; set; }
    }
}
