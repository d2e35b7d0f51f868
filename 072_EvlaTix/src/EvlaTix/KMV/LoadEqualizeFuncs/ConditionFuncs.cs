/*
 * Checks whether load equalization can be applied to the chosen spans of one program path, and
 * collects errors and warnings in a LoadEqualizeOutInfo. CheckCondition is the entry point. It
 * recalculates variable values for the path's programs and reads the G codes inside the span block
 * ranges. It then runs the cut, point-command, maximum-feed, feed-rate and variable-feed checks in
 * that order. An error returns at once with what has been gathered so far, while warnings
 * accumulate and the later checks still run; messages come from the LoadEqConditionFuncs resource
 * group.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using System.Linq;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace EvlaTix.KMV.LoadEqualizeFuncs
{
    class ConditionFuncs
    {
        public ConditionFuncs(
            ICutResult targetResult,
            List<PrgSpan> targetSpans,
            int pathIndex,
            LoadEqualizeConditionsConfig equalizeConfig)
        {
            TargetPathIndex = pathIndex;
            TargetSpans = targetSpans;
            EqualizeConfig = equalizeConfig;
            TargetResult = targetResult;
        }

        LoadEqualizeConditionsConfig EqualizeConfig { get; }

        /// <summary>
        /// Index into both TargetResult.PrgCodes and TargetResult.PathResults, so it must be valid
        /// for both.
        /// </summary>
        int TargetPathIndex { get; }

        ICutResult TargetResult { get; }

        List<PrgSpan> TargetSpans { get; }

        /// <summary>
        /// 指令パスと削りの干渉チェック
        /// </summary>
        bool CheckCutContains()
        {
            // With G-code splitting enabled, cut containment is never reported, so in
            // CheckCondition any ContainsTargetGCode hit becomes the ResStr(3) error.
            if (EqualizeConfig.EnabledGCodeSplit)
                return false;
            Operations operations = TargetResult.GetOperations();
            foreach (var sp in TargetSpans)
            {
                // Stops at the first span that SpanContainsCut reports; an empty span list yields
                // false.
                if (EqualizeGCodeMixin.SpanContainsCut(operations, sp, TargetResult))
                    return true;
            }
            return false;
        }

        public LoadEqualizeOutInfo CheckCondition()
        {
            LoadEqualizeOutInfo ret = new LoadEqualizeOutInfo();
            // With no spans there is nothing to check, so the error is returned before any program
            // is touched.
            if (TargetSpans.Count <= 0)
            {
                ret.Error.Add(ResStr(1));
                return ret;
            }
            // Keys are copied with ToList first, and CalcVariableValues runs for every program on
            // the path before FindCodes and the G-code reads below use them.
            TargetResult.PrgCodes[TargetPathIndex].Items.Keys.ToList().ForEach(x =>
            {
                // 変数の値を計算
                McPrgCode mcmainprg = TargetResult.PrgCodes[TargetPathIndex][x];
                mcmainprg.CalcVariableValues(GalleVio.MachineMajorType.Undefined);
            });

            var prgCodes = TargetResult.FindCodes(TargetSpans, TargetPathIndex);
            // A line whose code collection has at most one entry is named in the warning; for
            // example, lines A and C are joined as "A,C".
            var EmptyVarLines = prgCodes.Where(x => x.Value.Count <= 1).Select(x => x.Key).ToList();

            if (EmptyVarLines.Count > 0)
            {
                // ネットプログラムがありません
                ret.Warning.Add(ResStr(2).FormatStr(EmptyVarLines.JoinStr(",")));
            }

            // The per-line block ranges limit which blocks GetGCodeList parses.
            var spansBlockRange = LoadEqualizeSeq.SpansBlockRange(TargetSpans, TargetResult, TargetPathIndex);
            var gCodeList = GetGCodeList(prgCodes, spansBlockRange);

            // The cut result decides whether a ContainsTargetGCode hit is fatal: the ResStr(3)
            // error and early return happen only when no span contains a cut.
            var containsCut = CheckCutContains();
            // GコードF含
            if (ContainsTargetGCode(gCodeList) && !containsCut)
            {
                ret.Error.Add(ResStr(3));
                return ret;
            }

            #region 点指令(分割)

            if (EqualizeConfig.EnabledGCodeSplit)
            {
                // Maps each program line to the block numbers whose G codes include any of
                // LoadEqualizeSeq.TargetGcodes.
                var lineOfHasPointGcode = new Dictionary<string, List<int>>();
                foreach (var line in gCodeList.Keys)
                {
                    lineOfHasPointGcode[line] =
                           gCodeList[line].Where(x => x.Value.ContainsAny(LoadEqualizeSeq.TargetGcodes)).Keys().ToList();
                }
                var ptResult = new List<bool>();
                foreach (var key in lineOfHasPointGcode.Keys)
                {
                    // A block yields true in three cases: its variable characters include the
                    // target characters for its G codes, it carries both an X/Y/Z and a U/V/W
                    // address, or IsPointMacro finds an axis value given through a variable or
                    // expression.
                    ptResult.AddRange(lineOfHasPointGcode[key].Select(key2 =>
                    {
                        var vcs = prgCodes[key].GetVarChar(key2);
                        if (vcs.ContainsAny(LoadEqualizeSeq.TargetVarChars(gCodeList[key][key2])))
                            return true;
                        if (vcs.ContainsAny(new List<char>() { 'X', 'Y', 'Z' }))
                            if (vcs.ContainsAny(new List<char>() { 'U', 'V', 'W' }))
                                return true;
                        return IsPointMacro(prgCodes[key][key2]);
                    }));
                }
                // All() is true on an empty list, so when no block has a target G code this also
                // ends with the ResStr(4) error; only a mix of true and false gives the ResStr(5)
                // warning, and all false adds nothing.
                if (ptResult.All(x => x))
                {
                    ret.Error.Add(ResStr(4));
                    return ret;
                }
                else if (ptResult.Any(x => x))
                {
                    ret.Warning.Add(ResStr(5));
                }
            }
            #endregion

            #region 送り速度オーバー確認
            // From here on the checks only add warnings; this one also sets the MaxFeedRateWarning
            // flag.
            var maxFeedMsg = CheckMaxFeedSpeed();
            if (!maxFeedMsg.IsNullOrEmpty())
            {
                ret.Warning.Add(maxFeedMsg);
                ret.MaxFeedRateWarning = true;
            }
            #endregion

            #region 送り量	
            var feedRateMsg = CheckFeedRate();
            if (!feedRateMsg.IsNullOrEmpty())
            {
                ret.Warning.Add(feedRateMsg);
            }
            #endregion

            #region 送り速度指令がVar値か
            if (CheckFeedIsVerValue())
            {
                ret.Warning.Add(ResStr(12));
            }
            #endregion

            return ret;
        }

        /// <summary>
        /// 様々な送り速度指令例：<see href="https://www-jp.fanuc.com/support/cnc_support/li_gen/fam-li-0586/reference/index.html?hdnLinkType=3&flg=RDGLANG,RDGVER,RDGMTNCID&heading=Reference&path=0001-0020-0000../0001-0020-0213-0040-0000-0000/0001-0020-0213-0040-0040/0001-0020-0213-0040-0040-0000..&threshold=300&screenwidth=600&h1str=%e9%80%81%e3%82%8a%e9%80%9f%e5%ba%a6%e6%8c%87%e4%bb%a4%ef%bc%88F%e6%a9%9f%e8%83%bd%ef%bc%89">FANUC 送り速度指令（Ｆ機能）</see>
        /// </summary>
        bool CheckFeedIsVerValue()
        {
            // #1234 = #3454;
            // G01 X10. F#1234;
            // G02 X20. R#1235 F#1234;
            var prgCodes = TargetResult.FindCodes(TargetSpans, TargetPathIndex);
            if (prgCodes.Any())
            {
                foreach (var line in prgCodes.Keys)
                {
                    foreach (var span in TargetSpans)
                    {
                        // Every program line's block at the span's BlockNo is checked after
                        // McPrgCode.RemoveComment, and the first block containing "F#" or "F="
                        // returns true.
                        var blk = prgCodes[line][span.BlockNo];
                        var code = McPrgCode.RemoveComment(blk);
                        if (code.Contains("F#") || code.Contains("F="))
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }

        string CheckFeedRate()
        {
            // A modal feed-rate setting skips the check and yields no message.
            if (EqualizeConfig.FeedRateIsModal)
                return "";
            var type = EqualizeConfig.FeedRateIsMin
                    ? CutResultTrendType.F_Min : CutResultTrendType.F_Max;
            var sType = EqualizeConfig.FeedRateIsMin
                    ? CutResultTrendType.S_Min : CutResultTrendType.S_Max;
            var path = TargetResult.PathResults[TargetPathIndex];
            foreach (var sp in TargetSpans)
            {
                // For each span, the most-detected F value must lie within ±FeefentaFenlerance of
                // the S value scaled by the override percentage. Example: S 1000 and override 80
                // give os = 800 and limits 400 to 1200, so F = 1300 returns ResStr(11) at that
                // span.
                var fV = path.GetTrend(type, sp).MostDetectValue();
                var fRateMaxVariable = path.GetTrend(sType, sp).MostDetectValue();
                var overrideRate = path.GetTrend(CutResultTrendType.FeedOverride, sp).MostDetectValue();
                var os = fRateMaxVariable * (overrideRate / 100d);
                var dfLowerLimit = (os * (1 - FeefentaFenlerance)).ToFloat();
                var dfUpperLimit = (os * (1 + FeefentaFenlerance)).ToFloat();
                if (!fV.IsBetween(dfLowerLimit, dfUpperLimit))
                {
                    return ResStr(11);
                }
            }
            return "";
        }

        string CheckMaxFeedSpeed()
        {
            // Without an enabled machine maximum feed rate there is nothing to compare against, so
            // no message is returned.
            if (!TargetResult.Mc.MaxFeedRateEnabled)
                return "";

            double cutSpeedMax = TargetResult.Mc.MaxFeedRate;

            var cf = EqualizeConfig;
            var modalType = cf.FeedRateIsMin
                    ? CutResultTrendType.F_Min : CutResultTrendType.F_Max;

            var path = TargetResult.PathResults[TargetPathIndex];
            // Values are pooled over all spans: the F_G values give the multiplier, and the F_Min
            // or F_Max values give the base feed used in times mode.
            var gF = TargetSpans.SelectMany(sp =>
                    path.GetTrend(CutResultTrendType.F_G, sp)).ToList();
            var mF = TargetSpans.SelectMany(sp =>
                    path.GetTrend(modalType, sp)).ToList();
            double intrF;

            // In value mode the configured value is compared directly when FeedRateIsMin is set;
            // otherwise it is multiplied by the largest F_G value, with MaxOrDefault supplying 1
            // as the fallback. Example: value 2 and F_G 3000 give 6000, which exceeds a limit of
            // 5000, so the ResStr(8)+ResStr(9) message is returned.
            if (cf.MaxFeedRateIsValue)
            {
                var valuTimes = cf.MaxFeedRateValue;
                if (cf.FeedRateIsMin)
                {
                    if (valuTimes <= cutSpeedMax)
                        return "";
                    return ResStr(6).FormatStr(valuTimes, cutSpeedMax) +
                        ResStr(7).FormatStr();
                }
                var maxS = gF.MaxOrDefault(1f);
                AddLog($"CheckMaxFeedSpeed value F={valuTimes} maxS={maxS}");
                if (valuTimes * maxS <= cutSpeedMax)
                    return "";
                return ResStr(8).FormatStr(valuTimes, cutSpeedMax) +
                    ResStr(9).FormatStr();
            }

            // In times mode the base is the largest F_Min/F_Max value times MaxFeedRateTimes,
            // multiplied again by the largest F_G value unless FeedRateIsMin is set. Example: 500
            // × 1.5 = 750, then × 4 = 3000, which passes a 5000 limit.
            intrF = mF.MaxOrDefault(1f) * cf.MaxFeedRateTimes;
            if (!cf.FeedRateIsMin)
            {
                var maxS = gF.MaxOrDefault(1f);
                AddLog($"CheckMaxFeedSpeed times maxF={intrF} maxS={maxS}");
                intrF = maxS * intrF;
            }
            if (intrF <= cutSpeedMax)
                return "";
            return ResStr(10).FormatStr(cf.MaxFeedRateTimes, cutSpeedMax);
        }

        /// <summary>
        /// 45/90 = 0.5, so CheckFeedRate accepts 50% to 150% of the scaled S value.
        /// </summary>
        const double FeefentaFenlerance = 45d / 90d;

        void AddLog(string log) => Program.AddLog("LoadEqConditionFunc", log);

        /// <summary>
        /// Scans every block of every line for any of LoadEqualizeSeq.TargetGcodes, and passes that
        /// Any result through Not() before returning it.
        /// </summary>
        static bool ContainsTargetGCode(Dictionary<string, Dictionary<int, List<double>>> gCodeList)
        {
            var targetCode = LoadEqualizeSeq.TargetGcodes;
            return gCodeList.Any(x => x.Value.Any(
                y => y.Value.ContainsAny(targetCode))).Not();
        }

        /// <summary>
        /// Builds a map of line, then block number, then G codes, creating an empty inner map for
        /// every program line first; spansBlockRange needs an entry for each key of prgCodes, or
        /// the SortedDictionary indexer throws.
        /// </summary>
        static Dictionary<string, Dictionary<int, List<double>>> GetGCodeList(
            SortedDictionary<string, McPrgCode> prgCodes,
            SortedDictionary<string, Range<int>> spansBlockRange)
        {
            var gCodeList = new Dictionary<string, Dictionary<int, List<double>>>();
            gCodeList.Initialize(prgCodes.Keys.ToList(), _ => new());
            // One position is passed by ref to every GetGcodes call across all lines and blocks
            // and is not reset between them.
            var chrPos = 0;
            foreach (var line in prgCodes.Keys.ToList())
            {
                foreach (var blkNo in spansBlockRange[line])
                {
                    gCodeList[line][blkNo] = prgCodes[line].GetGcodes(
                        blkNo,
                        GalleVio.MachineMajorType.Undefined,
                        ref chrPos,
                        false);
                }
            }
            return gCodeList;
        }

        /// <summary>
        /// 変数のみで保持された軸指令を取得
        /// </summary>
        public static bool IsPointMacro(string code)
        {
            // The text is uppercased and parenthesized comments are removed, then each axis letter
            // is matched with the run of non-letters after it. Example: "G01 X#101 Y10." gives
            // "X#101 " and "Y10.", and the first contains '#', so the result is true; "X10. Y20."
            // gives false.
            var codeVal = code.ToUpper().ReplaceByRegex(@"\([^)]*\)", "");
            var regex = new Regex(@"[XYZUVW]\s*[^A-Z]*");
            var matches = regex.Matches(codeVal);
            if (matches.Count == 0)
                return false;
            return matches.Cast<Match>().Any(match =>
                   match.Value.ContainsAny(new char[] { '#', '[', '[' }));
        }

        static string ResStr(int no) => Program.ResStr.Get("LoadEqConditionFuncs", no);
    }
}
