/*
 * Holds the outcome of a load-equalization run and turns it into output files. Per trend type it
 * keeps before, raw and after load series for each program time span. Per program name it keeps
 * the before and after code lines. The Add* methods append sampled values onto those series, keyed
 * in elapsed milliseconds and spaced by BaseInterval, and GetRawTrends and GetAftTrends stitch the
 * spans back into one timeline, filling the gaps between spans from the path's recorded trend.
 * Merge and its helpers combine the results of several numbered conditions, choosing which ones to
 * adopt through UseConditionNo. OutputProgramCodes writes each program as after and before text
 * files plus an Excel sheet that compares them with cut times, once ValidateForCommentInfo has
 * merged in any comment program.
 */
namespace EvlaTix.KMV;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using GalleVio;
using OfficeOpenXml;
using OfficeOpenXml.Style;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;

public class LoadEqualizeResult
{
    #region Properties (4)

    /// <summary>
    /// Sample spacing in milliseconds. Every series key step and every gap fill uses it, and it is
    /// compared against TimeSpan.TotalMilliseconds and passed to AddMilliseconds.
    /// </summary>
    public int BaseInterval { get; set; }
    public LoadEqualizeConditionsConfig Config { get; set; }
    /// <summary>
    /// When set, AbnormalPathCheck adds a warning to the output info.
    /// </summary>
    public Boolean ContainsAbnomalPath { get; set; }

    /// <summary>
    /// Load series per trend type; inside, each PrgSpan maps to a series keyed by elapsed
    /// milliseconds.
    /// </summary>
    public Dictionary<CutResultTrendInfo, CutForceResult> CutForce { get; set; }
    /// <summary>
    /// Feed-rate threshold; MaxFeedRateCheck warns as soon as any rate reaches it, equal values
    /// included.
    /// </summary>
    private const float MaxF = 10000f;

    public List<float> FeedRates { get; set; }
    /// <summary>
    /// Code results keyed by program name; the key also becomes the output file name.
    /// </summary>
    public Dictionary<String, PrgResult> Prg { get; set; }

    #endregion Properties

    #region Constructors (1)

    public LoadEqualizeResult()
    {
        CutForce = new Dictionary<CutResultTrendInfo, CutForceResult>();
        Prg = new Dictionary<string, PrgResult>();
    }

    #endregion Constructors

    #region Methods (29)

    public void AbnormalPathCheck(LoadEqualizeOutInfo outInfo)
    {
        if (ContainsAbnomalPath)
        {
            outInfo.Warning.Add(ResStr(0004));
        }
    }

    /// <summary>
    /// Appends after-side values (ratios that GetAftTrends multiplies onto the before load) for one
    /// span and trend type, creating the containers on first use. Repeated calls for the same span
    /// continue the existing keys rather than restarting at zero.
    /// </summary>
    public void AddAftLoadRate(PrgSpan span, List<float> rates, CutResultTrendInfo type)
    {
        if (CutForce.ContainsKey(type).Not())
        {
            CutForce[type] = new CutForceResult();
        }

        if (CutForce[type].Aft.ContainsKey(span).Not())
        {
            CutForce[type].Aft.Add(span, new Dictionary<double, double>());
        }

        this.AddLoad(CutForce[type].Aft[span], rates, BaseInterval);
    }

    public void AddAftLoadRate(PrgSpan span, Dictionary<CutResultTrendInfo, List<float>> values)
    {
        foreach (var key in values.Keys)
        {
            AddAftLoadRate(span, values[key], key);
        }
    }

