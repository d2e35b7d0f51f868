using System;

namespace EvlaTix.KMLib
{
    public static class DateTimeKindMixIn
    {
        /// <summary>The same time with its kind unspecified (the server's dates carry none)</summary>
        public static DateTime ToUnspecifiedTime(this DateTime date) => DateTime.SpecifyKind(date, DateTimeKind.Unspecified);
    }
}
