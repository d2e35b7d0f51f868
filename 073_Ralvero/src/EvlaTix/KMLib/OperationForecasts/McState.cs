using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;
using GalleVio.Mobile;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.OperationForecasts
{
    /// <summary>
    /// The operation forecast of one machine: where its current process stands in the process
    /// model (by the minutes since the process began) and from there, how long until it stops,
    /// how long it stops and when it works again.
    /// </summary>
    public class McState
    {
        public McState(MachineInfo machineInfo, McStateDetail detail)
        {
            MachineInfo = machineInfo ?? new MachineInfo { McId = detail?.McId ?? "" };
            McStateDetail = detail ?? new McStateDetail();
        }

        public MachineInfo MachineInfo { get; }
        public McStateDetail McStateDetail { get; }
        public Bitmap McImage { get; set; }
        /// <summary>The operation manual of the current process (empty when there is none)</summary>
        public OperationManualInfo ManualInfo { get; set; } = new OperationManualInfo();
        /// <summary>The model of the current process; null when none was made</summary>
        public McProcessModel McProcessModel { get; set; }

        /// <summary>The model step the machine is on now</summary>
        public McProcessModelInfo CurrentModelInfo { get; private set; }
        /// <summary>The pause step the machine is in now or reaches next</summary>
        public McProcessModelInfo NextOrCurrentStopModel { get; private set; }
        public bool HasNextStop => NextOrCurrentStopModel != null;
        /// <summary>Work follows the current or next stop (else the process ends)</summary>
        public bool HasNextProcess { get; private set; }
        /// <summary>Until the next stop begins (zero while stopped); with no stop ahead, until the process ends</summary>
        public TimeSpan TimeToNextStop { get; private set; }
        /// <summary>How long the current (what is left of it) or next stop lasts</summary>
        public TimeSpan CurrentOrNextStoppingTime { get; private set; }
        /// <summary>Until the machine works again after the current or next stop</summary>
        public TimeSpan NextProcessingTime { get; private set; }

        public bool CanUseOperationManual => MachineInfo.IsMyCompany;
        public Color McStateColor => GetOperationType().GraphColor();
        /// <summary>The current process: part, process and main program</summary>
        public string ProcessInfo => new[] { McStateDetail.PartsNum, McStateDetail.ProcessName, McStateDetail.MainProgramNo }.Where(x => x.IsNullOrEmpty().Not()).JoinStr(" / ");

        public OperationType GetOperationType() => McStateDetail.OperationType();

        /// <summary>The machine is within a process cycle (working, or paused within it)</summary>
        public bool IsRunning() => GetOperationType().EqualsAny(OperationType.Cut, OperationType.FastFeed, OperationType.Other, OperationType.ExternalCut, OperationType.Pause);

        /// <summary>Minutes of the current process so far: to the start of the current operation, and that operation's own</summary>
        public double ElapsedMinutesInProcess
        {
            get
            {
                var d = McStateDetail;
                var begin = d.CutBeginDate == default ? d.StartDate : d.CutBeginDate;
                return Math.Max(0, (d.StartDate - begin).TotalMinutes) + d.ElapsedMinutesCurrentOperation;
            }
        }

        /// <summary>Minutes with digits decimals; "-" for none</summary>
        public static string FormatMinutesStr(double? minutes, int digits)
            => minutes == null ? "-" : Math.Round(minutes.Value, digits, MidpointRounding.AwayFromZero).ToString("F" + digits);

        /// <summary>One state per machine state: its machine, model of its current process, image and manual</summary>
        public static List<McState> CreateMcStates(List<McStateDetail> details, Dictionary<string, MachineInfo> mcInfos, McProcessModelCollection models,
            Dictionary<string, Bitmap> mcImages, List<OperationManualInfo> manualInfos)
        {
            var ret = new List<McState>();
            foreach (var d in details ?? new List<McStateDetail>())
            {
                var state = new McState(mcInfos?.ValueOrDefault(d.McId), d)
                {
                    McImage = mcImages?.ValueOrDefault(d.McId),
                    McProcessModel = models?.GetModel(d.McId, d.PartsNum, d.ProcessName, d.MainProgramNo),
                };
                state.ManualInfo = (manualInfos ?? new List<OperationManualInfo>()).FirstOrDefault(x => state.McProcessModel?.EqualsProcessInfo(x) ?? false) ?? new OperationManualInfo();
                ret.Add(state);
            }
            return ret;
        }

        /// <summary>
        /// Forecasts each machine and orders them: running machines with a model first, soonest
        /// stop first, then the others as they came.
        /// </summary>
        public static List<McState> CalcForecastInfos(List<McState> states)
        {
            states.ForEach(x => x.CalcForecast());
            return states.Where(x => x.IsRunning() && x.CurrentModelInfo != null).OrderBy(x => x.TimeToNextStop)
                .Concat(states.Where(x => (x.IsRunning() && x.CurrentModelInfo != null).Not()))
                .ToList();
        }

        /// <summary>Finds the current step and the stop ahead, and the times to them</summary>
        public void CalcForecast()
        {
            CurrentModelInfo = NextOrCurrentStopModel = null;
            HasNextProcess = false;
            TimeToNextStop = CurrentOrNextStoppingTime = NextProcessingTime = TimeSpan.Zero;
            var steps = McProcessModel?.Items ?? new List<McProcessModelInfo>();
            if (steps.Any().Not()) return;

            var elapsed = ElapsedMinutesInProcess;
            var isPause = GetOperationType().IsPause();
            var starts = steps.Select(x => McProcessModel.StartTimeOf(x)).ToList();
            double StepEnd(int i) => starts[i] + steps[i].GetTargetTime();
            var all = Enumerable.Range(0, steps.Count).ToList();
            var pauses = all.Where(i => steps[i].IsPauseData).ToList();
            // A working machine stands in the step its time falls in; a paused one in the first
            // pause step that ends after the time its pause began
            var byTime = all.Where(i => StepEnd(i) > elapsed).DefaultIfEmpty(steps.Count - 1).First();
            var cur = isPause && pauses.Any()
                ? pauses.Where(i => StepEnd(i) > elapsed - McStateDetail.ElapsedMinutesCurrentOperation).DefaultIfEmpty(pauses.Last()).First()
                : byTime;
            CurrentModelInfo = steps[cur];

            var stop = isPause && steps[cur].IsPauseData ? cur : pauses.Where(i => i > cur).DefaultIfEmpty(-1).First();
            if (stop < 0)
            {
                TimeToNextStop = NextProcessingTime = TimeSpan.FromMinutes(Math.Max(0, McProcessModel.Duration - elapsed));
                return;
            }
            NextOrCurrentStopModel = steps[stop];
            var stopBlock = steps.Skip(stop).TakeWhile(x => x.IsPauseData).ToList();
            var stopMinutes = stopBlock.Sum(x => x.GetTargetTime());
            if (stop == cur && isPause)
            {
                TimeToNextStop = TimeSpan.Zero;
                CurrentOrNextStoppingTime = TimeSpan.FromMinutes(Math.Max(0, stopMinutes - McStateDetail.ElapsedMinutesCurrentOperation));
            }
            else
            {
                TimeToNextStop = TimeSpan.FromMinutes(Math.Max(0, starts[stop] - elapsed));
                CurrentOrNextStoppingTime = TimeSpan.FromMinutes(stopMinutes);
            }
            NextProcessingTime = TimeToNextStop + CurrentOrNextStoppingTime;
            HasNextProcess = steps.Skip(stop + stopBlock.Count).Any(x => x.IsPauseData.Not());
        }

        /// <summary>Writes the model steps and where the machine stands in them to the detail log</summary>
        public void DebugLog()
        {
            App.AddDetailLog($"{MachineInfo.Name}: Elapsed={ElapsedMinutesInProcess:F1}, Current={CurrentModelInfo?.ExecOrder}, Stop={NextOrCurrentStopModel?.ExecOrder}");
            foreach (var x in McProcessModel?.Items ?? new List<McProcessModelInfo>())
            {
                App.AddDetailLog($"  {x.ExecOrder}: Pause={x.IsPauseData}, Time={x.GetTargetTime():F1}, Prg={x.PrgNo} N{x.BlockNo}, Factor={x.PauseFactor}");
            }
        }
    }
}