    /// <summary>
    /// Fills the time between two spans with samples taken from the path's full trend, one every
    /// BaseInterval from lastSpan.EndDate up to currentSpan.BeginDate inclusive, and returns false
    /// when nothing is filled. Example: a 350 ms gap with BaseInterval 100 adds samples at end+0,
    /// +100, +200 and +300. Each new key is the running total of elapsed time, shared with the
    /// caller through intervalInfo.
    /// </summary>
    private bool AddBaseTrends(PrgSpan lastSpan, PrgSpan currentSpan, PathResult res, CutResultTrendInfo info, Dictionary<double, double> values, Dictionary<double, int> intervalInfo)
    {
        if (lastSpan.Equals(currentSpan))
        {
            return false;
        }

        //連続しているプログラム間には何もしない
        if (Math.Abs((currentSpan.BeginDate - lastSpan.EndDate).TotalMilliseconds) < BaseInterval)
        {
            return false;
        }

        int baseInterval = this.BaseInterval;
        DateTime nextTime = lastSpan.EndDate;
        // The trend is fetched once for the whole path range, so every gap sample indexes into the
        // same list.
        List<float> rawTrends = res.GetTrend(info, new PrgSpan() { BeginDate = res.BeginDate, EndDate = res.EndDate });
        while (nextTime <= currentSpan.BeginDate)
        {
            var beforeTrend = GetBefoTrend(res, nextTime, rawTrends);
            this.AddIntervalInfo(baseInterval, intervalInfo);
            // intervalInfo counts how many steps of each length have passed, so the sum of length
            // times count is the elapsed time; e.g. three 100 ms steps and two 50 ms steps give
            // key 400. Keys keep rising only while every interval is positive; otherwise Add would
            // meet a duplicate key and throw.
            var key = intervalInfo.Sum(x => x.Key * x.Value);
            values.Add(key, beforeTrend);
            nextTime = nextTime.AddMilliseconds(baseInterval);
        }
        return true;
    }

    /// <summary>
    /// Same as AddRawLoad but fills the Befo series, which GetAftTrends walks span by span and
    /// MergeCutForce copies by span.
    /// </summary>
    public void AddBefoLoad(PrgSpan span, Dictionary<CutResultTrendInfo, List<float>> values)
    {
        foreach (var key in values.Keys)
        {
            if (CutForce.ContainsKey(key).Not())
            {
                CutForce[key] = new CutForceResult();
            }

            if (CutForce[key].Befo.ContainsKey(span).Not())
            {
                CutForce[key].Befo.Add(span, new Dictionary<double, double>());
            }

            this.AddLoad(CutForce[key].Befo[span], values[key], BaseInterval);
        }
    }

    /// <summary>
    /// Appends load so that keys continue one interval after the last enumerated key, or start at 0
    /// for an empty series. Example: keys 0, 100 and 200 with interval 100 and two new values add
    /// keys 300 and 400.
    /// </summary>
    private void AddLoad(Dictionary<double, double> values, List<float> load, int interval)
    {
        double beginTime = 0;
        if (values.Count >= 1)
        {
            beginTime = values.Last().Key + interval;
        }

        for (int i = 0; i < load.Count; i++)
        {
            values.Add(beginTime + (i * interval), load[i].ToDbl());
        }
    }

    /// <summary>
    /// Stores the unmodified load per trend type for a span; GetRawTrends and the before cut time
    /// read these series.
    /// </summary>
    public void AddRawLoad(PrgSpan span, Dictionary<CutResultTrendInfo, List<float>> values)
    {
        foreach (var key in values.Keys)
        {
            if (CutForce.ContainsKey(key).Not())
            {
                CutForce[key] = new CutForceResult();
            }

            if (CutForce[key].Raw.ContainsKey(span).Not())
            {
                CutForce[key].Raw.Add(span, new Dictionary<double, double>());
            }

            this.AddLoad(CutForce[key].Raw[span], values[key], BaseInterval);
        }
    }

    /// <summary>
    /// Reports, per program name and row, every condition whose changed rows overlap another
    /// condition's changed rows for the same program. Example: if conditions 1 and 2 both change
    /// row 5 of a program, the result maps that program's row 5 to [1, 2], each number added while
    /// its own condition is the outer one. A null input yields an empty map.
    /// </summary>
    public static Dictionary<String, Dictionary<int, List<int>>> ConflictConditions(Dictionary<int, LoadEqualizeResult> results)
    {
        var out1 = new Dictionary<String, Dictionary<int, List<int>>>();
        if (results == null)
        {
            return out1;
        }

        var conditionNos = results.Keys.ToList();
        foreach (var no in conditionNos)
        {
            var prg = results[no].Prg;
            foreach (var prgName in prg.Keys)
            {
                var moreConditions = conditionNos
                    .Where(x => results[x].Prg.ContainsKey(prgName) && x != no).ToList();

                foreach (var c in moreConditions)
                {
                    var changeRows = prg[prgName].ChangedRows.Keys.ToList();

                    var intersect = results[c].Prg[prgName].ChangedRows.Keys.Intersect(changeRows).ToList();
                    if (intersect.Count > 0)
                    {
                        foreach (var interRow in intersect)
                        {
                            if (out1.ContainsKey(prgName).Not())
                            {
                                out1[prgName] = new Dictionary<int, List<int>>();
                            }

                            if (out1[prgName].ContainsKey(interRow).Not())
                            {
                                out1[prgName][interRow] = new List<int>();
                            }

                            // Keeps a condition from being listed twice when it overlaps several
                            // other conditions on one row.
                            if (out1[prgName][interRow].Contains(no).Not())
                            {
                                out1[prgName][interRow].Add(no);
                            }
                        }
                    }
                }
            }
        }
        return out1;
    }

