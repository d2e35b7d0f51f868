/*
 * Loads operation, worker-linkage, FANUC operation and alarm data for each searched machine over a
 * date range, then hands itself to a DataViewerForm. ShowForm has to run first: ReadOpes fills the
 * per-machine dictionaries keyed by machine ID, and Sort puts them in the search order.
 * CreateDailyWorkerRateData later merges the linkage intervals of every machine for each displayed
 * date into total hours with and without a worker present. GetEnable is a separate static check
 * that needs no instance.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.WorkerDataLinkages;
using EvlaTix.ViewerPluginBase;
using EvlaTix.ViewerPluginBase.FuncArgses;
using Ralvero.Common.Data;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using GalleVio;

namespace EvlaTix.WorkerLinkagePlugin
{

    public class WorkerLinkDataSeq
    {
        public ShowWorkerLinkDataCondition DataCondition { get; set; }
        //表示する連携データ
        public Dictionary<string, Operations> OperationList { get; set; } = new Dictionary<string, Operations>();
        public Dictionary<string, Operations> SimpleOpesDic { get; set; } = new Dictionary<string, Operations>();

        internal Dictionary<string, WorkerLinkageInfoPair> WorkerLinkageInfoList { get; set; } = new Dictionary<string, WorkerLinkageInfoPair>();
        internal Dictionary<string, FanucInfosPair> FanucOpeInfoList { get; set; } = new Dictionary<string, FanucInfosPair>();
        /// <summary>
        /// Keyed by display date and filled only by CreateDailyWorkerRateData.
        /// </summary>
        internal Dictionary<DateTime, WorkerRateData> WorkerRateData { get; set; } = new Dictionary<DateTime, WorkerRateData>();
        public Dictionary<string, McAlarms> Alarms { get; set; } = new Dictionary<string, McAlarms>();
        /// <summary>
        /// Per-machine flag, set in ReadOpes, telling whether that machine's FANUC data holds valid
        /// entries.
        /// </summary>
        public Dictionary<string, bool> FanucOpeInfoValid { get; set; } = new Dictionary<string, bool>();

        public List<DateTime> DisplayDateList
        {
            get
            {
                // Dates come from the first machine's FirstPath keys alone; First throws if
                // OperationList is empty, so ReadOpes must have loaded at least one machine.
                var ops = OperationList.First().Value; if (ops == null) return null;
                return ops.FirstPath.Keys.ToList()
                    .Where(x => x.IsBetween(DataCondition.StartDate, DataCondition.EndDate))
                    .ToList();
            }
        }

        public WorkerLinkDataSeq(ShowWorkerLinkDataCondition condition)
        {
            DataCondition = condition;
        }

        /// <summary>
        /// 作業者表示UIを表示。
        /// </summary>
        public void ShowForm()
        {
            ReadOpes();
            // With neither linkage nor FANUC data, only a message naming the range is shown and no
            // form is opened.
            if (!HasLinkData && !HasFanucOpeData)
            {
                Ralvero.Common.UI.MsgBox.Show(string.Format(ResStr(1),
                     DataCondition.StartDate.ToYYMMDD(false), DataCondition.EndDate.ToYYMMDD(false)), ResStr(2));
                return;
            }
            var form = new DataViewerForm { Seq = this, };
            Program.Viewer.AddChildForm(form);
        }

        internal static bool GetEnable(Operations ops, DateTime date)
        {
            try
            {
                var workerInfos = ops.WorkerLinkageInfoList.ValueOrDefault(date);
                var areaInfos = ops.WorkerLinkAreaInfo.ValueOrDefault(date);
                var linkInfos = new WorkerLinkageInfos(workerInfos, areaInfos, date);
                // A missing date gives a null count, and null > 0 is false, so such a day counts
                // as having no FANUC data.
                var fanucInfo = ops.FanucOperationInfoList.ValueOrDefault(date)?.Count > 0;
                return linkInfos.ValidData() || fanucInfo;
            }
            catch (Exception ex)
            {
                // Any failure while building the check is logged and treated as "not available"
                // instead of reaching the caller.
                Program.SetErr(ex); return false;
            }
        }

        /// <summary>
        /// 表示する連携データがあるか？
        /// </summary>
        bool HasLinkData => WorkerLinkageInfoList.Any(x => x.Value.ContainsValidData());
        bool HasFanucOpeData => FanucOpeInfoList.Any(x => x.Value.ContainsValidData());
        /// <summary>
        /// オペレーションを読み込む。
        /// </summary>
        void ReadOpes()
        {
            OperationList = new Dictionary<string, Operations>();
            WorkerLinkageInfoList = new Dictionary<string, WorkerLinkageInfoPair>();
            Alarms = new Dictionary<string, McAlarms>();

            foreach (var mcInfo in DataCondition.SearchMcs)
            {
                var ops = new Operations
                {
                    ReadWorkerLinkDataEnabled = true,
                    ReadFanucOperationDataEnabled = true,
                };
                // Reading starts at midnight of the start date.
                var date = DataCondition.StartDate.Date;
                var dic_key = mcInfo.McId;
                ops.Read(mcInfo, date, DataCondition.EndDate.Date);

                OperationList[dic_key] = ops;
                WorkerLinkageInfoList[dic_key] = new WorkerLinkageInfoPair(ops.WorkerLinkageInfoList, ops.WorkerLinkAreaInfo);
                SimpleOpesDic[dic_key] = ops.GetSimple(mcInfo.MajorType.RealWorkOperationType());
                var alarm = new McAlarms();
                // The alarm range ends one day past the end date's midnight, so alarms on the end
                // date itself are included.
                alarm.Read(dic_key, date, DataCondition.EndDate.Date + 1.Day());
                Alarms[dic_key] = alarm;

                FanucOpeInfoList[dic_key] = new FanucInfosPair(ops.FanucOperationInfoList);
                FanucOpeInfoValid[dic_key] = FanucOpeInfoList[dic_key].ContainsValidData();
            }
            // Sorting runs once, after every machine is loaded, so the order of the dictionaries
            // matches SearchMcs.
            Sort();
        }

        /// <summary>
        /// 機械の並びを捜索機械と同じにする。
        /// </summary>
        public void Sort()
        {
            Sort(OperationList);
            Sort(SimpleOpesDic);
            Sort(WorkerLinkageInfoList);
            Sort(Alarms);
        }

        public void CreateDailyWorkerRateData()
        {
            var dateList = DisplayDateList;
            WorkerRateData.Clear();
            // Both per-date dictionaries get one entry for each display date, so the later
            // indexing by key cannot miss.
            WorkerRateData.Initialize(dateList, _ => new WorkerRateData());
            Dictionary<DateTime, List<LinkageInfo>> linkageInfo = new Dictionary<DateTime, List<LinkageInfo>>();
            linkageInfo.Initialize(dateList, _ => new List<LinkageInfo>());
            foreach (var (mcId, mcLinkageAreaInfo) in WorkerLinkageInfoList)
            {
                // Keys are copied to a list because the loop body assigns linkageInfo[key], and
                // changing the dictionary while enumerating its keys would throw.
                foreach (var key in linkageInfo.Keys.ToList())
                {
                    // ワーカーが存在する時間帯と、存在しない時間帯を算出する。

                    var dicInfo = mcLinkageAreaInfo.ValueOrDefault(key)?.WorkerLinkageInfoList;
                    if (dicInfo != null)
                    {
                        // The same per-date list carries over from one machine to the next, so
                        // intervals from all machines end up merged into one list for each day.
                        linkageInfo[key] = CreateLinkageList(dicInfo, linkageInfo[key]);
                    }
                    else
                    {
                        // A machine with no data for a day is logged and skipped instead of
                        // stopping the calculation.
                        Program.AddLog($"{Current.MethodName} data is default McId={mcId} Date={key.ToYYYYMMDD_HHMMSS(false)}", false);
                    }
                }
            }
            foreach (var key in linkageInfo.Keys.ToList())
            {
                // Example: merged intervals 08:00–12:00 and 13:00–17:30 give 8.5 hours present and
                // 15.5 hours absent.
                var existHour = linkageInfo[key].Sum(x => (x.EndDate - x.StartDate).TotalHours);
                this.WorkerRateData[key].ExistHour = existHour;
                this.WorkerRateData[key].NonExistHour = 24d - existHour;
            }
        }

        /// <summary>
        /// The areas of a SortedDictionary are visited in key order; each area's list goes to
        /// AggregateLinkageInfos together with the running list, and the result of
        /// ValidateLinkageList is what gets returned.
        /// </summary>
        List<LinkageInfo> CreateLinkageList(SortedDictionary<WorkerLinkageAreaIdType, List<LinkageInfo>> infos, List<LinkageInfo> baseList)
        {
            List<LinkageInfo> ret = baseList;
            foreach (var (areaId, infoList) in infos)
            {
                LinkageInfo.AggregateLinkageInfos(infoList, ret);
            }
            ret = LinkageInfo.ValidateLinkageList(ret);
            return ret;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("DataSeq", no);

        /// <summary>
        /// Copies the entries to a key-value list, sorts them by each key's position in SearchMcs,
        /// then clears the dictionary and refills it in that order; a key not found in SearchMcs
        /// gets index -1 and sorts first.
        /// </summary>
        void Sort<T>(Dictionary<string, T> items)
        {
            var src = KeyValueList.New(items);
            src.Sort((xItem, yItem) =>
            {
                // The list of machine IDs is rebuilt on every comparison.
                var xIndex = DataCondition.SearchMcs.ToList(x => x.McId).IndexOf(xItem.Key);
                var yIndex = DataCondition.SearchMcs.ToList(x => x.McId).IndexOf(yItem.Key);
                return xIndex.CompareTo(yIndex);
            });
            items.Clear();
            items.AddRange(src);
        }
    }
}
