/*
 * Builds and shows the right-click menu for a row of the history data search results.
 * MessageActions picks items by the row's MessageType and by what the row's machine and the
 * plugins support; each item pairs a resource string and an icon with an Action. Process start
 * rows are turned into process end rows and share the process end item list. The caller must set
 * TargetMessage, TargetValue, AllMcs, SearchCondition and the other properties before
 * ShowDialogAndDispose, because the actions read them when an item is clicked, not when the menu
 * is built. Most actions look up the machine through McInfo and then open a cut result, time
 * chart, plugin form or download.
 */
using Ralvero.Common.UI;
using EvlaTix.IXNEVEL.DataSources;
using System;
using System.Collections.Generic;
using System.Linq;

using System.Windows.Forms;
using System.Diagnostics;
using System.IO;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;

using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Ai;

using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.ProcessSupplements;
using EvlaTix.KMV.CutResultForms;
using EvlaTix.KMV.HistoryDataSearches;
using EvlaTix.KMVL;
using EvlaTix.KMVL.DataColumns;
using EvlaTix.KMLib.AppDashBoards;
using GalleVio.ServiceArgses;
using Ralvero.Common.Data;
using Ralvero.Common;

using Action = System.Action;

namespace EvlaTix.KMV.Forms
{

    public class HistoryDataMenu
    {
        #region private static string ResStr(int no) { return Program.ResStr.Get("HistoryDataMenu", no); }

        /// <summary>
        /// Looks up message number no in this class's section of the program's resource strings;
        /// the numbers below choose menu captions and message box texts.
        /// </summary>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("HistoryDataMenu", no);
        }

        #endregion

        /// <summary>
        /// Passed on as McSearchEnabled to the bottleneck search screen opened from a process end
        /// row.
        /// </summary>
        internal bool McInfoSearchEnabled { get; set; }
        /// <summary>
        /// The history search's date range; the bottleneck and overlay screens use its BeginDate
        /// and EndDate as their own range.
        /// </summary>
        internal HistorySearchCondition SearchCondition { get; set; }
        /// <summary>
        /// Machines chosen in the search; a null value gives the bottleneck search an empty machine
        /// list.
        /// </summary>
        internal List<MachineInfo> SelectedMcInfos { get; set; }
        /// <summary>
        /// Machine list checked first by McInfo, the process pause lookup and the supplement
        /// download, and also passed to the 3D alarm view.
        /// </summary>
        internal List<MachineInfo> AllMcs { get; set; }
        /// <summary>The alarm search's condition (alarm rows)</summary>
        internal AlarmSearchCondition AlarmCondition { get; set; }
        /// <summary>
        /// Keyed by machine id; Get3DActions matches keys without regard to case and offers the
        /// machine 3D download only when the value is true.
        /// </summary>
        public Dictionary<string, bool> ExistMachine3DData { get; set; } = new Dictionary<string, bool>();
        public Dictionary<string, bool> ExistParts3DData { get; set; } = new Dictionary<string, bool>();
        public Dictionary<QualityDataKey, bool> IsExistQualityDatas { get; set; } = new Dictionary<QualityDataKey, bool>();

        #region public MessageType TargetMessage { get; set; }

        /// <summary>
        /// Selects the branch in MessageActions that decides which items the menu holds.
        /// </summary>
        public MessageType TargetMessage { get; set; }

        #endregion

        /// <summary>
        /// The clicked row; every action casts it to the column type it needs and does nothing, or
        /// cancels, when the cast fails.
        /// </summary>
        public ColumnsBase TargetValue { get; set; }
        /// <summary>
        /// Every row of the current result; the alarm 3D item keeps only its AlarmColumns rows.
        /// </summary>
        public List<ColumnsBase> TargetValues { get; set; }

        #region private Owner { get; set; }

        /// <summary>
        /// Saved by ShowDialogAndDispose so that the crane inspection PDF output has a parent
        /// window.
        /// </summary>
        private IWin32Window Owner { get; set; }

        #endregion

        /// <summary>
        /// When set, DisplayTimeChart first offers the time chart to the dashboard's
        /// OpenTimeChartAction and opens its own view only if that returns false.
        /// </summary>
        public AppDashboardSeq DashboardSeq { get; set; }

        public void ShowDialogAndDispose(IWin32Window owner)
        {
            // Stored before the item list is built, because the items' actions read Owner later
            // when clicked.
            Owner = owner;
            // The item list is rebuilt on every call, so capability checks and existence queries
            // reflect the current TargetValue.
            var menu = new KmContextMenu(MessageActions(TargetMessage));
            menu.ShowDropDown();
        }

