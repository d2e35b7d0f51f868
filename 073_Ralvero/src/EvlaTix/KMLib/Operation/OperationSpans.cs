using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text.RegularExpressions;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.Operation
{
    /// <summary>
    /// The time of one operating state in one period of the operation aggregate, with the program, process
    /// and pause reason of the operations it sums (an empty span: no time).
    /// </summary>
    public class OperationSpan
    {
        public OperationType Type { get; set; }
        /// <summary>The begin of the aggregate's period</summary>
        public DateTime BeginDate { get; set; }
        public TimeSpan Value { get; set; }
        public string PrgName { get; set; } = "";
        public string ProcessName { get; set; } = "";
        /// <summary>Why the machine paused (pauses only)</summary>
        public PauseReasonKey PauseKey { get; set; }
    }

    /// <summary>
    /// The operation aggregate: for each path, the time of each operating state of each period, split by
    /// program, process and pause reason.
    /// </summary>
    public class OperationSpans
    {
        public List<List<OperationSpan>> PathItems { get; } = new List<List<OperationSpan>>();

        public int PathCount => PathItems.Count;

        /// <summary>Running spans without a program (or without a process) are invalid: RemoveInvalidPrg takes them out</summary>
        public bool CheckPrg { get; set; }
        public bool CheckProcessName { get; set; }

        public OperationSpans(int pathCount)
        {
            for (int i = 0; i < Math.Max(1, pathCount); i++)
            {
                PathItems.Add(new List<OperationSpan>());
            }
        }

        /// <summary>The time of the state in the period that begins at date, or null when it has none</summary>
        public OperationSpan Find(DateTime date, OperationType type, int pathIndex)
        {
            var items = PathItems[pathIndex].Where(x => x.BeginDate == date && x.Type == type).ToList();
            return items.Count == 0 ? null : new OperationSpan { Type = type, BeginDate = date, Value = Sum(items) };
        }

        /// <summary>The time of all states of the path</summary>
        public TimeSpan CalcSum(int pathIndex) => Sum(PathItems[pathIndex]);

        /// <summary>The spans of the path by program, in the order the programs first ran</summary>
        public KeyValueList<string, OperationSpans> GetPrgDatePair(int pathIndex)
        {
            var ret = new KeyValueList<string, OperationSpans>();
            foreach (var g in PathItems[pathIndex].Where(x => x.PrgName != "").GroupBy(x => x.PrgName))
            {
                var spans = new OperationSpans(PathCount);
                spans.PathItems[pathIndex].AddRange(g);
                ret.Add(g.Key, spans);
            }
            return ret;
        }

        /// <summary>Takes out the running spans that name no program (CheckPrg) or no process (CheckProcessName)</summary>
        public void RemoveInvalidPrg()
        {
            foreach (var path in PathItems)
            {
                path.RemoveAll(x => x.Type.IsPrgExec(true) && ((CheckPrg && x.PrgName == "") || (CheckProcessName && x.ProcessName == "")));
            }
        }

        /// <summary>The pause time of the path by reason</summary>
        public KeyValueList<PauseReasonKey, TimeSpan> GetPauseReasonData(int pathIndex)
            => new KeyValueList<PauseReasonKey, TimeSpan>(Pauses(pathIndex).GroupBy(x => x.PauseKey)
                .Select(g => new KeyValuePair<PauseReasonKey, TimeSpan>(g.Key, Sum(g))));

        /// <summary>
        /// The pause time of the path by program and reason; useFilter counts only the reasons of the result's
        /// PauseReasonFilter. total: the pause time counted.
        /// </summary>
        public Dictionary<string, Dictionary<PauseReasonKey, TimeSpan>> GetPauseReasonPrgData(LoadResult result, out TimeSpan total, int pathIndex, bool useFilter)
        {
            var filter = result.Config.PauseReasonFilter;
            var pauses = Pauses(pathIndex).Where(x => x.PrgName != "" && (useFilter.Not() || filter == PauseReasons.All || x.PauseKey.Reason == filter)).ToList();
            total = Sum(pauses);
            return pauses.GroupBy(x => x.PrgName).ToDictionary(g => g.Key, g => g.GroupBy(x => x.PauseKey).ToDictionary(x => x.Key, x => Sum(x)));
        }

        private IEnumerable<OperationSpan> Pauses(int pathIndex) => PathItems[pathIndex].Where(x => x.Type.IsPause() && x.PauseKey != null);

        private static TimeSpan Sum(IEnumerable<OperationSpan> spans) => TimeSpan.FromTicks(spans.Sum(x => x.Value.Ticks));

        /// <summary>
        /// Splits the operations into the periods that begin at dates (the last ends at end): each period's
        /// time without a logged operation (up to now) is MachineOff. A pause takes the reason of the pause
        /// history row that overlaps it (Unknown without one).
        /// </summary>
        public static OperationSpans Create(Operations operations, List<DateTime> dates, DateTime end, IList<ProcessPause> pauses)
        {
            var ret = new OperationSpans(operations.PathCount);
            for (int p = 0; p < ret.PathCount; p++)
            {
                var opes = operations.PathItems.ValueOrDefault(p)?.Values.SelectMany(x => x).ToList() ?? new List<Operation>();
                for (int i = 0; i < dates.Count; i++)
                {
                    var begin = dates[i];
                    var last = i + 1 < dates.Count ? dates[i + 1] : end;
                    var logged = TimeSpan.Zero;
                    foreach (var ope in opes.Where(x => x.BeginDate < last && begin < x.EndDate))
                    {
                        var span = (ope.EndDate < last ? ope.EndDate : last) - (ope.BeginDate > begin ? ope.BeginDate : begin);
                        logged += span;
                        ret.PathItems[p].Add(new OperationSpan
                        {
                            Type = ope.Type, BeginDate = begin, Value = span, PrgName = ope.MainPrgName, ProcessName = ope.ProcessName,
                            PauseKey = ope.Type.IsPause() ? PauseReasonKey.From(pauses.FirstOrDefault(x => x.StartDate < ope.EndDate && ope.BeginDate < x.EndDate)) : null,
                        });
                    }
                    var off = ((last < DateTime.Now ? last : DateTime.Now) - begin) - logged;
                    if (off > TimeSpan.Zero)
                    {
                        ret.PathItems[p].Add(new OperationSpan { Type = OperationType.MachineOff, BeginDate = begin, Value = off });
                    }
                }
            }
            return ret;
        }
    }

    /// <summary>The M code and run mode of a pause the machine made itself</summary>
    public class PauseFactorDetails
    {
        public int MCode { get; set; }
        public McAutoRunMode AutoMode { get; set; } = McAutoRunMode.Auto;
    }

    /// <summary>Why the machine paused: the reason, and for a pause the machine made itself its M code and run mode</summary>
    public class PauseReasonKey
    {
        public PauseReasons Reason { get; set; }
        public PauseFactorDetails Details { get; set; }
        public bool DetailsEnabled => Details != null;

        /// <summary>The reason with its M code</summary>
        public string Name => DetailsEnabled && Reason == PauseReasons.Auto ? $"{NameNonMCode} M{Details.MCode}" : NameNonMCode;

        /// <summary>The reason (with the run mode of a pause the machine made itself outside the auto run)</summary>
        public string NameNonMCode => DetailsEnabled && Reason == PauseReasons.Auto && Details.AutoMode != McAutoRunMode.Auto
            ? $"{Reason.Name()}({Details.AutoMode})" : Reason.Name();

        public PauseReasonKey CloneKey() => new PauseReasonKey
        {
            Reason = Reason,
            Details = Details == null ? null : new PauseFactorDetails { MCode = Details.MCode, AutoMode = Details.AutoMode },
        };

        /// <summary>The key of a pause history row: an M code ("M00") is a pause the machine made itself; no row: Unknown</summary>
        public static PauseReasonKey From(ProcessPause pause)
        {
            if (pause == null)
            {
                return new PauseReasonKey { Reason = PauseReasons.Unknown };
            }
            var m = Regex.Match(pause.PauseFactor ?? "", @"^M(\d+)$");
            if (m.Success)
            {
                return new PauseReasonKey
                {
                    Reason = PauseReasons.Auto,
                    Details = new PauseFactorDetails { MCode = int.Parse(m.Groups[1].Value) },
                };
            }
            return new PauseReasonKey { Reason = PauseReasonsMixin.FromComment(pause.PauseFactor) };
        }

        public override bool Equals(object obj) => obj is PauseReasonKey k && k.Reason == Reason && k.DetailsEnabled == DetailsEnabled
            && (DetailsEnabled.Not() || (k.Details.MCode == Details.MCode && k.Details.AutoMode == Details.AutoMode));

        public override int GetHashCode() => ((int)Reason * 397) ^ (Details?.MCode ?? -1);

        public override string ToString() => Name;
    }

    public static class PauseReasonsColorMixIn
    {
        /// <summary>The bar colour of a reason (the chart's standard colours in the reasons' order)</summary>
        public static Color BaseColor(this PauseReasons reason) => TChartMixIn.GetStandardBarColor((int)reason);
    }
}

namespace EvlaTix.KMLib
{
    /// <summary>The run mode of a machine's automatic operation (the memory run is the auto run)</summary>
    public enum McAutoRunMode
    {
        MDI = 0,
        MEMRY = 1,
        Auto = MEMRY,
    }
}
