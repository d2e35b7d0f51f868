/*
 * Turns a selected improvement ("kaizen") function into an action on the viewer for the current
 * step sequence. GetFuncs picks which function types apply to the displayed graph type and the
 * first current machine. Each KaizenFunc then exposes one handler through Action. Most handlers
 * read the sequence's config (machines, date range, tool, process) and open a viewer form, a chart
 * or a help page. Several handlers first choose a representative past process. They try the
 * process-end records, then fall back to the process-start records, and some then fall back to a
 * monthly time chart.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KMLib;
using EvlaTix.KMV;
using EvlaTix.KMVL;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Forms;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.KaizenApp
{
    internal class KaizenFunc
    {
        /// <summary>
        /// Relative document paths passed to Program.Viewer.ShowBbs by the three improvement-manual
        /// handlers below.
        /// </summary>
        const string AirCutImprovementUrl = "wp-content/uploads/2021/07/welding-robot-potential-improvement-manual_air-cut-improvement.pdf";
        const string SearchSpeedUrl = "wp-content/uploads/2021/07/welding-robot-potential-improvement-manual_search-speed-improvement.pdf";
        const string PositionerParallelUrl = "wp-content/uploads/2021/07/welding-robot-potential-improvement-manual_positioner-parallel-improvement.pdf";
        /// <summary>
        /// Not const because its value comes from a RemoveWPipe call, which runs when each instance
        /// is created.
        /// </summary>
        string WelderErrorImprovementUrl = "||2021/12/09/エラー改善事例||".RemoveWPipe();
        /// <summary>
        /// Selects which handler Action returns; GetFuncs sets it once per created instance.
        /// </summary>
        public KaizenFuncType Type { get; set; }
        /// <summary>
        /// Maps Type to its handler method. TimeBasedMaintenance maps to a lambda that does
        /// nothing, so choosing it has no effect. Any type without a case throws
        /// ArgumentOutOfRangeException, so adding an enum value needs a case here as well.
        /// </summary>
        public Action<KaizenStepSeq> Action
        {
            get
            {
                switch (Type)
                {
                    case KaizenFuncType.ProcessingReduction:
                        return ProcessingReduction;
                    case KaizenFuncType.M0Reduction:
                        return M0Reduction;
                    case KaizenFuncType.AlternativeSearch:
                        return AlternativeSearch;
                    case KaizenFuncType.HighEfficiencyTool:
                        return HighEfficiencyTool;
                    case KaizenFuncType.ProductionPlan:
                        return ShowProductionPlan;
                    case KaizenFuncType.TimeBasedMaintenance:
                        return (config => { return; });
                    case KaizenFuncType.CreateAlarmReport:
                        return CreateAlarmReport;
                    case KaizenFuncType.ProcessingReductionEqualize:
                        return ProcessingReductionEquals;
                    case KaizenFuncType.ProcessDataOverlap:
                        return ProcessDataOverlap;
                    case KaizenFuncType.ImprovementExamples:
                        return ImprovementExamples;
                    case KaizenFuncType.ImprovementAirCut:
                        return ShowAirCutImprovementUrl;
                    case KaizenFuncType.ImprovementSearch40:
                        return ShowSearchSpeedUrl;
                    case KaizenFuncType.ImprovementPositionerParallel:
                        return ShowPositionerParallelUrl;
                    case KaizenFuncType.OutChipFragmentPrg:
                        return OutChipFragmentPrg;
                    case KaizenFuncType.ImprovementWelderError:
                        return ShowWelderErrorImprovementUrl;
                    case KaizenFuncType.CalcHobCondition:
                        return ShowCalcHobCondition;
                    case KaizenFuncType.ChatterSuppressionProgram:
                        return ShowChatterSuppressionProgram;
                    case KaizenFuncType.ShowCuttingConditionDb:
                        return ShowCuttingConditionDb;
                }
                throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Opens the cutting-condition database form, with filters preset from the current config,
        /// inside a progress display.
        /// </summary>
        private void ShowCuttingConditionDb(KaizenStepSeq seq)
        {
            Skin.Progress(ResStr(9), () =>
            {
                var searchCondition = new LatestCuttingConditionSearchCondition();

                bool searchToolCategory = false;
                // A tool category filter is added only when the config holds a valid tool and the
                // first current machine's tool list can be read. The tool's category must also be
                // found in the known tool infos.
                if (seq.Config.ToolInfo.IsInvalid.Not())
                {
                    if (Program.Viewer.DbManager.ReadTools(seq.Config.CurrentMcIds.FirstOrDefault(), out Tools tools))
                    {
                        Tool tool = tools.First.Find(seq.Config.ToolInfo.ToolNo);
                        ToolCategory category = Program.Viewer.DbManager.ToolInfos.FindCategory(tool.ToolCategory);
                        if (category != null)
                        {
                            searchCondition.SelectedMajorCategoryList.Enabled = true;
                            searchCondition.SelectedMajorCategoryList.Info = new List<int>() { category.No };
                            searchToolCategory = true;
                        }
                    }
                }


                bool searchMaterial = false;
                // A non-empty material in the process info adds a material filter.
                if (seq.Config.ProcessInfo.Material.IsNullOrEmpty().Not())
                {
                    searchCondition.MaterialFilterEnabled = true;
                    searchCondition.SelectedMaterialList = new List<string>() { seq.Config.ProcessInfo.Material };
                    searchMaterial = true;
                }

                // The machine-ID filter is used only as a fallback when neither the tool category
                // nor the material filter was set. With either of those set, results are not
                // limited to the current machines.
                if (searchToolCategory.Not() && searchMaterial.Not())
                {
                    searchCondition.McIdFilterEnabled = true;
                    searchCondition.SelectedMcIdList = seq.Config.CurrentMcIds;
                }

                // Results are sorted newest first by process begin date, and both bounds are cut
                // to whole dates.
                searchCondition.SortColumn = "ProcessBeginDate";
                searchCondition.Acending = false;
                searchCondition.ToDate = seq.Config.ToDate.Date;
                searchCondition.FromDate = seq.Config.FromDate.Date;
                Program.Viewer.ShowCuttingConditionDbForm(searchCondition, true);
            });
        }

        /// <summary>
        /// Opens the chatter-suppression form for the first current machine at a representative
        /// process start time. The end-based pick is tried first; the start-based pick is used when
        /// that returns the default DateTime.
        /// </summary>
        private void ShowChatterSuppressionProgram(KaizenStepSeq seq)
        {
            DateTime targetTime = GetTargetProcess(seq);
            if (targetTime.IsDefault())
            {
                targetTime = GetTargetProcessFromStart(seq);
            }

            ChatterSuppressionOpenConfig config = new ChatterSuppressionOpenConfig();
            config.ProcessBeginDate = targetTime;
            config.McId = seq.CurrentMcs.First().McId;
            Program.Viewer.ShowChatterSuppressionForm(config);
        }

        /// <summary>
        /// Same target-time lookup as the chatter-suppression handler, then opens the hob-condition
        /// calculator for the first current machine.
        /// </summary>
        private void ShowCalcHobCondition(KaizenStepSeq seq)
        {
            DateTime targetTime = GetTargetProcess(seq);
            if (targetTime.IsDefault())
            {
                targetTime = GetTargetProcessFromStart(seq);
            }

            // Reached when neither lookup found a process in the configured range; a message is
            // shown.
            if (targetTime == new DateTime())
            {
                MsgBox.Show(ResStr(8));
            }

            CalcHobConditionOpenConfig config = new CalcHobConditionOpenConfig();
            config.McInfo = seq.CurrentMcs.First();
            config.ProcessBeginDate = targetTime;
            Program.Viewer.ShowCalcHobCondition(config);
        }

        /// <summary>
        /// Runs a handler chosen by the condition's data type instead of by Type. The condition's
        /// ProcessInfo is copied into the config first so the handler's searches use that process.
        /// Only the chatter-suppression and mass-production-complete data types are handled; any
        /// other throws.
        /// </summary>
        public void DoActionFromCondition(KaizenStepSeq seq, KaizenCondition cond)
        {
            seq.Config.ProcessInfo = cond.ProcessInfo;
            switch (cond.TargetDataType)
            {
                case GraphDataType.ChatterSuppression:
                    ImprovementExamples(seq);
                    break;
                case GraphDataType.MassProductionComplete:
                    ProcessingReductionEquals(seq);
                    break;
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Opens the chip-fragmentation form for the first current machine over the configured
        /// from/to range, with the dates passed unchanged.
        /// </summary>
        private void OutChipFragmentPrg(KaizenStepSeq obj)
        {
            ChipFragmentCondition chipFragmentCondition = new ChipFragmentCondition();
            chipFragmentCondition.McInfo = obj.CurrentMcs.First();
            chipFragmentCondition.SearchStart = obj.Config.FromDate;
            chipFragmentCondition.SearchEnd = obj.Config.ToDate;
            Program.Viewer.ShowChipFragmentForm(chipFragmentCondition);
        }

        public void ShowAirCutImprovementUrl(KaizenStepSeq obj)
        {
            Program.Viewer.ShowBbs(AirCutImprovementUrl);
        }

        public void ShowPositionerParallelUrl(KaizenStepSeq obj)
        {
            Program.Viewer.ShowBbs(PositionerParallelUrl);
        }

        public void ShowSearchSpeedUrl(KaizenStepSeq obj)
        {
            Program.Viewer.ShowBbs(SearchSpeedUrl);
        }

        /// <summary>
        /// Opens the viewer's improvement-examples page; the step sequence is not used.
        /// </summary>
        private void ImprovementExamples(KaizenStepSeq obj)
        {
            Program.Viewer.ShowExampleUrl();
        }

        void ShowWelderErrorImprovementUrl(KaizenStepSeq obj)
        {
            Program.Viewer.ShowBbs(WelderErrorImprovementUrl);
        }

        /// <summary>
        /// Opens the cut-result overlay for the first current machine and the configured process.
        /// The tool number becomes Tool.InvalidNo when the config's tool is invalid. The selected
        /// begin date is the end of the range, and the overlay is capped at 20 results.
        /// </summary>
        void ProcessDataOverlap(KaizenStepSeq obj)
        {
            int toolNo = obj.Config.ToolInfo.IsInvalid ? Tool.InvalidNo : obj.Config.ToolInfo.ToolNo;
            CutResultOverlayConfig config = new CutResultOverlayConfig()
            {
                TargetMc = obj.CurrentMcs.FirstOrDefault(),
                TargetProcess = obj.Config.ProcessInfo.ToPipeProcessInfo(),
                BeginDate = obj.Config.FromDate,
                EndDate = obj.Config.ToDate,
                SelectedBeginDate = obj.Config.ToDate,
                MaxCount = 20,
                ToolNo = toolNo,
            };

            Program.Viewer.ShowCutResultOverlay(config);
        }

        /// <summary>
        /// Opens the alternative-machine search for the first configured machine ID; First throws
        /// when the list is empty.
        /// </summary>
        private void AlternativeSearch(KaizenStepSeq obj)
        {
            Program.Viewer.ShowSearchAlternativeMcForm(obj.Config.CurrentMcIds.First());
        }

        /// <summary>
        /// Writes an alarm report file for the current machines and date range. The user picks the
        /// target .xlsx path, defaulting to a timestamped name under the document path. Cancelling
        /// the dialog (empty result) returns before anything is searched.
        /// </summary>
        private static void CreateAlarmReport(KaizenStepSeq seq)
        {
            try
            {
                var config = seq.Config;
                string selectedWriteFile = KmSaveFileDialog.ShowAndOpen(Program.Viewer.MainForm, "xlsx", Program.Viewer.DocPath + "\\AlarmReport_" + DateTime.Now.ToYYMMDD_HHMMSS(true) + ".xlsx");
                if (selectedWriteFile.IsNullOrEmpty()) { return; }
                Skin.Progress(ResStr(1), () =>
                {
                    var conditionAlarm = new AlarmSearchCondition()
                    {
                        SortColumn = "AlarmStartDate",
                        McIdFilterEnabled = true,
                        SelectedMcIdList = config.CurrentMcIds,
                        ToDate = config.ToDate.Date,
                        FromDate = config.FromDate.Date,
                    };

                    // int.MaxValue with offset 0 requests every matching alarm in one page.
                    var alarms = Program.Viewer.Service.SearchDwhAlarm(conditionAlarm, int.MaxValue, 0).ResultList;
                    // Alarms with the same start date and the same content count as duplicates,
                    // and only one of each is kept.
                    alarms = alarms.Distinct((x, y) => x.AlarmStartDate.Equals(y.AlarmStartDate) && x.AlarmContent.Equals(y.AlarmContent)).ToList();

                    // Non-operating aggregates over the same machines and dates are fetched for
                    // the report together with the alarms.
                    var conditionAggregate = new AggregateSearchCondition()
                    {
                        SortColumn = "AggregateFrom",
                        McIdFilterEnabled = true,
                        SelectedMcIdList = config.CurrentMcIds,
                        SelectedAggregateType = AggregateType.IsNotOperating,
                        ToDate = config.ToDate.Date,
                        FromDate = config.FromDate.Date,
                    };
                    var aggregates = Program.Viewer.Service.SearchDwhAggregate(conditionAggregate, int.MaxValue, 0).ResultList;

                    Program.Viewer.OutputDwhAlarmData(seq.CurrentMcs, alarms, aggregates, selectedWriteFile, seq.Config.Step3Graph.AlarmInfo, conditionAlarm);
                });
                // The success toast is shown after the progress call returns. Any exception that
                // reaches this method is recorded through Program.SetErr, and an error toast is
                // shown instead.
                Toast.Show(null, ResStr(2));
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                Toast.Show(null, ResStr(3), 3000, true);
            }
        }

        /// <summary>
        /// Builds the function list for the sequence. The types come from the displayed graph type
        /// and the first current machine, and are sorted by their OrderNo. The order in which
        /// GetKaizenFuncTypes adds them therefore does not decide the display order.
        /// </summary>
        public static List<KaizenFunc> GetFuncs(KaizenStepSeq seq)
        {
            MachineInfo selectMcs = seq.CurrentMcs.First();
            var list = GetKaizenFuncTypes(seq.Config.DisplaySelectedGraphType, selectMcs.MajorType, selectMcs);
            list.Sort((x, y) => x.OrderNo().CompareTo(y.OrderNo()));
            return list.Select(x => new KaizenFunc() { Type = x }).ToList();
        }

        /// <summary>
        /// Chooses the applicable function types by graph data type, refined by the machine's major
        /// type and capabilities. Any graph type without a case throws ArgumentOutOfRangeException.
        /// </summary>
        private static List<KaizenFuncType> GetKaizenFuncTypes(GraphDataType type, MachineMajorType mcMajorType, MachineInfo machineInfo)
        {
            switch (type)
            {
                case GraphDataType.Production:
                case GraphDataType.Alarm:
                    {
                        var list = new List<KaizenFuncType>();
                        // Signal-tower and EnOcean machines skip the processing-reduction and
                        // overlay functions, because those need process data.
                        if ((mcMajorType.IsSignalTower() || mcMajorType.IsEnOcean()).Not())
                        {
                            list.Add(KaizenFuncType.ProcessingReduction);
                            list.Add(KaizenFuncType.ProcessDataOverlap);
                        }

                        // Machine-tool types get the fullest set. Alternative search is dropped
                        // for the Alarm graph. Hob calculation is added only for hob-condition
                        // machines, and chatter suppression only when the NC is Fanuc.
                        if (mcMajorType.IsMc())
                        {
                            list.Add(KaizenFuncType.ImprovementExamples);
                            list.Add(KaizenFuncType.ProcessingReductionEqualize);
                            if (type.Equals(GraphDataType.Alarm).Not())
                            {
                                list.Add(KaizenFuncType.AlternativeSearch);
                            }

                            if (machineInfo.IsHobConditionMc())
                            {
                                list.Add(KaizenFuncType.CalcHobCondition);
                            }

                            list.Add(KaizenFuncType.ShowCuttingConditionDb);

                            if (machineInfo.NcIsFanuc)
                            {
                                list.Add(KaizenFuncType.ChatterSuppressionProgram);
                            }
                        }
                        else if (mcMajorType.IsSignalTower() || mcMajorType.IsEnOcean())
                        {
                            list.Add(KaizenFuncType.ImprovementExamples);
                        }
                        else if (mcMajorType.IsCsvGroup().Not())
                        {
                            list.Add(KaizenFuncType.ImprovementAirCut);
                            list.Add(KaizenFuncType.ImprovementSearch40);
                            list.Add(KaizenFuncType.ImprovementPositionerParallel);
                        }

                        return list;
                    }
                // M0 always offers M0Reduction. Machine-tool types also get the chip-fragmentation
                // output, plus chatter suppression on Fanuc NCs.
                case GraphDataType.M0:
                    {
                        var list = new List<KaizenFuncType>() { KaizenFuncType.M0Reduction };
                        if (mcMajorType.IsMc())
                        {
                            list.Add(KaizenFuncType.OutChipFragmentPrg);
                            if (machineInfo.NcIsFanuc)
                            {
                                list.Add(KaizenFuncType.ChatterSuppressionProgram);
                            }
                        }
                        return list;
                    }
                // Activation rate offers the examples page for signal-tower and EnOcean machines,
                // and the production plan for all other types.
                case GraphDataType.ActivationRate:
                    {
                        var list = new List<KaizenFuncType>();
                        if (mcMajorType.IsSignalTower() || mcMajorType.IsEnOcean())
                        {
                            list.Add(KaizenFuncType.ImprovementExamples);
                        }
                        else
                        {
                            list.Add(KaizenFuncType.ProductionPlan);
                        }
                        return list;
                    }
                case GraphDataType.Maintenance:
                    return new List<KaizenFuncType> { KaizenFuncType.TimeBasedMaintenance, KaizenFuncType.CreateAlarmReport };
                case GraphDataType.CountOfWeldError:
                case GraphDataType.CycleTimeRanking:
                case GraphDataType.TypeOfWeldError:
                case GraphDataType.WeldTimeRanking:
                    return new List<KaizenFuncType>() { KaizenFuncType.ImprovementExamples };
                case GraphDataType.MassProductionComplete:
                    return new List<KaizenFuncType>() { KaizenFuncType.ProcessingReductionEqualize };
                case GraphDataType.ChatterSuppression:
                    return new List<KaizenFuncType>() { KaizenFuncType.ImprovementExamples };
                case GraphDataType.ChatterSuppressionProg:
                    return new List<KaizenFuncType>() { KaizenFuncType.ChatterSuppressionProgram };
                case GraphDataType.ChipFragmentationPrg:
                    return new List<KaizenFuncType>() { KaizenFuncType.OutChipFragmentPrg };
            }
            throw new ArgumentOutOfRangeException(nameof(type), type, null);
        }

        /// <summary>
        /// Returns Count / 2, the upper middle for even counts: 4 items give index 2 and 3 items
        /// give index 1. When that index is not in the list, LastIndex() is used instead.
        /// </summary>
        private int GetMedianIndex<T>(List<T> list)
        {
            int medianIndex = list.Count / 2;
            if (list.ContainsIndex(medianIndex).Not()) { medianIndex = list.LastIndex(); }
            return medianIndex;
        }

        /// <summary>
        /// Picks a representative process from the process-end records for the first current
        /// machine. It returns that process's StartDate, or the default DateTime when no record is
        /// found. Callers test for the default value to decide whether to fall back.
        /// </summary>
        private DateTime GetTargetProcess(KaizenStepSeq seq)
        {
            MachineInfo mc = seq.CurrentMcs.First();

            List<ProcessEnd> processEnds = new List<ProcessEnd>();
            Skin.Progress(ResStr(5), () => { processEnds = SearchTargetProcessesFromEnd(seq, mc.McId); });
            if (processEnds.Count <= 0)
            {
                return default(DateTime);
            }

            // Records with a zero cut time are set aside for the trimmed pick below.
            var processEndsNotZeroCutTimes = processEnds.Where(x => x.CutTime > 0).ToList();

            ProcessEnd targetProcessEnd = null;

            Comparison<ProcessEnd> comparerCycleTime = (x, y) => (x.CycleTime ?? 0).CompareTo(y.CycleTime ?? 0);
            Comparison<ProcessEnd> comparerCutTime = (x, y) => x.CutTime.CompareTo(y.CutTime);
            // With three or fewer records, or none with a cut time, the median by cycle time over
            // all records is used. A missing cycle time counts as 0.
            if (processEnds.Count <= 3 || processEndsNotZeroCutTimes.Count == 0)
            {
                processEnds.Sort(comparerCycleTime);
                targetProcessEnd = processEnds[GetMedianIndex(processEnds)];
            }
            else if (processEndsNotZeroCutTimes.Count <= 3)
            {
                processEndsNotZeroCutTimes.Sort(comparerCycleTime);
                targetProcessEnd = processEndsNotZeroCutTimes[GetMedianIndex(processEndsNotZeroCutTimes)];
            }
            else
            {
                // Otherwise the records with a cut time are sorted by cut time. A range starting
                // at a quarter of their count drops the shortest cut times, and the median by
                // cycle time of that range is taken. Example: 8 such records give a start index of
                // 2.
                var listStartIndex = (processEndsNotZeroCutTimes.Count * 0.25).ToInt(); //先頭から1/4の要素番号
                processEndsNotZeroCutTimes.Sort(comparerCutTime);
                var processEndsWithCutTimeDiff = processEndsNotZeroCutTimes.GetRangeByIndex(listStartIndex, processEndsNotZeroCutTimes.LastIndex() - listStartIndex);
                processEndsWithCutTimeDiff.Sort(comparerCycleTime);
                targetProcessEnd = processEndsWithCutTimeDiff[GetMedianIndex(processEndsWithCutTimeDiff)];
            }
            return targetProcessEnd?.StartDate ?? default(DateTime);
        }

        /// <summary>
        /// Fallback pick from the process-start records for the first current machine. The search
        /// sorts by StartDate descending, so index 0 is the newest. The second newest start is
        /// returned when there are at least two, the only one when there is one, and the default
        /// DateTime when there are none.
        /// </summary>
        private DateTime GetTargetProcessFromStart(KaizenStepSeq seq)
        {
            MachineInfo mc = seq.CurrentMcs.First();

            List<ProcessStart> pss = new List<ProcessStart>();
            Skin.Progress(ResStr(5), () => { pss = SearchTargetProcessesFromStart(seq, mc.McId); });
            if (pss.Count <= 0) { return default(DateTime); }
            if (pss.Count < 2) { return pss[0].StartDate; }
            return pss[1].StartDate;
        }

        void HighEfficiencyTool(KaizenStepSeq seq)
        {
            Program.Viewer.ShowMedcToolForm();
        }

        /// <summary>
        /// Opens a time chart of the selected machine together with the other machines on its line,
        /// excluding the selected machine itself. The window ends now and spans one month or seven
        /// days, regardless of the configured date range.
        /// </summary>
        void OpenTimeChart(KaizenStepSeq seq, bool isMonth)
        {
            MachineInfo selectMcs = seq.CurrentMcs.First();
            var graphMcs = seq.GetSameLineMcs(selectMcs).Where(x => x.McId != selectMcs.McId).ToList();
            DateTime toDate = DateTime.Now;
            DateTime fromDate = isMonth ? toDate.AddMonths(-1) : toDate.AddDays(-7);
            Program.Viewer.OpenTimeChart(selectMcs, graphMcs, fromDate, toDate);
        }

        /// <summary>
        /// M0 reduction shows the seven-day time chart.
        /// </summary>
        void M0Reduction(KaizenStepSeq seq)
        {
            OpenTimeChart(seq, false);
        }

        /// <summary>
        /// Opens the cut-result form at a representative process. Machine types without result
        /// support get a message and return before any search. If neither the end-based nor the
        /// start-based pick finds a process, the monthly time chart is opened instead.
        /// </summary>
        void ProcessingReduction(KaizenStepSeq seq)
        {
            MachineInfo selectMcs = seq.CurrentMcs.First();
            if (selectMcs.MajorType.ResultSupport().Not())
            {
                MsgBox.Show(ResStr(4));
                return;
            }

            DateTime targetTime = GetTargetProcess(seq);
            if (targetTime.IsDefault())
            {
                targetTime = GetTargetProcessFromStart(seq);
            }

            if (targetTime.IsDefault())
            {
                OpenTimeChart(seq, true);
                return;
            }

            // An invalid tool in the config is passed on as Tool.InvalidNo.
            int toolNo = seq.Config.ToolInfo.IsInvalid ? Tool.InvalidNo : seq.Config.ToolInfo.ToolNo;
            Program.Viewer.OpenCutResultForm(0, selectMcs, targetTime, toolNo);
        }

        /// <summary>
        /// Same target-time fallback chain as ProcessingReduction, with no result-support check,
        /// ending in the load-equalize form. If no process is found, the monthly time chart is
        /// opened instead.
        /// </summary>
        void ProcessingReductionEquals(KaizenStepSeq seq)
        {
            MachineInfo selectMcs = seq.CurrentMcs.First();
            DateTime targetTime = GetTargetProcess(seq);
            if (targetTime.IsDefault())
            {
                targetTime = GetTargetProcessFromStart(seq);
            }

            if (targetTime.IsDefault())
            {
                OpenTimeChart(seq, true);
                return;
            }

            Program.Viewer.OpenLoadEqualizeForm(0, selectMcs, targetTime, seq.Config.ToolInfo.ToolNo);
        }

        /// <summary>
        /// Looks up localized text by number in the "KaizenFunc" resource section.
        /// </summary>
        static string ResStr(int no) { return ViewerPlugin.ResStr.Get("KaizenFunc", no); }

        /// <summary>
        /// Fetches process-end records for one machine over the configured range and process. When
        /// a valid tool is configured, only records whose used-tool list contains that tool number
        /// are kept.
        /// </summary>
        List<ProcessEnd> SearchTargetProcessesFromEnd(KaizenStepSeq seq, string mcId)
        {
            var searchCondition = new ProcessEndSearchCondition();
            KaizenStepConfig config = seq.Config;
            searchCondition.McIdFilterEnabled = true;
            searchCondition.SelectedMcIdList = new List<string>() { mcId };
            searchCondition.FromDate = config.FromDate;
            searchCondition.ToDate = config.ToDate;
            List<ProcessEnd> values = Program.Viewer.Service.SearchDwhProcessEnd(searchCondition, config.ProcessInfo.ToPipeProcessInfo());
            if (seq.Config.ToolInfo.IsInvalid.Not())
            {
                values = values.Where(x => x.UsedToolNoList().Contains(seq.Config.ToolInfo.ToolNo)).ToList();
            }

            return values;
        }

        /// <summary>
        /// Fetches every process-start record for one machine over the configured range, newest
        /// first. GetTargetProcessFromStart relies on that descending order.
        /// </summary>
        List<ProcessStart> SearchTargetProcessesFromStart(KaizenStepSeq seq, string mcId)
        {
            var searchCondition = new ProcessStartSearchCondition();
            KaizenStepConfig config = seq.Config;
            searchCondition.McIdFilterEnabled = true;
            searchCondition.SelectedMcIdList = new List<string>() { mcId };
            searchCondition.FromDate = config.FromDate;
            searchCondition.ToDate = config.ToDate;
            searchCondition.SortColumn = "StartDate";
            searchCondition.Acending = false;
            // When the process is identified by main program, only the main-program filter is
            // used. Otherwise the process-name and parts-number lists are always filled, and each
            // filter is enabled only when its value is non-empty.
            if (config.ProcessInfo.UseMainProgram())
            {
                searchCondition.MainProgramFilterEnabled = true;
                searchCondition.SelectedMainProgramList = new List<string> { config.ProcessInfo.MainProgramName };
            }
            else
            {
                searchCondition.ProcessNameFilterEnabled = config.ProcessInfo.ProcessName.IsNullOrEmpty().Not();
                searchCondition.WorkPartsNoFilterEnabled = config.ProcessInfo.PartsNum.IsNullOrEmpty().Not();
                searchCondition.SelectedProcessNameList = new List<string> { config.ProcessInfo.ProcessName };
                searchCondition.SelectedWorkPartsNoList = new List<string> { config.ProcessInfo.PartsNum };
            }

            List<ProcessStart> values = Program.Viewer.Service.SearchDwhProcessStart(searchCondition, int.MaxValue, 0).ResultList;
            return values;
        }

        /// <summary>
        /// Opens the production-plan form for the first current machine.
        /// </summary>
        private void ShowProductionPlan(KaizenStepSeq seq)
        {
            MachineInfo selectMcs = seq.CurrentMcs.First();
            Program.Viewer.ShowProductionPlanForm(selectMcs);
        }
    }
}