        private List<KmSelectFormItem<Action>> MessageActions(MessageType target)
        {
            // Items show in the order they are added, so the order of the Add calls in each case
            // is the menu order.
            var ret = new List<KmSelectFormItem<Action>>();
            target.Switch()
                .Case(x => x.IsCuttingCondition(), () =>
                {
                    ret.Add(ResStr(1), DisplayCutResultForCuttingCondition, Properties.Resources.ProcessData);
                })
                .Case(x => x.IsWeldingCondition(), () =>
                {
                    // Process data is offered only when the row's machine type supports results; a
                    // machine that cannot be found gives false through the null-conditional.
                    if (McInfo?.MajorType.ResultSupport() ?? false)
                    {
                        ret.Add(ResStr(1), DisplayCutResultForProcess, Properties.Resources.ProcessData);
                    }

                    // Welding amount calculation depends on plugin support alone, not on the
                    // machine type.
                    if (Program.PluginMng.WeldingAmountCalcSupport)
                    {
                        ret.Add(ResStr(36), DisplayWeldingAmountCalc, Properties.Resources.WeldingAmountCalc);
                    }
                })
                .Case(MessageType.ProcessPause, () =>
                {
                    if (McInfo?.MajorType.ResultSupport() ?? false)
                    {
                        ret.Add(ResStr(2), DisplayCutResultForProcessPause, Properties.Resources.ProcessData);
                    }
                })
                .Case(MessageType.Alarm, () =>
                {
                    ret.Add(ResStr(3), DisplayTimeChart, Properties.Resources.TimeChart);
                    // The 3D alarm history of the search's rows (their machine with the most alarms first)
                    ret.Add(ResStr(54), () => AlarmHistory3Ds.Alarm3dSeq.ShowAlarm3DForm(AlarmCondition, TargetValues.OfType<AlarmColumns>().ToList(), AllMcs), Properties.Resources.Machine3d);
                })
                .Case(MessageType.ProcessEnd, () =>
                {
                    ret.AddRange(MessageActionsForProcessEnd(target));
                })
                .Case(MessageType.ProcessStart, () =>
                {
                    // TargetValue is replaced with the converted end row, so the process end
                    // actions see ProcessEndColumns; target stays ProcessStart, which keeps the
                    // energy item out of the list.
                    if (TargetValue is ProcessStartColumns clm)
                    {
                        TargetValue = clm.ToEndColmuns();
                        ret.AddRange(MessageActionsForProcessEnd(target));
                    }
                })
                .Case(MessageType.AiAlarm, () =>
                {
                    if(McInfo?.MajorType.ResultSupport() ?? false)
                    {
                        ret.Add(ResStr(1), DisplayCutResultForProcess, Properties.Resources.ProcessData);
                    }

                    ret.Add(ResStr(35), DisplayAiAbnormalDetectionResult, Properties.Resources.AiAlarm);
                    ret.Add(ResStr(3), DisplayTimeChart, Properties.Resources.TimeChart);
                })
                .Case(MessageType.CuttingChipsChange, () =>
                {
                    ret.Add(ResStr(1), DisplayCutResultForCuttingChipsChange, Properties.Resources.ProcessData);
                })
                .Case(MessageType.WattMeter, () =>
                {
                    // The energy item needs an aggregate row with at least one watt meter channel;
                    // the time chart is offered in either case.
                    if (TargetValue is AggregateColumns clm1 && clm1.WattMeterChCount() >= 1)
                    {
                        ret.Add(ResStr(37), DisplayEnergyForm, Properties.Resources.WattMeter);
                    }

                    ret.Add(ResStr(3), DisplayTimeChart, Properties.Resources.TimeChart);
                })
                .Case(x => x.EqualsAny(MessageType.ConsumableChange, MessageType.TimeCheck), () =>
                {
                    // The photo items always appear for these two types; their actions cast
                    // TargetValue to IPhotoColumns and pass the result, which may be null, on to
                    // HistoryDataPhotoSeq.
                    ret.Add(ResStr(40), DisplayCutResultForPhoto, Properties.Resources.ProcessData);
                    ret.Add(ResStr(46), () => ShowPhoto(false), Properties.Resources.PhotoWin);
                    ret.Add(ResStr(41), () => DownloadPhotoFile(false), Properties.Resources.Photo);

                    // A row that is not IPhotoColumns counts as not being a drive recorder, so
                    // neither drive recorder item is added.
                    var isDriveRecorder = (TargetValue as IPhotoColumns)?.IsDriveRecorder ?? false;
                    if (isDriveRecorder)
                    {
                        ret.Add(ResStr(47), () => ShowPhoto(true), Properties.Resources.DriveRecorderWin);
                    }
                    if (isDriveRecorder)
                    {
                        ret.Add(ResStr(42), () => DownloadPhotoFile(true), Properties.Resources.DriveRecorder);
                    }

                    // Comparing with true treats a row that is not IPhotoColumns like a row with
                    // no judge file.
                    if ((TargetValue as IPhotoColumns)?.HasJudgeFile == true)
                    {
                        ret.Add(ResStr(53), DownloadImageJudgeFiles, Properties.Resources.ImageJudge);
                    }
                })
                .Case(MessageType.Maintenance, () =>
                {
                    if(McInfo?.MajorType.ResultSupport() ?? false)
                    {
                        ret.Add(ResStr(5), DisplayCutResultForProcess, Properties.Resources.ProcessData);
                    }
                    ret.Add(ResStr(24), OutputProcessDataExcel, Properties.Resources.Excel);
                })
                .Case(MessageType.SeekSensorManualSelect, () =>
                {
                    // Same channel check as the watt meter case, but for a process stop row.
                    if (TargetValue is ProcessStopColumns clm3 && clm3.WattMeterChCount() >= 1)
                    {
                        ret.Add(ResStr(37), DisplayEnergyForm, Properties.Resources.WattMeter);
                    }

                    ret.Add(ResStr(3), DisplayTimeChart, Properties.Resources.TimeChart);
                })
                .Case(MessageType.XBarChart, () =>
                {
                    ret.Add(ResStr(3), DisplayTimeChart, Properties.Resources.TimeChart);

                    // The reset image item needs a consumable change row that reports a photo;
                    // GetConsumableResetImage still checks whether the server has one.
                    if (TargetValue is ConsumableChangeColumns consumableChange && consumableChange.HasPhoto)
                    {
                        ret.Add(ResStr(48), ShowConsumableResetImage, Properties.Resources.PhotoWin);
                    }
                })
                .Case(MessageType.CraneInspection, () =>
                {
                    // Both crane items rely on TargetValue being CraneInspectionColumns; otherwise
                    // their actions cancel.
                    ret.Add(ResStr(51), ShowCraneInspectionResult, Properties.Resources.CraneInspection);
                    ret.Add(ResStr(52), OutputCraneInspectionResultPdfFile, Properties.Resources.PdfFile);
                })
                ;
            return ret;
        }