    /// <summary>
    /// Rebuilds the after-equalization timeline for one trend type. Each before value is multiplied
    /// by its after ratio, and the time step shrinks to BaseInterval divided by that ratio.
    /// Example: before 80 with ratio 1.25 and BaseInterval 100 gives value 100 at a step of 80 ms.
    /// Gaps between spans are filled by AddBaseTrends with raw samples at full BaseInterval steps.
    /// </summary>
    public Dictionary<double, double> GetAftTrends(CutResultTrendInfo type, PathResult res)
    {
        Dictionary<double, double> out1 = new Dictionary<double, double>();
        var lastSpan = null as PrgSpan;
        var intervalInfo = new Dictionary<double, int>();
        foreach (PrgSpan spanRaw in CutForce[type].Befo.Keys.ToList())
        {
            // On the first span lastSpan equals spanRaw, so AddBaseTrends adds nothing before it.
            if (lastSpan == null)
            {
                lastSpan = spanRaw;
            }

            AddBaseTrends(lastSpan, spanRaw, res, type, out1, intervalInfo);

            var befo = CutForce[type].Befo[spanRaw];
            var aft = new Dictionary<double, double>();
            if (CutForce[type].Aft.ContainsKey(spanRaw))
            {
                aft = CutForce[type].Aft[spanRaw];
            }
            else
            {
                // A span with no after data gets ratio 1 for every before key, so its after values
                // equal its before values.
                aft.Initialize(befo.Keys, (x) => 1d);
            }

            List<KeyValuePair<double, double>> beforeList = befo.ToList();
            List<KeyValuePair<double, double>> afterList = aft.ToList();
            for (int i = 0; i < befo.Count; i++)
            {
                var pairBefore = beforeList[i];
                // If the after list is shorter than the before list, the last after ratio is
                // reused for the remaining samples.
                KeyValuePair<double, double> pairAfter = afterList.ContainsIndex(i) ? afterList[i] : new KeyValuePair<double, double>(pairBefore.Key, afterList.Last().Value);

                this.AddIntervalInfo(this.BaseInterval.ToDbl() / pairAfter.Value, intervalInfo);

                var key = intervalInfo.Sum(x => x.Key * x.Value);

                out1.Add(key, pairBefore.Value * pairAfter.Value);
            }

            lastSpan = spanRaw;
        }

        return out1;
    }

    /// <summary>
    /// Converts the last key of the raw timeline of the first CutForce trend type from milliseconds
    /// to minutes; e.g. 90000 ms gives 1.5.
    /// </summary>
    private float GetBeforeCutTime(PathResult res)
    {
        return TimeSpan.FromMilliseconds(GetRawTrends(CutForce.First().Key, res).Keys.Last()).TotalMinutes.ToFloat();
    }

    /// <summary>
    /// Same as GetBeforeCutTime but on the after timeline, whose keys shrink as the after ratios
    /// rise.
    /// </summary>
    private float GetAfterCutTime(PathResult res)
    {
        return TimeSpan.FromMilliseconds(GetAftTrends(CutForce.First().Key, res).Keys.Last()).TotalMinutes.ToFloat();
    }

    /// <summary>
    /// Looks up the recorded sample for a time. The floored trend index goes through ToOver(0), and
    /// an index past the end falls back to the first sample.
    /// </summary>
    static float GetBefoTrend(PathResult pathResult, DateTime currentTime, List<float> trends)
    {
        int trendIndex = Math.Floor(pathResult.DateToTrendIndex(currentTime)).ToInt().ToOver(0);
        if (trendIndex >= trends.Count)
        {
            trendIndex = 0;
        }

        return trends[trendIndex];
    }

    /// <summary>
    /// Counts one more step of the given length; the callers sum length times count to get elapsed
    /// time.
    /// </summary>
    private void AddIntervalInfo(double interval, Dictionary<double, int> intervalInfo)
    {
        if (intervalInfo.ContainsKey(interval).Not())
        {
            intervalInfo.Add(interval, 0);
        }
        intervalInfo[interval] += 1;
    }

