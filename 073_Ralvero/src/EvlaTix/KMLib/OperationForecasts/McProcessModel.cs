using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.OperationForecasts
{
    /// <summary>
    /// The process model of one process on one machine: its steps (work and pauses) in ExecOrder,
    /// each with the minutes it takes. The operation forecast walks it to tell when the machine
    /// stops next and when it works again.
    /// </summary>
    public class McProcessModel : IEnumerable<McProcessModelInfo>
    {
        public McProcessModel()
        {
        }

        public McProcessModel(IEnumerable<McProcessModelInfo> items)
        {
            Items = items.OrderBy(x => x.ExecOrder).ToList();
        }

        public List<McProcessModelInfo> Items { get; } = new List<McProcessModelInfo>();

        McProcessModelInfo First => Items.FirstOrDefault() ?? new McProcessModelInfo();
        public string McId => First.McId;
        public string ProcessGuid => First.ProcessGuid;
        public string PartsNum => First.PartsNum;
        public string ProcessName => First.ProcessName;
        public string MainPrgNo => First.MainPrgNo;
        /// <summary>Start of the run the model was made from</summary>
        public DateTime ProcessStartDate => First.ProcessStartDate;
        /// <summary>Minutes of the whole process</summary>
        public double Duration => Items.Sum(x => x.GetTargetTime());

        /// <summary>Minutes from the start of the process to the start of the step</summary>
        public double StartTimeOf(McProcessModelInfo info) => Items.TakeWhile(x => x != info).Sum(x => x.GetTargetTime());

        /// <summary>
        /// Time from the start of the pause step until the machine works again: the step and the
        /// pause steps straight after it; zero for no step or a work step.
        /// </summary>
        public TimeSpan GetNextProcessingTime(McProcessModelInfo pause)
        {
            if (pause == null || pause.IsPauseData.Not() || Items.Contains(pause).Not()) return TimeSpan.Zero;
            return TimeSpan.FromMinutes(Items.SkipWhile(x => x != pause).TakeWhile(x => x.IsPauseData).Sum(x => x.GetTargetTime()));
        }

        /// <summary>The operation manual belongs to this model's process (machine, part, process, main program)</summary>
        public bool EqualsProcessInfo(OperationManualInfo manual)
            => manual != null && manual.McId == McId && manual.PartsNum.EqualsIgnoreCase(PartsNum)
               && manual.ProcessName.EqualsIgnoreCase(ProcessName) && manual.MainPrgNo.EqualsIgnoreCase(MainPrgNo);

        public IEnumerator<McProcessModelInfo> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>
    /// The process models of the server's model steps: the steps of one ProcessGuid make one model,
    /// and of two steps with the same ExecOrder the one a user edited stands.
    /// </summary>
    public class McProcessModelCollection
    {
        public McProcessModelCollection()
        {
        }

        public McProcessModelCollection(IEnumerable<McProcessModelInfo> infos)
        {
            Models = (infos ?? Enumerable.Empty<McProcessModelInfo>())
                .GroupBy(x => (x.McId, x.ProcessGuid))
                .Select(g => new McProcessModel(g.GroupBy(x => x.ExecOrder).Select(s => s.FirstOrDefault(x => x.Edited) ?? s.First())))
                .ToList();
        }

        public List<McProcessModel> Models { get; } = new List<McProcessModel>();

        /// <summary>
        /// The newest model of the machine's process; an empty part number, process name or main
        /// program matches any. Null when there is none.
        /// </summary>
        public McProcessModel GetModel(string mcId, string partsNum, string processName, string mainPrgNo = "")
        {
            bool Match(string want, string have) => want.IsNullOrEmpty() || want.EqualsIgnoreCase(have);
            return Models
                .Where(x => x.McId == mcId && Match(partsNum, x.PartsNum) && Match(processName, x.ProcessName) && Match(mainPrgNo, x.MainPrgNo))
                .OrderByDescending(x => x.ProcessStartDate)
                .FirstOrDefault();
        }
    }

    public static class McProcessModelMixin
    {
        /// <summary>Minutes the calculation gives the step: its working time where it uses one, else its duration</summary>
        public static double GetCalcTime(this McProcessModelInfo info) => info.UseWorkingTime ? info.WorkingTime : info.Duration;

        /// <summary>Minutes the forecast takes for the step: the user's fixed time once edited, else the calculated one</summary>
        public static double GetTargetTime(this McProcessModelInfo info) => info.Edited && info.FixedDuration >= 0 ? info.FixedDuration : info.GetCalcTime();

        /// <summary>The process a model is searched for, as the model editor heads it: part, process, main program</summary>
        public static string ToProcessKeyForModel(this IProcessInfo process)
            => process == null ? "" : new[] { process.PartsCode, process.ProcessName, process.MainPrgName }.Where(x => x.IsNullOrEmpty().Not()).JoinStr(" / ");

        /// <summary>The two name the same process for a model (part, process, main program), case aside</summary>
        public static bool EqualsProcessInfoForModel(this IProcessInfo a, IProcessInfo b) => a.ToProcessKeyForModel().EqualsIgnoreCase(b.ToProcessKeyForModel());
    }

    /// <summary>The pause factor of a model step as the operation forecast shows it</summary>
    public static class PauseFactorForOpeForecast
    {
        /// <summary>The factor's text; a step with no factor reads as not specified</summary>
        public static string GetStr(string pauseFactor) => pauseFactor.IsNullOrWhiteSpace() ? App.ResStr.Get(nameof(PauseFactorForOpeForecast), 1) : pauseFactor.Trim();
    }
}