        /// <summary>
        /// 工程終了に関するMessageActions
        /// </summary>
        private List<KmSelectFormItem<Action>> MessageActionsForProcessEnd(MessageType target)
        {
            // Returns an empty list when TargetValue is not a process end row, which happens when
            // the caller passes some other row type.
            var ret = new List<KmSelectFormItem<Action>>();

            if (TargetValue is ProcessEndColumns clm)
            {
                // The overlay needs both the machine type and the plugin manager to support it.
                if ((McInfo?.MajorType.CutResultOverlaySupport() ?? false) && Program.PluginMng.CutResultOverlaySupport)
                {
                    ret.Add(ResStr(4), DisplayOverlayForm, Properties.Resources.SuperimposeData);
                }
                if (McInfo?.MajorType.ResultSupport() ?? false)
                {
                    ret.Add(ResStr(5), DisplayCutResultForProcess, Properties.Resources.ProcessData);
                }
                // Next issue: the load equalizing screen (LoadEqualizeFuncs) is out of the build yet
                // if (McInfo?.MajorType.IsMc() ?? false)
                // {
                //     ret.Add(ResStr(6), CutResultMultiLoadEqualizeFormForProcessEnd, Properties.Resources.CuttingForceStabilized);
                // }

                var qualityKey = new QualityDataKey(clm.McId, clm.StartDate);

                if (McInfo?.MajorType.IsMc() ?? false)
                {
                    // Bottleneck search is offered for any machine whose type reports IsMc.
                    ret.Add(ResStr(9), DisplayNeckProcessForm, Properties.Resources.BottleneckSearch);
                }

                // && binds tighter than ||, so developer debug mode shows the item whatever the
                // quality data dictionary holds, and otherwise only when this row's key is present
                // and true.
                // Next issue: the quality data downloads (070's WebServiceMixin, QualityExcelDlForm) are out of the build yet
                // if (Program.Config.DeveloperDebug || IsExistQualityDatas.ContainsKey(qualityKey) && IsExistQualityDatas[qualityKey])
                // {
                //     ret.Add(ResStr(7), GetQualityData, Properties.Resources.Excel);
                // }
                //                 
                // // 検索結果の中で一件でもある
                // if (Program.Config.DeveloperDebug || IsExistQualityDatas.Values.FirstOrDefault(x => x))
                // {
                //     ret.Add(ResStr(8), GetAllQualityData, Properties.Resources.Excel);
                // }
                //
                //
                //
                ret.Add(ResStr(24), OutputProcessDataExcel, Properties.Resources.Excel);

                // A process start row converted to an end row keeps target set to ProcessStart, so
                // this check leaves it out.
                if (target == MessageType.ProcessEnd
                    && clm.WattMeterChCount() >= 1)
                {
                    // このメニューは工程終了を右クリックしたときのみ
                    ret.Add(ResStr(38), DisplayEnergyForm, Properties.Resources.WattMeter);

                }

                // Adds the machine 3D download when ExistMachine3DData marks this row's machine.
                ret.AddRange(Get3DActions());

                if (McInfo?.MajorType.ProcessSupplementSupport() ?? false)
                {
                    // The existence query runs while the menu is built, so each menu opening on a
                    // supported machine makes one lookup by machine id and start date.
                    if (ProcessSupplement.GetExist(clm.McId, clm.StartDate))
                    {
                        ret.Add(ResStr(34), DownloadProcessSupplement, Properties.Resources.ProcessSupplement);
                    }
                }
                // The program evaluation item depends on the machine type only;
                // DisplayProgramEvaluation hands McInfo and the process info to the plugin.
                if (McInfo?.MajorType.ProgramEvaluationSupport() ?? false)
                {
                    ret.Add(ResStr(39), DisplayProgramEvaluation, Properties.Resources.ProgramEvaluation);
                }
            }

            return ret;
        }

