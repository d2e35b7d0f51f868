/*
 * Exports operating history and device data to Excel files on a five-second timer, for manual
 * requests and for scheduled custom items. On each tick, DoWork exports any queued manual items
 * first; when the queue is empty, it exports the enabled custom items that are due. OutPutExcel
 * picks the writer by target type. Machine, edge device and sensor types use their own exporters;
 * the other types build a dated search condition, query the service and write the rows to a sheet.
 * Each finished export is logged to HistoryExportDb, and StateChanged fires when the manual queue
 * or a scheduled output time changes.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ManageEdgeDevices;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using OfficeOpenXml;
using static EvlaTix.KMV.MachineInfoView;

namespace EvlaTix.KMV.HistoryExports
{
    /// <summary>
    /// 稼働履歴エクスポートシーケンス类
    /// </summary>
    public class HistoryExportCustomSeq
    {
        /// <summary>
        /// Starting with an empty handler lets StateChanged be raised without a null check.
        /// </summary>
        public event EventHandler StateChanged = (_, _) => {};

        /// <summary>
        /// Read-only view of pending manual exports: each key is the item to export and each value
        /// is the file path it goes to.
        /// </summary>
        public ReadOnlyDictionary<ExportCustomInfo, string> ManualExportItems => _manualExportItems.AsReadOnly();

        private TimerWork Work { get; set; } = new TimerWork();

        /// <summary>
        /// Shared between callers and the timer thread; removing an entry also cancels that item's
        /// manual export, because OutPutExcel checks whether the item is still here.
        /// </summary>
        private readonly ConcurrentDictionary<ExportCustomInfo, string> _manualExportItems = new();

        private List<MachineInfo> AllMcs()
        {
            Program.DbManager.GetMcList(out var mcs, false, true, false, false, false);
            return mcs;
        }

        public void Init()
        {
            // Replaces the default TimerWork with one that calls DoWork on a five-second interval.
            Work = new TimerWork(5.Sec(), DoWork);
        }

        public void Term()
        {
            // Returns at once when no work is running; otherwise cancels it and waits with a 5000
            // timeout.
            if (!Work.IsBusy) return;
            Work.CancelAndWait(5000);
        }

        public bool AddManualExportItem(ExportCustomInfo info, string filePath)
        {
            // TryAdd fails for an item already queued, so that item keeps its first path and no
            // event is raised.
            if (_manualExportItems.TryAdd(info, filePath))
            {
                StateChanged(this, null);
                return true;
            }

            return false;
        }

        public bool RemoveManualExportItem(ExportCustomInfo info)
        {
            // Returns false for an item that is not queued; DoWork also calls this after each
            // manual export.
            if (_manualExportItems.TryRemove(info, out _))
            {
                StateChanged(this, null);
                return true;
            }

            return false;
        }

        private HistoryExportConfig Config => Program.HistoryExportConfig;

        /// <summary>
        /// Returns true once the export body has finished and the log entry is stored. A cancelled
        /// manual export returns false with no message; other errors are recorded with SetErr,
        /// shown in a message box for manual runs, and return false.
        /// </summary>
        private bool OutPutExcel(ExportCustomInfo info, bool manualOutput)
        {
            var type = info.TargetType;
            try
            {
                void CheckManualCanceled()
                {
                    // A manual export counts as cancelled once its item is no longer in the queue;
                    // this is checked before the folder is created and again before the file is
                    // written.
                    if (manualOutput && !_manualExportItems.Keys.Contains(info)) throw new OperationCanceledException($"{info.UniqueStr} manual export is canceled.");
                }

                // Manual runs use the queued path and scheduled runs use the item's own
                // OutputPath; both pass through ConvertRealOutputPath.
                var path = manualOutput ? _manualExportItems.ValueOrDefault(info) : info.OutputPath;
                path = ExportCustomInfo.ConvertRealOutputPath(path);
                CheckManualCanceled();

                Directory.CreateDirectory(Path.GetDirectoryName(path) ?? string.Empty);
                var logInfo = new HistoryExportInfo
                {
                    IsManualOutput = manualOutput.To01(),
                };
                Skin.Log("HistoryExportSeq", $"OutPutExcel {info.UniqueStr}", () =>
                {
                    if (!type.IsDwhType())
                    {
                        var isSucceeded = type switch
                        {
                            HistoryExportType.MachineInfos => OutputMachineInfo(path, info),
                            HistoryExportType.EdgeDeviceInfos => ManageEdgeDeviceSeq.SearchAndOutputInfos(path, info.GetRemapInfos()),
                            HistoryExportType.SensorInfos => ExportSensorInfos(path, info),
                            _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
                        };

                        // A false result from a non-search exporter is turned into an exception,
                        // so it takes the same error path as other failures.
                        if (!isSucceeded) Program.ThrowException();
                        logInfo.NoneData = 0;
                        return;
                    }

                    // The item's OutPutTime is passed as the last output date that sets the start
                    // of a scheduled window.
                    var cond = CreateDwhSearchCond(type, manualOutput, info.OutPutTime);
                    logInfo.StartDate = cond.FromDate;
                    logInfo.EndDate = cond.ToDate;

                    var searchData = SearchData(info, cond);
                    // An empty search writes no file and leaves NoneData unchanged, but the log
                    // entry is still added and the method returns true.
                    if (searchData.Count <= 0) return;

                    CheckManualCanceled();
                    ExcelEPPlus.Write(path, wb =>
                    {
                        // Rows go to the sheet at index 1 of Sheets(); cells are 1-based, so
                        // searchData[0][0] lands in A1 and searchData[2][1] lands in B3.
                        var ws = wb.Sheets()[1];
                        for (var y = 0; y < searchData.Count; y++)
                        {
                            var rdata = searchData[y];
                            for (var x = 0; x < rdata.Count; x++) ws.Cells[y + 1, x + 1].Value = rdata[x];
                        }
                    }).IfFalseThenException();
                    logInfo.NoneData = 0;
                });

                // These fields are filled after the body for every type, including searches that
                // found nothing.
                logInfo.ExportType = type;
                logInfo.OutPutDate = DateTime.Now;
                logInfo.OutputFileName = Path.GetFileName(path);
                Program.HistoryExportDb.Add(logInfo);
                return true;
            }
            catch (OperationCanceledException)
            {
                return false;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                if (manualOutput) Program.ShowErrMsgBox($"{ResStrRef(1).FormatStr(info.UniqueStr)}\n\n{ex.Message}");
                return false;
            }
        }

        /// <summary>
        /// Runs the service search that matches the target type and turns the results into
        /// ColumnsBase rows. ConvertDataFromColumnsBaseList then turns those into the string rows
        /// that are written. Each cast assumes cond came from CreateCondition for the same type.
        /// </summary>
        private List<List<string>> SearchData(ExportCustomInfo info, IHistoryExportCondition cond)
        {
            IEnumerable<ColumnsBase> datas = null;
            info.TargetType.Switch()
                .Case(HistoryExportType.Alarm, () =>
                {
                    datas = Program.Service.SearchDwhAlarm((AlarmSearchCondition)cond).ResultList.Select(x => x.ToColumnBases());
                })
                .Case(HistoryExportType.ProcessEnd, () =>
                {
                    datas = Program.Service.SearchDwhProcessEnd((ProcessEndSearchCondition)cond).ResultList.Select(x => x.ToColumnBases());
                })
                .Case(HistoryExportType.ProcessPause, () =>
                {
                    datas = Program.Service.SearchDwhProcessPause((ProcessPauseSearchCondition)cond).ResultList.Select(x => x.ToColumnBases());
                })
                .Case(HistoryExportTypeMixin.IsAggregateType, () =>
                {
                    var aggregateCond = (AggregateSearchCondition)cond;
                    // All aggregate types share one condition class, so the concrete aggregate is
                    // set from the target type.
                    aggregateCond.SelectedAggregateType = info.TargetType.GetAggregateType();

                    datas = Program.Service.SearchDwhAggregate(aggregateCond).ResultList.Select(x => x.ToColumnBases());
                })
                .Case(HistoryExportType.LoggerOnOff, () =>
                {
                    // The same condition is searched twice, first for logger starts and then for
                    // completions. All start rows come before all completion rows rather than
                    // being merged by time.
                    var logStartCond = (MeasStartEndSearchCondition)cond;
                    logStartCond.MessageType = MessageType.LoggerStart;
                    var resultsStart = Program.Service.SearchDwhMeasStartEnd(logStartCond).ResultList.Select(x => x.ToColumnBases());

                    logStartCond.MessageType = MessageType.LoggerComplete;
                    var resultsFinish = Program.Service.SearchDwhMeasStartEnd(logStartCond).ResultList.Select(x => x.ToColumnBases());

                    datas = resultsStart.Concat(resultsFinish).ToList();
                })
                .Case(HistoryExportType.ProcessStop, () =>
                {
                    datas = Program.Service.SearchDwhProcessStop((ProcessStopSearchCondition)cond).ResultList.Select(x => x.ToColumnBases());
                })
                .Case(HistoryExportType.ProcessRecord, () =>
                {
                    datas = Program.Service.SearchDwhProcessRecord((ProcessRecordSearchCondition)cond).ResultList.Select(x => x.ToColumnBases());
                })
                .Case(HistoryExportType.UnusualPcOff, () =>
                {
                    datas = Program.Service.SearchUnusualPcOffHistory((UnusualPcOffSearchCondition)cond).ResultList.Select(x => x.ToColumns());
                })
                .Exception();

            return info.ConvertDataFromColumnsBaseList(datas.ToList());
        }

        /// <summary>
        /// Returns a condition covering all machines from AllMcs, sorted in ascending order by the
        /// type's sort column.
        /// </summary>
        private IHistoryExportCondition CreateDwhSearchCond(HistoryExportType type, bool manualOutput, DateTime lastOutputDate)
        {
            var cond = type.CreateCondition();

            // Scheduled runs start at the later of the day-span window start and midnight of the
            // custom item's last output day, where its previous search ended, so a recent run is
            // not exported again; manual runs always take the full
            // window. ToDate is today at midnight, so today's records are left out. Example: a
            // span of 7 with the last output two days ago starts the window two days ago, not
            // seven.
            (cond.FromDate, cond.ToDate) = (manualOutput ? DateTime.Now.Date.AddDays(-type.DaySpan()) : new DateTime(Math.Max(DateTime.Now.Date.AddDays(-type.DaySpan()).Ticks, lastOutputDate.Date.Ticks)), DateTime.Now.Date);

            cond.McIdFilterEnabled = true;
            cond.SortColumn = type.SortClmName();
            cond.Acending = true;
            cond.SelectedMcIdList = AllMcs().Select(x => x.McId).ToList();

            return cond;
        }

        private bool OutputMachineInfo(string filePath, ExportCustomInfo info)
        {
            // Machine keys are sorted with MachineInfoKey's comparison and loaded into a
            // McInfoGrid built in code, so that the grid's own Excel output, with the item's
            // column settings, produces the file.
            var mcIdKeys = Program.Service.GetMcInfos(false, true, true, false);
            mcIdKeys.Sort((x, y) => MachineInfoKey.GetSortComparison(true)(x, y));
            var visibleDatas = mcIdKeys.Select(x => new VisibleData { InfoKey = x }).ToList();

            McInfoGrid mcInfoGrid = new();
            mcInfoGrid.DgvInit();
            mcInfoGrid.DrawDataGrid(visibleDatas);
            return mcInfoGrid.OutputExcel(filePath, info.GetCustomGridDisplayInfos());
        }

        private bool ExportSensorInfos(string filePath, ExportCustomInfo info)
        {
            var allMcs = AllMcs();
            // Disposed machines are left out unless CanShowDisposalMachine is set in the app
            // config.
            var mcIds = allMcs.Where(CheckViewableMc).Select(x => x.McId).ToList();

            // The plugin export runs inside Skin.ExceptionResult, and its bool result is returned.
            return Skin.ExceptionResult(() => Program.PluginMng.ExportEnOceanSensorInfoExcel(filePath, mcIds, info.GetCustomGridDisplayInfos()));

            bool CheckViewableMc(MachineInfo mc) => Program.Config.App.CanShowDisposalMachine || !mc.IsMachineDisposal();
        }

        private void DoWork()
        {
            //手出力用
            if (_manualExportItems.Any())
            {
                foreach (var (info, _) in _manualExportItems)
                {
                    // Each queued item is removed after its attempt, whether it succeeded, failed
                    // or was cancelled. Removing entries while enumerating a ConcurrentDictionary
                    // is allowed.
                    OutPutExcel(info, manualOutput: true);
                    RemoveManualExportItem(info);
                }
                return;
            }

            if (!Config.Custom.Enabled) return;

            foreach (var info in Program.HistoryExportConfig.Custom.CustomInfos)
            {
                if (!info.Enabled) continue;

                var target = info.TargetType;
                var nextOut = target.GetNextOutDate(info.OutPutTime);
                // Items whose next output date, worked out from the last output time, is still in
                // the future are skipped this tick.
                if (nextOut > DateTime.Now) continue;

                var result = OutPutExcel(info, false);
                // After a failed export the old OutPutTime stays, so the item is still due and is
                // tried again on the next tick.
                if (!result) continue;

                //出力時刻更新
                info.OutPutTime = DateTime.Now;
                // After the new output time is set, LockWrite is called on the export config, then
                // StateChanged is raised.
                Program.HistoryExportConfig.LockWrite();

                StateChanged(this, null);
            }
        }

        /// <summary>
        /// Looks up resource string number no in the "HistoryExportSeq" section; number 1 is the
        /// format for the manual error message, filled with the item's UniqueStr.
        /// </summary>
        private static string ResStrRef(int no) => Program.ResStr.Get("HistoryExportSeq", no);
    }
}
