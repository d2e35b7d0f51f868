using System;
using System.Collections.Generic;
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
    }
}