        private void CutResultMultiLoadEqualizeFormForProcessEnd()
        {
            // Next issue: the load equalizing screen (LoadEqualizeFuncs) is out of the build yet
            // if (TargetValue is ProcessEndColumns clm)
            // {
            //     var config = new CutResultMultiLoadEqualizeConfig();
            //     var target = new OneDayProcessInfo
            //     {
            //         Material = clm.Material,
            //         PrgName = clm.MainPrgNo,
            //         PartsName = clm.WorkPartsName,
            //         PartsNum = clm.WorkPartsNo,
            //         ProcessName = clm.ProcessName
            //     };
            //     config.TargetMc = McInfo;
            //     config.TargetProcess = target;
            //     config.BeginDate = SearchCondition.BeginDate;
            //     config.EndDate = SearchCondition.EndDate;
            //     config.SelectedBeginDate = clm.StartDate;
            //     config.Show();
            // }
        }

        /// <summary>
        /// Uses the machine of the clicked row; toolNo -1 is the default when the caller has no
        /// tool to select.
        /// </summary>
        private void DisplayCutResult(DateTime beginDate, int toolNo = -1)
        {
            DisplayCutResult(McInfo, beginDate, toolNo);
        }

        private void DisplayCutResult(MachineInfo info, DateTime beginDate, int toolNo = -1)
        {
            // The new LoadResult takes its settings from Program.Config.LoadResultConfig through
            // CopyFrom, then targets the given machine.
            var config = new LoadResult();
            config.Config.CopyFrom(Program.Config.LoadResultConfig);
            config.Config.TargetMc = info;

            // The machine id is passed on with the begin date and tool number so the cut result
            // opens at that process.
            CutResultMixin.Show(new CutResult(config), beginDate, toolNo, info.McId);
        }

        private void DisplayCutResultForProcess()
        {
            // Any row with process columns works; the cut result opens at its ProcessBeginDate.
            if (TargetValue is IProcessColumns clm)
            {
                DisplayCutResult(clm.ProcessBeginDate);
            }
        }
        private void DisplayCutResultForCuttingCondition()
        {
            if (TargetValue is CuttingCondition2Columns clm)
            {
                // A tool number that ToInt cannot convert becomes -1, the same value as when no
                // tool is given.
                DisplayCutResult(clm.ProcessBeginDate, clm.ToolNo.ToInt(-1));
            }
        }

