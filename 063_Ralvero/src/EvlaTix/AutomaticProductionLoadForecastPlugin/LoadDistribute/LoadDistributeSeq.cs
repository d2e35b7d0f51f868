/*
 * Loads a production schedule for selected machines over a span of months, combines it with
 * cycle-time analysis records and daily aggregates, and keeps the user's schedule edits as a
 * separate override list. From these it derives monthly load percentages, per-shift operation-rate
 * figures and daily cumulative graph data. Init must run before SearchSchedule, because
 * SearchSchedule filters the machine list that Init loads. SearchSchedule replaces all search
 * state and clears edits. EditScheduleData, MergeExcelData and ReadEditData fill the override
 * list, and every calculation reads the schedule through GetEditedScheduleList so that edits are
 * applied. Show and ShowAndSearch copy the stored settings into the working config, and FormClosed
 * writes them back.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ProductionSchedules;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    /// <summary>
    /// Holds the search result and edit state behind a single form instance. The form is built once
    /// in the constructor and receives this object.
    /// </summary>
    public class LoadDistributeSeq
    {
        /// <summary>
        /// This same form instance is added as a child form by both Show and ShowAndSearch.
        /// </summary>
        private readonly LoadDistributeForm _Form;
        /// <summary>
        /// Stays null until SearchSchedule picks a schedule, and CurrentScheduleName returns an
        /// empty string until then. It is assigned before the search runs, so a failed search still
        /// leaves it pointing at the chosen schedule.
        /// </summary>
        private ProductionScheduleCsvInfo _scheduleCsvInfo;

        public LoadDistributeSeq()
        {
            _Form = new LoadDistributeForm(this)
            {
                Icon = Properties.Resources.h_navi_DistributeTheProductionLoad
            };
        }

        /// <summary>
        /// These colours are static, so they are shared by every instance.
        /// </summary>
        internal static Color DgvInputBackColor = Color.White;
        internal static Color DgvInputForeColor = Color.Black;
        /// <summary>
        /// Set to true only at the end of a search that succeeds; nothing in this class sets it
        /// back to false.
        /// </summary>
        internal bool DataSearched { get; set; }
        /// <summary>
        /// Filled by Init. SearchSchedule filters this list by the requested machine ids, so it
        /// must be loaded before any search.
        /// </summary>
        public IMachineInfos DbMcs { get; private set; }
        /// <summary>
        /// The working settings. Show copies them from SoftConfig and FormClosed copies them back.
        /// </summary>
        internal LoadDistributeConfig CurrentConfig { get; set; } = new LoadDistributeConfig();
        /// <summary>
        /// Replaced on each search. The methods below filter it by machine id to find the cycle
        /// records for each schedule key.
        /// </summary>
        internal List<CycleTimeAnalysisInfo> CurrentCycleData { get; set; } = new List<CycleTimeAnalysisInfo>();
        /// <summary>
        /// Holds clones of the DbMcs entries for the searched machine ids. GetLoadData calls First
        /// on this list, so every machine in the schedule must have an entry here.
        /// </summary>
        public List<MachineInfo> CurrentMcInfo { get; set; } = new List<MachineInfo>();
        /// <summary>
        /// The schedule as searched, without edits. Edits are applied only to the copy that
        /// GetEditedScheduleList builds.
        /// </summary>
        internal ScheduleDataList CurrentScheduleData { get; set; } = new ScheduleDataList();

        /// <summary>
        /// A snapshot of the config taken at the last search. Its SpanStart and SpanEnd drive
        /// CreateDisplayDateList, so every month-based result follows this snapshot rather than
        /// CurrentConfig.
        /// </summary>
        public LoadDistributeConfig CurrentSearchedInfo { get; } = new LoadDistributeConfig();
        /// <summary>
        /// Holds per-cell overrides of schedule counts. EditScheduleData removes an entry once its
        /// value matches the original again.
        /// </summary>
        internal List<ScheduleEditedData> EditedData { get; set; } = new List<ScheduleEditedData>();
        /// <summary>
        /// Daily aggregate data for the searched machines and span. CalcChildGraphData reads it for
        /// actual process time, and GetLoadData reads it for monthly process time.
        /// </summary>
        internal DayAggregateList AggregateList { get; set; } = new DayAggregateList();

        internal LoadOperationRateConfig CurrentRateConfig => CurrentConfig.RateConfig;
        internal LoadDistributeConfig SoftConfig => ViewerPlugin.Config.LoadDistribute;
        /// <summary>
        /// A snapshot of the search settings and edits taken at the last successful file read or
        /// save. IsChangeEditedInfo compares against it.
        /// </summary>
        private LoadSaveInfo BefoLoadSaveInfo { get; set; } = new LoadSaveInfo();

        private readonly double WorkedHours = 8.0;

        /// <summary>
        /// For each display month, multiplies operation days by the shift factor, by 8 hours and by
        /// the configured rate. For example, 20 days with a shift factor of 2 and a rate of 0.85
        /// gives 20 × 2 × 8 × 0.85 = 272.
        /// </summary>
        private Dictionary<DateTime, double> CalcMonthlyCapabilities(LoadOperationRateConfig config, ShiftType type)
        {
            var retDict = new Dictionary<DateTime, double>();

            foreach (var month in CreateDisplayDateList())
            {
                retDict[month] = config.GetOperationDays(month) * type.GetCalcValue() * WorkedHours * config.Rate;
            }

            return retDict;
        }

        /// <summary>
        /// An automatically uploaded schedule always shows the fixed auto name. Otherwise the
        /// schedule name is shown, falling back to the CSV name when the schedule name is null or
        /// whitespace.
        /// </summary>
        public string CurrentScheduleName
        {
            get
            {
                if (_scheduleCsvInfo == null)
                {
                    return "";
                }

                var scheduleName = _scheduleCsvInfo.ScheduleName;
                var csvName = _scheduleCsvInfo.CsvName;
                if (_scheduleCsvInfo.IsAutoUploadData)
                {
                    return ProductionScheduleCsvInfo.AutoScheduleDisplayName;
                }
                else
                {
                    return !scheduleName.IsNullOrWhiteSpace() ? scheduleName : csvName;
                }
            }
        }

        /// <summary>
        /// For one machine, turns counts into time per date using each key's ProcessTimeMid divided
        /// by 60, then sums across all keys. A key with no matching cycle record contributes zero.
        /// For example, 100 planned and 30 completed at 120 gives CycleTime 200, RemainTime 140 and
        /// CompTime 60. The completed values must hold an entry for every key and date present in
        /// the planned values.
        /// </summary>
        private MonthlyData CalcMonthlyProcessTime(string mcId, ScheduleDataList scheduleData)
        {
            var retObj = new MonthlyData();

            var cycleTimeAnalysisInfos = CurrentCycleData.Where(x => x.McId.Equals(mcId)).ToList();

            var valueSche = scheduleData[mcId];
            var processCount = scheduleData.CompValues[mcId];

            foreach (var (key, value) in valueSche)
            {
                var matched = cycleTimeAnalysisInfos.FirstOrDefault(x => x.EqualsInfo(key));
                var pTime = matched?.ProcessTimeMid ?? 0.0;
                foreach (var (keyDt, dailyValue) in value)
                {
                    var compValue = processCount[key][keyDt];
                    // Remaining quantity is floored at zero, so over-completion never produces
                    // negative remaining time.
                    var remValue = Math.Max(dailyValue - compValue, 0.0);
                    retObj.CycleTime[keyDt] = retObj.CycleTime.ValueOrDefault(keyDt) + (dailyValue <= 0.0 ? 0.0 : dailyValue * pTime / 60.0);
                    retObj.RemainTime[keyDt] = retObj.RemainTime.ValueOrDefault(keyDt) + (remValue <= 0.0 ? 0.0 : remValue * pTime / 60.0);
                    retObj.CompTime[keyDt] = retObj.CompTime.ValueOrDefault(keyDt) + (compValue <= 0.0 ? 0.0 : compValue * pTime / 60.0);
                }
            }

            return retObj;
        }

        /// <summary>
        /// Returns true when the edit would leave the searched value unchanged. A machine or key
        /// missing from the schedule returns false. Such edits are still recorded by
        /// EditScheduleData, but GetEditedScheduleList skips them.
        /// </summary>
        private bool ContainsEditedSchedule(ScheduleEditedData scheduleEditedData)
        {
            var key = scheduleEditedData.ToScheduleKey();
            if (!CurrentScheduleData.Values.ContainsKey(scheduleEditedData.McId))
            {
                return false;
            }

            if (!CurrentScheduleData.Values[scheduleEditedData.McId].ContainsKey(key))
            {
                return false;
            }

            var valDic = CurrentScheduleData.Values[scheduleEditedData.McId][key];

            if (!valDic.ContainsKey(scheduleEditedData.Date) && scheduleEditedData.Count <= 0)
            {
                return true; // 予定情報がなく、変更後の値が0値の場合は、未変更と同じ値として扱う
            }

            if (!valDic.ContainsKey(scheduleEditedData.Date))
            {
                return false; // 元の値は無く変更後の値がプラスの場合は、未登録
            }

            // An exact comparison between the stored double and the edited count.
            return valDic[scheduleEditedData.Date].Equals(scheduleEditedData.Count);
        }

        /// <summary>
        /// Builds the first day of each month, stepping one month at a time from SpanStart. For
        /// example, a span from the first of January to the first of March gives three entries. The
        /// loop compares full dates, so the last month is included only when SpanEnd's day and time
        /// are not earlier than SpanStart's. The list is empty when SpanStart is after SpanEnd.
        /// </summary>
        internal List<DateTime> CreateDisplayDateList()
        {
            var retList = new List<DateTime>();
            for (var dtPtr = CurrentSearchedInfo.SpanStart; dtPtr <= CurrentSearchedInfo.SpanEnd; dtPtr = dtPtr.AddMonths(1))
            {
                retList.Add(new DateTime(dtPtr.Year, dtPtr.Month, 1));
            }

            return retList;
        }

        /// <summary>
        /// Keeps at most one entry per cell, matched by EqualsEditedInfo, and keeps only values
        /// that differ from the searched schedule. Setting a cell back to its original value
        /// deletes its override.
        /// </summary>
        internal void EditScheduleData(ScheduleEditedData scheduleEditedData)
        {
            if (ContainsEditedSchedule(scheduleEditedData))
            {
                var edited = EditedData.FirstOrDefault(x => x.EqualsEditedInfo(scheduleEditedData));
                if (edited != null)
                {
                    EditedData.Remove(edited);
                }

                return;
            }

            var editedSche = EditedData.FirstOrDefault(x => x.EqualsEditedInfo(scheduleEditedData));
            if (editedSche == null)
            {
                EditedData.Add(scheduleEditedData); // 存在しない場合は、生成した情報をそのまま登録する
            }
            else
            {
                editedSche.Count = scheduleEditedData.Count; // 変更前の値があれば、値のみを入れ替える
            }
        }

        internal void FormClosed()
        {
            // Writes the working settings back to the plugin's stored config.
            SoftConfig.CopyFrom(CurrentConfig);
        }

        /// <summary>
        /// With no edits, this returns the live CurrentScheduleData object itself. With edits, it
        /// copies the data and overlays each edit, skipping edits whose machine or key is not in
        /// the schedule.
        /// </summary>
        private ScheduleDataList GetEditedScheduleList()
        {
            if (EditedData.Count <= 0)
            {
                return CurrentScheduleData;
            }
            var scheduleData = new ScheduleDataList();
            scheduleData.CopyScheduleData(CurrentScheduleData);

            foreach (var editedData in EditedData)
            {
                var key = editedData.ToScheduleKey();

                if (!scheduleData.Values.ContainsKey(editedData.McId))
                {
                    continue;
                }
                if (!scheduleData[editedData.McId].ContainsKey(key))
                {
                    continue;
                }

                scheduleData[editedData.McId][key][editedData.Date] = editedData.Count;
                // An edited cell has its completed value reset to zero, so the whole edited count
                // is treated as remaining.
                scheduleData.CompValues[editedData.McId][key][editedData.Date] = 0.0;
            }

            return scheduleData;
        }

        /// <summary>
        /// Builds one LoadData per machine in the edited schedule. The load is planned time divided
        /// by (capacity × rate × operation days), times 100. For example, a capacity of 16 at the
        /// default rate of 0.85 gives 13.6; with 20 operation days and 272 planned, the load is 272
        /// / 272 × 100 = 100.
        /// </summary>
        internal LoadDataList GetLoadData()
        {
            var retObj = new LoadDataList();

            var scheduleData = GetEditedScheduleList();

            var mcList = scheduleData.Values.Keys.ToList();

            retObj.Initialize(mcList, _ => new LoadData());

            foreach (var mcId in mcList)
            {
                var monthlyData = CalcMonthlyProcessTime(mcId, scheduleData);

                // Throws when the machine is not in CurrentMcInfo, for example when DbMcs had no
                // record for a requested id.
                var mcCapa = CurrentMcInfo.First(x => x.McId.Equals(mcId)).ProcessCapacity;
                var mcRate = CurrentRateConfig.McIdOpeRatePair.ValueOrDefault(mcId, 0.85); // ベース設定が存在しない可能性があるため初期値を入れておく
                var mTime = mcCapa * mcRate;


                retObj[mcId].GraphData.MonthRemainCycleTime = monthlyData.RemainTime;
                retObj[mcId].GraphData.MonthCompCycleTime = monthlyData.CompTime;
                // Machines with no aggregate get an empty dictionary, not null.
                retObj[mcId].GraphData.MonthProcessTime = AggregateList.MonthlyProcessTime.ValueOrDefault(mcId, new Dictionary<DateTime, double>());
                var loadData = retObj[mcId];
                foreach (var (dtPtr, cTime) in monthlyData.CycleTime)
                {
                    // A capacity of zero or less yields a load of 0 instead of dividing by it.
                    if (mTime <= 0)
                    {
                        loadData[dtPtr] = 0;
                    }
                    else
                    {
                        // 月の稼働日数をベースに負荷を作成するのでCurrentRateConfigを使用する
                        loadData[dtPtr] = cTime / (mTime * CurrentRateConfig.GetOperationDays(dtPtr).ToDbl()) * 100.0;
                    }
                }

                var displayDateLst = CreateDisplayDateList();
                // Potential values and validation are run over every display month, including
                // months that have no schedule entries.
                loadData.GraphData.CalcPotentialList(displayDateLst, mTime, CurrentRateConfig);
                loadData.GraphData.ValidateGraphData(displayDateLst);
            }

            return retObj;
        }

        /// <summary>
        /// Returns the unedited schedule; edits in EditedData are not applied.
        /// </summary>
        public ScheduleDataList GetMonthlyData()
        {
            return CurrentScheduleData;
        }

        /// <summary>
        /// Produces one OperationRateData per shift type; each one's monthly capability depends on
        /// the config and the shift, not on the machine. For each machine, planned time is
        /// CycleTime (not ProcessTimeMid) × count / 60, summed per display month. The result is
        /// (planned − capability) / operation days / shift factor. For example, 300 planned against
        /// 272 capability over 20 days with factor 2 gives 28 / 20 / 2 = 0.7.
        /// </summary>
        internal OperationRateDataList GetOperationRateData(LoadOperationRateConfig config)
        {
            var scheduleData = GetEditedScheduleList();
            var retObj = new OperationRateDataList();
            retObj.Initialize(ShiftTypeMixin.GetAll(),
                x => new OperationRateData
                {
                    MonthlyCapabilities = CalcMonthlyCapabilities(config, x),
                });

            var mcList = scheduleData.Values.Keys.ToList();
            retObj.ForEach((x, y) =>
            {
                y.Initialize(mcList, a => new Dictionary<DateTime, double>());
            });

            foreach (var mcId in mcList)
            {
                var cycleTimeAnalysisInfos = CurrentCycleData.Where(x => x.McId.Equals(mcId)).ToList();

                var valueSche = scheduleData[mcId];

                var monthlyCycleTime = new Dictionary<DateTime, double>();
                // Every display month starts at zero, so months with no schedule still get a
                // result row.
                monthlyCycleTime.Initialize(CreateDisplayDateList(), x => 0.0);
                // 月ごと・個数ごと・稼働可能時間・稼働設定時間を出す。
                foreach (var (scKey, dt) in valueSche)
                {
                    var matchedInfo = cycleTimeAnalysisInfos.FirstOrDefault(x => x.EqualsInfo(scKey));
                    var cTime = matchedInfo?.CycleTime ?? 0.0;
                    // Only counts stored under the month-start keys of the display list are
                    // summed; counts under any other date are ignored.
                    foreach (var cDate in CreateDisplayDateList())
                    {
                        var schcount = dt.ValueOrDefault(cDate);
                        if (schcount <= 0)
                        {
                            // データがないものは取得しない
                            continue;
                        }
                        // 月ごとの稼動時間
                        var exeTime = cTime * schcount / 60.0;
                        if (exeTime.IsValue())
                        {
                            monthlyCycleTime[cDate] += exeTime;
                        }
                    }
                }

                foreach (var shiftType in ShiftTypeMixin.GetAll())
                {
                    var rateData = retObj[shiftType];
                    foreach (var item in monthlyCycleTime)
                    {
                        var date = item.Key;
                        rateData[mcId][date] = (item.Value - rateData.MonthlyCapabilities[date]) / config.GetOperationDays(date) / shiftType.GetCalcValue();
                    }
                }
            }

            return retObj;
        }

        public void Init()
        {
            // Loads the machine list behind a progress display; SearchSchedule depends on it.
            Skin.Progress(ResStr(1), () =>
            {
                DbMcs = Viewer.GetMachineInfos(false, false, true, false, true);
            });
        }

        /// <summary>
        /// Removes the date columns created by any earlier call, then adds one column per display
        /// month. Each column is named clm{index}{suffix}, and its Tag holds the month date. For
        /// example, three months with the suffix A give clm0A, clm1A and clm2A, and dateColumnList
        /// ends up keyed by those month dates.
        /// </summary>
        internal void InitializeColumn(Dictionary<DateTime, DataGridViewColumn> dateColumnList, KmDataGridView dgv, bool isNumeric, int colSize = 100, string clmOptStr = "")
        {
            var displayDateList = CreateDisplayDateList();
            foreach (var item in dateColumnList)
            {
                dgv.Columns.Remove(item.Value);
            }
            dateColumnList.Clear();
            var indexCount = 0;
            foreach (var item in displayDateList)
            {
                var column = isNumeric ? new DataGridViewNumericColumn() : new DataGridViewTextBoxColumn();
                column.Name = $"clm{indexCount}{clmOptStr}";
                column.HeaderText = item.ToYYYYMM(false);
                column.Tag = item;
                column.Width = colSize;
                column.FillWeight = 1.0F;
                dgv.Columns.Add(column);
                dateColumnList.Add(item, column);
                indexCount++;
            }
        }

        public bool IsChangeEditedInfo()
        {
            // Reports no change only when there are no edits and nothing has been read or saved
            // yet. In every other case it compares the snapshot with the current search and edits.
            if (EditedData.Count <= 0 && BefoLoadSaveInfo.IsDefault())
            {
                return false;
            }

            return BefoLoadSaveInfo.EqualsInfo(CurrentSearchedInfo, EditedData).Not();
        }

        /// <summary>
        /// Re-runs the search with the machines and span stored in the file, after the user
        /// confirms. A schedule id that no longer exists shows a message and returns false. The CSV
        /// record is passed to SearchSchedule directly, so the ScheduleId left unset in the search
        /// condition is not used to find the schedule.
        /// </summary>
        private bool LoadScheduleData(ScheduleEditedDataList data)
        {
            var scheduleCsv = Viewer.Service.GetProductionScheduleCsvInfos().FirstOrDefault(x => x.Id.Equals(data.ScheduleId));
            if (scheduleCsv == null)
            {
                MsgBox.Show(string.Format(ResStr(9), data.ScheduleName));
                return false;
            }

            var searchCond = new LoadDistributeConfig();
            searchCond.McIds = new List<string>(data.McIds);
            searchCond.SpanStart = data.SpanStart;
            searchCond.SpanEnd = data.SpanEnd;

            var msgRet = MsgBox.Show(string.Format(ResStr(10), data.ScheduleName), ResStr(11), MsgBoxButtons.OkCancel);
            if (msgRet.IsNotOk())
            {
                return false;
            }

            if (SearchSchedule(searchCond, false, scheduleCsv).Not())
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Reads saved edits. When the file's search settings differ from the current ones, this
        /// first re-searches using them. That search clears EditedData, so the file's edits must be
        /// loaded after it, as they are here, and only then is the snapshot taken.
        /// </summary>
        public bool ReadEditData(string path)
        {
            var readData = new ScheduleEditedDataList();
            if (readData.Read(path).Not())
            {
                return false;
            }
            if (readData.EqualsLoadConfig(CurrentSearchedInfo).Not())
            {
                if (LoadScheduleData(readData).Not())
                {
                    return false;
                }
            }

            EditedData.Clear();
            EditedData.AddRange(readData.EditList);
            BefoLoadSaveInfo = new LoadSaveInfo(CurrentSearchedInfo, EditedData);
            CurrentConfig.CopyFromLoadConfig(readData);
            return true;
        }

        /// <summary>
        /// Looks up a numbered resource string under this class's name.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(LoadDistributeSeq), no);
        }

        /// <summary>
        /// Saves a copy of the edit list together with the current search settings. The snapshot is
        /// updated only when the write succeeds, so after a failed save IsChangeEditedInfo still
        /// compares against the previous snapshot.
        /// </summary>
        public bool SaveEditedDataToFile(string path)
        {
            var writeData = new ScheduleEditedDataList
            {
                EditList = EditedData.ToList(),
                ScheduleName = CurrentSearchedInfo.ScheduleName
            };
            writeData.CopyFromLoadConfig(CurrentSearchedInfo);
            var retResult = writeData.Write(path);
            if (retResult)
            {
                BefoLoadSaveInfo = new LoadSaveInfo(CurrentSearchedInfo, EditedData);
            }

            return retResult;
        }

        /// <summary>
        /// Filters by the ids in CurrentMcInfo, so CurrentMcInfo must already hold the searched
        /// machines; SearchSchedule assigns it before calling this.
        /// </summary>
        private List<CycleTimeAnalysisInfo> SearchCycleTimeAnalysisData()
        {
            var condition = new CycleTimeAnalysisSearchCondition
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = CurrentMcInfo.Select(x => x.McId).ToList(),
            };
            var cycleTimeAnalysisInfos = Viewer.Service.SearchCycleTimeAnalysisInfos(condition);
            return cycleTimeAnalysisInfos;
        }

        /// <summary>
        /// Picks the schedule from csvInfo, otherwise from a selection dialog, otherwise by
        /// config.ScheduleId. With no schedule found it returns false without touching search
        /// state. The caller's config receives the chosen schedule's id and name. Inside the
        /// progress display, the order matters: CurrentMcInfo feeds the cycle search, and
        /// CurrentSearchedInfo and CurrentCycleData feed the merge and aggregate steps. When an
        /// exception reaches the catch, fields assigned before it keep their new values.
        /// </summary>
        internal bool SearchSchedule(LoadDistributeConfig config, bool scheduleSelectEnabled = true, ProductionScheduleCsvInfo csvInfo = null)
        {
            try
            {
                ProductionScheduleCsvInfo targetInfo;
                if (csvInfo == null)
                {
                    if (scheduleSelectEnabled)
                    {
                        targetInfo = SelectCsvInfo(_Form);
                    }
                    else
                    {
                        targetInfo = Viewer.Service.GetProductionScheduleCsvInfos().FirstOrDefault(x => x.Id.Equals(config.ScheduleId));
                    }

                    if (targetInfo == null)
                    {
                        return false;
                    }
                }
                else
                {
                    targetInfo = csvInfo;
                }


                var args = new GetAutomaticProductionDataArgs
                {
                    StartSpan = config.SpanStart,
                    EndSpan = config.SpanEnd,
                    TargetIsNewest = false,
                    TargetMcId = new List<string>(config.McIds),
                };

                config.ScheduleId = args.TargetScheduleId = targetInfo.Id;
                config.ScheduleName = targetInfo.CsvName;
                _scheduleCsvInfo = targetInfo;
                Skin.Progress(ResStr(6), pg =>
                {
                    var taskId = Viewer.Service.SearchScheduleData(args);
                    var scheduleData = Viewer.Service.WaitSearchScheduleData(taskId);
                    // Drops machines that were not requested. The keys are copied with ToList
                    // before removal, so the collection is not changed while it is being
                    // enumerated.
                    scheduleData.Values.Keys.Where(x => config.McIds.Any(y => y.Equals(x)).Not()).ToList().ForEach(x =>
                    {
                        scheduleData.Values.Remove(x);
                    });
                    EditedData.Clear();
                    CurrentMcInfo = DbMcs.Where(x => config.McIds.Contains(x.McId)).Select(x => x.CloneAndCast<MachineInfo>()).ToList();
                    CurrentSearchedInfo.CopyFrom(config);

                    pg.Message = ResStr(7);
                    CurrentCycleData = SearchCycleTimeAnalysisData();
                    scheduleData = MergeScheduleData(scheduleData);
                    CurrentScheduleData = scheduleData;
                    pg.Message = ResStr(12);
                    AggregateList = SearchDayAggregate();
                    DataSearched = true;

                    CurrentRateConfig.ValidateRateConfig(config.McIds);
                });

                return true;
            }
            catch (Exception ex)
            {
                SetErr(ex);
                MsgBox.Show(string.Format(ResStr(8), ex.Message));
                return false;
            }
        }

        /// <summary>
        /// The date range runs from the first day of the start month to one millisecond before the
        /// month after the end month. For example, an end month of March gives a ToDate one
        /// millisecond before the first of April.
        /// </summary>
        private DayAggregateList SearchDayAggregate()
        {
            var retObj = new DayAggregateList();

            var config = CurrentSearchedInfo;
            var condition = new AggregateSearchCondition
            {
                SortColumn = nameof(Aggregate.AggregateFrom),
                FromDate = new DateTime(config.SpanStart.Year, config.SpanStart.Month, 1),
                ToDate = new DateTime(config.SpanEnd.Year, config.SpanEnd.Month, 1).AddMonths(1).AddMilliseconds(-1),

                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string>(config.McIds),
                SelectedAggregateType = AggregateType.Qdc,
            };

            var items = Viewer.Service.SearchDwhAggregate(condition, int.MaxValue, 0);
            retObj.SetData(items.ResultList, CreateDisplayDateList());

            return retObj;
        }

        /// <summary>
        /// For each searched machine that has cycle records, adds zero-filled planned and completed
        /// rows for every display month, for each cycle record with no matching schedule key. A
        /// machine with no schedule rows is first given empty dictionaries so that it can receive
        /// these rows. Machines without cycle records are left as fetched.
        /// </summary>
        private ScheduleDataList MergeScheduleData(ScheduleDataList scheduleData)
        {
            var checkPartsNums = new Dictionary<string, string>();
            var displayDateList = CreateDisplayDateList();
            foreach (var mcId in CurrentSearchedInfo.McIds)
            {
                var cycleTimeAnalysisInfos = CurrentCycleData.Where(x => x.McId.Equals(mcId)).ToList();
                if (!cycleTimeAnalysisInfos.Any())
                {
                    continue;
                }

                if (scheduleData.Values.ContainsKey(mcId).Not())
                {
                    // サブルーチンの予定を設定するために登録する。
                    scheduleData.Values[mcId] = new Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>();
                    scheduleData.CompValues[mcId] = new Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>();
                }

                var valueSche = scheduleData[mcId];
                var processCount = scheduleData.CompValues[mcId];

                foreach (var cycleTimeAnalysisInfo in cycleTimeAnalysisInfos)
                {
                    var scKey = cycleTimeAnalysisInfo.ToScheduleKey();
                    // Matching uses KeyEqualIgnoreHyphen, so a cycle record equivalent to an
                    // existing key adds no second row.
                    if (valueSche.Any(x => KeyEqualIgnoreHyphen(x.Key, scKey)).Not())
                    {
                        // サイクルタイム情報があるが、予定情報がないものは生成しておく
                        valueSche[scKey] = new Dictionary<DateTime, double>();
                        valueSche[scKey].Initialize(displayDateList, x => 0.0);
                        processCount[scKey] = new Dictionary<DateTime, double>();
                        processCount[scKey].Initialize(displayDateList, x => 0.0);

                        // Part numbers treated as equal by EqualsPartsNum share the first spelling
                        // stored. A later non-empty part name replaces an earlier one, and an
                        // empty name never clears one.
                        if (checkPartsNums.Any(x => PartsNumSeq.EqualsPartsNum(x.Key, scKey.PartsNum)).Not())
                        {
                            checkPartsNums[scKey.PartsNum] = "";
                        }
                        if (!cycleTimeAnalysisInfo.PartsName.IsNullOrEmpty())
                        {
                            var key = checkPartsNums.First(x => PartsNumSeq.EqualsPartsNum(x.Key, scKey.PartsNum)).Key;
                            checkPartsNums[key] = cycleTimeAnalysisInfo.PartsName;
                        }
                    }
                }
            }

            // Copies the collected part numbers into PartsNumNameSet using the same rules: an
            // equivalent existing key is reused, and only non-empty names overwrite.
            foreach (var (pNum, mc) in checkPartsNums)
            {
                if (scheduleData.PartsNumNameSet.Any(x => PartsNumSeq.EqualsPartsNum(x.Key, pNum)).Not())
                {
                    scheduleData.PartsNumNameSet[pNum] = "";
                }

                if (!mc.IsNullOrEmpty())
                {
                    var key = scheduleData.PartsNumNameSet.First(x => PartsNumSeq.EqualsPartsNum(x.Key, pNum)).Key;
                    scheduleData.PartsNumNameSet[key] = mc;
                }
            }

            return scheduleData;
        }

        /// <summary>
        /// When both keys use a main program, they compare by main program name, ignoring case. In
        /// every other case, including when only one key uses a main program, they compare by part
        /// number through EqualsPartsNum and by process name, ignoring case.
        /// </summary>
        public bool KeyEqualIgnoreHyphen(ScheduleDataKey src, ScheduleDataKey other)
        {
            if (src.UseMainProgram() && other.UseMainProgram())
            {
                return src.MainProgramName.EqualsIgnoreCase(other.MainProgramName);
            }
            else
            {
                return PartsNumSeq.EqualsPartsNum(src.PartsNum, other.PartsNum)
                    && src.ProcessName.EqualsIgnoreCase(other.ProcessName);
            }
        }

        private ProductionScheduleCsvInfo SelectCsvInfo(IWin32Window owner)
        {
            // SelectedItem is read before the using block disposes the dialog. A null result is
            // handled by the caller.
            using (var dlg = new ProductionScheduleCsvEditForm(false, false))
            {
                dlg.ShowDialog(owner);
                return dlg.SelectedItem;
            }
        }

        public void Show()
        {
            // Resets the working settings from the stored ones each time the form is shown.
            CurrentConfig.CopyFrom(SoftConfig);
            Viewer.AddChildForm(_Form);
        }

        /// <summary>
        /// Same as Show, but also loads the given search settings and flags the form to search when
        /// it loads.
        /// </summary>
        public void ShowAndSearch(LoadDistributeConfig config)
        {
            CurrentConfig.CopyFrom(SoftConfig);
            CurrentConfig.CopySearchData(config);
            _Form.DoLoadSearch = true;
            Viewer.AddChildForm(_Form);
        }

        /// <summary>
        /// Turns imported values into edits against the unedited schedule. Machines and keys not
        /// found in it are ignored. Each edit uses the matched schedule key's own spelling, and its
        /// count is converted with ToInt. For example, an original 100 and an imported 120 give an
        /// edit with count 120. The result replaces every existing edit, so earlier manual edits
        /// are dropped.
        /// </summary>
        public void MergeExcelData(ScheduleDataList excelData)
        {
            var mcIds = excelData.Values.Keys.ToList();
            var newEditData = new List<ScheduleEditedData>();
            var displayDateList = CreateDisplayDateList();
            foreach (var mcId in mcIds)
            {
                if (CurrentScheduleData.Values.ContainsKey(mcId).Not())
                {
                    continue;
                }

                var valueSche = CurrentScheduleData[mcId];

                foreach (var (scKey, dailyValue) in excelData[mcId])
                {
                    if (valueSche.Any(x => KeyEqualIgnoreHyphen(x.Key, scKey)).Not())
                    {
                        continue;
                    }
                    var matched = valueSche.FirstOrDefault(x => KeyEqualIgnoreHyphen(x.Key, scKey));
                    var matchKey = matched.Key;
                    var matchDic = matched.Value;
                    foreach (var edDate in displayDateList)
                    {
                        if (dailyValue.ContainsKey(edDate).Not())
                        {
                            continue;
                        }

                        var matchDailyvalue = matchDic.ValueOrDefault(edDate);
                        // Values nearly equal to the original produce no edit, which keeps
                        // EditedData limited to real differences.
                        if (dailyValue[edDate].NearlyEquals(matchDailyvalue))
                        { // 変更なし
                            continue;
                        }

                        var scheEdData = new ScheduleEditedData
                        {
                            Date = edDate,
                            Count = dailyValue[edDate].ToInt(),
                            McId = mcId,
                            ScheduleId = CurrentSearchedInfo.ScheduleId,
                            MainProgramName = matchKey.MainProgramName,
                            ProcessName = matchKey.ProcessName,
                            PartsNum = matchKey.PartsNum,
                        };
                        newEditData.Add(scheEdData);
                    }
                }
            }
            EditedData.Clear();
            EditedData.AddRange(newEditData);
        }

        /// <summary>
        /// Returns every day of targetDate's month, starting at midnight on the first. For example,
        /// February of a leap year gives 29 entries.
        /// </summary>
        public List<DateTime> GetMonthDayList(DateTime targetDate)
        {
            var monthDayCnt = DateTime.DaysInMonth(targetDate.Year, targetDate.Month);
            var retList = new List<DateTime>();
            for (var ii = 0; ii < monthDayCnt; ii++)
            {
                retList.Add(new DateTime(targetDate.Year, targetDate.Month, 1).AddDays(ii));
            }

            return retList;
        }

        /// <summary>
        /// Creates one child per searched machine, with one daily entry per day of the month. A
        /// machine missing from the edited schedule gets an empty schedule, so its target time is
        /// zero.
        /// </summary>
        internal ResultGraphData GetResultGraphData(DateTime targetDate)
        {
            var retObj = new ResultGraphData();
            var dayList = GetMonthDayList(targetDate);
            retObj.GraphData.Initialize(CurrentSearchedInfo.McIds, x =>
            {
                var childdt = new ResultGraphChildData();
                childdt.Initialize(dayList, b => new ResultGraphDailyData());
                return childdt;
            });

            var editList = GetEditedScheduleList();

            foreach (var (item, childDt) in retObj.GraphData)
            {
                var schedule = editList.Values.ContainsKey(item) ? editList.Values[item] : new Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>();
                CalcChildGraphData(item, childDt, targetDate, schedule);
            }


            return retObj;
        }

        /// <summary>
        /// The capacity here uses a default rate of 1.0 when the machine has none, whereas
        /// GetLoadData defaults to 0.85. An unknown machine gets a capacity of 0. The target time
        /// is the scheduled time for targetDate divided by operation days. Days are then walked in
        /// order to build running totals. For example, with a target of 10 and a capacity of 13.6,
        /// day 3 has LoadSum 30 and McCapacitySum 40.8.
        /// </summary>
        private void CalcChildGraphData(string mcId, ResultGraphChildData childData, DateTime targetDate, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>> schedule)
        {
            var opeRt = CurrentRateConfig.McIdOpeRatePair.ValueOrDefault(mcId, 1.0);
            var mcCapacity = CurrentMcInfo.FirstOrDefault(x => x.McId.Equals(mcId))?.ProcessCapacity ?? 0.0;
            childData.McCapacity = opeRt * mcCapacity;
            var mcCycleTimeData = CurrentCycleData.Where(x => x.McId.Equals(mcId)).ToList();
            var tarDays = CurrentRateConfig.GetOperationDays(targetDate).ToDbl();
            var tarProcessTime = GetProductionTime(targetDate, schedule, mcCycleTimeData);
            childData.TargetProcessTime = tarProcessTime / tarDays;

            var befDailyData = new ResultGraphDailyData();
            var prdTimeDict = AggregateList.ValueOrDefault(mcId) ?? new Dictionary<DateTime, DayAggregateInfo>();
            // Each day adds onto the previous day's totals, so the keys must be walked in date
            // order; the first day adds onto a freshly created entry.
            foreach (var dayDt in childData.Keys.OrderBy(x => x).ToList())
            {
                var matchGraphData = childData[dayDt];
                var prdTime = prdTimeDict.ValueOrDefault(dayDt)?.ProcessTime ?? 0.0;
                matchGraphData.ProcessTime = prdTime;
                matchGraphData.ProcessTimeSum = befDailyData.ProcessTimeSum + prdTime;
                matchGraphData.LoadSum = befDailyData.LoadSum + childData.TargetProcessTime;
                matchGraphData.McCapacitySum = befDailyData.McCapacitySum + childData.McCapacity;
                befDailyData = matchGraphData;
            }
        }

        /// <summary>
        /// Sums ProcessTimeMid × count / 60 over the schedule's keys. A null or empty schedule
        /// returns 0, and a key with no cycle record adds 0. Counts are matched only when their
        /// DateTime equals targetDate exactly.
        /// </summary>
        private static double GetProductionTime(DateTime targetDate, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>> schedule, List<CycleTimeAnalysisInfo> mcCycleTimeData)
        {
            if (schedule.IsNullOrEmpty())
            {
                return 0.0;
            }

            var ret = 0.0;
            foreach (var (key, dt) in schedule)
            {
                var cTime = mcCycleTimeData.FirstOrDefault(x => x.EqualsInfo(key))?.ProcessTimeMid ?? 0.0;
                if (dt.ContainsKey(targetDate).Not())
                {
                    continue;
                }

                ret += cTime * dt[targetDate] / 60.0;
            }

            return ret;
        }

        /// <summary>
        /// Per-date sums filled by CalcMonthlyProcessTime. CycleTime equals RemainTime plus
        /// CompTime only when no key completed more than it planned.
        /// </summary>
        private class MonthlyData
        {
            public Dictionary<DateTime, double> CycleTime { get; set; } = new Dictionary<DateTime, double>();
            public Dictionary<DateTime, double> RemainTime { get; set; } = new Dictionary<DateTime, double>();
            public Dictionary<DateTime, double> CompTime { get; set; } = new Dictionary<DateTime, double>();
        }
    }
}
