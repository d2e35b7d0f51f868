using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.WorkerDataLinkages
{
    /// <summary>A span of a worker's state in an area linked to a machine</summary>
    public class LinkageInfo
    {
        /// <summary>The area's id</summary>
        public WorkerLinkageAreaIdType AreaType { get; set; } = "";
        public WorkerStateType StateType { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        /// <summary>The human-detection camera (its machine id) that saw the span; empty: the area's</summary>
        public string HumanDetectMcId { get; set; } = "";

        /// <summary>A span logged with its end before its begin ends at its begin</summary>
        public void ValidateData()
        {
            if (EndDate < StartDate)
                EndDate = StartDate;
        }

        public LinkageInfo CloneInfo() => (LinkageInfo)MemberwiseClone();

        /// <summary>Adds the spans in which a worker is present (Work) to list</summary>
        public static void AggregateLinkageInfos(IEnumerable<LinkageInfo> infos, List<LinkageInfo> list)
            => list.AddRange(infos.Where(x => x.StateType == WorkerStateType.Work).Select(x => x.CloneInfo()));

        /// <summary>The spans in time order, overlapping and touching ones joined: the time a worker is present</summary>
        public static List<LinkageInfo> ValidateLinkageList(IEnumerable<LinkageInfo> infos)
        {
            var ret = new List<LinkageInfo>();
            foreach (var info in infos.Select(x => x.CloneInfo()).OrderBy(x => x.StartDate))
            {
                info.ValidateData();
                var last = ret.LastOrDefault();
                if (last != null && info.StartDate <= last.EndDate)
                {
                    if (info.EndDate > last.EndDate) last.EndDate = info.EndDate;
                }
                else
                {
                    ret.Add(info);
                }
            }
            return ret;
        }
    }

    /// <summary>A machine's worker linkage of one day: the spans by area id, and the areas</summary>
    public class WorkerLinkageInfos
    {
        public SortedDictionary<WorkerLinkageAreaIdType, List<LinkageInfo>> WorkerLinkageInfoList { get; } = new SortedDictionary<WorkerLinkageAreaIdType, List<LinkageInfo>>();
        public List<LinkAreaInfo> WorkerLinkAreaInfo { get; } = new List<LinkAreaInfo>();
        public DateTime Date { get; }

        /// <summary>The hours a worker was in each area (its Work spans)</summary>
        public Dictionary<WorkerLinkageAreaIdType, double> WorkerExistHourList => WorkerLinkageInfoList.ToDictionary(
            x => x.Key, x => x.Value.Where(y => y.StateType == WorkerStateType.Work).Sum(y => (y.EndDate - y.StartDate).TotalHours));

        public WorkerLinkageInfos() { }

        /// <summary>The day's spans grouped by their area, with the day's areas</summary>
        public WorkerLinkageInfos(IEnumerable<LinkageInfo> infos, IEnumerable<LinkAreaInfo> areas, DateTime date)
        {
            Date = date;
            WorkerLinkAreaInfo.AddRange(areas ?? Enumerable.Empty<LinkAreaInfo>());
            foreach (var group in (infos ?? Enumerable.Empty<LinkageInfo>()).GroupBy(x => x.AreaType))
            {
                WorkerLinkageInfoList[group.Key] = group.OrderBy(x => x.StartDate).ToList();
            }
        }

        /// <summary>Whether the day has a span of a known area</summary>
        public bool ValidData() => WorkerLinkageInfoList.Any(x => x.Value.Any() && WorkerLinkAreaInfo.Any(y => y.AreaId == x.Key));

        /// <summary>The ids of the areas drawn, ordered as the legend orders their kinds of work</summary>
        public List<WorkerLinkageAreaIdType> GetDisplayAreaKey() => WorkerLinkAreaInfo
            .Where(x => WorkerLinkageInfoList.ContainsKey(x.AreaId))
            .OrderBy(x => x.WorkType.GetGraphOrderNo()).ThenBy(x => x.AreaId)
            .Select(x => x.AreaId).ToList();

        /// <summary>The human-detection camera of the area</summary>
        public string GetHumanDetectMcId(WorkerLinkageAreaIdType areaId) => WorkerLinkAreaInfo.FirstOrDefault(x => x.AreaId == areaId)?.HumanDetectMcId ?? "";
    }

    /// <summary>A machine's worker linkage by day</summary>
    public class WorkerLinkageInfoPair : Dictionary<DateTime, WorkerLinkageInfos>
    {
        public WorkerLinkageInfoPair() { }

        /// <summary>Each day's spans and areas as Operations reads them</summary>
        public WorkerLinkageInfoPair(Dictionary<DateTime, List<LinkageInfo>> infos, Dictionary<DateTime, List<LinkAreaInfo>> areas)
        {
            foreach (var (date, list) in infos)
            {
                this[date] = new WorkerLinkageInfos(list, areas.ValueOrDefault(date), date);
            }
        }

        public bool ContainsValidData() => Values.Any(x => x.ValidData());
    }
}
