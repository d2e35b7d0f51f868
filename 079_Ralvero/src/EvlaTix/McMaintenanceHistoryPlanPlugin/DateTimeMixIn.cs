/*
 * Date helpers that turn a date into the range of its month, expand a range into its single days
 * or into the first day of each month it touches, and format a year-month label. ToAllDayOfMonth
 * chains ToPeriodOfMonth and ToAllDay. The label format is read from the plugin's resource strings
 * rather than written in the code.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin
{
    public static class DateTimeMixIn
    {
        /// <summary>
        /// 月間期間に変換する
        /// </summary>
        /// <param name="date"></param>
        /// <returns></returns>
        public static Range<DateTime> ToPeriodOfMonth(this DateTime date)
        {
            return (date.ToFirstDayOfMonth(), date.ToLastDayOfMonth()).ToPeriod();
        }

        /// <summary>
        /// 期間に変換する
        /// </summary>
        /// <param name="period"></param>
        /// <returns></returns>
        public static Range<DateTime> ToPeriod(this (DateTime, DateTime) period)
        {
            return new Range<DateTime>(period.Item1, period.Item2);
        }


        /// <summary>
        /// 開始日から終了日までの各日を返す
        /// </summary>
        /// <param name="period"></param>
        /// <returns></returns>
        public static List<DateTime> ToAllDay(this Range<DateTime> period)
        {
            // Makes Span-in-whole-days plus one candidate dates counted from Min, and TakeWhile
            // stops at the first one the range does not contain; e.g. Min 1 Mar and Max 3 Mar give
            // a span of 2, so three candidates: 1, 2 and 3 Mar.
            return (period.Span().TotalDays.ToInt() + 1).Times(x => period.Min.AddDays(x)).TakeWhile(period.Contains).ToList();
        }


        /// <summary>
        /// 指定年月を開始日から終了日までの各日を返す
        /// </summary>
        /// <param name="date"></param>
        /// <returns></returns>
        public static List<DateTime> ToAllDayOfMonth(this DateTime date)
        {
            return date.ToPeriodOfMonth().ToAllDay();
        }



        /// <summary>
        /// 指定期間を包含する全月を返す
        /// </summary>
        /// <param name="period"></param>
        /// <returns></returns>
        public static List<DateTime> ToAllFirstOfYearMonth(this Range<DateTime> period)
        {
            // Widens the range to whole months so the loop starts on a first day and reaches the
            // last month; e.g. 15 Jan to 3 Mar becomes 1 Jan to end of March, giving 1 Jan, 1 Feb
            // and 1 Mar, while 1 Apr fails the loop test.
            period = new Range<DateTime>(period.Min.ToFirstDayOfMonth(), period.Max.ToLastDayOfMonth());

            var list = new List<DateTime>();

            for (var i = period.Min; i <= period.Max; i = i.AddMonths(1))
            {
                list.Add(i);
            }

            return list;
        }


        public static bool IsSaturdayOrSunday(this DateTime date)
        {
            // Only the weekday is checked, so public holidays count as working days.
            return date.DayOfWeek == DayOfWeek.Sunday || date.DayOfWeek == DayOfWeek.Saturday;
        }



        public static string ToYearYYYY_MonthM(this DateTime date, bool forPath = false)
        {
            var str = date.ToString(ResStr(7));

            // With forPath set, slashes become hyphens so the label can be used in a file or
            // folder name.
            if (forPath)
            {
                return str.Replace("/", "-");
            }

            return str;
        }

        /// <summary>
        /// Reads from the same resource section as McMaintenanceHistoryPlanSeq, so number 7 must
        /// hold the year-month format there.
        /// </summary>
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("McMaintenanceHistoryPlanSeq", no);
        }
    }
}