        private void DisplayCutResultForCuttingChipsChange()
        {
            if (TargetValue is CuttingChipsChangeColumns condition)
            {
                // Without a program name the matching process cannot be found, so the user is told
                // and nothing opens.
                if (condition.ProgramName.IsNullOrEmpty())
                {
                    MsgBox.Show(string.Format(ResStr(27)), ResStr(28));
                    return;
                }

                SearchResult<ProcessStart> processStarts = null;
                MachineInfo mc = null;
                // The search and the machine lookup run under a progress display; their results
                // leave the lambda through the two captured locals.
                Skin.Progress(ResStr(029), () =>
                {
                    // Looks for starts of the same machine within 7 days either side of the
                    // change, sorted oldest first, which the loop below depends on.
                    var c = new ProcessStartSearchCondition
                    {
                        SortColumn = "StartDate",
                        Acending = true,
                        FromDate = condition.Date.AddDays(-7),
                        ToDate = condition.Date.AddDays(7),
                        McIdFilterEnabled = true,
                        SelectedMcIdList = new List<string> { condition.McId }
                    };
                    // int.MaxValue asks for every matching start in the 14-day window.
                    processStarts = Program.Service.SearchDwhProcessStart(c, int.MaxValue, 0);

                    var mcList = Program.DbManager.GetMcList(false, true, false, false, true);
                    mc = mcList.FirstOrDefault(x => x.McId.Equals(condition.McId));
                });
                // Checking for an empty result here also keeps array[processStarts.Count - 1]
                // below from indexing an empty list.
                if (null == processStarts || null == mc || processStarts.Count <= 0)
                {
                    MsgBox.Show(string.Format(ResStr(30), condition.Date.ToYYYYMMDD_HHMMSS()), ResStr(31));
                    return;
                }
                ProcessStart processStart = null;
                var array = processStarts.ResultList;
                // The loop relies on the search being sorted ascending by StartDate; if every
                // start is before the change date the last start is chosen after the loop.
                for (int i = 0; i < processStarts.Count; i++)
                {
                    // The start in effect at the change is the one before the first start at or
                    // after it; for example, with starts at 08:00, 09:30 and 11:00 and a change at
                    // 10:00, i stops at 2 and the 09:30 start is chosen. If the first start
                    // already qualifies, ValueOrDefault is asked for index -1.
                    if (array[i].StartDate >= condition.Date)
                    {
                        processStart = array.ValueOrDefault(i - 1);
                        break;
                    }
                }
                // If every start is before the change date the loop breaks nowhere, and the newest
                // start is taken.
                if (null == processStart && array[processStarts.Count - 1].StartDate < condition.Date)
                {
                    processStart = array[processStarts.Count - 1];
                }
                // Reached when the earliest start in the window is already at or after the change
                // date.
                if (null == processStart)
                {
                    MsgBox.Show(string.Format(ResStr(32), condition.Date.ToYYYYMMDD_HHMMSS()), ResStr(33));
                    return;
                }

                // Opens on the machine found in the machine list rather than on McInfo.
                DisplayCutResult(mc, processStart.StartDate);
            }
        }

        private void DisplayCutResultForProcessPause()
        {
            if (TargetValue is ProcessPauseColumns clm)
            {
                // The range starts one day before the pause so that a process begun on the
                // previous day is still found.
                var searchCondition = new ProcessEndSearchCondition();
                {
                    searchCondition.SortColumn = "StartDate";
                    searchCondition.FromDate = clm.StartDate.AddDays(-1);
                    searchCondition.ToDate = clm.EndDate;
                    searchCondition.McIdFilterEnabled = true;
                    searchCondition.SelectedMcIdList = new List<string>(1) { clm.McId };
                }
                // At most 1000 process ends are fetched; a longer list is cut off before the
                // containment check.
                var processEnds = Program.Service.SearchDwhProcessEnd(searchCondition, 1000, 0);
                if (processEnds.ResultList.IsNullOrEmpty())
                {
                    Program.ShowErrMsgBox(ResStr(10), Ralvero.Common.UI.MsgBoxButtons.OK);
                    return;
                }
                // The chosen process end must fully contain the pause; for example, a pause from
                // 10:00 to 10:15 matches a process that ran from 09:00 to 11:00 but not one that
                // began at 10:05.
                var processEnd = processEnds
                    .ResultList
                    .FirstOrDefault(x => x.StartDate <= clm.StartDate && x.EndDate >= clm.EndDate)
                    ?.ToColumns();
                // No process containing the pause gets the same error message as an empty search
                // result.
                if (processEnd is null)
                {
                    Program.ShowErrMsgBox(ResStr(10), Ralvero.Common.UI.MsgBoxButtons.OK);
                    return;
                }

                // When the process end's machine is missing from AllMcs, McInfo is used instead.
                var mc = AllMcs.FirstOrDefault(x => x.McId == processEnd.McId) ?? McInfo;
                // Opens at the start of the containing process, not at the pause itself.
                DisplayCutResult(mc, processEnd.StartDate);
            }
        }

