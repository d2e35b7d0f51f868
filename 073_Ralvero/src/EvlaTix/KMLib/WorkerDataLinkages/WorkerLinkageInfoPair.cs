using System;
using System.Collections.Generic;

namespace EvlaTix.KMLib.WorkerDataLinkages
{
    /// <summary>A span of a worker's state in an area linked to a machine</summary>
    public class LinkageInfo
    {
        public string AreaType { get; set; } = "";
        public WorkerStateType StateType { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }

        /// <summary>A span logged with its end before its begin ends at its begin</summary>
        public void ValidateData()
        {
            if (EndDate < StartDate)
                EndDate = StartDate;
        }
    }

    /// <summary>A machine's worker linkage of one day: the spans by area id, and the areas</summary>
    public class WorkerLinkageInfos
    {
        public Dictionary<string, List<LinkageInfo>> WorkerLinkageInfoList { get; } = new Dictionary<string, List<LinkageInfo>>();
        public List<LinkAreaInfo> WorkerLinkAreaInfo { get; } = new List<LinkAreaInfo>();
    }

    /// <summary>A machine's worker linkage by day</summary>
    public class WorkerLinkageInfoPair : Dictionary<DateTime, WorkerLinkageInfos>
    {
    }
}