    /// <summary>
    /// Same stitching as GetAftTrends, but every raw sample advances the key by exactly
    /// BaseInterval, giving the before timeline.
    /// </summary>
    public Dictionary<double, double> GetRawTrends(CutResultTrendInfo type, PathResult res)
    {
        Dictionary<double, double> out1 = new Dictionary<double, double>();
        var lastSpan = null as PrgSpan;
        var intervalInfo = new Dictionary<double, int>();
        
        foreach (PrgSpan spanRaw in CutForce[type].Raw.Keys.ToList())
        {
            if (lastSpan == null)
            {
                lastSpan = spanRaw;
            }

            AddBaseTrends(lastSpan, spanRaw, res, type, out1, intervalInfo);

            var rawValues = CutForce[type].Raw[spanRaw];
            var rawValuesList = rawValues.Values.ToList();

            for (int i = 0; i < rawValues.Count; i++)
            {
                this.AddIntervalInfo(this.BaseInterval, intervalInfo);
                var key = intervalInfo.Sum(x => x.Key * x.Value);

                out1.Add(key, rawValuesList[i].ToFloat());
            }
            lastSpan = spanRaw;
        }

        return out1;
    }

    public void MaxFeedRateCheck(LoadEqualizeOutInfo outInfo)
    {
        if (FeedRates.Any(x => x >= MaxF))
        {
            outInfo.Warning.Add(ResStr(0003).FormatStr(MaxF));
        }
    }

    /// <summary>
    /// Builds one result from several numbered conditions. Config and BaseInterval come from the
    /// first entry in enumeration order, while the load series and code come from the conditions
    /// that UseConditionNo adopts.
    /// </summary>
    public static LoadEqualizeResult Merge(Dictionary<int, LoadEqualizeResult> values, PathResult pathResult, IDateTimeRange range)
    {
        if (values.Count == 0)
        {
            return values.First().Value;
        }

        return new LoadEqualizeResult()
        {
            Config = values.First().Value.Config,
            CutForce = MergeCutForce(values, pathResult, range, values.First().Value.BaseInterval),
            Prg = MergePrg(values),
            BaseInterval = values.First().Value.BaseInterval,
        };
    }

    /// <summary>
    /// Lays the adopted target-load spans onto one continuous timeline over range, for each trend
    /// type the first result holds. Time covered by an adopted span takes that span's after ratios
    /// and before values; any other step gets ratio 1 and the recorded trend sample at that time.
    /// </summary>
    private static Dictionary<CutResultTrendInfo, CutForceResult> MergeCutForce(Dictionary<int, LoadEqualizeResult> results, PathResult pathResult, IDateTimeRange range, int baseInterval)
    {
        var out1 = new Dictionary<CutResultTrendInfo, CutForceResult>();

        var useConditions = UseConditionNo(results);
        if (useConditions.Count == 0)
        {
            return out1;
        }

        var aftTrend = new Dictionary<PrgSpan, Dictionary<double, double>>();
        var befoTrend = new Dictionary<PrgSpan, Dictionary<double, double>>();

        // When several adopted conditions hold the same span, the later one overwrites the earlier
        // one.
        foreach (var no in useConditions)
        {
            foreach (var span in results[no].CutForce[results[no].Config.TargetLoad].Aft.Keys)
            {
                aftTrend[span] = results[no].CutForce[results[no].Config.TargetLoad].Aft[span];
                befoTrend[span] = results[no].CutForce[results[no].Config.TargetLoad].Befo[span];   
            }
        }

        foreach (var key in results.First().Value.CutForce.Keys)
        {
            out1[key] = new CutForceResult();

            var currentTime = range.BeginDate;
            // Keys start at one interval, not zero, and grow either by the span's own offsets or
            // by one interval per uncovered step.
            var beginBaseTime = baseInterval.ToDbl();

            var newSpan = new PrgSpan() { BeginDate = range.BeginDate, EndDate = range.EndDate };
            var rawTrends = pathResult.GetTrend(key, newSpan);

            var rawTrend = new Dictionary<PrgSpan, Dictionary<double, double>>();
            var aft = new Dictionary<PrgSpan, Dictionary<double, double>>();
            var befo = new Dictionary<PrgSpan, Dictionary<double, double>>();

            rawTrend[newSpan] = new Dictionary<double, double>();
            aft[newSpan] = new Dictionary<double, double>();
            befo[newSpan] = new Dictionary<double, double>();

            while (currentTime <= range.EndDate)
            {
                var endTime = currentTime.AddMilliseconds(baseInterval);
                // A step matches a span only when it lies wholly inside it; FirstOrDefault returns
                // the default pair when none does.
                var trend = aftTrend.FirstOrDefault(x => x.Key.BeginDate <= currentTime && endTime <= x.Key.EndDate);
                
                // A step that starts inside one span and ends inside a span is snapped back to the
                // begin of the span holding its end, so that span is copied whole.
                if (trend.Equals(default(KeyValuePair< PrgSpan, Dictionary<double, double>>)) && aftTrend.Any(x => x.Key.ContainsDate(currentTime)) && aftTrend.Any(x => x.Key.ContainsDate(endTime)))
                {
                    trend = aftTrend.FirstOrDefault(x => x.Key.ContainsDate(endTime));
                    currentTime = trend.Key.BeginDate;
                    endTime = currentTime.AddMilliseconds(baseInterval);
                }
                
                // 時間違反区間
                if (trend.Equals(default(KeyValuePair<PrgSpan, Dictionary<double, double>>)))
                {
                    aft[newSpan][beginBaseTime] = 1;
                    rawTrend[newSpan][beginBaseTime] = GetBefoTrend(pathResult, currentTime, rawTrends);
                }
                else
                {
                    // Offsets are sorted and added to the running key. Example: running key 500
                    // with offsets 0, 100 and 200 yields keys 500, 600 and 700, and the step after
                    // the span then starts at 800.
                    var valueInTrend = trend.Value.Keys.ToList();
                    valueInTrend.Sort();
                    var sumTime = beginBaseTime;
                    foreach (var t in valueInTrend)
                    {
                        beginBaseTime = sumTime + t;
                        aft[newSpan][beginBaseTime] = trend.Value[t];
                        // Before values come from the target-load Befo series of the same span,
                        // for every trend type.
                        rawTrend[newSpan][beginBaseTime] = befoTrend[trend.Key][t];
                    }
                    // Jumps past the whole span so its time is not walked again.
                    endTime = trend.Key.EndDate;
                }
                
                currentTime = endTime;
                beginBaseTime += baseInterval;
            }
            // Raw and Befo are set to the same dictionary instance, so a change made through one
            // shows through the other.
            out1[key].Raw = rawTrend;
            out1[key].Befo = rawTrend;
            out1[key].Aft = aft;
        }

        return out1;
    }

