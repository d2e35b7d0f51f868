/*
 * Drives a transfer robot through a schedule of machine stops, working on one target schedule at a
 * time. CalcSchedule picks or revises CurrentScheduleStatus.TargetSchedule from ScheduleInfos
 * after filtering it through five skip lists. On each call, ScheduleAction, or
 * ScheduleActionForArmOnly when the robot makes no station moves, acts on that target: it moves
 * the robot through Nc, starts a style or task, and records the target in StyleNoExecScheduleList
 * so that later calls treat it as executed. DestSchedule keeps the target seen by the previous
 * action call, so a target is acted on only once it stays the same across two consecutive calls.
 * In specified run order, LastLinkageInfo.LastMcId limits the work to one machine and ToNextMc
 * rotates it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using EvlaTix.KMLib;
using EvlaTix.NcLib;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLL.TransferRobots
{
    public class ScheduleStatus
    {
        public ITransferRobotNc Nc { get; }

        /// <summary>
        /// Holds the shared live state that every decision method reads and rewrites: the target
        /// schedule, the wait stopwatch, the target and current action types, and the stop-overtime
        /// value.
        /// </summary>
        public CurrentScheduleActionInfo CurrentScheduleStatus { get; } = new CurrentScheduleActionInfo();

        /// <summary>
        /// Snapshot of the target taken in the finally block of each action call, so the next call
        /// can tell whether the target changed in between.
        /// </summary>
        TransferRobotScheduleInfo DestSchedule { get; set; } = new TransferRobotScheduleInfo();

        /// <summary>
        /// Builds a new outer list on each access, but the five inner lists are the same instances
        /// as the properties below, so clearing or removing through it changes the real filters.
        /// </summary>
        List<List<TransferRobotScheduleInfo>> TempScheduleList =>
            new List<List<TransferRobotScheduleInfo>>
            {
                SkipScheduleInProcessInfo,
                CurrentActionSkipList,
                StyleNoExecScheduleList,
                OtherStopSkipSchedule,
                OutForecastSchedule
            };

        /// <summary>
        /// Entries here exclude every schedule of the same TargetMcId, not only the exact schedule
        /// that was added.
        /// </summary>
        List<TransferRobotScheduleInfo> SkipScheduleInProcessInfo { get; } = new List<TransferRobotScheduleInfo>();

        /// <summary>
        /// Unlike the lists matched by McId, this list and StyleNoExecScheduleList exclude only
        /// schedules equal to an entry under EqualsScheduleInfo.
        /// </summary>
        List<TransferRobotScheduleInfo> CurrentActionSkipList { get; } = new List<TransferRobotScheduleInfo>();
        List<TransferRobotScheduleInfo> StyleNoExecScheduleList { get; } = new List<TransferRobotScheduleInfo>();
        List<TransferRobotScheduleInfo> OtherStopSkipSchedule { get; } = new List<TransferRobotScheduleInfo>();
        List<TransferRobotScheduleInfo> OutForecastSchedule { get; } = new List<TransferRobotScheduleInfo>();

        /// <summary>
        /// Schedule whose execution station the robot must leave after a manual skip; the default
        /// instance means nothing is pending, and BackStationCheck clears it.
        /// </summary>
        public TransferRobotScheduleInfo BackStationSchedule { get; set; } = new TransferRobotScheduleInfo();

        /// <summary>
        /// Set to the target when SetAndExec reports a failure and to a default instance on
        /// success; SetRetry then either retries it or marks it as executed.
        /// </summary>
        public TransferRobotScheduleInfo StyleErrorSchedule { get; private set; } = new TransferRobotScheduleInfo();
        /// <summary>
        /// When not default, CalcSchedule uses it as the next target ahead of any filtering, then
        /// clears it.
        /// </summary>
        public TransferRobotScheduleInfo RetrySchedule { get; private set; } = new TransferRobotScheduleInfo();
        /// <summary>
        /// Non-default while a started execution has not been cleared yet; while it is set,
        /// CalcSchedule only checks for completion.
        /// </summary>
        public TransferRobotScheduleInfo CurrentExecSchedule { get; set; } = new TransferRobotScheduleInfo();
        public ITransferRobotConfig TransferRobotConfig { get; set; } = new TransferRobotConfigNull();

        /// <summary>
        /// Keeps references to the shared objects; LastLinkageInfo is written by ToNextMc, so other
        /// holders of the same instance see the rotated machine id.
        /// </summary>
        public ScheduleStatus(LastLinkageInfo lastInfo,ITransferRobotNc nc,LinkageSeq linkageSeq,TransferRobotScheduleInfos scheduleInfos)
        {
            LastLinkageInfo = lastInfo;
            Nc = nc;
            Seq = linkageSeq;
            ScheduleInfos = scheduleInfos;
        }

        /// <summary>
        /// Clears all five skip lists and any pending back-station move, so every schedule becomes
        /// eligible again for FilterScheduleList.
        /// </summary>
        public void ResetFilterList()
        {
            foreach (var scheduleList in TempScheduleList)
            {
                scheduleList.Clear();
            }

            BackStationSchedule = new TransferRobotScheduleInfo();
        }

        public TransferRobotScheduleInfo TargetSchedule => CurrentScheduleStatus?.TargetSchedule;

        public LastLinkageInfo LastLinkageInfo { get; }

        internal LinkageSeq Seq { get; }

        public TransferRobotScheduleInfos ScheduleInfos { get; }

        /// <summary>
        /// MC電源検出
        /// </summary>
        public bool CurrentMcPowerOff { get; set; }

        /// <summary>
        /// Throws if TargetSchedule has been set to null, unlike the null-conditional
        /// TargetSchedule property above.
        /// </summary>
        public bool CurrentIsDefault()
        {
            return CurrentScheduleStatus.TargetSchedule.IsDefaultSchedule;
        }

        /// <summary>
        /// Drops skip entries whose machine now carries a schedule with a different CutBeginDate,
        /// so a new cut on that machine is no longer filtered out by entries from the old one.
        /// </summary>
        public void ValidateTempScheduleList(TransferRobotScheduleInfos scheduleInfos)
        {
            void ValidateList(TransferRobotScheduleInfo targetSchedule,List<TransferRobotScheduleInfo> list)
            {
                // Iterates over a copy because entries are removed from the list being checked.
                foreach (var s in list.ToList())
                {
                    if (s.TargetMcId != targetSchedule.TargetMcId) continue;
                    if (s.CutBeginDate != targetSchedule.CutBeginDate)
                    {
                        list.Remove(s);
                    }
                }
            }

            foreach (var (_, schedule) in scheduleInfos.Schedules)
            {
                // Schedules with no cut start time are not used to invalidate anything.
                if (schedule.CutBeginDate == default(DateTime)) continue;
                foreach (var scheduleList in TempScheduleList)
                {
                    // While an execution is in progress (CurrentExecSchedule not default), the
                    // executed markers are kept, so ScheduleExecuted can still see the running
                    // schedule.
                    if(ReferenceEquals(scheduleList,StyleNoExecScheduleList)&& !CurrentExecSchedule.IsDefaultSchedule) continue;
                    ValidateList(schedule,scheduleList);
                }
            }
        }

        /// <summary>
        /// Same state machine as ScheduleAction, but with no station moves: a settled target is
        /// either cleared once executed, started at once if it is paused or stopped, or held on the
        /// wait stopwatch until CheckWaitTimeout decides.
        /// </summary>
        public void ScheduleActionForArmOnly(TransferLinkInfoConfig linkInfoConfig)
        {
            try
            {
                var destSchedule = DestSchedule;
                var curSchedule = CurrentScheduleStatus.TargetSchedule;

                // No previous and no current target: clear the wait information and stay idle.
                if (destSchedule.IsDefaultSchedule && curSchedule.IsDefaultSchedule)
                {
                    CurrentScheduleStatus.WaitInfoReset();
                    return;
                }

                // A new or cleared target only restarts the debounce; the finally block records
                // it, so the next call with the same target gets past this point.
                if (curSchedule.IsDefaultSchedule || curSchedule.EqualsScheduleInfo(destSchedule) == false)
                {
                    CurrentScheduleStatus.WaitSw.Reset();
                    return;
                }

                // A target whose machine has no link configuration is only logged and left as it
                // is.
                if (linkInfoConfig.McConfigs.ValueOrDefault(CurrentScheduleStatus.TargetSchedule.TargetMcId) == null)
                {
                    AddLog(Current.MethodName + " McConfigIsNone");
                    return;
                }
                // Checked before the pause test, so the call after a start clears the target
                // instead of starting it again.
                if (ScheduleExecuted(CurrentScheduleStatus.TargetSchedule))
                {
                    var target = CurrentScheduleStatus.TargetSchedule;
                    CurrentExecSchedule = new TransferRobotScheduleInfo();
                    CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
                    CurrentScheduleStatus.TargetActionType = StationActionType.Wait;
                    if (target.IsNextMcState())
                    {
                        ToNextMc();
                    }
                    return;
                }
                // Changes the action type, resets the wait and starts the program directly,
                // because with no station moves there is no robot position to wait for.
                if (CurrentScheduleStatus.TargetSchedule.IsPauseOrStop)
                {
                    CurrentScheduleStatus.TargetActionType = StationActionType.ExecPrg;
                    CurrentScheduleStatus.WaitSw.Reset();
                    // A failed start leaves the target in StyleErrorSchedule so SetRetry can retry
                    // it or give it up.
                    StyleErrorSchedule = SetAndExec(CurrentScheduleStatus.TargetSchedule) ? new TransferRobotScheduleInfo() : CurrentScheduleStatus.TargetSchedule;
                    CurrentExecSchedule = CurrentScheduleStatus.TargetSchedule;
                    // Added whether the start succeeded or not; this marks the target as executed
                    // for ScheduleExecuted and FilterScheduleList.
                    StyleNoExecScheduleList.Add(CurrentScheduleStatus.TargetSchedule);
                    AddLog(Current.MethodName + " StyleNoExecScheduleAdd=" + CurrentScheduleStatus.TargetSchedule.GetStopLog());
                    return;
                }

                // The first settled call for a running schedule only starts the wait stopwatch;
                // later calls measure timeouts against it.
                if (CurrentScheduleStatus.WaitSw.IsRunning == false)
                {
                    CurrentScheduleStatus.WaitSw.Restart();
                    return;
                }

                CheckWaitTimeout(linkInfoConfig);
            }
            finally
            {
                // Runs on every return path, including the early ones, so DestSchedule always
                // holds the target as it is after this call.
                DestSchedule = CurrentScheduleStatus.TargetSchedule;
            }
        }

        /// <summary>
        /// Station-based state machine run on each call. With no target, the robot returns to the
        /// charge station. With a settled target, the robot is at its MC standby station, at the
        /// execution station, or elsewhere, and the call waits, moves and starts, or moves on
        /// depending on that position and on whether the schedule is paused or already executed.
        /// </summary>
        public void ScheduleAction(TransferLinkInfoConfig linkInfoConfig)
        {
            try
            {
                var destSchedule = DestSchedule;
                var curSchedule = CurrentScheduleStatus.TargetSchedule;

                if (destSchedule.IsDefaultSchedule && curSchedule.IsDefaultSchedule)
                {
                    CurrentScheduleStatus.WaitInfoReset();
                    // Issues the move only when the robot is not already at the charge station, so
                    // repeated idle calls do not send it there again.
                    if (Nc.CurrentStationNo != TransferRobotConfig.ChargeStationNo)
                    {
                        ToChargeStation();
                    }
                    return;
                }

                if (curSchedule.IsDefaultSchedule || curSchedule.EqualsScheduleInfo(destSchedule) == false)
                {
                    CurrentScheduleStatus.WaitSw.Reset();
                    return;
                }

                var mcConfig = linkInfoConfig.McConfigs.ValueOrDefault(CurrentScheduleStatus.TargetSchedule.TargetMcId);
                if (mcConfig == null)
                {
                    AddLog(Current.MethodName + " McConfigIsNone");
                    return;
                }
                // At the standby station, a paused or stopped target sends the robot to its
                // execution station; the start itself happens on a later call, once the robot is
                // there.
                if (CurrentIsWaitStation(mcConfig))
                {
                    if (ScheduleExecuted(CurrentScheduleStatus.TargetSchedule))
                    {
                        var target = CurrentScheduleStatus.TargetSchedule;
                        CurrentExecSchedule = new TransferRobotScheduleInfo();
                        CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
                        if (target.IsNextMcState())
                        {
                            ToNextMc();
                        }
                        return;
                    }
                    if (CurrentScheduleStatus.TargetSchedule.IsPauseOrStop)
                    {
                        // The target is not cleared, so once the robot reaches the station, the
                        // CurrentIsExecStation branch runs SetAndExec.
                        Nc.MoveToStation(CurrentScheduleStatus.TargetSchedule.StationNo);
                        CurrentScheduleStatus.TargetActionType = StationActionType.ExecPrg;
                        CurrentScheduleStatus.WaitSw.Reset();
                        return;
                    }

                    if (CurrentScheduleStatus.WaitSw.IsRunning == false)
                    {
                        CurrentScheduleStatus.WaitSw.Restart();
                        return;
                    }

                    CheckWaitTimeout(linkInfoConfig);
                    return;
                }
                // At the execution station: an executed target sends the robot on to the station
                // chosen by CalcTargetStation; any other target is started here.
                if (CurrentIsExecStation())
                {
                    if (ScheduleExecuted(CurrentScheduleStatus.TargetSchedule))
                    {
                        // Passing true means that when no other stop is ready, the robot goes to
                        // the standby station rather than back to the execution station.
                        Nc.MoveToStation(CalcTargetStation(true));
                        CurrentScheduleStatus.TargetActionType = StationActionType.Wait;
                        if (CurrentScheduleStatus.TargetSchedule.IsNextMcState())
                        {
                            ToNextMc();
                        }
                    }
                    else
                    {
                        // Same start sequence as in the arm-only variant; adding the target to
                        // StyleNoExecScheduleList makes the next call at this station take the
                        // executed branch.
                        StyleErrorSchedule = SetAndExec(CurrentScheduleStatus.TargetSchedule) ? new TransferRobotScheduleInfo() : CurrentScheduleStatus.TargetSchedule;
                        CurrentExecSchedule = CurrentScheduleStatus.TargetSchedule;
                        StyleNoExecScheduleList.Add(CurrentScheduleStatus.TargetSchedule);
                        AddLog(Current.MethodName + " StyleNoExecScheduleAdd=" + CurrentScheduleStatus.TargetSchedule.GetStopLog());
                        return;
                    }
                }
                else
                {
                    // Anywhere else, the robot heads toward CalcTargetStation(false), which may be
                    // the execution station when the target is already paused or stopped.
                    Nc.MoveToStation(CalcTargetStation(false));
                    CurrentScheduleStatus.TargetActionType = StationActionType.Wait;
                    return;
                }
            }
            finally
            {
                DestSchedule = CurrentScheduleStatus.TargetSchedule;
            }

        }

        /// <summary>
        /// With the robot arm enabled, the program is picked by StyleNo; without it, by TaskNo. The
        /// bool returned by Nc is passed straight to the callers.
        /// </summary>
        bool SetAndExec(TransferRobotScheduleInfo info)
        {
            Program.AddLog(this.Method("SetAndExec"), "Log=" + info.GetStopLog(), false);
            if (Nc.EnableRobotArm)
            {
                return Nc.SetStyleNoAndStart(info.StyleNo);
            }
            return Nc.SetTaskAndStart(info.TaskNo);
        }

        /// <summary>
        /// Only acts in specified run order: it moves LastLinkageInfo.LastMcId to the next id in
        /// the valid order and wraps to the start. For example, with ids [A,B,C] and last C, index
        /// 2 becomes 3, which is ≥ 3, so the next id is A.
        /// </summary>
        void ToNextMc(bool manualExec = false)
        {
            try
            {
                if (!Seq.LinkInfoConfig.RunOrderType.IsSpecifiedOrder()) return;

                var mcIds = Seq.LinkInfoConfig.GetValidOrderMcIds();
                // If the last id is not in the list, IndexOf gives -1, so the next index is 0 and
                // the first machine is chosen.
                var currentIndex = mcIds.IndexOf(LastLinkageInfo.LastMcId);
                var nextIndex = currentIndex + 1;
                if (nextIndex >= mcIds.Count)
                {
                    nextIndex = 0;
                }

                LastLinkageInfo.LastMcId = mcIds[nextIndex];
                AddLog($"{Current.MethodName} ToNextMcId={LastLinkageInfo.LastMcId} CurIndex={currentIndex} NextIndex={nextIndex} Manual={manualExec}");
                CheckErrCurMc();
            }
            catch (Exception ex)
            {
                // Exceptions, such as indexing an empty id list, are handed to Program.SetErr
                // instead of propagating to the action loop.
                Program.SetErr(ex);
            }

        }

        public void ToNextMcManual()
        {
            ToNextMc(true);
        }

        /// <summary>
        /// 順番実行の時の末端確認
        /// </summary>
        internal void CheckErrCurMc()
        {
            // In specified order, checks whether the machine now current has reached an
            // end-of-repeat operation and, if so, raises CurrentMcPowerOff; nothing here ever
            // clears it.
            if (!Seq.LinkInfoConfig.RunOrderType.IsSpecifiedOrder()) return;
            // Only the first schedule found for the machine is checked; the null test below covers
            // a machine that has no schedule.
            var curSchedule = ScheduleInfos.Schedules.FirstOrDefault(x => x.Value.TargetMcId == LastLinkageInfo.LastMcId).Value;
            if (curSchedule == null) return;
            if (curSchedule.OperationType == OperationType.Operation02RepeatProcessEnd ||
                curSchedule.OperationType == OperationType.Operation03RepeatCutEnd)
            {
                // Set for either of the two repeat-end operation types.
                CurrentMcPowerOff = true;
            }
        }

        /// <summary>
        /// Picks the station the robot should head to: the current execution or standby station
        /// when nothing else is ready, the next stop's station if it is already stopped, or the
        /// next machine's standby when its stop is due within PreMovementMinForStop minutes.
        /// </summary>
        int CalcTargetStation(bool noneToWaitSt)
        {
            var list = FilterScheduleList(ScheduleInfos.Schedules);
            var linkInfo = Seq.LinkInfoConfig;
            // SortedList is ordered by key, so first is the filtered schedule with the lowest key,
            // or null when the filtered list is empty.
            var first = list.FirstOrDefault().Value;
            var mc = linkInfo.McConfigs.ValueOrDefault(CurrentScheduleStatus.TargetSchedule.TargetMcId);
            var result = 0;
            try
            {
                // While the current target has no executed marker yet, or nothing else is
                // eligible, the robot stays with the current machine.
                if (first == null || !StyleNoExecScheduleList.Any(x => x.EqualsScheduleInfo(CurrentScheduleStatus.TargetSchedule)))
                {
                    AddLog($"{Current.MethodName} ToCurrent Standby={mc.StandbyStationNo} Target={CurrentScheduleStatus.TargetSchedule.StationNo}");
                    // A paused target that has not been executed sends the robot to its execution
                    // station, unless the caller asked for the standby station.
                    if (CurrentScheduleStatus.TargetSchedule.IsPauseOrStop && noneToWaitSt == false)
                    {
                        return result = CurrentScheduleStatus.TargetSchedule.StationNo;
                    }
                    return result = mc.StandbyStationNo;
                }

                var next = linkInfo.McConfigs.ValueOrDefault(first.TargetMcId);
                // A candidate that is already stopped sends the robot straight to that schedule's
                // execution station.
                if (first.IsPauseOrStop)
                {
                    AddLog($"{Current.MethodName} ToStopTarget Standby={mc.StandbyStationNo} Target={CurrentScheduleStatus.TargetSchedule.StationNo}");
                    return result = first.StationNo;
                }

                var tNow = DateTime.Now;
                // Minutes left until the candidate's action: for example, TimeToAction 30 with the
                // schedule created 25 minutes ago gives 5.
                var stopTime = first.TimeToAction - (tNow - ScheduleInfos.CreateDate).TotalMinutes;
                AddLog($"{Current.MethodName}ToStandby stopTime={stopTime} PreMove={linkInfo.PreMovementMinForStop} Next={next.StandbyStationNo} cur={mc.StandbyStationNo}");
                // With PreMovementMinForStop at 10, the 5 minutes above are due soon, so the robot
                // pre-positions at the next machine's standby; above 10 it stays at the current
                // standby.
                if (stopTime <= linkInfo.PreMovementMinForStop)
                {
                    return result = next.StandbyStationNo;
                }
                else
                {
                    return result = mc.StandbyStationNo;
                }
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                return mc.StandbyStationNo;
            }
            finally
            {
                AddLog($"{Current.MethodName} Target={result}");
            }
        }

        /// <summary>
        /// Returns a new SortedList with the same keys, keeping only the schedules that no skip
        /// rule excludes; the input list is never changed.
        /// </summary>
        public SortedList<int, TransferRobotScheduleInfo> FilterScheduleList(SortedList<int, TransferRobotScheduleInfo> list, bool ignoreExecFilter = false)
        {
            var tempList = new SortedList<int, TransferRobotScheduleInfo>();
            var linkInfo = Seq.LinkInfoConfig;
            foreach (var (i, item) in list)
            {
                // In specified order, only the machine selected by LastLinkageInfo.LastMcId is
                // eligible.
                if (linkInfo.RunOrderType.IsSpecifiedOrder() && LastLinkageInfo.LastMcId != item.TargetMcId) continue;
                // A process skip blocks every schedule of that machine, not only the one that was
                // skipped.
                if (SkipScheduleInProcessInfo.Any(x => x.TargetMcId == item.TargetMcId)) continue;
                // An action skip blocks only schedules equal to the skipped one, so a changed
                // schedule on the same machine becomes eligible again.
                if (CurrentActionSkipList.Any(x => x.EqualsScheduleInfo(item))) continue;
                // ignoreExecFilter lets callers see schedules that were already executed.
                if (!ignoreExecFilter && StyleNoExecScheduleList.Any(x => x.EqualsScheduleInfo(item))) continue;
                if (OtherStopSkipSchedule.Any(x => x.TargetMcId == item.TargetMcId)) continue;
                if (OutForecastSchedule.Any(x => x.TargetMcId == item.TargetMcId)) continue;
                tempList.Add(i, item);
            }
            return tempList;
        }

        /// <summary>
        /// 各状態でのスケジュール仕掛かりの残り時間に達したら計画を破棄する。
        ///
        /// 待機開始からN分以上経過した場合、
        /// 別の停止中が有無の結果でスケジュールをキャンセルする。
        ///
        /// 停止中以外のスケジュールが 停止timeをOver しているなら
        /// キャンセルして、再チェックする
        /// </summary>
        void CheckWaitTimeout(TransferLinkInfoConfig linkInfoConfig)
        {
            // Timeouts apply only in free run order; in specified order the robot waits for the
            // current machine without limit.
            if (linkInfoConfig.RunOrderType.IsSpecifiedOrder()) return;
            var elapsed = CurrentScheduleStatus.WaitSw.Elapsed.TotalMinutes;
            var tNow = DateTimeOffset.Now;
            // Remaining minutes for the current target, computed the same way as in
            // CalcTargetStation; a negative value means its action time is already past.
            var stopTime = CurrentScheduleStatus.TargetSchedule.TimeToAction - (tNow - ScheduleInfos.CreateDate).TotalMinutes;
            // Publishes how many minutes the target is overdue, kept at 0 or more; for example,
            // stopTime -15 gives 15 and stopTime 4 gives 0.
            CurrentScheduleStatus.StopOverTime = Math.Max(-stopTime, 0);

            // Nothing is decided until the wait reaches at least one of the two limits.
            if (elapsed < linkInfoConfig.StandbyTimeoutMin && elapsed < linkInfoConfig.OutStopForecastMin) return;
            // Both rules compare against filtered schedules of other machines only, so the current
            // machine never causes its own target to be dropped.
            var list = FilterScheduleList(ScheduleInfos.Schedules);
            //1
            if (elapsed > linkInfoConfig.StandbyTimeoutMin)
            {
                // After StandbyTimeoutMin, the target is dropped only if another machine is
                // already stopped and waiting; it goes into OtherStopSkipSchedule so it is not
                // chosen again until ValidateTimeoutList lifts the skip.
                var stopItems = list.Where(x => x.Value.IsPauseOrStop && x.Value.TargetMcId != CurrentScheduleStatus.TargetSchedule.TargetMcId)
                    .ToList();
                if (stopItems.Count <= 0)
                {
                    return;
                }

                var statusLog = GetStatusLog();
                OtherStopSkipSchedule.Add(CurrentScheduleStatus.TargetSchedule);
                CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
                CurrentScheduleStatus.WaitInfoReset();
                AddLog($"{Current.MethodName} StandbyTimeoutOtherStop WaitMin={elapsed} Detail={statusLog}");
            }
            //2
            else if (stopTime < -linkInfoConfig.OutStopForecastMin)
            {
                // Overdue rule: with TimeToAction 20 and creation 35 minutes ago, stopTime is -15;
                // with OutStopForecastMin 10, -15 < -10, so other machines still running are
                // checked.
                var stopItems = list
                    .Where(x => x.Value.IsPauseOrStop == false && x.Value.TargetMcId != CurrentScheduleStatus.TargetSchedule.TargetMcId)
                    .ToList();
                if (stopItems.Count <= 0)
                {
                    return;
                }

                var minSchedule = new TransferRobotScheduleInfo();
                foreach (var (_, item) in stopItems)
                {
                    // The first running schedule, in key order, that is due within
                    // PreMovementMinForStop minutes justifies giving up the current target; if
                    // none is due, the target is kept.
                    if (item.TimeToAction - (tNow - ScheduleInfos.CreateDate).TotalMinutes <= linkInfoConfig.PreMovementMinForStop)
                    {
                        minSchedule = item;
                        break;
                    }
                }

                if (minSchedule.IsDefaultSchedule) return;

                var statusLog = GetStatusLog();
                OutForecastSchedule.Add(CurrentScheduleStatus.TargetSchedule);
                CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
                CurrentScheduleStatus.WaitInfoReset();
                AddLog($"{Current.MethodName} OutStopForecast WaitMin={elapsed} Detail={statusLog}");
            }
        }

        /// <summary>
        /// Compares the robot's present station with the target's execution station.
        /// </summary>
        bool CurrentIsExecStation()
        {
            return CurrentIsExecStation(CurrentScheduleStatus.TargetSchedule);
        }

        bool CurrentIsExecStation(TransferRobotScheduleInfo schedule)
        {
            return Nc.CurrentStationNo == schedule.StationNo;
        }
        /// <summary>
        /// Uses the station the robot is moving to, so a move already under way toward the
        /// execution station also counts.
        /// </summary>
        bool NextIsExecStation(TransferRobotScheduleInfo schedule)
        {
            return Nc.MoveStationNo == schedule.StationNo;
        }

        bool CurrentIsWaitStation(TransferLinkMcConfig mcConfig)
        {
            return Nc.CurrentStationNo == mcConfig.StandbyStationNo;
        }

        /// <summary>
        /// True when StyleNoExecScheduleList holds an entry equal to the schedule; a matching McId
        /// alone is not enough.
        /// </summary>
        bool ScheduleExecuted(TransferRobotScheduleInfo schedule)
        {
            // Entries are first narrowed to the same machine, then compared in full.
            var list = StyleNoExecScheduleList.Where(x => x.TargetMcId == schedule.TargetMcId).ToList();
            if (list.Count <= 0) return false;

            foreach (var info in list)
            {
                if (info.EqualsScheduleInfo(schedule))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Sends the move and marks the target action as Charge.
        /// </summary>
        public void ToChargeStation()
        {
            Nc.MoveToStation(TransferRobotConfig.ChargeStationNo);
            CurrentScheduleStatus.TargetActionType = StationActionType.Charge;
        }
        /// <summary>
        /// Clears the target, the execution marker and the wait stopwatch. If the old target was in
        /// a next-machine state, the order advances; the null-conditional lets a null target
        /// through without advancing.
        /// </summary>
        public void TargetScheduleReset()
        {
            var cur = CurrentScheduleStatus.TargetSchedule;
            CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
            CurrentExecSchedule = new TransferRobotScheduleInfo();
            CurrentScheduleStatus.WaitSw.Reset();
            if (cur?.IsNextMcState() == true)
            {
                ToNextMc();
            }
        }

        /// <summary>
        /// Updates only CurrentActionType from the robot's position; it never moves the robot or
        /// changes the target.
        /// </summary>
        public void StatusRefresh(TransferLinkInfoConfig linkInfoConfig)
        {
            // Being at the charge station wins over any target.
            if (Nc.EnableTransferRobot
                && Nc.CurrentStationNo == TransferRobotConfig.ChargeStationNo)
            {
                CurrentScheduleStatus.CurrentActionType = StationActionType.Charge;
                return;
            }
            // Without a target, the current action type is left as it was.
            if (CurrentScheduleStatus.TargetSchedule.IsDefaultSchedule) return;
            var mcConfig = linkInfoConfig.McConfigs.ValueOrDefault(CurrentScheduleStatus.TargetSchedule.TargetMcId);
            if (CurrentScheduleStatus.TargetSchedule.IsDefaultSchedule == false && mcConfig == null)
            {
                AddLog(Current.MethodName + " McConfigIsNone");
                return;
            }
            if (Nc.EnableTransferRobot)
            {
                if (CurrentIsExecStation())
                {
                    CurrentScheduleStatus.CurrentActionType = StationActionType.ExecPrg;
                    return;
                }

                if (CurrentIsWaitStation(mcConfig))
                {
                    CurrentScheduleStatus.CurrentActionType = StationActionType.Wait;
                    return;
                }
            }
        }

        /// <summary>
        /// Checks a schedule against the fields the configured mode needs: station and style with a
        /// robot arm, station and task without one, and only the style when the transfer robot is
        /// disabled.
        /// </summary>
        public bool ValidExecInfo(TransferRobotScheduleInfo info)
        {
            if (Nc.EnableTransferRobot)
            {
                if(Nc.EnableRobotArm) return info.IsValidStationAndStyle();
                return info.IsValidStationAndTaskNo();
            }

            return info.IsValidStyle();
        }

        /// <summary>
        /// Chooses or revises the target schedule. It waits while an execution is pending, then
        /// tries a retry first; with no target it picks the oldest stop or the first stop that is
        /// due soon, and with a target it follows that machine's latest schedule, dropping the
        /// target when the stop state or the program changes.
        /// </summary>
        public void CalcSchedule(TransferLinkInfoConfig linkInfoConfig)
        {
            // While an execution is pending, only check whether it is marked as executed; right
            // after a start the marker is present, so this clears the target and the execution
            // state.
            if (CurrentExecSchedule.IsDefaultSchedule.Not())
            {
                if (ScheduleExecuted(CurrentScheduleStatus.TargetSchedule))
                {
                    TargetScheduleReset();
                }
                return;
            }

            var curSchedule = CurrentScheduleStatus.TargetSchedule;
            CurrentScheduleStatus.ScheduleDate = ScheduleInfos.CreateDate;
            // Lifts timeout and executed markers that the machines' current stop states have made
            // obsolete, before any filtering below.
            ValidateTimeoutList(ScheduleInfos);

            // A retry set by SetRetry takes priority and skips all filtering.
            if (RetrySchedule.IsDefaultSchedule.Not())
            {
                AddLog($"CalcSchedule Retry McId={RetrySchedule.TargetMcId} Style={RetrySchedule.StyleNo} Task={RetrySchedule.TaskNo} Station={RetrySchedule.StationNo}");
                CurrentScheduleStatus.TargetSchedule = RetrySchedule;
                RetrySchedule = new TransferRobotScheduleInfo();
                return;
            }


            // With no target, pick a new one from the filtered schedules; with a target, reconcile
            // it with the latest schedule for the same machine.
            if (curSchedule.IsDefaultSchedule)
            {
                //スケジュールなし
                if (ScheduleInfos.Schedules.Count <= 0) return;

                //絞り込み
                var list = FilterScheduleList(ScheduleInfos.Schedules);

                //停止中絞りこみ
                var stopScheduleList =
                    list.Where(x => x.Value.IsPauseOrStop && ValidExecInfo(x.Value)).ToList();
                if (stopScheduleList.Any())
                {
                    // 停止中から一番最初の時間を実行
                    var ordered = stopScheduleList.OrderBy(x => x.Value.PauseDate).First().Value;
                    // In specified order, a stop operation that is not of the process-end type is
                    // held, and no target is set on this call.
                    if (Seq.LinkInfoConfig.RunOrderType.IsSpecifiedOrder() && ordered.IsPauseOrStop &&
                        ordered.OperationType.IsStop() && ordered.IsTypeProcessEnd.Not())
                    {
                        //保留
                        return;
                    }

                    CurrentScheduleStatus.TargetSchedule = ordered;
                    AddLog($"CalcSchedule CurrentStop McId={ordered.TargetMcId} Style={ordered.StyleNo} Task={ordered.TaskNo} Station={ordered.StationNo} Ope={ordered.OperationType}");
                    return;
                }

                //停止

                var stopList = list
                    .Where(x => x.Value.IsPauseOrStop == false).ToList();
                var tNow = DateTimeOffset.Now;
                // Running schedules are checked in key order, and the first that is due within
                // PreMovementMinForStop minutes becomes the target.
                foreach (var (no, item) in stopList)
                {
                    // Schedules that carry only an operation type are never chosen by time.
                    if (item.HasOperationTypeOnly) continue;
                    //最大マイナスで停止予定時間を実行する
                    var stopTime = item.TimeToAction - (tNow - ScheduleInfos.CreateDate).TotalMinutes;
                    if (stopTime <= linkInfoConfig.PreMovementMinForStop)
                    {
                        CurrentScheduleStatus.TargetSchedule = item;
                        AddLog($"CalcSchedule ScheduleStop no={no} McId={item.TargetMcId} Style={item.StyleNo} Task={item.TaskNo} Station={item.StationNo} stopTime={stopTime} TimeToAction={item.TimeToAction}");
                        return;
                    }
                }

                // If nothing was chosen in specified order and the machine's process-stop link is
                // disabled, the order advances when the last machine's schedule is in a
                // next-machine state.
                if (linkInfoConfig.RunOrderType.IsSpecifiedOrder() && linkInfoConfig.McConfigs[LastLinkageInfo.LastMcId].ProcessStopLinkEnabled == false)
                {
                    var last = ScheduleInfos.Schedules.FirstOrDefault(x =>
                            x.Value.TargetMcId == LastLinkageInfo.LastMcId)
                        .Value;
                    if (last != null && last.IsNextMcState())
                    {
                        AddLog("CalcSchedule NonProcessStopLink Next");
                        ToNextMc();
                    }
                }

            }
            else
            {
                //加工中の停止中情報確認
                var target = ScheduleInfos.Schedules.FirstOrDefault(x =>
                        x.Value.TargetMcId == curSchedule.TargetMcId)
                    .Value;

                // A target whose machine disappeared, or whose stop can no longer be executed, is
                // dropped.
                if (target == null || target.IsPauseOrStop && ValidExecInfo(target) == false)
                {
                    CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
                    if (target == null)
                    {
                        AddLog("CalcSchedule ScheduleReset McId=" + curSchedule.TargetMcId + " NonMcId");
                    }
                    else
                    {
                        AddLog("CalcSchedule ScheduleReset" +
                               " McId=" + curSchedule.TargetMcId +
                               " StopStyleNo=" + target.StyleNo +
                               " StopTaskNo=" + target.TaskNo +
                               " Station=" + target.StationNo +
                               " comment=" + target.PauseComment);
                    }
                    return;
                }

                // curInfo keeps the target from before the adoption below, so the later
                // comparisons use the old values.
                var curInfo = CurrentScheduleStatus.TargetSchedule;

                // The machine's stop was released, so the stop target no longer applies.
                if (curInfo.IsPauseOrStop && target.IsPauseOrStop.Not())
                {
                    CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
                    AddLog("CalcSchedule ScheduleReset StopRelease");
                    return;
                }

                // The machine has stopped since the target was chosen, so the current stop becomes
                // the target.
                if (curInfo.IsPauseOrStop.Not() && target.IsPauseOrStop)
                {
                    CurrentScheduleStatus.TargetSchedule = target;
                }

                // If the program differs from the one first chosen, the target is cleared so that
                // a new choice is made.
                if (curInfo.EqualsStopPrg(target).Not())
                {
                    CurrentScheduleStatus.TargetSchedule = new TransferRobotScheduleInfo();
                    AddLog($"CalcSchedule ScheduleReset notEqStopInfo");
                    AddLog($"CalcSchedule notEqStopInfo dest={curInfo.GetStopLog()} cur={target.GetStopLog()}");
                    return;
                }

                // If the latest schedule's action comes earlier, the fresher timing is taken.
                if (curInfo.TimeToAction > target.TimeToAction)
                {
                    CurrentScheduleStatus.TargetSchedule = target;
                }
            }
        }

        /// <summary>
        /// For running machines, clears the executed markers so that their next stop can run; for
        /// stopped machines, lifts the timeout skips so that their stop can be chosen again.
        /// </summary>
        void ValidateTimeoutList(TransferRobotScheduleInfos scheduleInfos)
        {
            void ValidateList(List<TransferRobotScheduleInfo> list, TransferRobotScheduleInfo schedule)
            {
                foreach (var s in list.ToList())
                {
                    if (schedule.TargetMcId != s.TargetMcId) continue;
                    list.Remove(s);
                }
            }

            var validList = new List<List<TransferRobotScheduleInfo>>()
            {
                OtherStopSkipSchedule,
                OutForecastSchedule
            };

            foreach (var (_, schedule) in scheduleInfos.Schedules)
            {
                // A machine that is running again has finished its previous stop, so its executed
                // markers are removed and the removed machine ids are logged.
                if (schedule.IsPauseOrStop.Not())
                {
                    var removeStyleNoExecStyleNo = new List<string>();
                    foreach (var info in StyleNoExecScheduleList.ToList())
                    {
                        if (info.TargetMcId != schedule.TargetMcId) continue;
                        StyleNoExecScheduleList.Remove(info);
                        removeStyleNoExecStyleNo.Add(info.TargetMcId);
                    }

                    if (removeStyleNoExecStyleNo.Count > 0)
                    {
                        // Machine ids are de-duplicated and cut to 10 characters for the log line.
                        AddLog("Remove StyleNoExecScheduleList Ids=" + removeStyleNoExecStyleNo.Distinct().Select(x => x.Left(10)).JoinStr(","));
                    }

                    continue;
                }

                // Only the two timeout skip lists are cleared by McId here; process and action
                // skips stay.
                foreach (var temp in validList.ToList())
                {
                    ValidateList(temp, schedule);
                }
            }
        }

        /// <summary>
        /// Returns diagnostic lines that stop early when there is no link id or no target;
        /// otherwise adds one bracketed summary of the target and the elapsed wait.
        /// </summary>
        public List<string> GetStatusLog()
        {
            var result = new List<string>();
            if (CurrentScheduleStatus.LinkInfoId.IsNullOrEmpty())
            {
                result.Add("LinkInfoId:Empty");
                return result;
            }
            result.Add("LinkInfoId:" + CurrentScheduleStatus.LinkInfoId);
            var target = CurrentScheduleStatus.TargetSchedule;
            if (target.IsDefaultSchedule)
            {
                result.Add("TargetSchedule Default");
                return result;
            }

            result.Add("TargetSchedule[" +
                       $"Station:{target.StationNo} " +
                       $"Style:{target.StyleNo} " +
                       $"Task:{target.TaskNo} " +
                       $"McId={target.TargetMcId} " +
                       $"ElapseSec={CurrentScheduleStatus.WaitSw.Elapsed.TotalSeconds} " +
                       $"OpeType={CurrentScheduleStatus.TargetSchedule.OperationType}" +
                       "]");
            return result;
        }

        /// <summary>
        /// 加工中:プロセスの処理で停止中時間を飛ばす
        /// </summary>
        public void CurrentProcessSkip()
        {
            // The body runs through Skin.TryLock on this instance; without a target, nothing is
            // recorded.
            Skin.TryLock(this, () =>
            {
                if (TargetSchedule.IsDefaultSchedule)
                {
                    return;
                }
                // Skipping by process blocks every schedule of this machine in FilterScheduleList
                // until the filters are reset or the cut start date changes.
                SkipScheduleInProcessInfo.Add(CurrentScheduleStatus.TargetSchedule);
                var target = CurrentScheduleStatus.TargetSchedule;
                SetBackStation(target);
                AddLog("CurrentProcessSkip");
                return;
            });
        }


        public void CurrentActionSkip()
        {
            Skin.TryLock(this, () =>
            {
                if (TargetSchedule.IsDefaultSchedule)
                {
                    return;
                }
                // An action skip blocks only this exact schedule; the same machine can still get a
                // different one.
                CurrentActionSkipList.Add(CurrentScheduleStatus.TargetSchedule);
                var target = CurrentScheduleStatus.TargetSchedule;
                SetBackStation(target);
                AddLog("CurrentActionSkip");
                return;
            });
        }

        /// <summary>
        /// The target is not cleared here; BackStationCheck clears it once the robot has left the
        /// execution station.
        /// </summary>
        void SetBackStation(TransferRobotScheduleInfo info)
        {
            //MC移動処理後に最終Cut地点への移動を挟む必要がある
            BackStationSchedule = info;
        }

        /// <summary>
        /// 戻し地点の移動確認
        /// ロボット駆動停止時は、戻しの動作をスキップできないためフラグの確認を実施する
        /// </summary>
        /// <returns>True:完了　False:完了してない</returns>
        public bool BackStationCheck(TransferLinkInfoConfig linkInfoConfig)
        {
            // Returns true when no back move is pending; otherwise keeps sending the robot to the
            // machine's standby station and returns false until it is neither at nor heading to
            // the execution station.
            if (BackStationSchedule.IsDefaultSchedule) return true;
            // Checking the station the robot is moving to as well keeps a move already headed
            // there from being taken as completed.
            if (CurrentIsExecStation(BackStationSchedule) || NextIsExecStation(BackStationSchedule))
            {
                var mcConfig = linkInfoConfig.McConfigs.ValueOrDefault(BackStationSchedule.TargetMcId);
                Nc.MoveToStation(mcConfig.StandbyStationNo);
                CurrentScheduleStatus.TargetActionType = StationActionType.Wait;
                return false;
            }

            // After the robot has left, the pending move and the target are cleared, which may
            // advance the machine order.
            BackStationSchedule = new TransferRobotScheduleInfo();
            TargetScheduleReset();
            return true;
        }

        /// <summary>
        /// Decides what happens to the last failed start: retry it on the next CalcSchedule, or
        /// mark it as executed so that filtering skips it.
        /// </summary>
        public void SetRetry(bool doRetry)
        {
            if (doRetry)
            {
                // CalcSchedule picks this up ahead of any filtering and then clears it.
                RetrySchedule = StyleErrorSchedule;
            }
            else
            {
                // Marking the schedule as executed keeps it out of FilterScheduleList until
                // ValidateTimeoutList sees its machine running again.
                StyleNoExecScheduleList.Add(StyleErrorSchedule);
            }
        }

        /// <summary>
        /// Logs through Program.AddLog under this type's name, passing false as the last argument.
        /// </summary>
        private void AddLog(string msg)
        {
            Program.AddLog(this.Method("AddLog").TypeName, msg, false);
        }

        public void ResetOrder()
        {
        }
    }
}