        private void DisplayCutResultForPhoto()
        {
            // Returns quietly when the row has no photo columns.
            if (!(TargetValue is IPhotoColumns condition))
            {
                return;
            }

            // DWHから工程開始を引く
            // 表示したい時間が含まれるものを引く
            // 画像の日付が含まれる工程開始の範囲を取る
            (SearchResult<ProcessStart> processStarts, MachineInfo mc)
            = Skin.Progress(ResStr(43), () =>
            {
                // Same ±7 day window and sorting as the cutting chips lookup, restricted to the
                // row's machine.
                var searchCondition = new ProcessStartSearchCondition
                {
                    SortColumn = "StartDate",
                    Acending = true,
                    FromDate = condition.Date.AddDays(-7),
                    ToDate = condition.Date.AddDays(7),
                    McIdFilterEnabled = true,
                    SelectedMcIdList = new List<string> { condition.McId }
                };
                var starts = Program.Service.SearchDwhProcessStart(searchCondition, int.MaxValue, 0);

                var machine = Program.DbManager.GetMcList(false, true, false, false, true)
                    .FirstOrDefault(x => x.McId.Equals(condition.McId));

                return (starts, machine);
            });
            // The last start at or before the photo time is the process the photo belongs to; a
            // null search result gives null here.
            var processStart = processStarts?.ResultList
                .LastOrDefault(x => x.StartDate <= condition.Date);
            // A missing machine is treated like a missing process start and gets the same message.
            if (processStart is null || mc is null)
            {
                MsgBox.Show(ResStr(44).FormatStr(condition.Date.ToYYYYMMDD_HHMMSS()), ResStr(45));
                return;
            }

            // The start date is used with McInfo, the machine of the clicked row.
            DisplayCutResult(processStart.StartDate);
        }

        private void DisplayWeldingAmountCalc()
        {
            if (TargetValue is WeldingConditionColumns clm)
            {
                // The plugin receives a WeldingCondition produced by Clone from the row.
                var code = clm.Clone<WeldingCondition>();
                Program.PluginMng.ShowWeldingAmountCalc(code);
            }
        }

        private void DisplayNeckProcessForm()
        {
            if (TargetValue is ProcessEndColumns clm)
            {
                var config = new NeckProcessSearchConfig();

                config.McSearchEnabled = McInfoSearchEnabled;
                // A new list is always assigned, so the screen gets an empty list when
                // SelectedMcInfos is null.
                config.TargetMc = new List<MachineInfo>();
                if (SelectedMcInfos != null)
                {
                    config.TargetMc.AddRange(SelectedMcInfos);
                }

                // The row's part number, the search's date range and the row's start date decide
                // where the bottleneck screen opens.
                config.TargetPartsNo = clm.WorkPartsNo;
                config.BeginDate = SearchCondition.BeginDate;
                config.EndDate = SearchCondition.EndDate;
                config.SelectedBeginDate = clm.StartDate;
                config.Show(false);
            }
        }

        private void DisplayOverlayForm()
        {
            if (TargetValue is ProcessEndColumns clm)
            {
                // The overlay uses the row's process info with the search's date range, with the
                // clicked process marked through SelectedBeginDate.
                var config = new CutResultOverlayConfig();
                config.TargetMc = McInfo;
                config.TargetProcess = clm.GetProcessInfo();
                config.BeginDate = SearchCondition.BeginDate;
                config.EndDate = SearchCondition.EndDate;
                config.SelectedBeginDate = clm.StartDate;

                Program.PluginMng.ShowCutResultOverlayForm(config);
            }
        }

        private void DisplayProgramEvaluation()
        {
            if (TargetValue is ProcessEndColumns clm)
            {
                Program.PluginMng.ShowProgramEvaluation(McInfo, clm.GetProcessInfo(), clm.StartDate);
            }
        }

        private void DisplayTimeChart()
        {
            // Alarm, aggregate, AI alarm and process stop rows are cut to whole days; consumable
            // change rows keep their full timestamp. For example, an alarm from 23:50 on one day
            // to 00:10 on the next gives a chart covering both dates.
            DateTime fromDate, toDate;

            if (TargetValue is AlarmColumns alarmClm)
            {
                fromDate = alarmClm.AlarmStartDate.Date;
                toDate = alarmClm.AlarmEndDate.Date;
            }
            else if (TargetValue is AggregateColumns aggregateClm)
            {
                fromDate = aggregateClm.AggregateFrom.Date;
                toDate = aggregateClm.AggregateTo.Date;
            }
            else if (TargetValue is AiAlarmColumns aiAlarmColumns)
            {
                fromDate = aiAlarmColumns.StartDate.Date;
                toDate = aiAlarmColumns.EndDate.Date;
            }
            else if (TargetValue is ProcessStopColumns processStopClm)
            {
                fromDate = processStopClm.StartDate.Date;
                toDate = processStopClm.EndDate.Date;
            }
            else if (TargetValue is ConsumableChangeColumns consumableChangeClm)
            {
                fromDate = consumableChangeClm.Date;
                toDate = consumableChangeClm.Date;
            }
            else
            {
                // Any other row type opens no chart.
                return;
            }

            // The args carry the machine id, the range and the dashboard so the dashboard can take
            // over the chart.
            var args = new OpenTimeChartActionArgs(McInfo.McId, fromDate, toDate, DashboardSeq);
            // With no dashboard, or when its action returns false, the built-in time chart opens
            // below.
            if (DashboardSeq?.OpenTimeChartAction.Invoke(args) ?? false)
            {
                return;
            }

            var config = new LoadResult();
            config.Config.CopyFrom(Program.Config.LoadResultConfig);
            config.Config.TargetMc = McInfo;
            config.Config.BeginDate = fromDate;
            config.Config.EndDate = toDate;
            // The same LoadResult setup as a cut result, but drawn as a time chart over the
            // computed range.
            config.Config.GraphType = GalleVio.LoadViews.LoadGraphType.TimeChart;

            LoadResultForms.LoadResultFormSeq.ShowAndDraw(config);
        }