    /// <summary>
    /// Merges the code of the adopted conditions per program name, in name order. The merged Aft
    /// walks the before rows: unchanged rows are copied, and a changed row takes its replacement
    /// lines from the first adopted result that changed it. Its RowInfo is rebuilt with Start
    /// pointing into the merged Aft. Example: a row replaced by two lines of a condition's Aft is
    /// appended with Length 2 and Start set to the merged Aft count at that moment.
    /// </summary>
    private static Dictionary<String, PrgResult> MergePrg(Dictionary<int, LoadEqualizeResult> results)
    {
        var prg = new Dictionary<String, PrgResult>();
        if (results == null)
        {
            return prg;
        }
        
        var useConditions = UseConditionNo(results);
        
        // プログラム名 => 複数条件のPrgResult
        SortedList<String, List<PrgResult>> map = new SortedList<String, List<PrgResult>>();

        // 指標の最小値順で集計
        foreach (var no in useConditions)
        {
            foreach (var name in results[no].Prg.Keys)
            {
                if (map.ContainsKey(name).Not())
                {
                    map[name] = new List<PrgResult>();
                }

                map[name].Add(results[no].Prg[name]);
            }
        }

        foreach (var name in map.Keys)
        {
            prg[name] = new PrgResult()
            {
                Befo = map[name].First().Befo,
                VersionRowNo = map[name].First().VersionRowNo,
                Aft = new List<string>(),
                ChangedRows = new Dictionary<int, PrgResult.RowInfo>(),
            };
            
            for (int rowNo = 0; rowNo < prg[name].Befo.Count; rowNo++)
            {
                // 変更対象行である場合Aftをバージョンに書き換え
                if (rowNo == prg[name].VersionRowNo)
                {
                    // The version line is inserted ahead of that row's own content, matching the
                    // blank that GetBeforePgForComparison puts at the same position; a
                    // VersionRowNo of -1 never matches.
                    prg[name].Aft.Add(map[name].First().Aft[prg[name].VersionRowNo]);
                }

                // 書き換え行かどうか
                var pgResults = map[name].FirstOrDefault(x => x.ChangedRows.ContainsKey(rowNo));

                // 書き換え行でないなら
                if (pgResults == null)
                {
                    prg[name].Aft.Add(prg[name].Befo[rowNo]);
                }
                else
                {
                    var rowInfo = pgResults.ChangedRows[rowNo];
                    prg[name].ChangedRows[rowNo] = new PrgResult.RowInfo()
                    {
                        Start = prg[name].Aft.Count,
                        Length = rowInfo.Length
                    };
                    prg[name].Aft.AddRange(pgResults.Aft.GetRange(rowInfo.Start, rowInfo.Length));
                }
            }
        }
        return prg;
    }

