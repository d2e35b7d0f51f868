/*
 * Runs a chip-fragmentation parameter auto-tune session from a viewer form. The user selects a
 * machine, then a progress record is built from the first computed program result, and the tune is
 * started, aborted or retried through the viewer's service; in debug mode a timed local script
 * stands in for the server. InitTuneProgress creates two timer works that share TuneProgress with
 * the UI calls: one polls the server every two seconds while a tune executes, the other checks
 * every 100 ms for an abort. Replacements of TuneProgress by the works and by start, abort and
 * retry happen under LockObj. The output step swaps a program's macro for a tune macro filled from
 * a resource template.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ChipFragParamAutoTunePlugin
{
    public class ChipFragAutoTuneSeq : ChipFragmentSeqBase
    {
        #region Property

        /// <summary>
        /// Set by ShowForm and closed by CloseApp once the tune has completed.
        /// </summary>
        Forms.ChipFragAutoTuneForm Form { get; set; }

        public override PrgCondition DefaultCondition => ViewerPlugin.DefaultCondition;

        bool IsDebug => ViewerPlugin.Config.IsDebug;

        /// <summary>
        /// Guards TuneProgress, which the timer works and the UI calls both read and replace.
        /// </summary>
        object LockObj { get; } = new();

        /// <summary>
        /// Holds state None until CreateTuneProgress or a server reply replaces it.
        /// </summary>
        ChipFragAutoTuneProgressInfo TuneProgress { get; set; } = new();

        /// <summary>
        /// The id that DoRefreshWork polls with; StartTune and RetryTune set it from the new
        /// progress.
        /// </summary>
        string CurrentProgressId { get; set; } = "";

        TimerWork MonitoringWork { get; set; } = new();
        TimerWork RefreshWork { get; set; } = new();

        /// <summary>
        /// Measures seconds since DebugStart; GetDebugProgress uses it to pick a scripted step.
        /// </summary>
        Stopwatch DebugTimer { get; } = new();

        Dictionary<int, ChipFragAutoTuneProgressInfo> DebugProgresses { get; set; } = new();

        #endregion

        #region Method

        /// <summary>
        /// Links the sequence and the form both ways before the form is added as a child of the
        /// viewer. A non-null condition lets GetFirstPage reopen an earlier setup.
        /// </summary>
        public static void ShowForm(ChipFragmentCondition? condition = null)
        {
            var seq = new ChipFragAutoTuneSeq();
            var form = new Forms.ChipFragAutoTuneForm();
            seq.OpenConfig = condition;
            seq.OutFormat = OutFormatType.ProgGroup;
            seq.Form = form;
            form.Seq = seq;
            Program.Viewer.AddChildForm(form);
        }

        /// <summary>
        /// With no saved condition this goes to machine selection. If the saved condition has a
        /// default ProcessBeginDate, machine selection is prefilled from it. Otherwise the cut
        /// result is loaded under a progress dialog and the flow skips straight to the condition
        /// page.
        /// </summary>
        internal StepCtrlBase GetFirstPage()
        {
            if (OpenConfig == null)
                return new McSelectCtrlForChip();

            if (OpenConfig.ProcessBeginDate.IsDefault())
            {
                var ctrl = new McSelectCtrlForChip();
                ctrl.SetConfig(OpenConfig);
                return ctrl;
            }

            Skin.Progress(ResStr(1), () =>
            {
                SetCutResult(OpenConfig.ProcessBeginDate, OpenConfig.McInfo);
            });

            return new Ctrls.SetConditionCtrl();
        }

        public override string OutputDirectory =>
            Path.Combine(Program.Viewer.DocPath, "ChipFragmentParameterAutoTune");

        public override StepCtrlBase GetNextPageAfterSelectMc(ProcessSearchConfig searchConfig) =>
            new Ctrls.SetConditionCtrl();

        /// <summary>
        /// Keeps only machine-type entries that also pass CheckValidMcForAutoTune.
        /// </summary>
        public override List<MachineInfo> GetValidMcInfos() =>
            Program.Viewer.DbManager.GetMcList(false, true, false, false)
                .Where(x => x.MajorType.IsMc() &&
                            CheckValidMcForAutoTune(x))
                .ToList();

        /// <summary>
        /// Throws through Program.ThrowException when custom macros are not enabled, so such a
        /// machine cannot be picked.
        /// </summary>
        public override void CheckSelectedMcIsOk(MachineInfo mc)
        {
            if (mc.FanucCustomMacroEnabled.Not())
                Program.ThrowException(ResStr(2));
        }

        /// <summary>
        /// Fills the template's placeholders with the macro number, the two end-signal variable
        /// numbers and the initial amplitude text. It then splits the result on CRLF into lines.
        /// For example, macroNo "0012" replaces every $MACRO_NO$.
        /// </summary>
        static List<string> GetTuneMacro(PrgResult prgResult, string macroNo)
        {
            string template = GetTuneMacroTemplate(prgResult.FeedUnit, prgResult.RotationType);

            return template
                .Replace("$MACRO_NO$", macroNo)
                .Replace("$TUNING_END$", prgResult.AutoTuneMacroVarNo1ForEndTune.ToString())
                .Replace("$WAIT_END$", prgResult.AutoTuneMacroVarNo2ForEndWait.ToString())
                .Replace("$INI_AMP$", prgResult.FreqRate.GetInitialAmpMultiplierStr())
                .SplitCRLF()
                .ToList();
        }

        /// <summary>
        /// Only three feed/rotation pairs have a template. Any other pair, such as per-minute feed
        /// with per-revolution rotation, throws ArgumentOutOfRangeException.
        /// </summary>
        static string GetTuneMacroTemplate(FeedUnitType feedUnit, RotationType rotationType)
        {
            return feedUnit switch
            {
                FeedUnitType.PerMin when rotationType == RotationType.PerMin =>
                    Properties.Resources.M_PerMin_Rpm,

                FeedUnitType.PerRev when rotationType == RotationType.PerMin =>
                    Properties.Resources.M_PerRev_Rpm,

                FeedUnitType.PerRev when rotationType == RotationType.PerRev =>
                    Properties.Resources.M_PerRev_MPerMin,

                _ =>
                    throw new ArgumentOutOfRangeException()
            };
        }

        protected override void SetOutputPrgOrMacros(PrgResult result, Dictionary<string, List<string>> outputData)
        {
            // マクロ変更。
            var tuneMacro = GetTuneMacro(result, result.TuneMacroNo.ToString("D4"));
            // Overwrites any output already keyed by MacroNo. The tune macro is numbered from
            // TuneMacroNo padded to four digits, so 12 becomes "0012".
            outputData[result.MacroNo] = tuneMacro;
        }

        public override AutoTuneHistoryConfig AutoTuneHistoryConfig => ViewerPlugin.Config.AutoTuneHistoryConfig;

        /// <summary>
        /// Cloning under the lock gives the form a snapshot that a timer work cannot swap out
        /// halfway through a read.
        /// </summary>
        public ChipFragAutoTuneProgressInfo CloneTuneProgress()
        {
            lock (LockObj)
            {
                return TuneProgress.Clone();
            }
        }

        /// <summary>
        /// The works are stopped by Term before they are replaced. Otherwise the old works would
        /// keep running and writing TuneProgress with no reference left to cancel them.
        /// </summary>
        public void InitTuneProgress()
        {
            if (TuneProgress.State == ChipFragAutoTuneState.None) // 作られていれば空にしない。
                TuneProgress = CreateTuneProgress();

            Term();

            RefreshWork = new(2.Sec(), false, DoRefreshWork);

            MonitoringWork = new(100.MSec(), false, DoMonitoringWork);
        }

        /// <summary>
        /// Waits up to one second per busy work, under a progress dialog.
        /// </summary>
        public void Term()
        {
            Skin.Progress(ResStr(3), () =>
            {
                if (RefreshWork.IsBusy) RefreshWork.CancelAndWait(1.Sec().TotalMilliseconds);

                if (MonitoringWork.IsBusy) MonitoringWork.CancelAndWait(1.Sec().TotalMilliseconds);
            });
        }

        /// <summary>
        /// Returns true only when the session was reset and both works have stopped. If a tune is
        /// executing, the user must first confirm an abort. A second confirmation is asked unless
        /// the state is None or Aborted. After a successful AbortTune the state is Aborted, so that
        /// second question is skipped. If the abort fails, the state stays executing and the user
        /// is asked again.
        /// </summary>
        public bool CheckAndTermAutoTune()
        {
            if (TuneProgress.State.IsExecuting())
            {
                if (ViewerPlugin.ShowConfirmIsOk(ResStr(4)).Not())
                    return false;

                AbortTune();
            }

            if (TuneProgress.State.EqualsAny(ChipFragAutoTuneState.None, ChipFragAutoTuneState.Aborted).Not() &&
                ViewerPlugin.ShowConfirmIsOk(ResStr(5)).Not())
                return false;

            // IsOrderedAbort is carried into the fresh progress so that polling does not resume
            // against a server-side tune that was ordered to stop.
            lock (LockObj)
            {
                TuneProgress = new()
                {
                    IsOrderedAbort = TuneProgress.IsOrderedAbort
                };
            }

            Term();

            return RefreshWork.IsBusy.Not() &&
                   MonitoringWork.IsBusy.Not();
        }

        public bool IsExecutingAutoTune => TuneProgress.State.IsExecuting();

        /// <summary>
        /// Polls only while executing. The abort flag is checked again inside the lock, because
        /// AbortTune may have set it after the first check.
        /// </summary>
        void DoRefreshWork()
        {
            if (IsExecutingAutoTune.Not())
                return;

            lock (LockObj)
            {
                if (TuneProgress.IsOrderedAbort)
                    return;

                TuneProgress = GetChipFragAutoTuneProgressInfo(CurrentProgressId);
            }
        }

        /// <summary>
        /// Resets the progress display right away once an abort is seen, without waiting for the
        /// two-second refresh.
        /// </summary>
        void DoMonitoringWork()
        {
            // 進捗率などにラグ無しで表示する為。

            lock (LockObj)
            {
                if (TuneProgress.State == ChipFragAutoTuneState.Aborted ||
                    TuneProgress.IsOrderedAbort)
                    TuneProgress.InitProgress(false);
            }
        }


        /// <summary>
        /// Returns the current progress unchanged after an ordered abort. Otherwise it asks the
        /// server, or reads the debug script when debug mode is on.
        /// </summary>
        ChipFragAutoTuneProgressInfo GetChipFragAutoTuneProgressInfo(string id)
        {
            ChipFragAutoTuneProgressInfo GetProgressFromServer()
            {
                var info = Program.Viewer.Service.GetChipFragAutoTuneProgressInfo(id);

                return info;
            }

            if (TuneProgress.IsOrderedAbort) // 進捗表示はAbortしたものとして止める（サーバーと切れた後、困るので操作を受け付けないようにしておく）。
                return TuneProgress;

            if (IsDebug.Not())
                return GetProgressFromServer();

            return GetDebugProgress(id);
        }

        /// <summary>
        /// Uses the first program result, or an empty one, together with its base condition. The
        /// first calc config, or a default one, supplies the program number, block and the source
        /// and converted code lines. The first modal info supplies S and F. The code lines are
        /// looked up by the config's PrgName and then BlockNo.
        /// </summary>
        ChipFragAutoTuneProgressInfo CreateTuneProgress()
        {
            var result = PrgResult.Values.FirstOrDefault(new PrgResult());
            var cond = result.BaseCondition;
            var calcConfig = result.CalcConfigs.FirstOrDefault() ?? new ChipFragPrgConfig();
            var modalInfo = result.ModalInfos.FirstOrDefault();

            var info = new ChipFragAutoTuneProgressInfo
            {
                McId = CurrentMcInfo.McId,

                ProcessBeginDate = CurrentResult.BeginDate,
                ProcessEndDate = CurrentResult.EndDate,
                WorkPartsName = CurrentResult.MainPgInfo.PartName,
                WorkPartsNo = CurrentResult.MainPgInfo.PartCode,
                ProcessName = CurrentResult.MainPgInfo.ProcessName,

                MainPrgNo = CurrentResult.MainPrgName, // ノックス形式だと１が返されるので使用しない。

                TuneMacroNo = cond.TuneMacroNo,
                FeedUnit = cond.FeedUnit,
                RotationType = cond.RotationType,
                FreqRate = cond.FreqRate,
                PointsPerCycle = cond.PointsPerCycle,
                TuneMacroVarNo1ForEndTune = cond.AutoTuneMacroVarNo1ForEndTune,
                TuneMacroVarNo2ForEndWait = cond.AutoTuneMacroVarNo2ForEndWait,
                TargetAirSwingWidth = cond.AirSwingWidth,
                MeasTriggerNNo = cond.MeasTriggerNNo,

                ProgramNo = calcConfig.PrgName.PrgNameToNo(),
                BlockNo = calcConfig.BlockNo,
                PrgStartDate = calcConfig.PrgBeginDate,
                PrgEndDate = calcConfig.PrgEndDate,
                SrcProgram = result.BaseCodes[calcConfig.PrgName][calcConfig.BlockNo],
                DstProgram = result.AfterCodes[calcConfig.PrgName][calcConfig.BlockNo],

                Axis = calcConfig.Axis.ToTuneAxis(),
                ModalS = modalInfo.S,
                ModalF = modalInfo.F,
            };

            // Passing true here sets up progress for a new tune, whereas retry and abort handling
            // pass false.
            info.InitProgress(true);

            return info;
        }

        /// <summary>
        /// Throws if the service returns no entry for the machine, or if its operation type is None
        /// or Edit. If the machine info cannot be read, it also throws. An old last-operation time
        /// only brings up a warning box, and the caller goes on.
        /// </summary>
        void CheckAndCautionCurrentMcIsOnline()
        {
            var operationTypes = Skin.Progress(ResStr(6), () => Program.Viewer.Service.GetOperationTypes(new List<string> { CurrentMcInfo.McId }, true));

            if (operationTypes == null ||
                operationTypes.ContainsKey(CurrentMcInfo.McId).Not())
                Program.ThrowException(ResStr(7));

            var operationType = operationTypes.ValueOrDefault(CurrentMcInfo.McId, OperationType.None);

            if (operationType == OperationType.None)
                Program.ThrowException(ResStr(8));

            if (operationType == OperationType.Edit)
                Program.ThrowException(ResStr(9));

            var mcInfo = Skin.Progress(ResStr(10), () => Program.Viewer.Service.GetMcInfo(CurrentMcInfo.McId));

            if (mcInfo == null)
                Program.ThrowException(ResStr(11));

            // A machine that last wrote at 9:30, checked at 10:15, is 45 minutes old and passes
            // silently. At 10:45 it is 75 minutes old and the warning is shown.
            if (DateTime.Now - mcInfo.OperationWriteTime.ToDateTime() <= 60.Minute())
                return; // 一時間以内に動いていれば問題無し。

            MsgBox.Show(ResStr(12) + ResStr(13),
                ResStr(14),
                MsgBoxButtons.OK,
                MessageBoxIcon.Warning);
        }

        /// <summary>
        /// Returns quietly unless the state allows a start. The online check runs before the lock;
        /// if it throws, the start does not happen. In debug mode the local progress is marked
        /// Monitoring and the script timer starts. Otherwise the server's reply becomes the
        /// progress, and a null or failed reply leaves the old progress in place.
        /// </summary>
        public void StartTune()
        {
            if (TuneProgress.State.CanStart().Not())
                return;

            CheckAndCautionCurrentMcIsOnline();

            lock (LockObj)
            {
                if (IsDebug)
                {
                    TuneProgress = CreateTuneProgress();
                    TuneProgress.State = ChipFragAutoTuneState.Monitoring;
                    CurrentProgressId = TuneProgress.Id;
                    DebugStart();
                    return;
                }

                var result = Skin.Progress(ResStr(15), () => Program.Viewer.Service.StartChipFragAutoTune(new()
                {
                    Info = CreateTuneProgress(), IsDeveloperDebug = IsDeveloperDebug
                }));

                if (result == null || result.Success.Not())
                {
                    Program.ShowErrMsgBox(ResStr(16));
                    return;
                }

                TuneProgress = result.Info;
                CurrentProgressId = TuneProgress.Id;
            }
        }

        /// <summary>
        /// Only an executing tune can be aborted. State and the abort flag change only after the
        /// server confirms, so a failed request leaves the tune still executing.
        /// </summary>
        public void AbortTune()
        {
            if (IsExecutingAutoTune.Not())
                return;

            lock (LockObj)
            {
                if (IsDebug)
                {
                    TuneProgress.State = ChipFragAutoTuneState.Aborted;
                    TuneProgress.IsOrderedAbort = true;
                    DebugAbort(); // Idに依存しない。（Id違ってくるので）
                    return;
                }

                var result = Skin.Progress(ResStr(17), () => Program.Viewer.Service.AbortChipFragAutoTune(new()
                {
                    Id = TuneProgress.Id
                }));

                if (result == null || result.Success.Not())
                {
                    Program.ShowErrMsgBox(ResStr(18));
                    return;
                }

                // 進捗ログが出ている状態を維持する為に、進捗が止まるように変更（サーバーと繋がっているかで進捗を更新するかを決めている）。
                TuneProgress.State = ChipFragAutoTuneState.Aborted;
                TuneProgress.IsOrderedAbort = true;
            }
        }

        /// <summary>
        /// Only an Error state can be retried. In debug mode the same progress restarts Monitoring
        /// and the script is rebuilt. On the server path the reply replaces the progress and its
        /// id.
        /// </summary>
        public void RetryTune()
        {
            if (TuneProgress.State != ChipFragAutoTuneState.Error)
                return;

            lock (LockObj)
            {
                if (IsDebug)
                {
                    TuneProgress.InitProgress(false);
                    TuneProgress.State = ChipFragAutoTuneState.Monitoring;
                    DebugStart();
                    return;
                }

                var result = Skin.Progress(ResStr(19), () => Program.Viewer.Service.RetryChipFragAutoTune(new()
                {
                    Id = TuneProgress.Id
                }));

                if (result == null || result.Success.Not())
                {
                    Program.ShowErrMsgBox(ResStr(20));
                    return;
                }

                TuneProgress = result.Info;
                CurrentProgressId = TuneProgress.Id;
            }
        }

        /// <summary>
        /// Does nothing until the tune is Completed. The works are stopped before the form closes.
        /// </summary>
        public void CloseApp()
        {
            if (TuneProgress.State != ChipFragAutoTuneState.Completed)
                return;

            Term();
            Form.Close();
        }

        public void JumpToChipFragPrg()
        {
            JumpToChipFragPrg(CurrentMcInfo, TuneProgress);
        }

        /// <summary>
        /// Looks up a numbered message for this class from the plugin's resource strings.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ChipFragAutoTuneSeq), no);

        #region Debug

        /// <summary>
        /// Each key is a number of seconds after DebugStart. Its entry is the state and values
        /// reported up to that time.
        /// </summary>
        static Dictionary<int, ChipFragAutoTuneProgressInfo> CreateDebugProgresses()
        {
            return new Dictionary<int, (ChipFragAutoTuneState, string, double, double)>
            {
                {5, (ChipFragAutoTuneState.Monitoring, "", 0.55, .08)},

                {10, (ChipFragAutoTuneState.Completed, "", 0.70, 0.1)},
            }.ToDictionary(x => x.Key,
                x =>
                {
                    var (state, errMsg, ampMultiplier, airSwingWidth) = x.Value;

                    return new ChipFragAutoTuneProgressInfo
                    {
                        State = state,
                        ErrorContents = errMsg,
                        CurrentAmpMultiplier = ampMultiplier,
                        CurrentAirSwingWidth = airSwingWidth
                    };
                });
        }

        /// <summary>
        /// Picks the first key not below the elapsed seconds, falling back to the last key. At 3.2
        /// s this gives 5, which is Monitoring. At 7 s it gives 10, which is Completed, and at 12 s
        /// no key qualifies, so 10 is used again. Only the state, the error text and the two
        /// current values come from the script; the other fields are copied from TuneProgress.
        /// </summary>
        ChipFragAutoTuneProgressInfo GetDebugProgress(string id)
        {
            var key = DebugProgresses
                          .Keys
                          .FirstOrDefault(x => x >= DebugTimer.Elapsed.TotalSeconds,
                              DebugProgresses.Keys.Last());

            var progress = DebugProgresses[key];

            var res = TuneProgress.Clone();

            res.Id = id;
            res.State = progress.State;
            res.CurrentAmpMultiplier = progress.CurrentAmpMultiplier;
            res.CurrentAirSwingWidth = progress.CurrentAirSwingWidth;
            res.ErrorContents = progress.ErrorContents;

            return res;
        }

        /// <summary>
        /// Rebuilding the script undoes any Aborted marks left by DebugAbort, so a retry runs the
        /// full script again.
        /// </summary>
        void DebugStart()
        {
            if (IsDebug.Not())
                return;

            DebugProgresses = CreateDebugProgresses();
            DebugTimer.Restart();
        }

        void DebugAbort()
        {
            if (IsDebug.Not())
                return;

            // Every scripted step is marked Aborted, so later lookups report Aborted whatever the
            // elapsed time or id.
            DebugProgresses.Values.ToList().ForEach(x => { x.State = ChipFragAutoTuneState.Aborted; });
        }

        #endregion

        #endregion
    }
}
