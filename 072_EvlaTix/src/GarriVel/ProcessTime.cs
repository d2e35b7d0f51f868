/*
 * Plain data holder of time totals per category plus a rate, with public setters and no
 * validation.
 */
namespace GarriVel
{
    public class ProcessTime
    {
        public double CutTime { set; get; }
        public double FastFeedTime { set; get; }
        public double OtherTime { set; get; }
        public double PauseTime { set; get; }
        public double StopTime { set; get; }
        public double McPowerOffTime { set; get; }
        public double PcPowerOffTime { set; get; }

        public double ExternalCutTime { set; get; }

        /// <summary>
        /// Nothing here derives this value from the time properties above.
        /// </summary>
        public double RunningTimeRate { set; get; }
    }
}