        private void DisplayAiAbnormalDetectionResult()
        {
            if (TargetValue is AiAlarmColumns clm)
            {
                // The learning result is identified by name, number and id together and handed to
                // the plugin form.
                var key = new
                    LearningResultKey(clm.LearningResultName, clm.LearningResultNo, clm.LearningResultId);

                Program.PluginMng.ShowAbnormalDetectionAiResultForm(key);
            }
        }

        private List<KmSelectFormItem<Action>> Get3DActions()
        {
            var ret = new List<KmSelectFormItem<Action>>();
            if (!(TargetValue is ProcessEndColumns processEnd))
            {
                return ret;
            }
            // FirstOrDefault on a dictionary with no matching key gives a default pair whose Value
            // is false, so unknown machines get no item.
            if (ExistMachine3DData.FirstOrDefault(x => x.Key.EqualsIgnoreCase(processEnd.McId)).Value)
            {
                ret.Add(ResStr(26), () =>
                {
                    // Every download action the plugin manager returns is called with the row's
                    // machine id.
                    foreach (var invokeMc3DAction in Program.PluginMng.GetDownloadMc3DActions())
                    {
                        invokeMc3DAction(processEnd.McId);
                    }
                }, Properties.Resources.Machine3d);
            }
            return ret;
        }

        private void GetAllQualityData()
        {
            // Next issue: the quality data download (QualityExcelDlForm) is out of the build yet
            // var form = new QualityExcelDlForm();
            //
            // // The list type is taken from the first row only; an empty TargetValues matches no
            // // case and the form opens with no values set.
            // switch (TargetValues.FirstOrDefault())
            // {
            //     case ProcessEndColumns _:
            //         if (Program.Config.DeveloperDebug)
            //         {
            //             form.Values = TargetValues.Cast<ProcessEndColumns>().ToList();
            //         }
            //         else
            //         {
            //             // In normal mode every row is looked up with the indexer, so a row whose
            //             // key is missing from IsExistQualityDatas throws KeyNotFoundException.
            //             form.Values = TargetValues.Cast<ProcessEndColumns>().ToList()
            //                 .Where(x => IsExistQualityDatas[new QualityDataKey(x.McId, x.StartDate)]).ToList();
            //         }
            //         break;
            //     case ProcessStartColumns _:
            //         // Rows converted from process starts have no real end time, so the end date
            //         // column is hidden.
            //         form.WillDisplayEndDateClm = false;
            //         if (Program.Config.DeveloperDebug)
            //         {
            //             form.Values = TargetValues.Cast<ProcessStartColumns>()
            //                 .Select(x => x.ToEndColmuns()).ToList();
            //         }
            //         else
            //         {
            //             form.Values = TargetValues.Cast<ProcessStartColumns>()
            //                 .Select(x => x.ToEndColmuns()).ToList()
            //                 // 削りなおしで終了ない工程を弾く
            //                 .Where(x => IsExistQualityDatas[new QualityDataKey(x.McId, x.StartDate)]).ToList();
            //         }
            //
            //         break;
            // }
            //
            // form.ShowDialogAndDispose();
        }

        private void GetQualityData()
        {
            // Next issue: the quality data download (070's WebServiceMixin) is out of the build yet
            // if (TargetValue is ProcessEndColumns clm)
            // {
            //     var mcId = clm.McId;
            //     var date = clm.StartDate;
            //     WebServiceMixin.DownloadQualityExcel(Program.MainForm, mcId, date);
            // }
        }

        private void DownloadProcessSupplement()
        {
            if (TargetValue is ProcessEndColumns processEnd)
            {
                // A machine missing from AllMcs is replaced by a new MachineInfo, whose MajorType
                // is passed on to the download.
                var mcInfo = AllMcs.FirstOrDefault(x => x.McId == processEnd.McId) ?? new MachineInfo();

                ProcessSupplement.Download(processEnd.McId, mcInfo.MajorType, processEnd.StartDate, processEnd.EquipmentName);
            }
        }

