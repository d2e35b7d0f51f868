/*
 * Holds the items a learning sequence searched, drawn from cut-result process ends or from CSV
 * files, and loads their trend values for display and learning. Refresh rebuilds Items from the
 * sequence's search configuration and clears every cached key, so it must run before the value,
 * split-item and wave-matching refreshes. Each of those refreshes builds a newline-joined key from
 * the settings that affect it and skips its work while that key is unchanged. Values come from the
 * viewer service as high-sampling or process trends, in batches of ten, or are read straight from
 * CSV files. Split items break the first and last OK and NG items into one item per returned
 * trend.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AbnormalDetectionAiPlugin.Learnings;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Ais;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    partial class SearchResult
    {
        /// <summary>
        /// Filled from seq.SearchConfig on every Refresh; its SrcDataType chooses between the
        /// cut-result and CSV paths throughout.
        /// </summary>
        public SearchConfig Config { get; } = new SearchConfig();

        /// <summary>
        /// Holds the tools used, keyed by tool number, merged from the first and last item's cut
        /// results.
        /// </summary>
        public SortedList<int, Tool> Tools { get; private set; } = new SortedList<int, Tool>();
        public List<LearningItemForViewer> Items { get; } = new List<LearningItemForViewer>();

        public int SelectedColIndex { get; set; }
        public CutResultTrendInfo SelectedTrendInfo { get; set; } = new CutResultTrendInfo();
        public List<string> ColNames { get; set; } = new List<string>();
        public bool IsLimitsValueDownloads { get; set; }

        public bool ValueRefreshing { get; private set; }

        /// <summary>
        /// Settings key of the last completed value load; an empty string forces the next load.
        /// </summary>
        string ItemsValueRefreshKey { get; set; } = "";

        public CutTorqueSrc TorqueSrc { get; set; } = CutTorqueSrc.TargetPath;

        public CutResult FirstCutResult { get; set; } = new CutResult();
        public Csv FirstCsv { get; set; } = new Csv();

        public List<LearningItemForViewer> SplitItems { get; } = new List<LearningItemForViewer>();
        /// <summary>
        /// The background split-item run now in progress; a new key replaces it with a fresh
        /// AsyncWork.
        /// </summary>
        AsyncWork SplitItemsRefreshWork { get; set; } = new AsyncWork();
        string SplitItemsValueRefreshKey { get; set; } = "";

        public LearningItemForViewer WaveMatchingItem { get; set; } = new LearningItemForViewer();
        string WaveMatchingItemRefreshKey { get; set; } = "";
        public WaveMatchingCalcResult WaveMatchingCalcResult { get; } = new WaveMatchingCalcResult();

        /// <summary>
        /// A total value budget that RefreshValueForCutResult divides across all Items to set each
        /// request's MaxValueCount.
        /// </summary>
        int TotalValueCount { get; set; } = 1.Mega();

        #region 更新系
        public void Refresh(LearningSeq seq)
        {
            Config.CopyFrom(seq.SearchConfig);

            Config.SrcDataType.Switch()
                .Case(x => x.IsCutResult(), () =>
                {
                    // Only process ends whose date key was selected are kept, in start-date order.
                    var processEnds = seq.ProcessEnds.Where(x => Config.ProcessEndDateKeys.Contains(x.DateKey)).OrderBy(x => x.StartDate).ToList();
                    RefreshTimeInProcessEnds(seq, processEnds);

                    var items = processEnds.SelectMany(x => LearningItemForViewer.NewItems(x, Config));
                    Items.Initialize(items);

                    var seqConfig = seq.Config;
                    // The ??= operator fills ExcludeDelay from the machine's default only when it
                    // is still null, so a user's choice survives a refresh.
                    seqConfig.ExcludeDelay ??= Config.GetMc(seq).ExcludeDelayForAi;
                })
                .Case(SrcDataType.Csv, () =>
                {
                    var items = new List<LearningItemForViewer>();

                    foreach (var dir in Config.CsvTargetDirs)
                    {
                        if (dir == null) { continue; }

                        items.AddRange(dir.GetFiles("*.csv").Select(x => new LearningItemForViewer(x)));
                    }

                    Items.Initialize(items);
                    RefreshFirstCsv();
                    RefreshCsvColNames();
                    // CSV sources default ExcludeDelay to true when it is unset.
                    seq.Config.ExcludeDelay ??= true;
                });

            // Items were rebuilt, so the next value refresh must reload even if the settings are
            // the same.
            ItemsValueRefreshKey = "";

            if (Config.SrcDataType.IsHighSampling())
            {
                seq.RefreshHighSamplingSetting();
            }

            if (Config.SrcDataType.IsHighSamplingCsv())
            {
                seq.RefreshHighSamplingCsvColNames();
            }

            RefreshTools(seq);

            // The split and wave-matching caches belonged to the old Items, so they are emptied
            // and their keys cleared.
            SplitItems.Clear();
            SplitItemsValueRefreshKey = "";
            WaveMatchingItem = new LearningItemForViewer();
            WaveMatchingItemRefreshKey = "";
        }

        void RefreshTimeInProcessEnds(LearningSeq seq, List<ProcessEnd> processEnds)
        {
            // EndDate is filled only when the search config allows division by hour.
            if (Config.CanDividByHour.Not()) { return; }

            var trendFilePathes = processEnds.ToList(x => RemoteFiles.McProcessGeneralDb(x.McId, x.StartDate));
            // The general trend files are cached first; each process end's cut result is then
            // read, general part only, and a failed read throws.
            Program.Viewer.Cache.RefreshFiles(trendFilePathes, false);

            var mc = Config.GetMc(seq);
            foreach (var i in processEnds)
            {
                using var cutResultFileReader = new CutResultFileReader(i.StartDate);
                var cutResult = new CutResult(mc);
                cutResultFileReader.ReadGeneralOnly(cutResult, mc.McId).IfFalseThenException();
                i.EndDate = cutResult.EndDate;
            }
        }

        void RefreshFirstCsv()
        {
            FirstCsv.Clear();

            var fi = Items.FirstOrDefault();
            if (fi == null)
            {
                return;
            }

            FirstCsv.Read(fi.File).IfFalseThenException();

            // A header row is dropped, so FirstCsv holds only data rows.
            if (FirstCsv.Any() && fi.IsHeaderCsvRow(FirstCsv.First()))
            {
                FirstCsv.RemoveAt(0);
            }
        }

        void RefreshCsvColNames()
        {
            var f = Config.CsvLabelFile;
            if (f.Exists.Not())
            {
                ColNames = new List<string>();
                return;
            }

            var csv = new Csv();
            csv.Read(f).IfFalseThenException();
            // Column names are the first row of the label file; a missing label file leaves the
            // list empty.
            ColNames = csv[0];
        }

        public void RefreshHighSamplingColNames(HighSpeedSamplingSetting setting, SrcDataType srcDataType)
        {
            setting ??= new HighSpeedSamplingSetting();

            var eqvDetail = setting.Detail;

            // An axis that fails CheckValid still gets an empty entry, so the list has one entry
            // per axis.
            ColNames = eqvDetail.AxisDetails.ToList(x =>
            {
                var mdev = eqvDetail.MeasDevice;
                if (x.CheckValid(mdev))
                {
                    return x.DisplayName(mdev) + " " + x.DisplayDataName(mdev);
                }
                else
                {
                    return "";
                }
            });

            // For high-sampling sources, a second run of entries, one per axis, is appended; only
            // valid axes with the noise filter on get a name.
            if (srcDataType.IsHighSampling())
            {
                ColNames.AddRange(eqvDetail.AxisDetails.ToList(x =>
                {
                    var mdev = eqvDetail.MeasDevice;
                    if (x.CheckValid(mdev) && x.NoiseFilterEnabled)
                    {
                        return ResStr(6).FormatStr(x.DisplayName(mdev),x.DisplayDataName(mdev));
                    }
                    else
                    {
                        return "";
                    }
                }));
            }
        }

        void RefreshTools(LearningSeq seq)
        {
            // Tools is always replaced, and it stays empty for CSV sources or when there are no
            // items.
            Tools = new SortedList<int, Tool>();

            if (Config.SrcDataType.IsCutResult().Not())
            {
                return;
            }

            if (Items.IsNullOrEmpty())
            {
                return;
            }

            (FirstCutResult, Tools) = ReadCutResult(seq, Items.First());
            foreach (var i in ReadCutResult(seq, Items.Last()).tools)
            {
                var (x, y) = i;
                Tools[x] = y;
            }
        }

        public void RefreshFirstCutResult(LearningSeq seq)
        {
            // The stored span item is kept only while it is still an OK key; otherwise the first
            // OK item that exists in Items is used.
            var key = seq.Config.PrgSpansItemKey;
            if (seq.Config.OkItemKeys.Contains(key).Not())
            {
                key = "";
            }

            var fi = Items.FirstOrDefault(x => x.Key == key);
            if (fi == null)
            {
                key = seq.Config.OkItemKeys.FirstOrDefault();
                fi = Items.FirstOrDefault(x => x.Key == key);
            }
            if (fi == null)
            {
                return;
            }

            seq.Config.PrgSpansItemKey = key;

            // The cut result is not read again when it is already loaded for that start date.
            if (FirstCutResult.BeginDate == fi.ProcessEnd.StartDate)
            {
                return;
            }
            FirstCutResult = ReadCutResult(seq, fi).result;
        }

        (CutResult result, SortedList<int, Tool> tools) ReadCutResult(LearningSeq seq, LearningItemForViewer item)
        {
            var mc = Config.GetMc(seq);
            return ReadCutResult(mc, item.ProcessEnd.StartDate);
        }

        public static (CutResult result, SortedList<int, Tool> tools) ReadCutResult(MachineInfo mcInfo, DateTime startDate)
        {
            // The read runs under a progress display; a failed read throws LastErrMsg with the
            // formatted start date appended.
            return Skin.Progress(ResStr(2), () =>
            {
                using var cutResultFileReader = new CutResultFileReader(startDate);
                var cutResult = new CutResult(mcInfo);
                cutResultFileReader.ReadAll(cutResult, mcInfo.McId, true).IfFalseThenException(Program.LastErrMsg + string.Format(ResStr(5), startDate.ToYYMMDD_HHMMSS()));

                var tools = GetUsedTools(cutResult);

                return (cutResult, tools);
            });
        }

        static SortedList<int, Tool> GetUsedTools(CutResult result)
        {
            // Without tool data or a path result, the tool list is empty.
            if (result.Tools == null || result.TargetPathResult == null)
            {
                return new SortedList<int, Tool>();
            }

            var toolNoKeyItems = result.Tools.First.ToolNoKeyItems;
            var toolNos = result.TargetPathResult.ToolNos;
            var usedTools = new SortedList<int, Tool>();

            // Tool numbers are taken in path order and added once each; a number with no tool
            // entry gets a placeholder with an empty name.
            foreach (var i in toolNos)
            {
                if (usedTools.ContainsKey(i).Not())
                {
                    if (toolNoKeyItems.ContainsKey(i))
                    {
                        usedTools.Add(i, toolNoKeyItems[i]);
                    }
                    else
                    {
                        usedTools.Add(i, new Tool { No = i, Name = "" });
                    }
                }
            }

            return usedTools;
        }

        public void Validate(LearningSeq seq)
        {
            // Both selections are passed through ValidateValue against the lists the sequence
            // config offers.
            SelectedTrendInfo = seq.Config.TrendInfos.ToList().ValidateValue(SelectedTrendInfo);
            SelectedColIndex = seq.Config.CsvColIndexes.ToList().ValidateValue(SelectedColIndex);

            if (seq.Config.SrcDataType.IsCsv())
            {
                // Blank CSV column names are replaced with their one-based position, so "", "Load"
                // becomes "1", "Load".
                ColNames = ColNames.ToList((x, i) =>
                {
                    if (x.IsNullOrWhiteSpace().Not())
                    {
                        return x;
                    }

                    return (i + 1).ToString();
                });
            }
        }

        public void ValidateAll(LearningSeq seq)
        {
            Validate(seq);
            ValidateCsvColCount();
        }

        public void ValidateCsvColCount()
        {
            if (Config.SrcDataType.IsCsv().Not())
            {
                return;
            }

            // Every CSV file must have as many columns as there are names; the names of any files
            // that do not are joined into the exception message.
            var names = Items.Where(x => x.FileColCount != ColNames.Count).ToList(x => x.File.Name);
            if (names.IsNullOrEmpty())
            {
                return;
            }
            Program.ThrowException(string.Format(ResStr(3), names.JoinStr("\n")));
        }

        #endregion

        /// <summary>
        /// In limited mode, this is the number of OK items, and separately of NG items, that are
        /// loaded.
        /// </summary>
        public int LimitedValueDownloadCount => 10;

        public void RefreshItemsColor(Func<int, System.Drawing.Color> getColorFunc)
        {
            foreach (var (i, index) in Items.AndIndex())
            {
                i.Color = getColorFunc(index);
            }
        }

        public void RefreshSplitItemsColor(Func<int, System.Drawing.Color> getColorFunc)
        {
            foreach (var (i, index) in SplitItems.AndIndex())
            {
                i.Color = getColorFunc(index);
            }
        }

        #region Value更新系

        public List<CutResultTrendInfo> GetValidTrendInfos()
        {
            return GetValidTrendInfos(FirstCutResult);
        }

        public static List<CutResultTrendInfo> GetValidTrendInfos(CutResult result)
        {
            if (result?.TargetPathResult == null)
            {
                return new List<CutResultTrendInfo>();
            }

            // Step-line types are removed, only types present in the path result are kept, and
            // add-axis and PMC trend infos are appended.
            var readTrendTypes = CutResultTrendTypeMixIn.GetAllReadEnums();
            readTrendTypes.Remove(CutResultTrendType.StepLine);
            readTrendTypes.Remove(CutResultTrendType.StepLineCancell);

            readTrendTypes = readTrendTypes.Where(x => result.TargetPathResult.GetTrendExist(x)).ToList();

            var trendInfos = result.TargetPathResult.TrendInfosOfTrendType(result, readTrendTypes);
            trendInfos.AddRange(result.TargetPathResult.TrendInfosOfAddAxis(result));
            trendInfos.AddRange(result.TargetPathResult.TrendInfosOfPmc(result));

            return trendInfos;
        }

        public void RefreshValueAsync(LearningSeq seq, System.Action drawAction)
        {
            // The flag keeps two refreshes from running at once, and the finally block clears it
            // even after an exception.
            if (ValueRefreshing) { return; }
            ValueRefreshing = true;
            Skin.Async(() => Skin.ExceptionMsg(() =>
            {
                try
                {
                    Skin.CancelableProgress(ResStr(1), args =>
                    {
                        RefreshValueInner(seq, drawAction, args);
                    });
                }
                finally
                {
                    ValueRefreshing = false;
                }
            }));
        }

        void RefreshValueInner(LearningSeq seq, System.Action drawAction, SkinCancelableProgressArgs progressArgs)
        {
            Validate(seq);
            var items = new object[]
            {
                SelectedTrendInfo?.Key,
                SelectedColIndex,
                seq.Config.ToolNo,
                IsLimitsValueDownloads.ToString(),
                seq.Config.LogNo,
                seq.Config.IncludeFastFeed.ToString(),
                seq.Config.IncludeAllOperationType.ToString(),
                seq.Config.ExcludeDelayValue.ToString(),
            };
            var key = items.JoinStr("\n");
            // The key is checked before the lock and again inside it, because another run may have
            // finished while this one waited. In limited mode the check never returns early, since
            // each pass fetches only items whose own key is stale.
            if (key == ItemsValueRefreshKey && IsLimitsValueDownloads.Not())
            {
                return;
            }

            Skin.Lock("06E968DE-63F5-468A-AE10-F031DE93A73A", () =>
            {
                if (key == ItemsValueRefreshKey && IsLimitsValueDownloads.Not())
                {
                    return;
                }

                // The key is cleared before loading, so a failure or cancel leaves it empty and
                // the next call reloads.
                ItemsValueRefreshKey = "";
                try
                {
                    if (Config.SrcDataType.IsCutResult())
                    {
                        RefreshValueForCutResult(seq, drawAction, progressArgs);
                    }
                    else
                    {
                        RefreshValueForCsv();
                    }
                    seq.Config.ExceptNoValue(this);
                    if (progressArgs.CancellationPending.Not())
                    {
                        ItemsValueRefreshKey = key;
                    }
                }
                finally
                {
                    // The view is redrawn even after an exception or cancel.
                    drawAction();
                }
            });
        }

        void RefreshValueForCutResult(LearningSeq seq, System.Action drawAction, SkinCancelableProgressArgs progressArgs)
        {
            // This per-item key leaves out IsLimitsValueDownloads, so an item loaded in either
            // mode counts as current in both.
            var items1 = new object[]
            {
                SelectedTrendInfo.Key,
                SelectedColIndex,
                seq.Config.ToolNo,
                seq.Config.LogNo,
                seq.Config.IncludeFastFeed.ToString(),
                seq.Config.IncludeAllOperationType.ToString(),
                seq.Config.ExcludeDelayValue.ToString(),
            };
            var refreshKey = items1.JoinStr("\n");

            var targetItems = Items.ToList();
            // Limited mode loads the span item, the first OK and the first NG items up to the
            // limit, without duplicates, and skips items already loaded under this key.
            if (IsLimitsValueDownloads)
            {
                targetItems = new List<LearningItemForViewer>();
                targetItems.AddRange(Items.Where(x => x.Key == seq.Config.PrgSpansItemKey));
                targetItems.AddRange(Items.Where(x => seq.Config.OkItemKeys.Contains(x.Key)).Take(LimitedValueDownloadCount));
                targetItems.AddRange(Items.Where(x => seq.Config.NgItemKeys.Contains(x.Key)).Take(LimitedValueDownloadCount));

                targetItems = targetItems.Distinct().ToList();
                targetItems = targetItems.Where(x => x.ItemsValueRefreshKey != refreshKey).ToList();
            }

            int count = 0;
            // Items are requested ten at a time, so the view can be redrawn and cancellation
            // checked between batches.
            foreach (var items in targetItems.Buffer(10))
            {
                var stItems = items.ToList();

                if (IsLimitsValueDownloads.Not())
                {
                    progressArgs.Message = string.Format(ResStr(4), count, targetItems.Count);
                }

                // The budget is divided by the count of all Items, not of this batch, and then
                // passed through ToOver(10).
                var imaxCount = (TotalValueCount.Div(Items.Count)).ToOver(10);
                List<List<ProcessTrend>> iXys;
                if (this.Config.SrcDataType.IsHighSamplingGroup())
                {
                    var iArgs = NewGetHighSamplingTrendsArgs(seq, stItems, SelectedColIndex, false);
                    iArgs.MaxValueCount = imaxCount;
                    iXys = (stItems.Any() ? Program.Viewer.Service.GetHighSamplingTrends(iArgs) : new List<Dictionary<int, List<ProcessTrend>>>())
                        .ToList(x => x.ValueOrDefault(SelectedColIndex) ?? new List<ProcessTrend>());
                }
                else
                {
                    var iArgs = NewGetProcessTrendsArgs(seq, stItems);
                    iArgs.MaxValueCount = imaxCount;
                    iXys = (stItems.Any() ? Program.Viewer.Service.GetProcessTrends3(iArgs) : new List<Dictionary<CutResultTrendInfo, List<ProcessTrend>>>())
                        .ToList(x => x.ValueOrDefault(SelectedTrendInfo) ?? new List<ProcessTrend>());
                }
                // Every item is visited, and those outside this batch find no result. A non-target
                // item whose own key is stale is emptied, so old values are not shown under new
                // settings.
                foreach (var i in Items)
                {
                    var iIndex = stItems.IndexOf(i);

                    var yResult = iXys.ValueOrDefault(iIndex);
                    if (yResult != null)
                    {
                        i.SetXys(yResult);
                        // MaxWidth is the widest trend, measured as value count times value step.
                        i.MaxWidth = yResult.MaxOrDefault(x => x.Values.Count * x.ValueStep);
                        i.ItemsValueRefreshKey = refreshKey;
                        if (Program.Viewer.Config.DeveloperDebug)
                        {
                            Program.AddLog(this.Method(), i.GetDump());
                            Program.AddLog(this.Method(), yResult.FirstOrDefault()?.GetDump());
                        }
                    }
                    else if (i.ItemsValueRefreshKey != refreshKey)
                    {
                        i.SetXys(new List<ProcessTrend>());
                        i.ItemsValueRefreshKey = "";
                    }
                }
                // The torque source comes from the first trend in the batch, or TargetPath when
                // there are none.
                TorqueSrc = iXys.SelectMany(trends => trends.Select(trend => trend.TorqueSource)).FirstOrDefault(CutTorqueSrc.TargetPath);
                drawAction();
                count += stItems.Count;

                // Cancellation is checked only after a batch has been drawn, so the batches
                // already loaded stay in place.
                if (progressArgs.CancellationPending)
                {
                    return;
                }
            }
        }

        void RefreshValueForCsv()
        {
            RefreshValueForCsv(Items);
        }

        void RefreshValueForCsv(List<LearningItemForViewer> items)
        {
            foreach (var i in items)
            {
                var csv = new CsvStreamReader(i.File.FullName);
                var ysList = new List<float>();

                foreach (var (cols, index) in csv.AndIndex())
                {
                    // A header is looked for only on the first row.
                    if (index == 0 && i.IsHeaderCsvRow(cols))
                    {
                        // ヘッダー行は無視
                        continue;
                    }
                    // A missing or non-numeric cell becomes NaN, so each data row still yields one
                    // point.
                    ysList.Add(cols.ValueOrDefault(SelectedColIndex).ToFloat(float.NaN));
                }

                // X values are one-based row numbers, so the second data row has x = 2.
                var xsList = Enumerable.Range(1, ysList.Count).ToFloats().ToList();

                i.SetXys(xsList, ysList);
                i.MaxWidth = xsList.Count;
                // CSV values depend only on the column, so the column index alone serves as the
                // item key.
                i.ItemsValueRefreshKey = $"{SelectedColIndex}";
            }
        }

        GetProcessTrendsArgs NewGetProcessTrendsArgs(LearningSeq seq, List<LearningItemForViewer> items)
        {
            var result = new GetProcessTrendsArgs();
            foreach (var item in items)
            {
                var resultItem = new GetProcessTrendsArgsItem
                {
                    McId = this.Config.McId,
                    StartDate = item.ProcessEnd.StartDate,
                    TrendInfos = List.New(SelectedTrendInfo),
                    ToolNo = seq.Config.ToolNo,
                    OperationTypes = seq.Config.OperationTypes,
                    SubOperationTypes = seq.Config.SubOperationTypes,
                    ExcludeDelay = seq.Config.ExcludeDelayValue,
                    LogNo = seq.Config.LogNo,
                    TargetDateRange = item.TargetDateRange,
                };
                // The program-number filter is applied only for machine diagnosis.
                if (seq.Config.IsMachineDiagnosis)
                {
                    resultItem.PrgNo = this.Config.ProcessInfo.PrgName;
                }
                result.Items.Add(resultItem);
            }
            return result;
        }

        GetHighSamplingTrendsArgs NewGetHighSamplingTrendsArgs(LearningSeq seq, List<LearningItemForViewer> items, int colIndex, bool forSplitItems)
        {
            var result = new GetHighSamplingTrendsArgs
            {
                Interval = seq.Config.HighSamplingInterval,
                ThinnedCount = 1,
            };

            // Wave matching and zero correction are applied only when trends are fetched for split
            // items.
            var useWaveMatching = forSplitItems && seq.Config.WaveMatching.Enabled;
            result.TrimmingCount = LearningConfig.HighSamplingTrimmingMsec(useWaveMatching);
            if (useWaveMatching)
            {
                result.WaveMatchingConfig = seq.Config.WaveMatching.CloneAndCast<WaveMatchingConfig>();
            }

            result.ZeroCorrectionType = forSplitItems ? seq.Config.ZeroCorrectionType : default;
            result.Division = int.MaxValue;
            result.SrcDataType = Config.SrcDataType;

            foreach (var item in items)
            {
                GetHighSamplingTrendsArgsItem resultItem = new GetHighSamplingTrendsArgsItem
                {
                    McId = this.Config.McId,
                    StartDate = item.ProcessEnd.StartDate,
                    ToolNo = seq.Config.ToolNo,
                    SettingId = seq.Config.SettingId,
                    Indexes = List.New(colIndex),
                    OperationTypes = seq.Config.OperationTypes,
                    SubOperationTypes = seq.Config.SubOperationTypes,
                };
                result.Items.Add(resultItem);
            }
            return result;
        }
        #endregion

        #region 分割表示系

        public Task RefreshSplitItemsAsync(LearningSeq seq)
        {
            Validate(seq);

            var itemsForKey = new object[]
            {
                SelectedTrendInfo?.Key,
                SelectedColIndex,
                seq.Config.ToolNo,
                seq.Config.OkItemKeys.JoinStr(","),
                seq.Config.NgItemKeys.JoinStr(","),
                seq.Config.PrgSpans.JoinStr(x => x.BeginDate.ToString()),
                seq.Config.LogNo,
                seq.Config.IncludeFastFeed.ToString(),
                seq.Config.IncludeAllOperationType.ToString(),
                seq.Config.PrgSpansUse,
                seq.Config.ExcludeDelayValue.ToString(),
                seq.Config.WaveMatching.ToConfigString(),
                seq.Config.ZeroCorrectionType
            };
            var refreshKey = itemsForKey.JoinStr("\n");

            // With an unchanged key, the existing work's task is returned, whether it is still
            // running or already done.
            if (refreshKey == SplitItemsValueRefreshKey)
            {
                return SplitItemsRefreshWork.ToTask();
            }
            SplitItemsValueRefreshKey = refreshKey;

            // The older run is cancelled, and the new work is captured in a local so that its
            // inner run checks its own cancel flag rather than the field, which later calls
            // replace.
            if (SplitItemsRefreshWork.IsBusy)
            {
                SplitItemsRefreshWork.Cancel();
            }

            var work = new AsyncWork();
            SplitItemsRefreshWork = work;
            SplitItemsRefreshWork.Start(() =>
            {
                RefreshSplitItemsInner(seq, work);
            });

            return SplitItemsRefreshWork.ToTask();
        }

        void RefreshSplitItemsInner(LearningSeq seq, ICancellationPending cancel)
        {
            // The check before Initialize keeps a cancelled run from overwriting SplitItems after
            // a newer run has started.
            Skin.Retry(5, () =>
            {
                var items = Config.SrcDataType.IsCutResult()
                ? RefreshSplitItemsForCutResult(seq)
                : RefreshSplitItemsForCsv(seq);
                if (cancel.CancellationPending)
                {
                    return;
                }

                SplitItems.Initialize(items);
            });
        }

        List<LearningItemForViewer> RefreshSplitItemsForCutResult(LearningSeq seq)
        {
            var items = GetItemsForSplitItems(seq);

            List<List<ProcessTrend>> fArgs;
            if (this.Config.SrcDataType.IsHighSamplingGroup())
            {
                var getFArgs = NewGetHighSamplingTrendsArgs(seq, items, SelectedColIndex, true);
                getFArgs.PrgSpansList = seq.Config.GetPrgSpansListForHighSamplingCsv();
                fArgs =
                    Program.Viewer.Service.GetHighSamplingTrends(getFArgs)
                    .ToList(x => x.ValueOrDefault(SelectedColIndex) ?? new List<ProcessTrend>());
            }
            else
            {
                var getFArgs = NewGetProcessTrendsArgs(seq, items);
                // Program spans are sent only when their use is turned on and the list is not
                // empty; otherwise null is sent.
                getFArgs.PrgSpans = seq.Config.PrgSpansUse.Not() || seq.Config.PrgSpans.IsNullOrEmpty() ? null : seq.Config.PrgSpans;
                getFArgs.PrgCodes = seq.Config.PrgCodes;
                fArgs =
                    Program.Viewer.Service.GetProcessTrends3(getFArgs)
                    .ToList(x => x.ValueOrDefault(SelectedTrendInfo) ?? new List<ProcessTrend>());
            }

            var splitItems = new List<LearningItemForViewer>();
            // Each trend returned for a source item becomes its own split item with x values 1 to
            // n, so one source item can yield several split items.
            foreach (var (item, fxys) in (items, fArgs).ToList())
            {
                foreach (var i in fxys)
                {
                    var splitItem = new LearningItemForViewer
                    {
                        ProcessEnd = item.ProcessEnd,
                        TargetDateRange = item.TargetDateRange?.Clone(),
                    };
                    var xs = Enumerable.Range(1, i.Values.Count).ToFloats().ToList();
                    splitItem.SetXys(xs, i.Values);
                    splitItems.Add(splitItem);
                }
            }
            return splitItems;
        }

        List<LearningItemForViewer> RefreshSplitItemsForCsv(LearningSeq seq)
        {
            var items = new List<LearningItemForViewer>();

            // Each item is copied with CloneAndCast and its values cleared before the CSV is read
            // again into the copy.
            foreach (var i in GetItemsForSplitItems(seq).ToList(x => x.CloneAndCast<LearningItemForViewer>()))
            {
                i.ClearXys();
                items.Add(i);
            }

            RefreshValueForCsv(items);
            return items;
        }

        List<LearningItemForViewer> GetItemsForSplitItems(LearningSeq seq)
        {
            var items = new List<LearningItemForViewer>();
            // The first and last key are taken for OK and then for NG, giving at most four items;
            // a group with one key adds that item once, and keys with no matching item are
            // dropped.
            foreach (var isOk in new[] { true, false })
            {
                var keys = seq.Config.GetItemKeys(isOk);
                if (keys.Count >= 1) { items.Add(GetItem(keys.First())); }
                if (keys.Count >= 2) { items.Add(GetItem(keys.Last())); }
            }
            items = items.Where(x => x != null).ToList();
            return items;
        }

        public List<LearningItemForViewer> GetSplitItems(bool isOk, LearningConfig config)
        {
            var itemKeys = config.GetItemKeys(isOk);
            return SplitItems.Where(x => itemKeys.Contains(x.Key)).ToList();
        }

        public LearningItemForViewer GetItem(string key)
        {
            return Items.FirstOrDefault(x => x.Key == key);
        }
        #endregion

        #region Validate

        /// <summary>
        /// Column indexes run from 0 up to the widest file's column count; with no items this is
        /// just column 0.
        /// </summary>
        public List<int> CsvColIndexes => Enumerable.Range(0, Items.MaxOrDefault(x => x.FileColCount, 1)).ToList();
        public bool Valid => Items.Any();

        /// <summary>
        /// 機械学習要求クラスに変換する
        /// </summary>
        public List<StartAiLearningArgsItem> CreateStartAiLearningArgsItems(LearningConfig config)
        {
            var items = new List<StartAiLearningArgsItem>();
            foreach (var srcItem in this.Items)
            {
                // Keys the learning config excludes are left out of the request.
                if (config.IsExceptKey(srcItem.Key))
                {
                    continue;
                }

                var item = srcItem.ToStartAiLearningArgsItem(config);
                items.Add(item);
            }
            return items;
        }
        #endregion

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("SearchResult", no);
        }
    }
}