    /// <summary>
    /// Makes sure the comment program is in Prg, seeding it from the path's source code when it is
    /// absent. It then builds the Excel lists from the current Aft before EditPrg rewrites Aft;
    /// swapping these two steps would base the Excel lists on the edited code. Does nothing when no
    /// comment info is given.
    /// </summary>
    private void ValidateForCommentInfo(ICutResult res, OutPgCommentInfo outPgCommentInfo)
    {
        if (outPgCommentInfo == null) return;

        var path = res.PrgCodes.GetPathCodes(res.TargetPathNo);
        var sourcePgList = path[outPgCommentInfo.OutPgName].ToList();
        if (Prg.ContainsKey(outPgCommentInfo.OutPgName).Not())
        {
            this.Prg.Add(outPgCommentInfo.OutPgName, new PrgResult());
            this.Prg[outPgCommentInfo.OutPgName].Aft = sourcePgList.ToList();
            this.Prg[outPgCommentInfo.OutPgName].Befo = sourcePgList.ToList();
        }

        CreateInfoCommentPrgForExcel(Prg[outPgCommentInfo.OutPgName], outPgCommentInfo);
        this.Prg[outPgCommentInfo.OutPgName].Aft = outPgCommentInfo.EditPrg(Prg[outPgCommentInfo.OutPgName].Aft);

        return;
    }

    /// <summary>
    /// Builds Excel-aligned before and after lists. Program-info rows inside the range IsBetween
    /// checks, from prgStartLine + 1 to prgStartLine + comment count - 1, are dropped from both
    /// sides. Other program-info rows stay but are blanked on the after side. The comment lines are
    /// then inserted right after prgStartLine, with blanks opposite them on the before side. The
    /// before list needs at least as many rows as the after code.
    /// </summary>
    public void CreateInfoCommentPrgForExcel(PrgResult result, OutPgCommentInfo outPgCommentInfo)
    {
        var beforePgForCompare = result.GetBeforePgForComparison();
        var afterPrgList = result.Aft;
        var temporaryMcCode = new McPrgCode(afterPrgList);

        temporaryMcCode.SetPrgCodeInfos(MachineMajorType.Undefined, new List<GalleVio.PartsNoFormat>());
        var prgStartLine = temporaryMcCode.GetPrgRow();

        var newBeforePg = new List<string>();
        var newAfterPg = new List<string>();
        var prgInfoComments = outPgCommentInfo.GetPrgInfoCommentList();

        //プログラム情報コメントを除いた後PGを生成
        for (int i = 0; i < temporaryMcCode.Count; i++)
        {
            var containsPrgCodeInfo = temporaryMcCode.PrgCodeInfoRows.Any(x => x.Value == i);
            if (containsPrgCodeInfo.Not() || i.IsBetween(prgStartLine + 1, prgStartLine + prgInfoComments.Count - 1).Not())
            {
                newAfterPg.Add(containsPrgCodeInfo ? "" : afterPrgList[i]);
                newBeforePg.Add(beforePgForCompare[i]);
            }
        }

        //プログラム情報コメントを前PGに挿入
        for (int i = 0; i < prgInfoComments.Count; i++)
        {
            int insertIndex = prgStartLine + 1 + i;
            newAfterPg.Insert(insertIndex, prgInfoComments[i]);
            newBeforePg.Insert(insertIndex, "");
        }

        result.ExcelBefo = newBeforePg;
        result.ExcelAft = newAfterPg;
    }


