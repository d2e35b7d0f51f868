/*
 * Holds mutable scheduling state for one robot action: current and target action types, a link id,
 * a target schedule, a wait stopwatch and a stop-over time. WaitInfoReset stops the stopwatch and
 * zeroes its elapsed time, and SetActionNone sets both action types to None.
 */
using System.Diagnostics;
using GalleVio.TransferRobots;

namespace EvlaTix.KMLL.TransferRobots
{
    public class CurrentScheduleActionInfo
    {
        public StationActionType CurrentActionType { get; set; }
        public StationActionType TargetActionType { get; set; }
        public string LinkInfoId { get; set; } = "";
        public TransferRobotScheduleInfo TargetSchedule { get; set; } = new TransferRobotScheduleInfo();
        public Stopwatch WaitSw { get; set; } = new Stopwatch();
        public double StopOverTime { get; set; }

        /// <summary>
        /// Set once, to the local time with its offset, when the object is created; it is not
        /// refreshed by either reset method.
        /// </summary>
        public System.DateTimeOffset ScheduleDate { get; set; } = System.DateTimeOffset.Now;

        public void WaitInfoReset()
        {
            this.WaitSw.Reset();
        }

        public void SetActionNone()
        {
            this.CurrentActionType = StationActionType.None;
            this.TargetActionType = StationActionType.None;
        }
    }
}
