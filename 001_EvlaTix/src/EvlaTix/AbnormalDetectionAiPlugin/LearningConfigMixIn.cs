/*
 * Extension methods that keep a LearningConfig's OK/NG sample keys, division range, CSV column
 * names, trend infos and program spans consistent with a SearchResult, and that check the settings
 * learning needs. RefreshItemKeys first decides whether the stored classification is stale, then
 * rebuilds it either by CSV directory or by per-item data count, and finally drops items with no
 * values through ExceptNoValue. Validate trims the stored keys to those present in the result and
 * clamps Division to the range computed by GetDivisionRange. ValidateAll runs the individual
 * checks in a fixed order, each reporting failure through Program.ThrowException with a
 * LearningConfig resource string. GetPrgTimeSpanRanges maps configured program spans onto one
 * concatenated timeline of the matching item's process trends and merges overlapping pieces.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Ais;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Ai;
using GalleVio.Enums;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// LearningConfigの静的機能拡張を提供するクラス
    /// </summary>
    static class LearningConfigMixIn
    {
        /// <summary>
        /// 学習プログラム名に既定値を設定します。
        /// </summary>
        public static void SetDefaultProgramName(this LearningConfig config) => config.ProgramName = GetDefaultProgramName();

        /// <summary>
        /// 学習プログラム名の既定値を取得します。
        /// </summary>
        public static string GetDefaultProgramName() => Skin.Progress(ResStr(1), () =>
        {
            // Takes the first name the service reports; with no names the result is the empty
            // string, which ValidateProgramName would reject as blank.
            return Program.Viewer.Service.GetAiProgramNames().FirstOrDefault("");
        });

        /// <summary>
        /// 検索結果に対し欠測値を持つサンプルを除外対象に設定します。
        /// </summary>
        /// <param name="result">検索結果</param>
        public static void ExceptNoValue(this LearningConfig config, SearchResult result)
        {
            foreach (var x in result.Items)
            {
                // A MaxWidth of zero marks an item without values; SetExcept removes it from both
                // lists rather than moving it to NG.
                if (x.MaxWidth == 0) config.SetExcept(x);
            }
        }

        /// <summary>
        /// 学習設定の分類サンプルキーを指定された検索結果に合わせて再構成します。
        /// </summary>        
        public static void RefreshItemKeys(this LearningConfig config, SearchResult result, bool forced = false)
        {
            // Starts from forced; ReactionReset can only raise this flag to true, never clear it.
            var isReset = forced;

            // The local function below sets isReset when any stored OK or NG key is missing from
            // the new result, or when both lists are empty. Example: OK {a,b} with result items
            // {a,c} resets because b is gone.
            ReactionReset();

            // When no reset is needed, the existing classification is kept and ExceptNoValue is
            // not applied either.
            if (!isReset) return;

            // CSV sources are split by directory; every other source is split by data count, with
            // forced deciding whether earlier NG keys are kept.
            if (result.Config.SrcDataType.IsCsv()) config.RefreshItemKeysByDir(result);
            else config.RefreshItemKeysByCount(result, forced);

            // Runs after either rebuild so items with no values end up in neither list.
            config.ExceptNoValue(result);

            void ReactionReset()
            {
                // 新しい検索結果の分類対象となるサンプルキー
                var resultItemsKeys = new HashSet<string>(result.Items.Select(x => x.Key));

                // 新しい検索結果の中に存在しないOKサンプルキーが存在する場合
                if (config.OkItemKeys.Any(x => !resultItemsKeys.Contains(x))) isReset = true;

                // 新しい検索結果の中に存在しないNGサンプルキーが存在する場合
                if (config.NgItemKeys.Any(x => !resultItemsKeys.Contains(x))) isReset = true;

                // OK/NGのどちらも指定していない場合はリセットする。
                // これで上記の条件が無くなっても、ここで再指定をおこなう。
                if (config.OkItemKeys.IsNullOrEmpty() && config.NgItemKeys.IsNullOrEmpty()) isReset = true;
            }
        }

        /// <summary>
        /// Csvデータのディレクトリでの分類。
        /// </summary>
        private static void RefreshItemKeysByDir(this LearningConfig config, SearchResult result)
        {
            // Both lists are rebuilt from scratch, so every item lands in exactly one of them.
            config.OkItemKeys.Clear();
            config.NgItemKeys.Clear();
            foreach (var x in result.Items)
            {
                // Only items whose directory equals OkCsvDir by full path, ignoring case, become
                // OK; anything else, including files in subdirectories, becomes NG.
                if (x.File.Directory.FullName.EqualsIgnoreCase(result.Config.OkCsvDir.FullName)) config.OkItemKeys.Add(x.Key);
                else config.NgItemKeys.Add(x.Key);
            }
        }

        /// <summary>
        /// プロセスデータ数での分類。
        /// </summary>
        private static void RefreshItemKeysByCount(this LearningConfig config, SearchResult result, bool forced)
        {
            // ラーニング後にリトレンドなどした場合NGデータが変わってしまうのを防止
            var ngItemKeys = new HashSet<string>();
            // When not forced, keys that were NG before stay NG even if their count is in range;
            // when forced, the set stays empty and only the count decides.
            if (!forced) ngItemKeys = new HashSet<string>(config.NgItemKeys);

            // One count per item, in the same order as result.Items, so the Zip below pairs each
            // item with its own count.
            var counts = result.Items.Select(x => x.Xs.Count).ToList();
            var st = new Statistics(counts);
            // The bounds come from Statistics.SigmaMin/SigmaMax at 1.5 over those counts; an item
            // whose count falls outside them is classified NG.
            var range = Range.New(st.SigmaMin(1.5), st.SigmaMax(1.5));
            config.OkItemKeys.Clear();
            config.NgItemKeys.Clear();
            foreach (var (x, count) in result.Items.Zip(counts))
            {
                if (range.Contains(count) && !ngItemKeys.Contains(x.Key)) config.OkItemKeys.Add(x.Key);
                else config.NgItemKeys.Add(x.Key);
            }
        }

        /// <summary>
        /// 学習設定を指定された検索結果に合わせて検証し補正します。
        /// </summary>
        public static void Validate(this LearningConfig config, SearchResult result)
        {
            // The instance Validate runs first; the key lists are then filtered to keys present in
            // the result, and passing through a HashSet also drops duplicate keys.
            config.Validate();
            var keys = new HashSet<string>(result.Items.Select(item => item.Key));
            config.OkItemKeys = new HashSet<string>(config.OkItemKeys.Where(item => keys.Contains(item))).ToList();
            config.NgItemKeys = new HashSet<string>(config.NgItemKeys.Where(item => keys.Contains(item))).ToList();

            // Column names are rebuilt from the stored indexes; an index the result has no column
            // for yields an empty name.
            config.CsvColNames = config.CsvColIndexes.ToList(i => result.ColNames.ValueOrDefault(i, ""));
            // Division is clamped into the range from GetDivisionRange, which for process data
            // depends on the item widths in this result.
            config.Division = config.GetDivisionRange(result).ValidateValue(config.Division);

            // デバッグ中でなければシャッフルしない
            if (!Program.Viewer.Config.IsDebug) config.ShuffleDisable = false;

            // 値フィルタは常に無効
            config.ValueFilter.Enabled = false;
        }

        /// <summary>
        /// 帳票の分割数に関するRangeを取得します。
        /// </summary>
        public static Range<int> GetDivisionRange(this LearningConfig config, SearchResult result)
        {
            // Non-process sources use the configured range unchanged.
            if (!config.SrcDataType.IsProcess()) return config.DivisionRange;
            var maxWidths = result.Items.Where(x => x.MaxWidth > 0).ToList(x => x.MaxWidth);
            // Without any item of positive width there is nothing to derive a bound from.
            if (!maxWidths.Any()) return config.DivisionRange;
            var median = maxWidths.Median() / 2;
            // The bound is half the median width but never below the smallest width. Example:
            // widths 10, 40, 60 give 40/2 = 20, which exceeds 10, so 20; widths 30, 32, 34 give
            // 16, raised to 30.
            median = (median, maxWidths.Min()).Max();

            var div = config.DivisionRange;
            // Only Max is replaced, and ValidateValue clamps the derived bound into the configured
            // range, so it can never move outside it.
            div.Max = div.ValidateValue(median);
            return div;
        }

        /// <summary>
        /// 指定したLearningItemを分類対象OKサンプルに設定します。
        /// </summary>
        public static void SetOk(this LearningConfig config, LearningItem item)
        {
            // Removing from NG first keeps the key out of both lists at once; SetNg mirrors this.
            config.NgItemKeys.Remove(item.Key);
            config.OkItemKeys.Add(item.Key);
        }

        /// <summary>
        /// 指定したLearningItemを分類対象NGサンプルに設定します。
        /// </summary>
        public static void SetNg(this LearningConfig config, LearningItem item)
        {
            config.OkItemKeys.Remove(item.Key);
            config.NgItemKeys.Add(item.Key);
        }

        /// <summary>
        /// 指定したLearningItemを分類対象外サンプルに設定します。
        /// </summary>
        public static void SetExcept(this LearningConfig config, LearningItem item)
        {
            // A key in neither list is excluded from classification.
            config.OkItemKeys.Remove(item.Key);
            config.NgItemKeys.Remove(item.Key);
        }

        /// <summary>
        /// 学習実行に必要な設定値すべてを検証します。
        /// </summary>
        public static void ValidateAll(this LearningConfig config, LearningSeq seq)
        {
            // Checks run in this order; CalculationName is looked up from the data type and the
            // sequence's McId just before its own check.
            config.Validate();
            config.ValidateDisplayName();
            config.ValidateTrendInfos();
            config.ValidateColIndexes();
            config.ValidateOkNgItems();
            config.ValidateWaveMatching();
            config.ValidatePrgSpans();
            config.ValidateProgramName();
            config.CalculationName = Program.Viewer.Service.GetAiComputeName(config.SrcDataType, seq.SearchConfig.McId);
            config.ValidateCalculationName();
        }

        /// <summary>
        /// 学習プログラム名が指定されているか確認します。
        /// </summary>
        public static void ValidateProgramName(this LearningConfig config) => ValidateProgramName(config.ProgramName);

        /// <summary>
        /// 学習プログラム名が指定されているか確認します。
        /// </summary>
        public static void ValidateProgramName(string name)
        {
            // Whitespace-only names fail the same as missing ones.
            if (name.IsNullOrWhiteSpace()) Program.ThrowException(ResStr(5));
        }

        /// <summary>
        /// 演算ファイル名が指定されているか確認します。
        /// </summary>
        public static void ValidateCalculationName(this LearningConfig config)
        {
            if (config.CalculationName.IsNullOrWhiteSpace())
                Program.ThrowException(ResStr(6));
        }

        /// <summary>
        /// 名称が指定されているか確認します。
        /// </summary>
        public static void ValidateDisplayName(this LearningConfig config)
        {
            if (config.DisplayName.IsNullOrEmpty())
                Program.ThrowException(ResStr(7));
        }

        /// <summary>
        /// インデックスが指定されているか確認します。
        /// </summary>
        public static void ValidateTrendInfos(this LearningConfig config)
        {
            // Trend infos are required only when the config supports them; the refresh runs either
            // way.
            if (config.TrendInfosSupport && config.TrendInfos.IsNullOrEmpty())
                Program.ThrowException(ResStr(4));
            config.RefreshTrendInfos();
        }

        public static void ValidateColIndexes(this LearningConfig config)
        {
            // Non-process sources need at least one selected CSV column.
            if (!config.SrcDataType.IsProcess() && config.CsvColIndexes.IsNullOrEmpty())
                Program.ThrowException(ResStr(8));
        }

        /// <summary>
        /// プログラム区間対象が指定されているか確認します。
        /// </summary>
        public static void ValidatePrgSpans(this LearningConfig config)
        {
            // Machine diagnosis skips the check; otherwise spans are required only for process
            // data with PrgSpansUse on.
            if (config.IsMachineDiagnosis) return;
            if (config.SrcDataType.IsProcess()
                && config.PrgSpansUse
                && config.PrgSpans.IsNullOrEmpty())
                Program.ThrowException(ResStr(10));
        }

        /// <summary>
        /// OKとNGにいずれかのサンプルが選択されているか確認します。
        /// </summary>
        public static void ValidateOkNgItems(this LearningConfig config)
        {
            // OK samples are always required; NG samples may be empty only when simulated NG data
            // is enabled.
            if (config.OkItemKeys.IsNullOrEmpty())
                Program.ThrowException(ResStr(11));

            // NGが存在しない場合であっても、自動生成オプションがオンなら何もしない
            if (config.NgItemKeys.IsNullOrEmpty() && !config.SimulatedNgData.Enabled)
                Program.ThrowException(ResStr(12));
        }

        /// <summary>
        /// 信号ウェーブとパス着座ウェーブのマッチング設定を検証します。
        /// </summary>
        public static void ValidateWaveMatching(this LearningConfig config)
        {
            var error = false;
            // Neither AI endpoint may fall inside the trigger window. Example: trigger 10 to 20
            // with AiStartIndex 15 raises message 13.
            if (config.WaveMatching.AiStartIndex.IsBetween(config.WaveMatching.TriggerStartIndex, config.WaveMatching.TriggerEndIndex)) error = true;
            if (config.WaveMatching.AiEndIndex.IsBetween(config.WaveMatching.TriggerStartIndex, config.WaveMatching.TriggerEndIndex)) error = true;
            if (error) Program.ThrowException(ResStr(13));
            // The AI window must also not start before the trigger ends; AiStartIndex 5 against
            // TriggerEndIndex 20 raises message 14.
            if (config.WaveMatching.AiStartIndex < config.WaveMatching.TriggerEndIndex) Program.ThrowException(ResStr(14));
        }
        /// <summary>
        /// リソース文字列を取得します。
        /// </summary>
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("LearningConfig", no); }

        /// <summary>
        /// このAI学習設定時に有効なトレンド名を取得します。トレンドが使用されるAIの場合に使用されます。
        /// </summary>
        /// <param name="type">指定されたトレンド種別</param>
        public static string TrendName(this LearningConfig config, CutResultTrendType type, CutTorqueSrc torqueSrc = CutTorqueSrc.All)
        {
            // Names are looked up in config.TrendNames by trend type and torque source.
            return config.TrendNames.Get(type, torqueSrc);
        }

        /// <summary>
        /// このAI学習設定時に有効な単位を表示したトレンド名を取得します。トレンドが使用されるAIの場合に使用されます。
        /// </summary>
        /// <param name="type">指定されたトレンド種別</param>
        public static string TrendNameWithUnit(this LearningConfig config, CutResultTrendType type, CutTorqueSrc torqueSrc = CutTorqueSrc.All, LengthUnitType unitType = LengthUnitType.mm)
        {
            // Appends the unit text from type.Unit, using millimetres unless another length unit
            // is given.
            return config.TrendName(type, torqueSrc) + type.Unit(true, unitType);
        }

        /// <summary>
        /// このAI学習設定時に有効なCSV列名またはトレンド名を取得します。
        /// </summary>
        /// <param name="index">列または行のインデックス</param>
        public static string GetColName(this LearningConfig config, int index)
        {
            // Trim reads TrendInfos, Grind and Cuts are listed ahead of the Csv handler without
            // one of their own, and any other type reaches Exception; an index out of range yields
            // an empty name.
            return config.SrcDataType.Switch()
                .Case(SrcDataType.Trim, () =>
                {
                    if (config.TrendInfos.ContainsIndex(index))
                    {
                        var info = config.TrendInfos[index];
                        var name = info.NameWithUnit;
                        // An info without its own name falls back to the config's trend name for
                        // its type, with the default torque source and mm.
                        if (name.IsNullOrEmpty()) if (info.TrendType != null) name = config.TrendNameWithUnit(info.TrendType.Value);
                        return name;
                    }
                    return "";
                })
                .Case(SrcDataType.Grind)
                .Case(SrcDataType.Cuts)
                .Case(SrcDataType.Csv, () =>
                {
                    return !config.CsvColNames.ContainsIndex(index) ? "" : config.CsvColNames[index];
                })
                .Exception();
        }

        /// <summary>
        /// プログラムスパンのリストを取得します。
        /// </summary>
        public static List<PrgSpan> GetPrgSpans(this LearningConfig config) => config.PrgSpans.ToList(x => x.ToPrgSpan());

        /// <summary>
        /// プログラムスパンのリストを設定します。
        /// </summary>
        public static void SetPrgSpans(this LearningConfig config, List<PrgSpan> prgSpans, ICutResult result, PathResult path)
        {
            // Each span is converted against the given cut result and path before the list is
            // passed to PrgSpans.Initialize.
            var aiPrgSpans = prgSpans.ToList(x => x.ToAiPrgSpan(result, path));
            config.PrgSpans.Initialize(aiPrgSpans);
        }

        /// <summary>
        /// AI学習のプログラム区間対象のリストへ、ProcessTrendのBeginTimeFromProcessBeginを使用して変換します。
        /// </summary>
        public static List<TimeSpanRange> GetPrgTimeSpanRanges(this LearningConfig config, ICutResult cutResult, SearchResult searchResult)
        {
            var list = new List<TimeSpanRange>();

            var beginDate = cutResult.BeginDate;

            // The item whose process end StartDate equals the cut result's BeginDate supplies the
            // trends; with no match the list stays empty.
            var trends = searchResult.Items.FirstOrDefault(x => x.ProcessEnd.StartDate == beginDate)?.ProcessTrends;
            if (trends == null) return list;

            var prevTimeSpans = new List<(ProcessTrend trend, TimeSpan prevTimeSpan)>();

            // Builds each trend's offset on the joined timeline. Example: spans of 5 s, 3 s and 4
            // s give offsets 0 s, 5 s and 8 s.
            var prevTimeSpan = 0.Sec();
            foreach (var pt in trends)
            {
                prevTimeSpans.Add((pt, prevTimeSpan));
                prevTimeSpan += pt.Span;
            }

            foreach (var prgSpan in config.PrgSpans)
            {
                foreach (var (pt, prevTimeSpan1) in prevTimeSpans)
                {
                    var intersection = prgSpan.Intersect(pt);

                    if (intersection != null)
                    {
                        // The overlap is made relative to its trend's start and shifted by that
                        // trend's offset; an overlap 1 s to 2 s into the second trend above
                        // becomes 6 s to 7 s.
                        list.Add(new TimeSpanRange(intersection.BeginDate - pt.BeginDate + prevTimeSpan1,
                            intersection.EndDate - pt.BeginDate + prevTimeSpan1));
                    }
                }
            }

            if (list.IsNullOrEmpty()) return list;

            //結合
            list = list.OrderBy(x => x.BeginTime).ToList();
            // With the list sorted by BeginTime, each range is either merged into the last kept
            // range in place or appended. Example: 0–3, 2–5, 7–8 become 0–5 and 7–8.
            var merged = new List<TimeSpanRange>();
            foreach (var cur in list)
            {
                var last = merged.LastOrDefault();
                if (last != null && last.IsIntersecting(cur))
                {
                    last.CopyFrom(last.Union(cur));
                }
                else
                {
                    merged.Add(cur);
                }
            }
            list = merged;

            return list;
        }

        /// <summary>
        /// 学習対象の検索結果を基にしたトレンド情報の初期化を行います。
        /// </summary>
        public static void RefreshTrendInfos(this LearningConfig config, SearchResult result)
        {
            // After the parameterless refresh, infos not valid for this result are dropped; if
            // none remain, the defaults that are valid for the result are added.
            config.RefreshTrendInfos();

            var infos = result.GetValidTrendInfos();

            config.TrendInfos.RemoveAll(x => !infos.Contains(x));

            if (config.TrendInfos.IsNullOrEmpty())
            {
                config.TrendInfos.AddRange(config.DefaultTrendInfos().Intersect(infos));
            }
        }
    }
}
