using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.WorkerDataLinkages;

namespace EvlaTix.KMLib.FanucOpeHistoryFuncs
{
    /// <summary>A span of the operator's state that a FANUC controller's operation history gives</summary>
    public class FanucUserOpSpanInfo
    {
        public WorkerStateType UserOperationState { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        /// <summary>The NC's operation history is read (its settings allow it)</summary>
        public bool IsRdopEnable { get; set; }
        public TimeSpan RdopTimeStampInterval { get; set; }
        /// <summary>The history's records were followed without a gap since the last read</summary>
        public bool IsTrackingOk { get; set; }
    }

    /// <summary>A machine's FANUC operation history spans by day</summary>
    public class FanucInfosPair : Dictionary<DateTime, List<FanucUserOpSpanInfo>>
    {
        public FanucInfosPair() { }

        /// <summary>Each day's spans as Operations reads them</summary>
        public FanucInfosPair(Dictionary<DateTime, List<FanucUserOpSpanInfo>> infos)
        {
            foreach (var (date, list) in infos) this[date] = list;
        }

        /// <summary>Whether a day has a span in which the operator operates the machine</summary>
        public bool ContainsValidData() => Values.Any(x => x.Any(y => y.UserOperationState == WorkerStateType.Operate));
    }
}
