/*
 * Builds a projected run schedule for a machine from its recent history. UpdateData fetches three
 * months of aggregated stop records and one month of process-end records for the target machines
 * and groups both by machine ID into the two public dictionaries. It refreshes at most once per
 * hour unless forced. CalcSchedule reads those dictionaries and the current machine state, takes
 * the median cycle time of the most frequent parts/process/program combination and the median stop
 * time, and passes them to CreateSchedule, which lays out repeating process slots across the chart
 * window. UpdateData must run first, or every machine gets an empty list.
 */
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.Mobile;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.Data;
using GalleVio.AzureDb.Plugin;
using GalleVio.AutomaticProductionLoads;
using IProcessInfo = GalleVio.AutomaticProductionLoads.IProcessInfo;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMVL.CalcSchedules
{
    public class ScheduleDbData
    {
        /// <summary>
        /// Key for one parts number, process name and main program combination. Equals is not
        /// overridden, so MostProcess compares keys with EqualsInfo instead of relying on
        /// dictionary or default equality.
        /// </summary>
        private class AggProcessKey : IProcessInfo
        {
            public string PartsNum { get; }

            public string ProcessName { get; }

            public string MainProgramName { get; }

            public AggProcessKey(string partsNum, string processName, string prgName)
            {
                PartsNum = partsNum;
                ProcessName = processName;
                MainProgramName = prgName;
            }
        }

        /// <summary>
        /// Inputs for CreateSchedule; ProcessTime and StopTime are minutes, since CreateSchedule
        /// applies both with AddMinutes.
        /// </summary>
        private class ScheduleCalcInfo
        {
            public double ProcessTime { get; set; }

            public double StopTime { get; set; }

            public DateTime LastProcessEndDate { get; set; }

            public AggProcessKey ProcessKey { get; set; }
        }

        /// <summary>
        /// Starts at DateTime's default value, so the first UpdateData call always passes the
        /// interval check.
        /// </summary>
        private DateTime DestScheduleDataUpdateTime { get; set; }

        /// <summary>
        /// スケジュールデータの更新間隔（時間）。
        /// </summary>
        private double ScheduleDataUpdateSpan => 1;

        private IScheduleCalcSeq Seq { get; }

        public ScheduleDbData(IScheduleCalcSeq seq)
        {
            Seq = seq;
        }

        /// <summary>
        /// 必要なデータを更新します。
        /// </summary>
        /// <param name="doForce"></param>
        public void UpdateData(bool doForce)
        {
            // A forced call skips the one-hour throttle entirely.
            if(doForce.Not())
            {
                if(DateTime.Now < DestScheduleDataUpdateTime.AddHours(ScheduleDataUpdateSpan))
                {
                    return;
                }
            }

            var mcIds = Seq.GetTargetMcs();

            // With no target machines neither dictionary is replaced, so earlier results stay in
            // place, yet the timestamp below still advances and delays the next refresh by an
            // hour.
            if(mcIds.Any())
            {
                var arg = new SearchAggProcessStopArgs();
                arg.SearchStart = DateTime.Now.AddMonths(-3);
                arg.SearchEnd = DateTime.Now;
                arg.McIds = mcIds.Select(x => x.McId).ToList();

                var stopData = Seq.SearchAggregateProcessStop(arg);
                AggProcessStops = stopData.GroupBy(x => x.McId)
                    .ToDictionary(x => x.Key, x => x.ToList());

                var uaProgram = new ProcessEndSearchCondition();
                uaProgram.Acending = false;
                uaProgram.FromDate = DateTime.Now.AddMonths(-1);
                uaProgram.ToDate = DateTime.Now;
                uaProgram.SortColumn = "StartDate";
                uaProgram.McIdFilterEnabled = true;
                uaProgram.SelectedMcIdList = mcIds.Select(x => x.McId).ToList();

                var processEndData = Seq.SearchDwhProcessEnd(uaProgram, int.MaxValue, 0);
                // GroupBy keeps the query's descending StartDate order inside each group, so each
                // machine's list starts with its latest record; CalcSchedule relies on this when
                // it takes First().EndDate.
                ProcessEndData = processEndData.ResultList.GroupBy(x => x.McId)
                    .ToDictionary(x => x.Key, x => x.Cast<ProcessEnd>().ToList());
            }

            DestScheduleDataUpdateTime = DateTime.Now;
        }

        /// <summary>
        /// 機械ID毎の加工終了データ。
        /// </summary>
        public Dictionary<string, List<ProcessEnd>> ProcessEndData { get; set; } = new Dictionary<string, List<ProcessEnd>>();

        /// <summary>
        /// 機械ID毎の集計停止データ。
        /// </summary>
        public Dictionary<string, List<AggregateProcessStop>> AggProcessStops { get; set; } = new Dictionary<string, List<AggregateProcessStop>>();

        /// <summary>
        /// スケジュール情報を作ります。
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        private List<ScheduleInfo> CreateSchedule(ScheduleCalcInfo info, McStateDetail mcState)
        {
            // The window runs from ChartMinHour hours before now to ChartMaxHour hours after;
            // slots are generated only around this range.
            var begin = (DateTime.Now).AddHours(-Seq.ChartMinHour);
            var end = DateTime.Now.AddHours(Seq.ChartMaxHour);

            //表示開始時間を求めます（計算開始時間 - (編成時間 + 停止時間)を条件文に当たるまでループ）
            DateTime cBegin;

            // A recorded start of the current machine state anchors the cycle; otherwise the
            // anchor is the last process end minus one process time, the estimated start of that
            // last run.
            if(mcState.StartDate != default(DateTime))
            {
                cBegin = mcState.StartDate;
            }
            else
            {
                cBegin = info.LastProcessEndDate.AddMinutes(-info.ProcessTime);
            }

            DateTime cStop = cBegin;

            // A cycle that does not advance the timeline yields no schedule.
            if(info.StopTime + info.ProcessTime <= 0)
            {
                // Without this guard neither loop below would move its time point, and both would
                // run forever.
                return new List<ScheduleInfo>();
            }

            // Steps back by whole cycles (stop plus process) until before the chart start, so
            // generated slots stay in phase with the anchor.
            while(cStop > begin)
            {
                cStop = cStop.AddMinutes(-info.StopTime);
                cStop = cStop.AddMinutes(-info.ProcessTime);
            }

            // Example: ProcessTime 10, StopTime 5, begin 08:00, anchor 08:20; stepping back gives
            // 08:05 and then 07:50, which is not after begin, so generation starts at 07:50 and
            // the first slot is 07:50 to 08:00.
            var startPoint = cStop;
            var ret = new List<ScheduleInfo>();

            //ループを回して追加
            while(true)
            {
                // Fast-forwards past cycles well before the window. This happens when the anchor
                // was already at or before begin, so the backward walk did not run, or when
                // StopTime exceeds ProcessTime.
                if(startPoint <= begin.AddMinutes(-info.ProcessTime * 2))
                {
                    startPoint = startPoint.AddMinutes(info.ProcessTime);
                    startPoint = startPoint.AddMinutes(info.StopTime);
                    continue;
                }

                var aPoint = new ScheduleInfo();
                aPoint.IsCalcSchedule = true;
                aPoint.ProcessStart = startPoint;
                aPoint.ProcessEnd = startPoint.AddMinutes(info.ProcessTime);
                aPoint.UpdateProcessInfo(info.ProcessKey);
                ret.Add(aPoint);

                // The slot that crosses end is added before breaking, so the last slot may extend
                // past the window.
                if(aPoint.ProcessEnd > end)
                {
                    break;
                }

                startPoint = startPoint.AddMinutes(info.ProcessTime);
                startPoint = startPoint.AddMinutes(info.StopTime);
            }

            return ret;

        }

        /// <summary>
        /// スケジュールを計算します。
        /// </summary>
        /// <param name="mcId"></param>
        /// <returns></returns>
        public List<ScheduleInfo> CalcSchedule(string mcId)
        {
            var endData = ProcessEndData.ValueOrDefault(mcId);
            var stopData = AggProcessStops.ValueOrDefault(mcId);
            var state = Seq.CurrentMcState.FirstOrDefault(x => x.McId == mcId);

            //前提データがないため、エラー
            if(endData == null || endData.Any().Not())
            {
                return new List<ScheduleInfo>();
            }

            //前提データがないため、エラー
            if(stopData == null || stopData.Any().Not())
            {
                return new List<ScheduleInfo>();
            }

            //前提データがないため、エラーだが、これは単に表示期間の問題のはずなので、エラー表示は出さない
            if(state == null)
            {
                return new List<ScheduleInfo>();
            }

            //最も多い加工の組み合わせを優先して、加工時間を取り出す。
            var maxKeys = MostProcess(endData);

            //前後が加工である停止のみを対象とする。
            var actStops = stopData.Where(x => x.NextAndPrevIsProcess()).ToList();

            //対象がない場合はもうやる事がないので終了
            if(actStops.Any().Not())
            {
                return new List<ScheduleInfo>();
            }

            var data = new ScheduleCalcInfo();
            // Only records matching the dominant key contribute, and a missing CycleTime counts as
            // 0 in the median.
            data.ProcessTime = endData.Where(x => new AggProcessKey(x.WorkPartsNo, x.ProcessName, x.MainPrgNo).EqualsInfo(maxKeys)).Select(x => x.CycleTime ?? default(double)).ToList().Median();
            data.StopTime = actStops.Select(x => x.StopTimeMedian).ToList().Median();
            // endData is newest first, so this is the end date of the most recently started run.
            data.LastProcessEndDate = endData.First().EndDate;
            data.ProcessKey = maxKeys;

            return CreateSchedule(data, state);
        }

        /// <summary>
        /// Returns the key that occurs most often in endData. Each distinct key is counted against
        /// the full list with EqualsInfo, so the cost grows with records times distinct keys. The
        /// dictionary only holds those counts.
        /// </summary>
        private AggProcessKey MostProcess(List<ProcessEnd> endData)
        {
            var all = endData.Select(x => new AggProcessKey(x.WorkPartsNo, x.ProcessName, x.MainPrgNo)).ToList();
            var distinct = all.Distinct((x, y) => x.EqualsInfo(y)).ToList();
            var dic = new Dictionary<AggProcessKey, int>();

            foreach(var key in distinct)
            {
                dic.Add(key, all.Count(x => x.EqualsInfo(key)));
            }

            var order = dic.OrderByDescending(x => x.Value);
            return order.FirstOrDefault().Key;
        }
    }

    /// <summary>
    /// スケジュール計算の最小単位。
    /// </summary>
    public class ScheduleInfo
    {
        public DateTime ProcessStart { get; set; }

        public DateTime ProcessEnd { get; set; }

        public OperationType ScheduleOperation { get; set; } = OperationType.Processing;

        public string ProcessName { get; set; }

        public string PartsNo { get; set; }

        public string PauseComment { get; set; } = "";

        /// <summary>
        /// スケジュール計算された情報かどうか。
        /// </summary>
        public bool IsCalcSchedule { get; set; }

        /// <summary>
        /// 作業終了済みの情報かどうか。
        /// </summary>
        public bool IsProcessEnd { get; set; }

        /// <summary>
        /// Copies the process and parts names from info. A null info leaves the slot unchanged, and
        /// when both names are empty the main program name stands in as ProcessName.
        /// </summary>
        public void UpdateProcessInfo(IProcessInfo info)
        {
            if(info == null)
            {
                return;
            }

            this.ProcessName = info.ProcessName;
            this.PartsNo = info.PartsNum;

            if(this.ProcessName.IsNullOrEmpty() && this.PartsNo.IsNullOrEmpty())
            {
                this.ProcessName = info.MainProgramName;
            }
        }
    }
}
