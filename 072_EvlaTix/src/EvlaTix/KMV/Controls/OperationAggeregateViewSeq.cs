/*
 * Computes operation-rate and pause-reason aggregates for an OperationAggeregateView and exports
 * them to Excel through EPPlus. The occupancy settings are loaded from AppValuesConfig in the
 * constructor and written back by UpdateAppValues. Callers set spansXlsGraphData, GraphVolumes,
 * LastPrgPauseReasons and LastSortedPauseReasonKeys, and AggreagePauseReason fills
 * LastPauseReasons; the ResultOutput* builders read these and turn them into row labels and value
 * grids. Each builder hands its grid to a writer picked from ExcelOutputMode: one writes a
 * workbook file, the other builds a temporary sheet for a callback. Builder errors are caught,
 * shown in a message box and reported as false.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using GalleVio.KaizenApps;
using GalleVio.LoadViews;
using OfficeOpenXml;

namespace EvlaTix.KMV.Controls
{
    internal partial class OperationAggeregateViewSeq
    {
        private const int StartRowNum = 3;

        /// <summary>
        /// The owning view supplies the selected path, the load result, the off-operation switch
        /// and the model Excel path.
        /// </summary>
        private OperationAggeregateView View { get; }

        /// <summary>
        /// Span data read by the date, program and cut-only outputs; it must be assigned before any
        /// of them runs.
        /// </summary>
        public OperationSpans spansXlsGraphData { get; set; }
        /// <summary>
        /// Column order for ResultOutputPause; its reason keys are matched by Equals against the
        /// keys in LastPauseReasons.
        /// </summary>
        public List<PauseReasonKey> LastSortedPauseReasonKeys { get; set; }
        /// <summary>
        /// Filled by AggreagePauseReason and keyed by M code, with int.MinValue as the bucket for
        /// entries that carry no usable M code.
        /// </summary>
        public Dictionary<int, KeyValueList<PauseReasonKey, TimeSpan>> LastPauseReasons { get; private set; }
        /// <summary>
        /// Pause time per program name and reason, read by ResultOutputPausePrg; an empty
        /// dictionary makes that export fail with a message.
        /// </summary>
        public Dictionary<string, Dictionary<PauseReasonKey, TimeSpan>> LastPrgPauseReasons { get; set; }
        /// <summary>
        /// Per-date volume counts; ResultOutputDate sums the counts of every entry under each date.
        /// </summary>
        public Dictionary<DateTime, Dictionary<string, VolumeCount>> GraphVolumes { get; set; }

        public bool IsCustomOccupancy { get; set; }
        public Dictionary<OperationType, bool> CustomOccupancyDic { get; set; }
        public bool IsOffContain { get; set; }

        private AppValuesConfig AppValues { get; }

        /// <summary>
        /// Loads the settings with defaults: off time is included, custom occupancy is off and the
        /// map starts empty.
        /// </summary>
        public OperationAggeregateViewSeq(OperationAggeregateView view, AppValuesConfig appValues)
        {
            View = view;
            AppValues = appValues;

            IsOffContain = AppValues.Get(this, nameof(IsOffContain), true);

            IsCustomOccupancy = AppValues.Get(this, nameof(IsCustomOccupancy), false);
            CustomOccupancyDic = AppValues.Get(this, nameof(CustomOccupancyDic), new Dictionary<OperationType, bool>());
            // Any type missing from the stored map is filled in with its default, so later lookups
            // find an entry for every type returned by GetAll(false, true).
            foreach (OperationType t in OperationTypeMixIn.GetAll(false, true))
            {
                if (!CustomOccupancyDic.ContainsKey(t))
                {
                    CustomOccupancyDic[t] = OperationTypeMixIn.IsOperation(t);
                }
            }
        }
        
        /// <summary>
        /// Changes made through EditCustomOccupancy or the flags are not persisted until this is
        /// called.
        /// </summary>
        public void UpdateAppValues()
        {
            AppValues.Set(this, nameof(IsOffContain), IsOffContain);
            AppValues.Set(this, nameof(IsCustomOccupancy), IsCustomOccupancy);
            AppValues.Set(this, nameof(CustomOccupancyDic), CustomOccupancyDic);
        }

        

        private LoadResult Result => View.LoadResultFormSeq.LoadResult;
        private int SelectedPathIndex => View.SelectedPathIndex;

        /// <summary>
        /// For each time, the rate is operating hours divided by a base. Operating hours sum the
        /// spans whose type is both a graph type and an occupancy type; the base is either fixed
        /// aggregation time or the hours of all graph types.
        /// </summary>
        public Dictionary<DateTime, double> CalcOperationRate(
            OperationSpans spans,
            IEnumerable<DateTime> times,
            LoadAggregateType LoadType, DateTime endDate)
        {
            Dictionary<DateTime, double> ret = new();

            // 稼働率集計に使用する稼働系の動作種別を特定
            List<OperationType> sumOpTypes = OperationTypeMixIn.GetAll(false, true).Where(x =>
                OperationTypeMixIn.IsOperation(x)).ToList();
            // Custom occupancy replaces the default operating types only when the aggregation is a
            // day type.
            if (IsCustomOccupancy && CustomOccupancySupport)
            {
                sumOpTypes = CustomOccupancyOpTypes;
            }

            // グラフ表示用の動作種別を特定
            List<OperationType> types = CalcOperationTypes();

            foreach (DateTime time in times)
            {
                // A type with no span at this time counts as an empty OperationSpan.
                double operationTime = types
                    .Where(type => sumOpTypes.Contains(type))
                    .Sum(type => (spans.Find(time, type, SelectedPathIndex) ?? new OperationSpan()).Value.TotalHours);
                double totalTime;
                // With off time included, the base is fixed calendar time. For a month, it is the
                // hours from the period start to whichever bound ToUnder keeps: the next month's
                // first day or the day after endDate. Example: a 30-day month whose bound is the
                // next month's first day gives 720 hours.
                if (View.OffOperationIncluding)
                {
                    totalTime = LoadType.TotalTime();
                    if (LoadType == LoadAggregateType.Month)
                    {
                        totalTime =
                            ((NextMonthFirstDate(time).ToUnder(endDate.AddDays(1)) - time).TotalHours).ToInt();
                    }
                }
                else
                {
                    // With off time excluded, the base is the time spent in every graph type, and
                    // CalcOperationTypes has already dropped the machine-off types. Example: 6
                    // operating hours out of 8 recorded hours gives 0.75.
                    totalTime = types.Sum(type => (spans.Find(time, type, SelectedPathIndex) ?? new OperationSpan())
                        .Value.TotalHours);
                }

                double operationRate = operationTime / totalTime;
                // A quotient that IsValue rejects, which can come from a zero base, is stored as
                // 0.
                if (!operationRate.IsValue())
                {
                    operationRate = 0.0;
                }

                ret.Add(time, operationRate);
            }

            return ret;
        }

        /// <summary>
        /// Regroups pause time by M code. Each entry is reduced to a key holding only its reason,
        /// plus the auto mode for auto pauses, so entries differing only in other details are
        /// merged and their times added. Every bucket is then padded to the same key set.
        /// </summary>
        public Dictionary<int, KeyValueList<PauseReasonKey, TimeSpan>> AggreagePauseReason(
            KeyValueList<PauseReasonKey, TimeSpan> baseData)
        {
            Dictionary<int, KeyValueList<PauseReasonKey, TimeSpan>> reasons = new();
            List<PauseReasonKey> keys = new();
            foreach (KeyValuePair<PauseReasonKey, TimeSpan> kv in baseData)
            {
                PauseReasonKey k = kv.Key;
                // The M code is kept when details exist and the pause is not automatic, or when
                // its auto mode is Auto; anything else falls into the int.MinValue bucket.
                int mCode =
                    k.DetailsEnabled && (k.Reason != PauseReasons.Auto ||
                    k.Details.AutoMode.Equals(McAutoRunMode.Auto))
                        ? k.Details.MCode
                        : int.MinValue;
                if (
                    !reasons.ContainsKey(mCode)
                )
                {
                    reasons[mCode] = new KeyValueList<PauseReasonKey, TimeSpan>();
                }

                PauseReasonKey pauseKey = new();
                keys.Add(pauseKey);
                pauseKey.Reason = k.Reason;
                // Only auto pauses keep a detail object, so the auto mode stays part of the
                // grouping key while other detail fields are dropped.
                if (k.DetailsEnabled && k.Reason == PauseReasons.Auto)
                {
                    pauseKey.Details = new PauseFactorDetails();
                    pauseKey.Details.AutoMode = k.Details.AutoMode;
                }

                if (
                    !reasons[mCode].ContainsKey(pauseKey)
                )
                {
                    reasons[mCode].Add(pauseKey);
                }

                // The list entry is replaced rather than edited because KeyValuePair is immutable;
                // the new value is the old total plus this entry's time.
                int idx = reasons[mCode].FindIndex(x => Equals(x.Key, pauseKey));
                reasons[mCode][idx] = new KeyValuePair<PauseReasonKey, TimeSpan>(pauseKey,
                    reasons[mCode][idx].Value.Add(kv.Value));
            }

            // Distinct depends on PauseReasonKey equality, which is also what merges the keys
            // above.
            keys = keys.Distinct().ToList();
            foreach (int key in reasons.Keys.ToList())
            {
                KeyValueList<PauseReasonKey, TimeSpan> data = reasons[key];
                // Each bucket gets a key-only entry for every reason seen in any bucket, so all
                // M-code rows list the same reasons.
                foreach (PauseReasonKey pKey in keys)
                {
                    if (!data.ContainsKey(pKey))
                    {
                        data.Add(pKey.CloneKey());
                    }
                }
            }

            // Cached for ResultOutputPause.
            LastPauseReasons = reasons;
            return reasons;
        }

        /// <summary>
        /// Graph column types in display order. When off time is excluded, MachineOff and
        /// MachineOffAir are removed so they appear neither as columns nor in the rate base.
        /// </summary>
        public List<OperationType> CalcOperationTypes()
        {
            List<OperationType> ret = SortedOperationTypes.ToList();
            if (!View.OffOperationIncluding)
            {
                ret = ret.Where(x => !x.EqualsAny(OperationType.MachineOff, OperationType.MachineOffAir)).ToList();
            }

            return ret;
        }

        /// <summary>
        /// The types depend on the target machine's major type; a missing result or config passes
        /// null through to GetAll.
        /// </summary>
        public IList<OperationType> OperationTypes => OperationTypeMixIn.GetAll(Result?.Config?.TargetMc?.MajorType);

        public IList<OperationType> SortedOperationTypes
        {
            get
            {
                IList<OperationType> ret = OperationTypes;
                // In custom occupancy mode, MoveFirst puts the selected occupancy types at the
                // front of the list returned by OperationTypes.
                if (IsCustomOccupancy && CustomOccupancySupport)
                {
                    List<OperationType> custom = ret.Where(x => CustomOccupancyDic.ValueOrDefault(x)).ToList();
                    ret.MoveFirst(custom);
                }

                return ret;
            }
        }

        /// <summary>
        /// A file path selects WriteBook mode, which writes a workbook file.
        /// </summary>
        public bool ResultOutput(string fileFullPath) =>
            ResultOutput(new ExcelOutputCommonArgs(fileFullPath));

        /// <summary>
        /// A callback selects CreateSheet mode, which drops the status header row by default and
        /// hands the finished worksheet to the callback.
        /// </summary>
        public bool ResultOutput(Action<ExcelWorksheet> onCreatedAct) =>
            ResultOutput(new ExcelOutputCommonArgs(onCreatedAct));

        private delegate bool ExcelOutputFunc<T>(ExcelOutputArgs<T> args);

        private enum ExcelOutputMode
        {
            WriteBook,
            CreateSheet
        }

        /// <summary>
        /// Output options shared by both writers. Mode is fixed by which constructor is used, and
        /// the callback defaults to a no-op.
        /// </summary>
        private class ExcelOutputCommonArgs
        {
            public string FileFullPath { get; init; } = "";
            public ExcelOutputMode Mode { get; init; }
            public Action<ExcelWorksheet> OnSheetCreatedAct { get; init; } = (_) => { };
            public bool WithoutHeader { get; init; }

            public ExcelOutputCommonArgs(string fileFullPath)
            {
                Mode = ExcelOutputMode.WriteBook;
                FileFullPath = fileFullPath;
            }

            public ExcelOutputCommonArgs(Action<ExcelWorksheet> onSheetCreatedAct, bool withoutHeader = true)
            {
                Mode = ExcelOutputMode.CreateSheet;
                OnSheetCreatedAct = onSheetCreatedAct;
                WithoutHeader = withoutHeader;
            }
        }

        /// <summary>
        /// Data for one operation sheet: DataList maps each row name to minutes per operation type.
        /// OperationRateList is null for program outputs, and OperationType is set only for the
        /// single-type cut export.
        /// </summary>
        private class ExcelOutputArgs<T>
        {
            public ExcelOutputCommonArgs Common { get; }
            public List<T> RowNames { get; } = new();
            public Dictionary<T, Dictionary<OperationType, double>> DataList { get; } = new();
            public Dictionary<T, double> OperationRateList { get; } = new();
            public string Status { get; } = "";
            public OperationType? OperationType { get; }
            public bool WrapTitleText { get; }
            public Dictionary<T, int> VolumeCountList { get; }

            public ExcelOutputArgs(
                ExcelOutputCommonArgs common,
                List<T> rowNames,
                Dictionary<T, Dictionary<OperationType, double>> dataList,
                Dictionary<T, double> operationRateList,
                string status,
                OperationType? operationType = null,
                bool wrapTitleText = false,
                Dictionary<T, int> volumeCountList = null)
            {
                Common = common;
                RowNames = rowNames;
                DataList = dataList;
                OperationRateList = operationRateList;
                Status = status;
                OperationType = operationType;
                WrapTitleText = wrapTitleText;
                VolumeCountList = volumeCountList;
            }
        }

        /// <summary>
        /// Pause sheet data: HLabels head the columns, and each VLabels entry is the title of a row
        /// whose values are the same-index list in ValueList.
        /// </summary>
        private class ExcelOutputArgsForPause
        {
            public ExcelOutputCommonArgs Common { get; }
            public List<string> HLabels { get; } = new();
            public List<string> VLabels { get; } = new();
            public List<List<double>> ValueList { get; } = new();
            public string Status { get; } = "";

            public ExcelOutputArgsForPause(
                ExcelOutputCommonArgs common,
                List<string> hLabels,
                List<string> vLabels,
                List<List<double>> valueList,
                string status)
            {
                Common = common;
                HLabels = hLabels;
                VLabels = vLabels;
                ValueList = valueList;
                Status = status;
            }
        }

        /// <summary>
        /// Writes the title in column 1 and the values from column 2 onward, in the same columns as
        /// the header labels.
        /// </summary>
        private void WriteRowForPause(ExcelWorksheet sheet, int rowIndex, string rowTitle, List<double> valuesDoubles)
        {
            sheet.WriteCell(rowIndex, 1, rowTitle);
            for (int i = 0; i < valuesDoubles.Count; i++)
            {
                sheet.WriteCell(rowIndex, 2 + i, valuesDoubles[i]);
            }
        }

        private delegate bool ExcelOutputFuncForPause(ExcelOutputArgsForPause args);

        /// <summary>
        /// Returns the generic writer for the mode. An unknown mode throws.
        /// </summary>
        private ExcelOutputFunc<T> GetOutputFunc<T>(ExcelOutputCommonArgs args)
        {
            switch (args.Mode)
            {
                case ExcelOutputMode.WriteBook:
                    return WriteWorkBook;
                case ExcelOutputMode.CreateSheet:
                    return CreateWorkSheet;
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }


        private ExcelOutputFuncForPause GetOutputFuncForPause(ExcelOutputCommonArgs args)
        {
            switch (args.Mode)
            {
                case ExcelOutputMode.WriteBook:
                    return WriteWorkBookForPause;
                case ExcelOutputMode.CreateSheet:
                    return CreateWorkSheetForPause;
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Builds the per-date sheet: one row per aggregation date, with minutes per graph type,
        /// the operation rate and the volume count.
        /// </summary>
        private bool ResultOutputDate(ExcelOutputCommonArgs args, ExcelOutputFunc<DateTime> outputFunc)
        {
            try
            {
                OperationSpans spans = spansXlsGraphData;
                List<DateTime> dates = Result.Config.GetDates();
                // With day/night shifts on, every date is moved to the day-shift start time, and
                // these shifted times are the keys used in the span lookups below.
                if (Result.Config.EnableDayNightShiftTime)
                {
                    List<DateTime> beforeDates = new(dates);
                    dates.Clear();
                    foreach (DateTime date in beforeDates)
                    {
                        dates.Add(date.Add(Result.Config.DayShiftBeginTime));
                    }
                }
                // グラフ表示用の日付ごとの稼働率を算出
                Dictionary<DateTime, double> operationRateList = CalcOperationRate(spans, dates,
                    Result.Config.AggregateType, Result.Config.EndDate);
                Dictionary<DateTime, Dictionary<OperationType, double>> dataList = new();
                dataList.Initialize(dates, _ => new Dictionary<OperationType, double>());
                foreach (OperationType type in CalcOperationTypes())
                {
                    foreach (DateTime date in dates)
                    {
                        OperationSpan span = spans.Find(date, type, SelectedPathIndex) ?? new OperationSpan();
                        dataList[date].Add(type, span.Value.TotalMinutes);
                    }
                }
                
                //稼働率表の作業量データを作成する
                Dictionary<DateTime, int> volumeCountList =
                    GraphVolumes.ToDictionary(x => x.Key,
                        x => x.Value.Sum(a => a.Value.Count)
                );
                
                // A false result from the writer is turned into an exception so it reaches the
                // same message box as other errors.
                if (!outputFunc(new ExcelOutputArgs<DateTime>(args, dates, dataList, operationRateList,
                        Result.Config.GetStatus,
                        volumeCountList : volumeCountList
                        )))
                {
                    Program.ThrowException();
                }

                return true;
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                return false;
            }
        }

        /// <summary>
        /// Builds one row per program, ordered from most to least total minutes on the selected
        /// path; the columns hold each type's minutes and there is no rate.
        /// </summary>
        private bool ResultOutputPrg(ExcelOutputCommonArgs args, ExcelOutputFunc<string> outputFunc)
        {
            try
            {
                KeyValueList<string, OperationSpans> datePair = spansXlsGraphData.GetPrgDatePair(SelectedPathIndex);
                datePair.Sort((x, y) =>
                {
                    // Comparing y to x gives descending order. Example: programs with 30 and 90
                    // minutes sort as the 90-minute one first.
                    double i =
                        y.Value.PathItems[SelectedPathIndex].Sum(z => z.Value.TotalMinutes);
                    return i.CompareTo(
                        x.Value.PathItems[SelectedPathIndex].Sum(z => z.Value.TotalMinutes));
                });
                Dictionary<string, OperationSpans> sortedDictionary = datePair.ToDictionary(x => x.Key, x => x.Value);
                List<string> names = sortedDictionary.Keys.ToList();

                Dictionary<string, Dictionary<OperationType, double>> dataList = new();
                dataList.Initialize(sortedDictionary.Keys.ToList(), _ => new Dictionary<OperationType, double>());
                foreach (OperationType type in SortedOperationTypes)
                {
                    foreach (string prg in sortedDictionary.Keys.ToList())
                    {
                        OperationSpans spans = sortedDictionary[prg];
                        dataList[prg].Add(type,
                            spans.PathItems[SelectedPathIndex].Where(x => x.Type.Equals(type))
                                .Sum(x => x.Value.TotalMinutes));
                    }
                }

                // The rate list is passed as null, because a program row has no calendar time to
                // divide by.
                if (!outputFunc(new ExcelOutputArgs<string>(args, names, dataList, null, Result.Config.GetStatus)))
                {
                    Program.ThrowException();
                }

                return true;
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                return false;
            }
        }

        /// <summary>
        /// Builds cut-only rows for every pair of program and date. Only programs with non-zero cut
        /// time are included, ordered by cut minutes, and each label reads program, line break,
        /// then the period's start and end.
        /// </summary>
        private bool ResultOutputPrgAndDayCutOnly(ExcelOutputCommonArgs args, ExcelOutputFunc<string> outputFunc)
        {
            try
            {
                OperationSpans spans = spansXlsGraphData;
                List<DateTime> dates = Result.Config.GetDates();
                if (Result.Config.EnableDayNightShiftTime)
                {
                    dates = dates.Select(d => d.Add(Result.Config.DayShiftBeginTime)).ToList();
                }
                Dictionary<string, OperationSpans> dictionary =
                    GetOperationTypeValuePairs(spans, OperationType.Cut).ToDictionary(x => x.Key, x => x.Value);
                LoadAggregateType LoadType = Result.Config.AggregateType;
                List<string> names = new();

                foreach (string prg in dictionary.Keys.ToList())
                {
                    foreach (DateTime date in dates)
                    {
                        // For day-type periods, the end is the start plus GraphAddDayNum days, or
                        // EndDate when that comes sooner.
                        string DisplayedOperationRate = (Result.Config.EndDate <=
                                                         date.AddDays(LoadType.GraphAddDayNum()))
                            ? Result.Config.EndDate.ToYYMMDD()
                            : date.AddDays(LoadType.GraphAddDayNum()).ToYYMMDD();
                        // For monthly periods, the end is the month's last day, passed through
                        // ToUnder with EndDate.
                        if (Result.Config.AggregateType == LoadAggregateType.Month)
                        {
                            DisplayedOperationRate = GetEndMonth(date).ToUnder(Result.Config.EndDate)
                                .ToYYMMDD();
                        }

                        names.Add(StringMixIn.FormatStr("{0}\n{1}-{2}", prg, date.ToYYMMDD(),
                            DisplayedOperationRate));
                    }
                }

                Dictionary<string, Dictionary<OperationType, double>> dataList = new();
                dataList.Initialize(names, _ => new Dictionary<OperationType, double>());
                OperationType cutType = OperationType.Cut;
                int dataCount = 0;
                // This loop runs in the same program-then-date order as the label loop, so
                // dataCount points at the matching label.
                foreach (string prg in dictionary.Keys.ToList())
                {
                    foreach (DateTime date in dates)
                    {
                        // Only cut spans whose BeginDate equals the row date exactly are summed,
                        // so the dates must carry the same shift offset as the spans.
                        dataList[names[dataCount]].Add(cutType,
                            dictionary[prg].PathItems[SelectedPathIndex].Where(x => x.Type.Equals(cutType))
                                .Where(x => x.BeginDate.Equals(date)).Sum(x => x.Value.TotalMinutes));
                        dataCount++;
                    }
                }

                // Passing OperationType.Cut and wrapTitleText true marks this as the single-type
                // layout with wrapped row titles.
                if (!outputFunc(new ExcelOutputArgs<string>(args, names, dataList, null, Result.Config.GetStatus,
                        OperationType.Cut,
                        true)))
                {
                    Program.ThrowException();
                }

                return true;
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                return false;
            }
        }

        /// <summary>
        /// Builds a pause sheet with programs across the columns and one row per pause reason,
        /// filtered by the configured pause-reason filter.
        /// </summary>
        private bool ResultOutputPausePrg(ExcelOutputCommonArgs args, ExcelOutputFuncForPause outputFunc)
        {
            try
            {
                // The message ResStr(9) is raised as an exception and shown through the catch
                // block below.
                if (LastPrgPauseReasons.Count <= 0)
                {
                    Program.ThrowException(ResStr(9));
                }
                
                List<string> labels = LastPrgPauseReasons.Select(x => x.Key).ToList();
                PauseReasons filteredType = Result.Config.PauseReasonFilter;
                List<PauseReasonKey> keys = PauseReasonKeys(LastPrgPauseReasons, filteredType);
                List<string> reasons = keys.Select(x => x.Name).ToList();
                List<List<double>> valueList = new();
                foreach (PauseReasonKey reasonKey in keys)
                {
                    // A program without this reason gets 0 minutes, so every row has one value per
                    // program label.
                    valueList.Add(LastPrgPauseReasons.Keys.Select(key =>
                    {
                        if (!LastPrgPauseReasons[key].ContainsKey(reasonKey))
                        {
                            return 0.0;
                        }

                        return LastPrgPauseReasons[key][reasonKey].TotalMinutes;
                    }).ToList());
                }

                if (!outputFunc(new ExcelOutputArgsForPause(args, labels, reasons, valueList,
                        Result.Config.GetStatus)))
                {
                    Program.ThrowException();
                }

                return true;
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                return false;
            }
        }

        /// <summary>
        /// Collects the reason keys used by any program and removes duplicates by key equality.
        /// They are sorted by Name with ordinal comparison, and unless the filter is All, only keys
        /// of that reason are kept.
        /// </summary>
        public List<PauseReasonKey> PauseReasonKeys(
            Dictionary<string, Dictionary<PauseReasonKey, TimeSpan>> reasonsData, PauseReasons filterType)
        {
            List<PauseReasonKey> allKeys = reasonsData.Keys.SelectMany(x => reasonsData[x].Keys).Distinct().ToList();
            allKeys.Sort((x, y) => string.Compare(x.Name, y.Name, StringComparison.Ordinal));
            if (filterType.Equals(PauseReasons.All))
            {
                return allKeys;
            }

            return allKeys.Where(x => x.Reason.Equals(filterType)).ToList();
        }

        /// <summary>
        /// Builds a pause sheet with reasons across the columns and one row per M code, in
        /// ascending M-code order.
        /// </summary>
        private bool ResultOutputPause(ExcelOutputCommonArgs args, ExcelOutputFuncForPause outputFunc)
        {
            try
            {
                List<string> reasonNames = LastSortedPauseReasonKeys.Select(x => x.NameNonMCode).ToList();
                List<int> mCodes = LastPauseReasons.Keys.ToList();
                // Sorting puts the int.MinValue bucket first, so the row for pauses without an M
                // code comes before every coded row.
                mCodes.Sort();
                List<string> labels = mCodes.Select(ToGraphMStr).ToList();
                List<List<double>> valueList = new();
                foreach (int mCode in mCodes)
                {
                    KeyValueList<PauseReasonKey, TimeSpan> reasons = LastPauseReasons[mCode];
                    //行項目の整理
                    List<double> rows = LastSortedPauseReasonKeys.Select(reasonKey =>
                        reasons.FirstOrDefault(x => x.Key.Equals(reasonKey)).Value.TotalMinutes).ToList();
                    valueList.Add(rows);
                }

                if (!outputFunc(new ExcelOutputArgsForPause(args, reasonNames, labels, valueList,
                        Result.Config.GetStatus)))
                {
                    Program.ThrowException();
                }

                return true;
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                return false;
            }
        }

        /// <summary>
        /// The no-M-code bucket gets the text ResStr(13); any other code is formatted with a
        /// leading M and at least one digit, e.g. 6 becomes "M6".
        /// </summary>
        public string ToGraphMStr(int mCode) => mCode.Equals(int.MinValue) ? ResStr(13) : mCode.ToString("M###0");

        /// <summary>
        /// Returns program pairs ordered by descending minutes of the given type, leaving out
        /// programs whose minutes for that type are nearly zero. The filter is deferred and runs
        /// when the result is enumerated.
        /// </summary>
        public IEnumerable<KeyValuePair<string, OperationSpans>>
            GetOperationTypeValuePairs(OperationSpans spans, OperationType type)
        {
            KeyValueList<string, OperationSpans>
                pairs = spans.GetPrgDatePair(SelectedPathIndex);

            pairs.Sort((x, y) =>
            {
                double i =
                    y.Value.PathItems[SelectedPathIndex].Sum(z =>
                        z.Type.Equals(type) ? z.Value.TotalMinutes : 0.0);
                return i.CompareTo(
                    x.Value.PathItems[SelectedPathIndex].Sum(z =>
                        z.Type.Equals(type) ? z.Value.TotalMinutes : 0.0));
            });


            //OperationTypeでデータがないものをスキップ
            IEnumerable<KeyValuePair<string, OperationSpans>> operationDetails = pairs.Where(
                x => !x.Value.PathItems[SelectedPathIndex]
                    .Sum(z => z.Type.Equals(type) ? z.Value.TotalMinutes : 0.0).Nearly0()
            );
            return operationDetails;
        }


        //Writer
        private bool WriteWorkBookForPause(
            ExcelOutputArgsForPause args)
        {
            // Writes the pause sheet into the first worksheet of a workbook built by
            // ExcelEPPlus.Write from View.ModelExcelPath, saved at FileFullPath; Write's result is
            // returned.
            return ExcelEPPlus.Write(args.Common.FileFullPath, View.ModelExcelPath, wb =>
            {
                WriteWorkSheetForPause(wb, args);
            });
        }

        /// <summary>
        /// succ becomes true only if the callback runs through the write and the caller's sheet
        /// callback; otherwise false is returned.
        /// </summary>
        private bool CreateWorkSheetForPause(ExcelOutputArgsForPause args)
        {
            bool succ = false;
            AnyClass.WriteTempExcel(wb =>
            {
                WriteWorkSheetForPause(wb, args);
                args.Common.OnSheetCreatedAct(wb.Worksheets.First());
                succ = true;
            }, View.ModelExcelPath);
            return succ;
        }

        /// <summary>
        /// Layout: status in cell A1, column labels on row 2 from column 2 with width 17, and data
        /// rows from row 3. Deleting row 1 for header-less output moves everything up one row.
        /// </summary>
        private void WriteWorkSheetForPause(ExcelWorkbook wb, ExcelOutputArgsForPause args)
        {
            ExcelWorksheet sheet = wb.Worksheets.First();
            sheet.WriteCell(1, 1, args.Status);

            args.HLabels.ForEach((i, label) =>
            {
                sheet.WriteCell(2, i + 2, label);
                sheet.Column(i + 2).Width = 17.0;
            });

            args.VLabels.ForEach((i, rowName) => { WriteRowForPause(sheet, 3 + i, rowName, args.ValueList[i]); });

            if (args.Common.WithoutHeader)
            {
                sheet.DeleteRow(1);
            }
        }

        /// <summary>
        /// Generic counterpart of WriteWorkBookForPause for operation sheets, going through
        /// WriteWorkSheet.
        /// </summary>
        private bool WriteWorkBook<T>(
            ExcelOutputArgs<T> args)
        {
            return ExcelEPPlus.Write(args.Common.FileFullPath, View.ModelExcelPath, wb =>
            {
                WriteWorkSheet(wb, args);
            });
        }

        /// <summary>
        /// Same success flag pattern as CreateWorkSheetForPause: true only when the callback
        /// completes.
        /// </summary>
        private bool CreateWorkSheet<T>(
            ExcelOutputArgs<T> args)
        {
            bool succ = false;
            AnyClass.WriteTempExcel(wb =>
            {
                WriteWorkSheet(wb, args);
                args.Common.OnSheetCreatedAct(wb.Worksheets.First());
                succ = true;
            }, View.ModelExcelPath);
            return succ;
        }

        /// <summary>
        /// The rate column title changes only when custom occupancy is both enabled and supported.
        /// </summary>
        public string OperationRateName => IsCustomOccupancy && CustomOccupancySupport
            ? ResStr(25)
            : ResStr(5);

        /// <summary>
        /// The time of day is dropped. For a date in December, AddMonths(1) moves the year forward,
        /// so the result is January 1 of the next year.
        /// </summary>
        public DateTime NextMonthFirstDate(DateTime date)
        {
            return new DateTime(date.AddMonths(1).Year, date.AddMonths(1).Month, 1);
        }

        /// <summary>
        /// Example: five graph types give a rate column of 7 and a volume column of 8.
        /// </summary>
        private int OperationRateColumn => CalcOperationTypes().Count + 2;
        private int VolumeCountColumn => OperationRateColumn + 1;

        private static string ResStr(int no) => Program.ResStr.Get("OperationAggeregateView", no);

        /// <summary>
        /// The shift mode shows the start date and time. Day and month aggregations append "-" and
        /// the period end, each passed through ToUnder with EndDate; other aggregation types show
        /// the start date alone.
        /// </summary>
        private string GetDateString(DateTime date)
        {
            if (Result.Config.EnableDayNightShiftTime)
            {
                return date.ToShortDateString() + " " + date.ToShortTimeString();
            }

            string ret = date.ToShortDateString();
            if (Result.Config.AggregateType == LoadAggregateType.Day)
            {
                DateTime dueDate = date.AddDays(Result.Config.AggregateType.GraphAddDayNum()).ToUnder(Result.Config.EndDate);
                ret += "-" + dueDate.ToShortDateString();
            }
            else if (Result.Config.AggregateType == LoadAggregateType.Month)
            {
                DateTime dueDate = GetEndMonth(date).ToUnder(Result.Config.EndDate);
                ret += "-" + dueDate.ToShortDateString();
            }

            return ret;
        }

        /// <summary>月の稼働率集計を行った場合は月の最終日のため、ここで月の最終日を返す</summary>
        public DateTime GetEndMonth(DateTime date) => NextMonthFirstDate(date).AddDays(-1.0);

        /// <summary>
        /// Colours a reason key by its position among keys with the same reason. The first key gets
        /// the reason's base colour; later ones scale saturation at even positions and value at odd
        /// positions, never below 0.1.
        /// </summary>
        public Color CalcPausePrgGraphColor(List<PauseReasonKey> keys, PauseReasonKey currentKey)
        {
            int index= keys.Where(x => x.Reason.Equals(currentKey.Reason)).ToList()
                .FindIndex(x => Equals(x,currentKey));
            Color color = currentKey.Reason.BaseColor();
            if (index == 0)
            {
                return color;
            }

            Hsv hsv = color.ToHsv();
            const float MIN = 0.85f;
            // Integer division and remainder pick the factors. Example: index 3 gives 3/2 = 1 and
            // 3%2 = 1, so both factors are 0.85, the product is about 0.72, and since 3 is odd it
            // scales V.
            float sMultiple = MIN / ((index / 2).ToFloat());
            // A divisor of 0 makes the float quotient infinite; any factor that Nearly0 or IsValue
            // rejects is set to 1.
            if (sMultiple.Nearly0() || !sMultiple.IsValue())
            {
                sMultiple = 1;
            }

            float vMultiple = MIN / ((index % 2).ToFloat());
            if (vMultiple.Nearly0() || !vMultiple.IsValue())
            {
                vMultiple = 1;
            }

            float multiple = sMultiple * vMultiple;

            const int PLUS = 1;
            const int MINUS = -1;
            if ((index % 2 == 1 ? MINUS : PLUS) >= PLUS)
            {
                hsv.S = Math.Max(hsv.S * multiple, 0.1f);
            }
            else
            {
                hsv.V = Math.Max(hsv.V * multiple, 0.1f);
            }

            return hsv.ToColor();
        }

        /// <summary>
        /// The machine's operation types that are marked true in the custom occupancy map.
        /// </summary>
        private List<OperationType> CustomOccupancyOpTypes => OperationTypes
            .Where(x => CustomOccupancyDic.ValueOrDefault(x)).ToList();

        /// <summary>
        /// Shows a multi-select dialog preset to the current occupancy types. On cancel nothing
        /// changes; on OK every type of this machine is set true or false by selection, and types
        /// outside OperationTypes keep their entries.
        /// </summary>
        public void EditCustomOccupancy()
        {
            KmListSelectForm<OperationType> form = new();
            form.Values = OperationTypes.ToList();
            form.ValueNameSelector = x => x.Name();
            form.MultiSelect = true;
            form.SetSelectedValues(CustomOccupancyOpTypes);
            form.Message = ResStr(26);
            if (form.ShowDialogAndDispose(View).IsNotOk())
            {
                return;
            }

            foreach (OperationType t in OperationTypes)
            {
                CustomOccupancyDic[t] = form.GetSelectedValues().Contains(t);
            }
        }

        /// <summary>
        /// Custom occupancy takes effect only for day-type aggregations, as IsDayType reports.
        /// </summary>
        public bool CustomOccupancySupport
        {
            get { return Result.Config.AggregateType.IsDayType(); }
        }
    }
}
