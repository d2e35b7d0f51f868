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
