using System;
using System.Linq;

namespace EvlaTix.McMaintenanceDashboardPlugin.Forms
{
    /// <summary>
    /// Methods assume an April-to-March fiscal year.
    /// </summary>
    public static class DateTimeMixIn
    {
        /// <summary>
        /// Fiscal year running from April 1 to March 31.
        /// </summary>
        /// <param name="date">The current date.</param>
        /// <returns>The fiscal year period containing the current date.</returns>
        public static Ralvero.Common.Data.Range<System.DateTime> GetFiscalYearPeriod(this System.DateTime date)
        {
            // The start is built from date.Year at midnight, so any time on April 1 still counts
            // as the new year. Dates in January to March fall before it and belong to the year
            // that began the previous April.
            System.DateTime thisFy_Start = new System.DateTime(date.Year, 4, 1);
            // The end is the day before the next start, e.g. 2023-04-01 gives 2024-03-31, both at
            // midnight, so later times on March 31 exceed Max.
            return (thisFy_Start <= date) ?
                new Ralvero.Common.Data.Range<System.DateTime>(thisFy_Start, thisFy_Start.AddYears(1).AddDays(-1)) :
                new Ralvero.Common.Data.Range<System.DateTime>(thisFy_Start.AddYears(-1), thisFy_Start.AddDays(-1));
        }

        /// <summary>
        /// Fiscal year running from April 1 to March 31.
        /// </summary>
        /// <param name="date">The current date.</param>
        /// <returns>The first day of the fiscal year containing the current date.</returns>
        public static System.DateTime GetFiscalYearStart(this System.DateTime date)
        {
            return date.GetFiscalYearPeriod().Min;
        }

        /// <summary>
        /// Fiscal year running from April 1 to March 31.
        /// </summary>
        /// <param name="date">The current date.</param>
        /// <returns>The last day of the fiscal year containing the current date.</returns>
        public static System.DateTime GetFiscalYearEnd(this System.DateTime date)
        {
            return date.GetFiscalYearPeriod().Max;
        }
    }
}
