/*
 * Keeps a transfer robot's linkage with its target machines in step with the server: it reads the
 * saved last-linkage info from the Nc, pulls the link configuration and schedules through
 * Program.Logger.Service, reports the robot's state and alarms back, and asks the operator
 * questions through message boxes. Init starts a timer work that runs DoWork (send state, refresh
 * the link configuration, then the subclass hook) and a background ScheduleAction, and Term
 * cancels both. Link configuration changes pass through UpdateLastLinkageConfig, which may reset
 * the specified run order held in LastLinkageInfo and ScheduleStatus. Server schedules land in
 * ServerScheduleInfos and reach ScheduleInfos only through ReflectServerSchedule.
 */
using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.NcLib;
using GalleVio;
using GalleVio.Callbacks;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLL.TransferRobots
{
    using Ralvero.Common.Data;

    public class LinkageSeq
    {
        /// <summary>
        /// Changed only through SetLinkEnabled; while false, RobotAction and ScheduleUpdate ignore
        /// what they receive.
        /// </summary>
        public bool LinkEnabled { get; protected set; }
        public ITransferRobotNc Nc { get; }

        /// <summary>
        /// Set after the first state report reaches the service; MeasEndAction sends the offline
        /// state only once this is true.
        /// </summary>
        protected bool SentStatusData { get; set; }

        protected TimerWork Work { get; set; }
        /// <summary>
        /// Set by Init even when Init throws, because the assignment sits in a finally block;
        /// cleared by MeasEndAction. SendToState reports nothing while it is false.
        /// </summary>
        public bool Initialized { get; set; }

        public AsyncWork ScheduleActionWork { get; set; } = new AsyncWork();

        public TransferLinkInfo LinkInfo { get; set; }
        public TransferLinkInfoConfig LinkInfoConfig { get; set; } = new TransferLinkInfoConfig();

        public DateTime LinkInfoUpdateDate { get; set; }

        public List<MachineInfoKey> TargetMcs { get; set; } = new List<MachineInfoKey>();

        protected bool ChargeRequested { get; set; }

        /// <summary>
        /// The local schedule copy, handed to ScheduleStatus in the constructor; it is filled from
        /// ServerScheduleInfos by ReflectServerSchedule.
        /// </summary>
        public TransferRobotScheduleInfos ScheduleInfos { get; } = new TransferRobotScheduleInfos();
        /// <summary>
        /// The latest schedules from the server, replaced whole by ScheduleUpdate or
        /// UpdateScheduleInfos.
        /// </summary>
        public TransferRobotScheduleInfos ServerScheduleInfos { get; set; } = new TransferRobotScheduleInfos();

        public ScheduleStatus ScheduleStatus { get; }

        public DateTime ScheduleActionTime { get; set; } = DateTime.Now;
        public DateTime ScheduleUpdateDate { get; set; }

        protected ITransferRobotConfig Config { get; set; }

        /// <summary>
        /// Starts at the default date, so the first AddStatusLog call always writes a log line.
        /// </summary>
        DateTime StatusLogTime { get; set; }


        public TransferRobotScheduleInfo StyleErrorSchedule
        {
            get
            {
                // Falls back to a fresh schedule when ScheduleStatus is null, so callers can read
                // TargetMcId and StyleNo without a null check.
                return ScheduleStatus?.StyleErrorSchedule ?? new TransferRobotScheduleInfo();
            }
        }
        public bool HasStyleErrorSchedule
        {
            get
            {
                // True only when ScheduleStatus holds an error schedule that is not the default
                // one.
                return StyleErrorSchedule.IsDefaultSchedule.Not();
            }
        }

        public bool LinkConfigEnabled
        { get { return LinkInfoConfig?.IsEnabled ?? false; } }

        protected TimeSpan ScheduleActionSpan => IntMixIn.Sec(1);
        public double EnableDelaySec => 5.0;
        /// <summary>
        /// Minimum gap between link configuration fetches in GetLinkConfig; SetLinkEnabled clears
        /// LinkInfoUpdateDate so that the next fetch after enabling is not held back.
        /// </summary>
        TimeSpan LinkInfoUpdateSpan => IntMixIn.Minute(5);
        protected double ChargeThreshold => 90.0;

        /// <summary>
        /// Alarms seen on the previous CheckAlarm call; comparing them with the current alarms
        /// decides whether the server is notified again.
        /// </summary>
        LinkageAlarmInfo DestTransferAlarm { get; set; } = new LinkageAlarmInfo();
        LinkageAlarmInfo DestRobotArmAlarm { get; set; } = new LinkageAlarmInfo();
        public bool DestCurrentMcPowerOff { get; set; }

        internal LastLinkageInfo LastLinkageInfo { get; }
        /// <summary>
        /// The machine the specified order currently points to, as kept in the saved last-linkage
        /// info.
        /// </summary>
        internal string OrderTargetMcId => LastLinkageInfo.LastMcId;

        public LinkageSeq(ITransferRobotNc nc)
        {
            Nc = nc;
            // The same lastInfo is kept here and given to ScheduleStatus, so both read the
            // LastMcId that ResetOrder writes.
            var lastInfo = nc.GetLastLinkageInfo();
            LastLinkageInfo = lastInfo;

            ScheduleStatus = new ScheduleStatus(lastInfo, nc, this, ScheduleInfos);
        }

        internal void UpdateLastLinkageConfig(TransferLinkInfo linkInfo)
        {
            // LinkInfoConfig is assigned before the reset check because ResetOrder reads the new
            // configuration, not the stored one.
            var linkConfig = linkInfo.GetConfig();
            LinkInfoConfig = linkConfig;
            // Compares the stored configuration with the new one. The copy below runs only after
            // this check; copying first would make both sides equal, so the order would never be
            // reset.
            if (NeedResetOrder(LastLinkageInfo.LastLinkConfig, linkConfig))
            {
                ResetOrder();
            }

            LastLinkageInfo.LastLinkConfig.CopyFrom(linkConfig);
            LastLinkageInfo.ConfigUpdateDate = DateTime.Now;
        }

        internal void ResetOrder()
        {
            try
            {
                // Only specified-order run types keep an order to reset; with any other type this
                // method does nothing.
                if (LinkInfoConfig.RunOrderType.IsSpecifiedOrder().Not())
                {
                    return;
                }

                ScheduleStatus.ResetOrder();

                // Points the order at the first valid machine, or at an empty id when the new
                // configuration lists none.
                LastLinkageInfo.LastMcId = LinkInfoConfig.GetValidOrderMcIds().FirstOrDefault() ?? "";

                ScheduleStatus.CheckErrCurMc();
                Program.AddLog(this.Method(), "ResetComp");
            }
            catch (Exception ex)
            {
                // Errors are logged through Program.SetErr and never reach the caller, so a failed
                // reset leaves the order partly updated.
                Program.SetErr(ex);
            }
        }



        /// <summary>
        /// The order of machine ids counts: [A, B] against [B, A] has equal counts, but the first
        /// pair differs, so the result is true. Identical configurations still give true when no
        /// last machine id is stored yet.
        /// </summary>
        private bool NeedResetOrder(TransferLinkInfoConfig destConfig, TransferLinkInfoConfig newConfig)
        {
            var destMcIds = destConfig.GetValidOrderMcIds();
            var newMcIds = newConfig.GetValidOrderMcIds();
            if (destConfig.IsEnabled != newConfig.IsEnabled)
            {
                return true;
            }
            if (destConfig.RunOrderType != newConfig.RunOrderType)
            {
                return true;
            }
            if (destMcIds.Count != newMcIds.Count)
            {
                return true;
            }
            if (destMcIds.Count > 0 && newMcIds.Count > 0)
            {
                for (int i = 0; i < destMcIds.Count; ++i)
                {
                    if (destMcIds[i] != newMcIds[i])
                    {
                        return true;
                    }
                }
            }
            if (LastLinkageInfo.LastMcId.IsNullOrEmpty())
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Only a change of value has effects; setting the current value again only writes the log
        /// line.
        /// </summary>
        public void SetLinkEnabled(bool value)
        {
            Program.AddLog($"SetLinkEnabled Current={LinkEnabled} SetValue={value}");
            var oldEnabled = LinkEnabled;
            LinkEnabled = value;
            if (oldEnabled.Not() && LinkEnabled)
            {
                // Clearing the update date lets the next GetLinkConfig fetch at once instead of
                // waiting up to five minutes.
                LinkInfoUpdateDate = default(DateTime);
                ScheduleStatus.CurrentMcPowerOff = false;
                if (_NeedResetOrder())
                {
                    ResetOrder();
                }
            }


            // On disabling, the robot is stopped and the target schedule, filter list and current
            // action are cleared, so re-enabling starts from no action.
            if (oldEnabled && LinkEnabled.Not())
            {
                Nc?.StopRobot();
                ScheduleStatus.TargetScheduleReset();
                ScheduleStatus.ResetFilterList();
                ScheduleStatus.CurrentScheduleStatus.SetActionNone();
            }

            // Asks for a reset only when linkage and a specified order are both on, and the stored
            // last machine is empty or no longer in the valid order list.
            bool _NeedResetOrder()
            {
                //自機が機械に関係ない　指定順指定なら処理する
                if (LinkInfoConfig.IsEnabled.Not())
                {
                    return false;
                }
                if (LinkInfoConfig.RunOrderType.IsSpecifiedOrder().Not())
                {
                    return false;
                }
                var lastMcId = LastLinkageInfo.LastMcId;
                if (LastLinkageInfo.LastMcId.IsNullOrEmpty().Not() && LinkInfoConfig.GetValidOrderMcIds().Contains(lastMcId))
                {
                    return false;
                }
                               
                return true;
            }
        }

        public virtual TransferRobotOperationType GetCurrentOperation()
        {
            return TransferRobotOperationType.Manual;
        }

        private void GetLinkConfig()
        {
            // Throttles fetching; within five minutes of the last successful update the method
            // returns at once.
            if (DateTime.Now - LinkInfoUpdateDate < LinkInfoUpdateSpan)
            {
                return;
            }
            try
            {
                var args = new SearchTransferLinkInfoArgs { McIds = new List<string> { Program.Logger.Config.Mc.McId } };
                LinkInfo = Program.Logger.Service.SearchTransferLinkInfo(args).FirstOrDefault();
                if (LinkInfo != null)
                {
                    UpdateLastLinkageConfig(LinkInfo);
                    var targetMcId = LinkInfo.TargetMcIds;
                    // The target machine list is fetched again when the counts differ or a held
                    // machine has left the list. For example, holding A and B while the server
                    // sends A and C gives equal counts, but B is missing, so it is fetched.
                    if (TargetMcs.Count != targetMcId.Count
                        || TargetMcs.All(m => targetMcId.Contains(m.McId)).Not())
                    {

                        var mcs = Program.Logger.Service.GetMcInfos();
                        TargetMcs = mcs.Where(m => targetMcId.Contains(m.McId)).ToList();
                    }
                    // Past the early return the elapsed time is already at least the span, so
                    // schedules are fetched whenever the link is enabled, except in the
                    // exact-equality case.
                    if (LinkInfo.IsEnabled
                        && (DateTime.Now - LinkInfoUpdateDate > LinkInfoUpdateSpan))
                    {
                        UpdateScheduleInfos();
                    }
                }

                // Updated even when no LinkInfo is found, but not after an exception, so a failed
                // fetch is tried again on the next tick.
                LinkInfoUpdateDate = DateTime.Now;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }
        }

        public void Init()
        {
            try
            {
                // Reuses an existing timer work, so calling Init again does not start a second
                // one.
                if (Work == null)
                {
                    Work = new TimerWork(0.5.Minute(), true, DoWork);
                }
                // A new ScheduleAction run starts only when the previous one has ended.
                if (ScheduleActionWork.IsBusy.Not())
                {
                    ScheduleActionWork = AsyncWork.StartNow(ScheduleAction);
                }
            }
            finally
            {
                Initialized = true;
            }
        }
        public void Term()
        {
            // Waits for the background schedule work to finish before the timer work is cancelled.
            if (ScheduleActionWork.IsBusy)
            {
                ScheduleActionWork.CancelAndWait();
            }
            Work?.CancelAndWait();
        }

        void DoWork()
        {
            // The state is reported before the configuration is refreshed, so each report carries
            // the previous tick's link data.
            SendToState();
            GetLinkConfig();
            DoWorkInner();
        }

        protected virtual void DoWorkInner()
        {
        }

        protected virtual bool CheckStationStatusQueue()
        {
            return false;
        }
        protected virtual void ScheduleAction() { }


        protected void ReflectServerSchedule()
        {
            // An empty server id means no server schedule has arrived yet, so nothing is copied.
            if (ServerScheduleInfos.IDIsEmpty)
            {
                return;
            }
            if (ScheduleInfos.CreateDate < ServerScheduleInfos.CreateDate)
            {
                ScheduleInfos.CopyFrom(ServerScheduleInfos);
                // The local date is pushed one second past the later of now and the server date,
                // so the same server schedule is not copied again. For example, a server date of
                // 10:00:00 read at 09:59:58 gives 10:00:01.
                ScheduleInfos.CreateDate
                    = new DateTimeOffset(Math.Max(DateTimeOffset.Now.Ticks, ServerScheduleInfos.CreateDate.Ticks), DateTimeOffset.Now.Offset).AddSeconds(1);
                ScheduleStatus.CurrentScheduleStatus.LinkInfoId = ServerScheduleInfos.LinkInfoId;

                Program.AddLog($"{Current.MethodName} ReflectServerSchedule");
            }
        }

        protected void CheckAlarm()
        {
            // With an alarm or a powered-off current machine, any change is reported and the link
            // is turned off. After all alarms clear, one clearing notice is sent. Either way the
            // current values are stored for the next comparison.
            var (transferAlm, armAlm) = Nc.GetAlarmList();
            if (transferAlm.HasAlarm || armAlm.HasAlarm || ScheduleStatus.CurrentMcPowerOff)
            {
                if (transferAlm.EqualsAlarm(DestTransferAlarm).Not() || armAlm.EqualsAlarm(DestRobotArmAlarm).Not())
                {
                    NotificationAlarm(transferAlm, armAlm, ScheduleStatus.CurrentMcPowerOff);
                }
                // A change of the power-off flag alone is sent as its own notice with no alarm
                // lists, so a call where both changed sends two notices.
                if (DestCurrentMcPowerOff != ScheduleStatus.CurrentMcPowerOff)
                {
                    NotificationAlarm(null, null, ScheduleStatus.CurrentMcPowerOff);
                }
                if (LinkEnabled)
                {
                    SetLinkEnabled(false);
                    ScheduleStatus.TargetScheduleReset();
                    Program.AddLog($"LinkDisable Alarm Transfer={transferAlm.AlarmListJp.JoinStr(",")} Arm={armAlm.AlarmListJp.JoinStr(",")}");
                }
            }
            else if (DestTransferAlarm.HasAlarm || DestRobotArmAlarm.HasAlarm || DestCurrentMcPowerOff)
            {
                // Sends the current, empty alarm lists and false, telling the server the earlier
                // alarm state has ended.
                NotificationAlarm(transferAlm, armAlm, false);
            }
            DestTransferAlarm = transferAlm;
            DestRobotArmAlarm = armAlm;
            DestCurrentMcPowerOff = ScheduleStatus.CurrentMcPowerOff;
        }

        void NotificationAlarm(LinkageAlarmInfo transferAlm, LinkageAlarmInfo armAlm, bool currentMcPowerOff)
        {
            // The service call runs asynchronously inside Skin.TryLock on this instance, so
            // CheckAlarm does not wait for it. A null alarm argument leaves that part's lists
            // unset in the arguments.
            AsyncWork.StartNow(() => Skin.TryLock(this, () =>
            {
                var args = new SetTransferRobotAlarmInfoArgs();
                args.TransferRobotId = Program.Logger.Config.Mc.McId;
                if (transferAlm != null)
                {
                    args.TransferAlarmInfoListJp = transferAlm.AlarmListJp;
                    args.TransferAlarmInfoListEn = transferAlm.AlarmListEn;
                }
                if (armAlm != null)
                {
                    args.RobotArmAlarmInfoListJp = armAlm.AlarmListJp;
                    args.RobotArmAlarmInfoListEn = armAlm.AlarmListEn;
                }
                args.CurrentMcPowerOff = currentMcPowerOff;
                Program.Logger.Service.SetTransferRobotAlarmInfo(args);
            }));
        }

        void SendToState()
        {
            // No report is made while the service is disconnected, the machine id is empty or Init
            // has not run, and SentStatusData then stays unchanged.
            if (Program.Logger.Service.IsConnected.Not())
            {
                return;
            }
            if(Program.Logger.Config.Mc.McId.IsNullOrEmpty())
            {
                return;
            }
            if(Initialized.Not())
            {
                return;
            }
            var info = new TransferRobotArmStateInfo { McId = Program.Logger.Config.Mc.McId };
            info.TransferRobotOperationType = GetCurrentOperation();
            var stateDetail = new TransferRobotArmStateDetail();
            stateDetail.EnableTransferRobot = Nc.EnableTransferRobot;
            stateDetail.EnableArm = Nc.EnableRobotArm;
            stateDetail.TargetSchedule.CopyFrom(ScheduleStatus.TargetSchedule);
            // Subclasses add their own details through this hook before the detail is attached to
            // the state.
            SetStateDetail(stateDetail);

            info.SetDetail(stateDetail);
            var args = new UpdateTransferStateArgs() { State = info };
            Program.Logger.Service.UpdateTransferState(args);
            SentStatusData = true;
        }

        protected virtual void SetStateDetail(TransferRobotArmStateDetail det)
        {
        }

        public void MeasEndAction()
        {
            if (SentStatusData.Not())
            {
                return;
            }
            // Initialized is cleared first, so later SendToState calls return early and do not
            // replace the offline state sent here.
            Initialized = false;
            var info = CreateCloseInfo();
            var args = new UpdateTransferStateArgs() { State = info };
            Program.Logger.Service.UpdateTransferState(args);


        }

        /// <summary>
        /// Builds the state reported at shutdown: offline, both units marked enabled, station 0,
        /// empty program and alarm text, and the Emg detail operation type.
        /// </summary>
        TransferRobotArmStateInfo CreateCloseInfo()
        {
            var info = new TransferRobotArmStateInfo { McId = Program.Logger.Config.Mc.McId };
            info.TransferRobotOperationType = TransferRobotOperationType.Offline;
            var det = new TransferRobotArmStateDetail { EnableArm = true, EnableTransferRobot = true };
            det.RobotArmState.IsOnline = false;
            det.RobotArmState.ExecPrgName = "";
            det.RobotArmState.IsPegExec = false;
            det.TransferRobotState.IsOnline = false;
            det.TransferRobotState.AlarmInfo = "";
            det.TransferRobotState.CurrentStationNo = 0;
            det.TransferRobotState.OperationType = TransferRobotDetOperationType.Emg;
            info.SetDetail(det);
            return info;
        }


        public void RobotAction(TransferRobotControlNotifyInfo notifyInfo)
        {
            if (LinkEnabled.Not())
            {
                return;
            }
            // Only StopLink, ActionSkip and ProcessSkip are mapped here; the two skips are passed
            // on to ScheduleStatus.
            notifyInfo.ActionType.Switch()
                .Case(TransferRobotControlType.StopLink, () => SetLinkEnabled(false))
                .Case(TransferRobotControlType.ActionSkip, CurrentActionSkip)
                .Case(TransferRobotControlType.ProcessSkip, CurrentProcessSkip);
        }
        public void ScheduleUpdate(TransferRobotUpdateInfo transferRobotUpdateInfo)
        {
            if (LinkEnabled.Not())
            {
                return;
            }
            var infos = transferRobotUpdateInfo.ScheduleInfos;
            // The server schedules are only stored here; ReflectServerSchedule copies them into
            // ScheduleInfos later.
            ServerScheduleInfos = infos;
            LinkInfo = transferRobotUpdateInfo.LinkInfo;
            // Applying the new link configuration can reset the specified order when it differs
            // from the stored one.
            UpdateLastLinkageConfig(LinkInfo);
            ScheduleUpdateDate = DateTime.Now;
            Program.AddLog(this.Method(), $"Id={LinkInfo.Id} IsFallback={transferRobotUpdateInfo.IsFallbackNotify} ScheduleLog={ServerScheduleInfos.GetUpdateLog()}");
        }

        void UpdateScheduleInfos()
        {
            var args = new GetTransferRobotScheduleInfosArgs();
            args.TransferRobotId = Program.Logger.Config.Mc.McId;
            // Replaces ServerScheduleInfos with the service result whole, as ScheduleUpdate does.
            var infos = Program.Logger.Service.GetTransferRobotScheduleInfos(args);
            ServerScheduleInfos = infos;
            ScheduleUpdateDate = DateTime.Now;
        }

        protected void AddStatusLog()
        {
            // Writes at most one status line per five seconds.
            if (DateTime.Now - StatusLogTime <= StatusLogSpan)
            {
                return;
            }
            var statusLogs = new List<string>();
            statusLogs.Add($"LinkEnabled:{LinkEnabled}");
            statusLogs.Add($"ChargeRequested:{ChargeRequested}");
            statusLogs.Add($"LinkInfo: Enabled={LinkInfo?.IsEnabled ?? false}");
            // Subclass entries come after the base flags and before the schedule status entries.
            AddStatusLogInner(statusLogs);
            var scheduleLogs = ScheduleStatus.GetStatusLog();
            statusLogs.AddRange(scheduleLogs);
            Program.AddLog($"LinkSeq Status={statusLogs.JoinStr(",")}");
            StatusLogTime = DateTime.Now;
        }
        protected virtual void AddStatusLogInner(List<string> statusLog)
        {

        }
        TimeSpan StatusLogSpan => 5.Sec();


        public void CurrentProcessSkip()
        {
            ScheduleStatus.CurrentProcessSkip();
        }
        public void CurrentActionSkip()
        {
            ScheduleStatus.CurrentActionSkip();
        }


        public MsgBoxButtons ShowRetryMsg()
        {
            var mg = new MsgBox
            {
                Buttons = MsgBoxButtons.YesNoCancel,
                ButtonWidth = 300,
            };

            mg.SetButtonText(MsgBoxButtons.Yes, ResStr(1));
            mg.SetButtonText(MsgBoxButtons.No, ResStr(2));
            mg.SetButtonText(MsgBoxButtons.Cancel, ResStr(6));

            var mc = TargetMcs.FirstOrDefault(x => x.McId == StyleErrorSchedule.TargetMcId);

            var no = StyleErrorSchedule.StyleNo;
          

            mg.Message = ResStr(3) +
                ResStr(4).FormatStr(mc?.Name ?? "", no) +
                ResStr(5);
            var sts = mg.Show();
            // Any result with the Cancel flag counts as Cancel and leaves the retry setting
            // untouched.
            if (sts.Any(MsgBoxButtons.Cancel))
            {
                sts = MsgBoxButtons.Cancel;
            }
            else
            {
                // Every other result sets the retry flag, true only when Yes is present; a result
                // that is neither Yes nor No still sets it to false and then returns Cancel.
                SetStyleRetry(sts.Any(MsgBoxButtons.Yes));
            }

            // Yes and No both mean the operator chose, so they are reported to the caller as OK.
            if (sts.EqualsAny(MsgBoxButtons.Yes, MsgBoxButtons.No))
            {
                return MsgBoxButtons.OK;
            }
            else
            {
                return MsgBoxButtons.Cancel;
            }
        }

        public MsgBoxButtons ShowLinkEnableMsg()
        {
            //リンク有効時のスケジュールだねー

            if (LinkInfoConfig.IsEnabled.Not())
            {
                return MsgBoxButtons.OK;
            }
            // Schedules are fetched fresh here rather than taken from ServerScheduleInfos;
            // GetLinkConfig then refreshes the configuration, subject to its five-minute throttle.
            var infos = Program.Logger.Service.GetTransferRobotScheduleInfos(new GetTransferRobotScheduleInfosArgs { TransferRobotId = Program.Logger.Config.Mc.McId });
            GetLinkConfig();

            var now = DateTimeOffset.Now;

            // With no schedules at all, the charge station question is shown.
            if (infos.Schedules.Count <= 0)
            {
                return ShowChargeStationMsg();
            }

            // In specified order only the schedule for the stored last machine matters; with none,
            // or one that is not pausing or due soon, the charge station question is shown.
            if (LinkInfoConfig.RunOrderType.IsSpecifiedOrder())
            {
                //指定順指定
                var targetSchedule = infos.Schedules.FirstOrDefault(x => x.Value.TargetMcId == LastLinkageInfo.LastMcId).Value;
                if (targetSchedule == null)
                {
                    return ShowChargeStationMsg();
                }
                if (isPauseOrNext())
                {
                    var mc2 = TargetMcs.FirstOrDefault(m => m.McId == targetSchedule.TargetMcId);
                    return MsgBox.Show(ResStr(9).FormatStr(mc2?.Name ?? ""), ResStr(10), MsgBoxButtons.OK | MsgBoxButtons.Cancel);
                }
                return ShowChargeStationMsg();
            }

            // Otherwise a paused or stopped schedule that is valid for the enabled units wins, and
            // the one paused earliest is named.
            var pauseSchedule = infos.Schedules.Where(x => x.Value.IsPauseOrStop && isValidSchedule(x.Value)).ToList();
            if (pauseSchedule.Count > 0)
            {
                var target = pauseSchedule.OrderBy(x => x.Value.PauseDate).First().Value;
                var mc3 = TargetMcs.FirstOrDefault(m => m.McId == target.TargetMcId);
                return MsgBox.Show(ResStr(11).FormatStr(mc3?.Name ?? ""), ResStr(12), MsgBoxButtons.OK | MsgBoxButtons.Cancel);
            }

            // Schedules that are not paused are checked in enumeration order, and the first one
            // due within PreMovementMinForStop minutes is named.
            var statusOk = infos.Schedules.Where(x => x.Value.IsPauseOrStop.Not()).ToList();
            if (statusOk.Count > 0)
            {
                foreach((var no,var item) in statusOk)
                {
                    // Schedules holding only an operation type are skipped, because they carry no
                    // time to act.
                    if (item.HasOperationTypeOnly.Not())
                    {
                        // TimeToAction is in minutes. For example, 10 minutes with 7 minutes
                        // elapsed since creation leaves 3, which prompts when
                        // PreMovementMinForStop is 3 or more. The elapsed time here is counted
                        // from the fetched infos, as in isPauseOrNext.
                        if (item.TimeToAction - (now - infos.CreateDate).TotalMinutes <= LinkInfoConfig.PreMovementMinForStop)
                        {
                            var mc4 = TargetMcs.FirstOrDefault(m => m.McId == item.TargetMcId);
                            return MsgBox.Show(ResStr(13).FormatStr(mc4?.Name ?? ""), ResStr(14), MsgBoxButtons.OK | MsgBoxButtons.Cancel);
                        }
                    }
                }
            }

            return ShowChargeStationMsg();

            MsgBoxButtons ShowChargeStationMsg()
            {
                return MsgBox.Show(ResStr(15), ResStr(16), MsgBoxButtons.OK | MsgBoxButtons.Cancel);
            }

            // Reports whether the last machine's schedule is paused, stopped or due soon. A stop
            // type that is not a process end returns false before the pause check, so such a
            // stopped schedule never counts.
            bool isPauseOrNext()
            {
                var target = infos.Schedules.FirstOrDefault(x => x.Value.TargetMcId == LastLinkageInfo.LastMcId).Value;
                if (OperationTypeMixIn.IsStop(target.OperationType) && target.IsTypeProcessEnd.Not())
                {
                    return false;
                }
                if (target.HasOperationTypeOnly)
                {
                    return false;
                }
                if (target.IsPauseOrStop.Not())
                {
                    if (target.TimeToAction - (now - infos.CreateDate).TotalMinutes
                        <= LinkInfoConfig.PreMovementMinForStop)
                    {
                        return true;
                    }
                }
                else
                {
                    return true;
                }
                return false;
            }

            // Chooses the validity check by the units that are enabled: station and style with
            // both, station and task number with the transfer robot alone, style only otherwise.
            bool isValidSchedule(TransferRobotScheduleInfo info)
            {
                if (Nc.EnableTransferRobot)
                {
                    if (Nc.EnableRobotArm)
                    {
                        return info.IsValidStationAndStyle();
                    }
                    return info.IsValidStationAndTaskNo();
                }
                return info.IsValidStyle();
            }
        }




        public MsgBoxButtons ShowRetryMsgForTransferRobotOnly()
        {
            var mg = new MsgBox
            {
                Buttons = MsgBoxButtons.YesNoCancel,
                ButtonWidth = 300,
            };

            mg.SetButtonText(MsgBoxButtons.Yes, ResStr(1));
            mg.SetButtonText(MsgBoxButtons.No, ResStr(2));
            mg.SetButtonText(MsgBoxButtons.Cancel, ResStr(6));

            var mc = TargetMcs.FirstOrDefault(x => x.McId == StyleErrorSchedule.TargetMcId);

            // Same flow as ShowRetryMsg, but the message names the task number and uses the
            // transfer-robot-only resource texts.
            var no = StyleErrorSchedule.TaskNo;

            mg.Message = ResStr(7) +
                ResStr(8).FormatStr(mc?.Name ?? "", no) +
                ResStr(5);
            var sts = mg.Show();
            if (sts.Any(MsgBoxButtons.Cancel))
            {
                sts = MsgBoxButtons.Cancel;
            }
            else
            {
                SetStyleRetry(sts.Any(MsgBoxButtons.Yes));
            }

            if (sts.EqualsAny(MsgBoxButtons.Yes, MsgBoxButtons.No))
            {
                return MsgBoxButtons.OK;
            }
            else
            {
                return MsgBoxButtons.Cancel;
            }
        }


        /// <summary>
        /// The operator's answer is stored in ScheduleStatus, which owns the retry state of the
        /// error schedule.
        /// </summary>
        void SetStyleRetry(bool doRetry)
        {
            ScheduleStatus.SetRetry(doRetry);
        }

        /// <summary>
        /// Looks up the localized text by this class's name and the given number.
        /// </summary>
        static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(LinkageSeq), no);
        }
    }

}
