/*
 * Turns the time spans of one machining program path into load-equalized NC program text, and
 * records before/after rows for display. CalcEqualize is the entry point. It selects eligible
 * spans through GetTargetSpans and gathers each span's axis, feed, spindle, code and load trends
 * into an EqualizeSpanInfo. GetEqualizeCodes then asks a splitter for each span's replacement rows
 * and rebuilds every affected program with AddOnePg. The Result, EqualizeVersions and the cloned
 * EqualizeConfig are shared state, and CalcEqualize resets or refills each of them before the
 * later steps read it.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMV.LoadEqualizeFuncs;
using static Ralvero.Common.Data.BoolMixIn;

namespace EvlaTix.KMV
{
    /// <summary>
    /// Holds one equalization run for a single path; the constructor only stores inputs, and all
    /// work happens in CalcEqualize.
    /// </summary>
    public class LoadEqualizeSeq
    {
        public LoadEqualizeResult Result { get; private set; }
        private int TargetPathIndex { get; }
        private List<PrgSpan> TargetSpans { get; }
        private LoadEqualizeConditionsConfig EqualizeConfig { get; set; }
        private ICutResult TargetResult { get; }
        /// <summary>
        /// Maps program name to the equalize count read from that program before this run;
        /// GetSplitCode and the version header both read it.
        /// </summary>
        private Dictionary<string, int> EqualizeVersions { get; set; }

        /// <summary>
        /// Builds a fresh list on every get, so callers may change the returned list without
        /// affecting later reads.
        /// </summary>
        public static List<double> TargetGcodes
        {
            get
            {
                return new() { 1, 2, 3 };
            }
        }

        public LoadEqualizeSeq(ICutResult targetResult, List<PrgSpan> targetSpans, int pathIndex, LoadEqualizeConditionsConfig equalizeConfig)
        {
            TargetPathIndex = pathIndex;
            TargetSpans = targetSpans;
            EqualizeConfig = equalizeConfig;
            TargetResult = targetResult;
            EqualizeVersions = new();
        }

        /// <summary>
        /// Window size for the moving median applied to load trends when EnabledMedian is set.
        /// </summary>
        private const int MovingMedianCount = 3;

        /// <summary>
        /// Rejects trends in which a stretch of values repeats, and only when G-code splitting is
        /// enabled. For each start index i it tests the window from i to i + val. With 10 samples
        /// and val 4, starts 0 through 5 are checked. When the count is not above val, the range is
        /// empty and nothing is checked.
        /// </summary>
        private void TrendCheck(Trends t)
        {
            if (Not(EqualizeConfig.EnabledGCodeSplit))
            {
                return;
            }
            var val = Program.Service.ServerInfo.LoadEqualizeTrendValueEqualErrorCount;
            foreach (var i in Enumerable.Range(0, Math.Max(t.BaseTrends.Count - val, 0)))
            {
                if (t.BaseTrends.AllRangeValueEquals(i, i + val))
                {
                    Program.ThrowException(ResStr(3));
                }
            }
        }

        /// <summary>
        /// Resets Result, prepares the config, builds the trends of each eligible span and returns
        /// the rewritten program text keyed by program name. It throws when no span qualifies or
        /// when TrendCheck fails.
        /// </summary>
        public Dictionary<string, McPrgCode> CalcEqualize(List<CutResultTrendInfo> infos)
        {
            Result = new LoadEqualizeResult();
            // Reassigns the config to a clone before the machine-derived fields below are written
            // onto it.
            EqualizeConfig = EqualizeConfig.CloneAndCast<LoadEqualizeConditionsConfig>();
            EqualizeConfig.TargetIsM = TargetResult.Mc.GetMtType().Equals(MtType.Milling);
            EqualizeConfig.FeedLimitEnabled = TargetResult.Mc.MaxFeedRateEnabled;
            EqualizeConfig.FeedLimitPerMin = TargetResult.Mc.MaxFeedRate;
            // The minimum NC unit coefficient of the machine is stored on the config for later
            // value formatting.
            EqualizeConfig.NcValueMinCoeff = McMinUnitSeq.CalcMinCoeff(TargetResult.Mc, false, true);
            if (TargetResult.Mc.MaxFeedRateEnabled)
            {
                EqualizeConfig.ValidateFeedRate(TargetResult.Mc.MaxFeedRate);
            }
            var result = TargetResult.PathResults[TargetPathIndex];
            Result.BaseInterval = result.TrendInterval;
            var x = GetTargetSpans(new EqualizeInfos() { Spans = TargetSpans, CutResult = TargetResult, PathResult = result, Config = EqualizeConfig }, TargetPathIndex);
            // Materializes the sequence once, so the Any check and the loop do not enumerate
            // GetTargetSpans twice.
            var targetSpans = (x as IList<KeyValuePair<EqualizeGCodeType, PrgSpan>>) ?? x.ToList();
            if (!targetSpans.Any())
            {
                ThrowException(ResStr(1));
            }
            var spanList = new List<EqualizeSpanInfo>();

            var type = TargetResult.Mc.FocusType.StrToMtType();

            foreach (var (gCodeType, span) in targetSpans)
            {
                var trends = new Trends()
                {
                    BaseTrends =
                    {
                        Xs = result.GetTrend(CutResultTrendType.MachX, span),
                        Ys = result.GetTrend(CutResultTrendType.MachY, span),
                        Zs = result.GetTrend(CutResultTrendType.MachZ, span),
                        FeedRate = EqualizeConfig.FeedRateIsModal ? result.GetTrend(CutResultTrendType.ModalF, span) : result.GetTrend(CutResultTrendType.Speed, span),
                        AxisRev = result.GetTrend(CutResultTrendType.BSpindlRev, span),
                        GCodes = result.GetListTrend(CutResultTrendType.GCodes, span),
                        MCodes = result.GetListTrend(CutResultTrendType.MCodes, span),
                        ModalF = result.GetTrend(CutResultTrendType.ModalFFeedRate, span)
                    }
                };

                foreach (var x2 in infos)
                {
                    var load = result.GetTrend(x2, span);
                    // Load channels with no samples in this span are left out of both Loads and
                    // RawLoads.
                    if (load.Count <= 0) { continue; }
                    trends.BaseTrends.Loads[x2] = load;
                    // RawLoads gets its own list copy, so the median filter applied later to Loads
                    // leaves the raw values unchanged.
                    trends.BaseTrends.RawLoads[x2] = new(load);
                }

                var tool = result.ToolSpans.FindByCutSpan(span);
                Tool? curTool = null;
                if (tool != null)
                {
                    // The tool is looked up only when its number is registered for this path;
                    // otherwise curTool stays null.
                    curTool = TargetResult.Tools.GetPathTools(TargetPathIndex).Contains(tool.ToolNo) ? TargetResult.Tools.GetPathTools(TargetPathIndex).ToolNoKeyItems[tool.ToolNo] : null;
                }

                // Without a recorded feed-type trend, per-revolution feed is derived from the tool
                // and machine type; otherwise the recorded trend is used directly.
                if (!result.TrendFileExists[CutResultTrendType.MachFeeType])
                {
                    trends.BaseTrends.CalcFeedRateIsRev(curTool, type);
                }
                else
                {
                    trends.BaseTrends.FeedRateIsRev = result.GetTrend(CutResultTrendType.MachFeeType, span);
                }

                if (EqualizeConfig.EnabledMedian)
                {
                    CalcMedian(trends.BaseTrends);
                }

                // The thinned trends start as a copy of the base trends taken after median
                // filtering.
                trends.ThinsTrends.CopyFrom(trends.BaseTrends);

                Result.AddBefoLoad(span, trends.BaseTrends.Loads);
                Result.AddRawLoad(span, trends.BaseTrends.RawLoads);
                // A span already in the list is not added twice, but its loads were still recorded
                // in Result above.
                if (Not(spanList.Any(x => x.Span == span)))
                {
                    spanList.Add(new EqualizeSpanInfo(span, gCodeType, trends));
                }
                TrendCheck(trends);
            }
            var codes = GetEqualizeCodes(spanList);
            // Result receives a separate copy of the machine-adjusted config that was used for
            // this run.
            Result.Config = new LoadEqualizeConditionsConfig();
            Result.Config.CopyFrom(EqualizeConfig);
            return codes;
        }

        /// <summary>
        /// Filters the candidate spans down to those whose block has variable values and a G-code
        /// type other than None. A span is skipped when its duration is not longer than the trend
        /// interval in milliseconds; for example, a 40 ms span with a 50 ms interval is dropped.
        /// </summary>
        private static IEnumerable<KeyValuePair<EqualizeGCodeType, PrgSpan>> GetTargetSpans(EqualizeInfos infos, int pathIndex)
        {
            var ret = new KeyValueList<EqualizeGCodeType, PrgSpan>();
            var operations = infos.CutResult.GetOperations();

            foreach (var span in infos.Spans.Where(span => infos.CutResult.PrgCodes[pathIndex][span.PrgName].VariableValues.ContainsKey(span.BlockNo)).Select(span => new { Span = span, Vars = infos.CutResult.PrgCodes[pathIndex][span.PrgName].VariableValues[span.BlockNo] }))
            {
                var gCodeType = span.Vars.Where(x => x.VariableChar == 'G').Select(x => x.Value).ToList().DoubleToGCodeTypeWithFOnly(span.Span, infos, operations);
                if (Not(gCodeType.Equals(EqualizeGCodeType.None)))
                {
                    if ((span.Span.EndDate - span.Span.BeginDate).TotalMilliseconds <= infos.PathResult.TrendInterval)
                    {
                        continue;
                    }
                    // With splitting enabled, a block is rejected when it carries letters that its
                    // type cannot equalize, when it mixes an XYZ word with a UVW word, or when it
                    // is a point macro.
                    if (infos.Config.EnabledGCodeSplit)
                    {
                        var canNotEqualizeChars = (gCodeType).GetCantEqualizeChars();
                        var targetVarChars = span.Vars.Select(x => x.VariableChar).ToList();
                        if (targetVarChars.ContainsAny(canNotEqualizeChars))
                        {
                            continue;
                        }
                        if (targetVarChars.ContainsAny(new List<char>() { 'X', 'Y', 'Z' }))
                        {
                            if (targetVarChars.ContainsAny(new List<char>() { 'U', 'V', 'W' }))
                            {
                                continue;
                            }
                        }
                        if (infos.CutResult.PrgCodes[pathIndex][span.Span.PrgName][span.Span.BlockNo].IsPointMacro())
                        {
                            continue;
                        }
                        ret.Add(gCodeType, span.Span);
                    }
                    else
                    {
                        // Without splitting, every type is accepted except ChangeF, which needs at
                        // least one axis word from X, Y, Z, U, V or W.
                        if (Not(gCodeType.Equals(EqualizeGCodeType.ChangeF)))
                        {
                            ret.Add(gCodeType, span.Span);
                        }
                        else
                        {
                            if (span.Vars.Select(x => x.VariableChar).Where(x => x is 'X' or 'Y' or 'Z' or 'U' or 'V' or 'W').Any())
                            {
                                ret.Add(gCodeType, span.Span);
                            }
                        }
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// Gives, per program found for the spans, the lowest and highest block number among those
        /// spans. Each range starts as (MaxValue, MinValue), so the first span sets both ends;
        /// blocks 7, 3 and 12 yield 3 to 12.
        /// </summary>
        public static SortedDictionary<string, Range<int>> SpansBlockRange(IEnumerable<PrgSpan> spans, ICutResult result, int pathIndex)
        {
            var ret = new SortedDictionary<string, Range<int>>();
            var codes = result.FindCodes(spans, pathIndex);
            ret.Initialize(codes.Keys.ToList(), x=> new Range<int>(int.MaxValue, int.MinValue));

            foreach (var span in spans.Where(span => ret.ContainsKey(span.PrgName)))
            {
                if (ret[span.PrgName].Min > span.BlockNo)
                {
                    ret[span.PrgName] = new Range<int>(span.BlockNo, ret[span.PrgName].Max);
                }
                if (ret[span.PrgName].Max < span.BlockNo)
                {
                    ret[span.PrgName] = new Range<int>(ret[span.PrgName].Min, span.BlockNo);
                }
            }
            return ret;
        }

        /// <summary>
        /// EqualizeVersions must be refilled here before GetSplitCode and AddOnePg read it. It
        /// throws when a span's program is not among the found codes.
        /// </summary>
        private Dictionary<string, McPrgCode> GetEqualizeCodes(List<EqualizeSpanInfo> infos)
        {
            var codes = TargetResult.FindCodes(infos.Select(x => x.Span), TargetPathIndex);
            EqualizeVersions.Clear();
            foreach (var key in codes.Keys.ToList())
            {
                var equalizeTime = codes[key].GetEqualizeTimes();
                EqualizeVersions.Add(key, equalizeTime);
            }
            var splitCodeDict = new Dictionary<EqualizeSpanInfo, List<string>>();
            foreach (var span in infos)
            {
                if (Not(codes.ContainsKey(span.Span.PrgName)))
                {
                    ThrowException(ResStr(2));
                }
                var splitCode = GetSplitCode(span);
                splitCodeDict.Add(span, splitCode);
            }
            var equalizePrg = new Dictionary<string, List<string>>();
            equalizePrg.Initialize(codes.Keys.ToList(), x => new List<string>());
            foreach (var prgNo in codes.Keys.ToList())
            {                
                var mcPrgCode = codes[prgNo];
                AddOnePg(mcPrgCode, splitCodeDict, prgNo, equalizePrg);
            }

            // Each program's list of rows is wrapped into a new McPrgCode under the same program
            // name.
            return equalizePrg.Keys.ToList().Select(key => new {prgNo = key, codes = new McPrgCode(equalizePrg[key])})
                .ToDictionary(x => x.prgNo, x => x.codes);
        }



        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(LoadEqualizeSeq), no);
        }

        /// <summary>
        /// Builds a parenthesized NC comment that carries the next version number as two digits (0
        /// gives 01), the current date and the application version.
        /// </summary>
        private static string HeaderVersionComment(int befoVersion)
        {
            return $"(SELSAREN-TELNEFEN{(befoVersion + 1):00}@{DateTime.Now.ToYYMMDD(true)}V{Application.ProductVersion})";
        }

        /// <summary>
        /// True only for a row that still has content after comments and whitespace are removed.
        /// The row must also contain no O and no percent sign in either width. "G01 X10." passes,
        /// while "(NOTE)" and "O1234" do not.
        /// </summary>
        public static bool IsNcExeRow(string code)
        {
            if (code.IsNullOrEmpty()) { return false; }
            code = code.ToUpper();
            var noCommentCode = code.ReplaceByRegex(@"\(.*?\)", "");
            var blankRemoveCode = noCommentCode.ReplaceByRegex(@"\s*", "");
            if (noCommentCode.IsNullOrEmpty()) { return false; }
            if (blankRemoveCode.IsNullOrEmpty()) { return false; }
            if (noCommentCode.Contains("O")) { return false; }
            if (noCommentCode.ContainsAny(new List<char>() { '％', '%' }))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Returns at most one F row that restores the modal feed after an equalized block. It
        /// returns nothing when the option is off, when the next block is also an equalized span,
        /// or when there is no modal F sample. The middle sample is used: with 5 samples the index
        /// is 2, and with 1 sample it is 0.
        /// </summary>
        private List<string> CreateModalFBackCodes(List<EqualizeSpanInfo> spanList, int blockNo, EqualizeSpanInfo writeSpan)
        {
            List<string> ret = new();
            if (Not(EqualizeConfig.ModalFBackEnabled)) { return ret; }
            if (spanList.Any(x => x.Span.BlockNo == blockNo + 1)) { return ret; }
            var modalF = writeSpan.Trends.BaseTrends.ModalF;
            if (modalF.Count <= 0) { return ret; }
            var idx = Math.Max((modalF.Count / 2).ToBetween(0, modalF.Count - 1), 0);
            var modalFIdxVal = modalF[idx];
            // A NaN sample means no modal feed is known, so no F row is emitted.
            if (modalFIdxVal.Equals(float.NaN))
            {
                return ret;
            }
            ret.Add($"F{modalFIdxVal.NcVarToStringMinLimit()}");
            return ret;
        }

        /// <summary>
        /// Rebuilds one program row by row, filling equalizePrg and Result's Befo and Aft lists and
        /// the changed-row map in the same pass. Row i is matched to a span whose block number is
        /// i, and only the first match is used.
        /// </summary>
        private void AddOnePg(McPrgCode mcPrgCode, Dictionary<EqualizeSpanInfo, List<string>> splitCodes, string prgName, IDictionary<string, List<string>> equalizePrg)
        {
            var versionFlag = false;
            if (Not(Result.Prg.ContainsKey(prgName)))
            {
                Result.Prg.Add(prgName, new LoadEqualizeResult.PrgResult());
            }
            var infos = splitCodes.Keys.Where(x => x.Span.PrgName == prgName).ToList();
            for (var i = 0; i < mcPrgCode.Count; i++)
            {
                var hadFlag = versionFlag;
                var info = infos.Where(x => x.Span.BlockNo == i).ToList();
                var info1 = info.FirstOrDefault();
                List<string> list;
                if (info1 != null)
                {
                    list = splitCodes[info1];
                }
                else
                {
                    list = new List<string> {mcPrgCode[i]};
                }

                var aft = list;
                if (info1 != null)
                {
                    aft.AddRange(CreateModalFBackCodes(infos, i, info1));
                }
                // The version header goes before the first executable row after row 0, and only
                // once per program.
                if (i != 0 && IsNcExeRow(aft.FirstOrDefault()) && Not(versionFlag))
                {
                    aft.Insert(0, HeaderVersionComment(EqualizeVersions[prgName]));
                    Result.Prg[prgName].VersionRowNo = i;
                    versionFlag = true;
                }

                if (info.Count != 0)
                {
                    Result.Prg[prgName].ChangedRows[i] = new()
                    {
                        Start = Result.Prg[prgName].Aft.Count,
                        Length = aft.Count
                    };
                    // When the header was inserted in this same row, the recorded range skips it:
                    // the start moves by one and the length drops by one.
                    if (Not(hadFlag) && versionFlag == true)
                    {
                        Result.Prg[prgName].ChangedRows[i] = new LoadEqualizeResult.PrgResult.RowInfo()
                        {
                            Start = Result.Prg[prgName].Aft.Count + 1,
                            Length = (aft.Count - 1)
                        };
                    }
                }
                equalizePrg[prgName].AddRange(aft);
                Result.Prg[prgName].Aft.AddRange(aft);
                // Befo always gains exactly one original row per index, while Aft may gain
                // several.
                Result.Prg[prgName].Befo.Add(mcPrgCode[i]);
            }
        }

        private static void ThrowException(string msg)
        {
            Program.ThrowException(msg);
        }

        /// <summary>
        /// Hands the span to the splitter made for its G-code type, passing the program's prior
        /// equalize count and the shared Result.
        /// </summary>
        private List<string> GetSplitCode(EqualizeSpanInfo info)
        {
            var prg = info.Span.PrgName;
            var befoDelResult = EqualizeVersions[prg];
            var splitter = info.GCodeType.CreateSplitter();
            splitter.BefoEqualizeVersion = befoDelResult;
            return splitter.GetSplitCode(info, TargetResult, TargetPathIndex, EqualizeConfig, Result);
        }

        /// <summary>
        /// Replaces each load trend with its moving median of window MovingMedianCount; RawLoads
        /// are not touched.
        /// </summary>
        private static void CalcMedian(DataTrends trends)
        {
            var mm = new MovingMedian(MovingMedianCount);
            foreach (var info in trends.Loads.Keys.ToList())
            {
                trends.Loads[info] = mm.CalcRange(trends.Loads[info]);
            }
        }

        /// <summary>
        /// Returns the letters that block equalization for the type derived from the given G
        /// values.
        /// </summary>
        public static List<char> TargetVarChars(List<double> gCodes)
        {
            return (gCodes.DoubleToGCodeType()).GetCantEqualizeChars();
        }

        /// <summary>
        /// Pairs an eligible span with its G-code type and gathered trends; it is used as the key
        /// for split rows in GetEqualizeCodes.
        /// </summary>
        public class EqualizeSpanInfo
        {
            public EqualizeSpanInfo(PrgSpan span, EqualizeGCodeType gCodeType, Trends trends)
            {
                Span = span;
                GCodeType = gCodeType;
                Trends = trends;
            }
            public PrgSpan Span { get; set; }
            public EqualizeGCodeType GCodeType { get; set; }
            public Trends Trends { get; set; }
        }
    }
}
