/*
 * Holds a machine and a date range for process searches, defaulting to the month up to today with
 * both ends at midnight.
 */
using System;
using EvlaTix.KMLib;

namespace EvlaTix.KMVL.Ctrls {
    public class ProcessSearchConfig {
        public MachineInfo McInfo { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }

        public ProcessSearchConfig() {
            StartDate = DateTime.Now.AddMonths(-1).ToUnspecifiedTime().Date;
            EndDate = DateTime.Now.ToUnspecifiedTime().Date;
            Validate();
        }

        public void Validate() {
            // A start later than the end moves the end up to the start, giving a one-day range.
            // Date then drops any time of day.
            if (StartDate > EndDate) { EndDate = StartDate; }
            StartDate = StartDate.Date.ToUnspecifiedTime();
            EndDate = EndDate.Date.ToUnspecifiedTime();
        }
    }
}