        private MachineInfo McInfo
        {
            get
            {
                // Rows without machine columns give an empty id.
                var mcId = (TargetValue as IMcColumns)?.McId ?? "";

                // AllMcs is tried first; otherwise the service is asked each time the property is
                // read, and several actions read it more than once.
                return AllMcs.FirstOrDefault(x => x.McId == mcId) ??
                       Program.Service.GetMcInfo(mcId).ToMachineInfo();
            }
        }

        private void OutputProcessDataExcel()
        {
            if (!(TargetValue is IProcessColumns clm))
            {
                return;
            }
            // The cut result is filled from the file of this process's begin date for the row's
            // machine.
            var cutResult = new CutResult(McInfo);
            using (var reader = new CutResultFileReader(clm.ProcessBeginDate))
            {
                // IfFalseThenException turns a failed read into an exception, so the output form
                // opens only after a successful read; the reader is disposed before the form
                // opens.
                reader.ReadAll(cutResult, clm.McId, true).IfFalseThenException();
            }
            new OutputCutResultForm(cutResult).ShowDialogAndDispose();
        }

        private void DisplayEnergyForm()
        {
            // The menu adds this item only for rows with at least one watt meter channel.
            if (TargetValue is IWattMeterColumns info)
            {
                new EnergyForm { Info = info }.ShowDialogAndDispose();
            }
        }

        private void DownloadPhotoFile(bool isDriveRecorder)
        {
            // The row is passed with as, so a row without photo columns arrives as null.
            HistoryDataPhotoSeq.DownloadPhotoFile(isDriveRecorder, TargetValue as IPhotoColumns);
        }

        private void DownloadImageJudgeFiles()
        {
            HistoryDataPhotoSeq.DownloadJudgeFiles(TargetValue as IPhotoColumns);
        }

        private void ShowPhoto(bool isDriveRecorder)
        {
            HistoryDataPhotoSeq.ShowPhoto(isDriveRecorder, TargetValue as IPhotoColumns);
        }

        /// <summary>
        /// Fetches the consumable reset photo's bytes, cancelling when the row is missing and
        /// throwing with a message when the server reports no image.
        /// </summary>
        private byte[] GetConsumableResetImage(ConsumableChangeColumns consumableChange)
        {
            if (null == consumableChange)
            {
                Program.ThrowCancel();
            }
            // McId and the reset log id in Id identify the image; the server call runs under a
            // progress display.
            var ret = Skin.Progress(ResStr(49), () =>
            {
                var args = new GetConsumableResetImageArgs
                {
                    McId = consumableChange.McId,
                    ResetLogId = consumableChange.Id
                };
                return Program.Service.GetConsumableResetImage(args);
            });
            if (ret.Exist.Not())
            {
                Program.ThrowException(ResStr(50));
            }
            return ret.Bytes;
        }

        public void ShowConsumableResetImage()
        {
            var clm = TargetValue as ConsumableChangeColumns;
            var bytes = GetConsumableResetImage(clm);
            // The file name is the current time to the millisecond, so repeated views are written
            // to separate files.
            var file = TempDir.GetFile($"{DateTime.Now.ToYYMMDD_HHMMSSFFF()}.jpg");
            // The folder is created before writing because it need not exist yet.
            file.Directory?.Create();
            file.WriteAllBytes(bytes);
            // Process.Start on a file path opens it with the program the system has assigned to
            // .jpg files.
            Process.Start(file.FullName);
        }

        /// <summary>
        /// A subfolder of the application's temp folder named after this class, where reset images
        /// are written.
        /// </summary>
        private static DirectoryInfo TempDir
        {
            get
            {
                return App.TempDir.ToDir().GetDirectory(nameof(HistoryDataMenu));
            }
        }

        private void ShowCraneInspectionResult()
        {
            // A row of any other type cancels the action.
            var clm = TargetValue as CraneInspectionColumns;
            if (clm == null)
            {
                Program.ThrowCancel();
            }

            using (var form = new CraneInspectionResultForm(clm.Soruce))
            {
                // The dialog result is checked before CopyFrom, so the inspection is written back
                // into the row's Soruce only after the dialog has passed IfNotOkThenCancel.
                form.ShowDialog().IfNotOkThenCancel();
                clm.Soruce.CopyFrom(form.Insp);
            }
        }

        private void OutputCraneInspectionResultPdfFile()
        {
            var clm = TargetValue as CraneInspectionColumns;
            if (clm == null)
            {
                Program.ThrowCancel();
            }

            // The PDF sequence works on the row's Soruce and is given Owner as the parent window
            // when it outputs the file.
            var r = new CraneInspectionPdfSeq(clm.Soruce);
            r.OutputPdf(Owner);
        }
    }
}