    /// <summary>
    /// Writes every program in Prg to outputDirectory as after text, before text and a comparison
    /// workbook, then logs the configuration. ValidateForCommentInfo runs first so that the comment
    /// program is included and its Excel lists exist.
    /// </summary>
    public void OutputProgramCodes(String outputDirectory, ICutResult res, OutPgCommentInfo outPgCommentInfo)
    {
        var pathResult = res.TargetPathResult;

        ValidateForCommentInfo(res, outPgCommentInfo);

        if (Directory.Exists(outputDirectory).Not())
        {
            Directory.CreateDirectory(outputDirectory);
        }

        // 除荷負荷平滑化によって書き換えられた PG ファイル群の出力
        foreach (var prgName in Prg.Keys.ToList())
        {
            //After（平準化後のPG）のテキスト
            var filePath = $"{outputDirectory}\\{prgName}.txt";
            Prg[prgName].Aft.JoinStr("\n").WriteTextFile(filePath);

            // Before（読み込めるPG）のテキスト
            filePath = $"{outputDirectory}\\{prgName}{ResStr(0001)}.txt";
            Prg[prgName].Befo.JoinStr("\n").WriteTextFile(filePath);

            // Excel出力
            filePath = $"{outputDirectory}\\{prgName}{ResStr(0005)}.xlsx";
            // Cut times are in minutes, rounded to five decimals; they come from the whole path
            // and are the same for every program.
            var before = Math.Round(GetBeforeCutTime(pathResult), 5).ToString();
            var after = Math.Round(GetAfterCutTime(pathResult), 5).ToString();
            WritePgToExcel(filePath, Prg[prgName], before, after);
        }

        Program.AddLog(ResStr(0002).FormatStr(this.Config.ConfigToStr()), false);
    }

    /// <summary>
    /// Writes before code in column 1 and after code in column 2 under three header rows (title,
    /// cut time, blank), using the Excel lists when they are non-empty. Rows are written for the
    /// length of the after column, and the before column is read at the same indices.
    /// </summary>
    private bool WritePgToExcel(string path, PrgResult prgResult, string beforeCutTime, string afterCutTime)
    {
        return ExcelEPPlus.Write(path, (ew) =>
        {
            var sheet = ew.Worksheets.First();
            
            // 行ヘッダ作成
            var pgHeader = new List<string>();
            pgHeader.Add(this.ResStr(0006));
            pgHeader.Add(this.ResStr(0007) + beforeCutTime.ToString());
            pgHeader.Add(String.Empty);
            var beforeList = (prgResult.ExcelBefo.IsNullOrEmpty() ? prgResult.GetBeforePgForComparison() : prgResult.ExcelBefo);
            pgHeader.AddRange(beforeList);

            var aftHeader = new List<string>();
            aftHeader.Add(this.ResStr(0008));
            aftHeader.Add(this.ResStr(0009) + afterCutTime.ToString());
            aftHeader.Add(String.Empty);
            var headerGap = aftHeader.Count; // ヘッダの差分行を取得するために使用する

            var afterList = (prgResult.ExcelAft.IsNullOrEmpty() ? prgResult.Aft : prgResult.ExcelAft);
            aftHeader.AddRange(afterList);

            for (int rowNo = 0; rowNo < aftHeader.Count; rowNo++)
            {
                // Worksheet rows and columns are 1-based, hence rowNo + 1.
                sheet.WriteCell(rowNo + 1, 1, pgHeader[rowNo], false);
                sheet.WriteCell(rowNo + 1, 2, aftHeader[rowNo], false);
            }

            //ヘッダの装飾
            var headerCell = sheet.Cells[1, 1, 1, 2];
            headerCell.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center;
            headerCell.Style.Fill.PatternType = ExcelFillStyle.Solid;
            headerCell.Style.Fill.BackgroundColor.SetColor(Color.LightGray);

            //差分行の色付け
            for (int i = headerGap; i < aftHeader.Count; i++)
            {
                // Starting at headerGap skips the header rows, whose texts always differ; each
                // code row whose two sides differ is shaded light green.
                if (pgHeader[i] != aftHeader[i])
                {
                    var changeDiffCell = sheet.Cells[i + 1, 1, i + 1, 2];
                    changeDiffCell.Style.Fill.PatternType = ExcelFillStyle.Solid;
                    changeDiffCell.Style.Fill.BackgroundColor.SetColor(Color.LightGreen);
                }
            }
            sheet.Cells.AutoFitColumns();
        });
    }

    private String ResStr(int no)
    {
        return Program.ResStr.Get(nameof(LoadEqualizeResult), no);
    }

    /// <summary>
    /// Picks which conditions to adopt, walking condition numbers in enumeration order. The last
    /// one is always adopted. An earlier one is adopted as soon as one of its programs appears in
    /// no later condition, or none of that program's changed rows is changed by any later condition
    /// holding it. Example: if conditions 1 and 2 both hold only program A and both change row 4,
    /// condition 1 is dropped and condition 2 kept. A condition with no programs is adopted only
    /// when it is last.
    /// </summary>
    public static List<int> UseConditionNo(Dictionary<int, LoadEqualizeResult> results)
    {
        var useList = new List<int>();
        if (results == null)
        {
            return useList;
        }

        var conditionNos = results.Keys.ToList();

        for (int i = 0; i < conditionNos.Count; i++)
        {
            // 次に現れない場合は採用する、採用した条件の変更行は次に変更行が存在する場合は変更しない
            if (i == conditionNos.Count - 1)
            {
                useList.Add(conditionNos[i]);
                break;
            }

            var nextList = conditionNos.GetRange(i + 1, conditionNos.Count - i - 1);
            foreach (var prgNo in results[conditionNos[i]].Prg.Keys)
            {
                // 次に存在しない場合は採用する、次に存在する場合は変更行がないかを判定
                // 【重要】１つでも変更行が衝突する場合は採用します、同一でない条件を利用することを避ける
                var moreConditions = nextList.Where(x => results[x].Prg.ContainsKey(prgNo)).ToList();
                if (moreConditions.Count == 0)
                {
                    useList.Add(conditionNos[i]);
                    break;
                }
                else if(moreConditions.All(x => results[conditionNos[i]].Prg[prgNo].ChangedRows.Keys.All(rowNo => results[x].Prg[prgNo].ChangedRows.ContainsKey(rowNo).Not())))
                {
                    useList.Add(conditionNos[i]);
                    break;
                }
            }
        }

        return useList;
    }
    #endregion Methods

    #region Classes (2)

    /// <summary>
    /// Series of one trend type per span: Raw and Befo hold load samples, and Aft holds the after
    /// ratios.
    /// </summary>
    public class CutForceResult
    {
        #region Properties (3)

        public Dictionary<PrgSpan, Dictionary<double, double>> Aft { get; set; }
        public Dictionary<PrgSpan, Dictionary<double, double>> Befo { get; set; }
        public Dictionary<PrgSpan, Dictionary<double, double>> Raw { get; set; }

        #endregion Properties

        #region Constructors (1)

        public CutForceResult()
        {
            Befo = new Dictionary<PrgSpan, Dictionary<double, double>>();
            Aft = new Dictionary<PrgSpan, Dictionary<double, double>>();
            Raw = new Dictionary<PrgSpan, Dictionary<double, double>>();
        }

        #endregion Constructors
    }

    /// <summary>
    /// Code of one program: Befo and Aft lines, ChangedRows mapping a before row to the Start and
    /// Length of its replacement in Aft, and the Excel lists, which override Befo and Aft in the
    /// workbook when non-empty.
    /// </summary>
    public class PrgResult
    {
        #region Properties (3)

        public List<String> Aft { get; set; }
        public List<String> Befo { get; set; }
        public Dictionary<int, RowInfo> ChangedRows { get; set; }
        public int VersionRowNo { get; set; }
        public List<String> ExcelAft { get; set; } = new List<String>();
        public List<String> ExcelBefo { get; set; } = new List<String>();

        #endregion Properties

        #region Structs (1)

        public struct RowInfo
        {
            #region Properties (2)

            public int Length { get; set; }
            public int Start { get; set; }

            #endregion Properties
        }

        #endregion Structs

        #region Constructors (1)

        public PrgResult()
        {
            Befo = new List<String>();
            Aft = new List<String>();
            ChangedRows = new Dictionary<int, RowInfo>();
            // -1 matches no row index, meaning there is no version line.
            VersionRowNo = -1;
        }

        #endregion Constructors

        #region Methods (1)

        /// <summary>
        /// Aligns the before code with Aft line for line: a blank goes in at VersionRowNo, and each
        /// changed row is padded with blanks to its replacement Length. Example: a row replaced by
        /// three lines becomes that row followed by two blanks.
        /// </summary>
        public List<String> GetBeforePgForComparison()
        {
            var out1 = new List<String>();
            for (int i = 0; i < Befo.Count; i++)
            {
                if (i == VersionRowNo)
                {
                    out1.Add("");
                }

                var pgs = new List<String>() { Befo[i] };
                if (ChangedRows.ContainsKey(i))
                {
                    pgs.Resize(ChangedRows[i].Length, "");
                }
                out1.AddRange(pgs);
            }
            return out1;
        }

        #endregion Methods
    }

    #endregion Classes
}
