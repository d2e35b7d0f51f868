/*
 * Runs history exports to Excel from a TimerWork that Init creates with a five-second interval
 * calling DoWork. On each tick, queued manual exports (export type mapped to a target folder) run
 * first and are dequeued, and scheduled exports wait for a later tick. Otherwise, unless custom
 * export is enabled, each enabled type whose next output time has passed is exported and its last
 * output time is stored. OutPutExcel picks the output path, gathers rows from DWH searches built
 * by CreateDwhSearchCond or from the machine, edge device and sensor exporters, writes them and
 * records a log entry. StateChanged fires when the manual queue or a stored output time changes.
 */
using System;
using System.Linq;
using System.Diagnostics;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Concurrent;

using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;

using GalleVio;
using GalleVio.AzureDb.SearchConditions;

using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;
using EvlaTix.KMV.Columns;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ManageEdgeDevices;

namespace EvlaTix.KMV.HistoryExports
{
    using Skin = Ralvero.Common.Data.Skin;
    using AzureDb = GalleVio.AzureDb;


    public class HistoryExportSeq
    {
        /// <summary>
        /// Starts as a default TimerWork so Term can be called before Init; Init replaces it with
        /// the worker that calls DoWork.
        /// </summary>
        private TimerWork Work { get; set; } = new TimerWork();
        /// <summary>
        /// Manual queue with at most one entry per export type; the value is the folder the file
        /// goes to. DoWork removes entries after their export runs, and removing one from outside
        /// cancels it, because OutPutExcel checks membership before and after searching.
        /// </summary>
        private readonly ConcurrentDictionary<HistoryExportType, string> _manualExportItems = new ConcurrentDictionary<HistoryExportType, string>();

        /// <summary>
        /// Read-only view for callers that list pending manual exports.
        /// </summary>
        public ReadOnlyDictionary<HistoryExportType, string> ManualExportItems
        {
            get { return _manualExportItems.AsReadOnly(); }
        }


        /// <summary>
        /// Fetches the machine list with edge data; used for the DWH machine-ID filter and for the
        /// sensor export.
        /// </summary>
        private List<MachineInfo> AllMcs()
        {
            List<MachineInfo> mcs;
            Program.DbManager.GetMcList(out mcs, dispOnly:false, withEdgeData:true, disposalOnly:false, disposalIncludes:false, callByFormCtor:false);
            return mcs;
        }


        public void Init()
        {
            this.Work = new TimerWork(IntMixIn.Sec(5), DoWork);
        }

        public void Term()
        {
            // If the worker isn't busy there is nothing to cancel; otherwise cancel it and wait up
            // to 5000 for the current tick to end.
            if (this.Work.IsBusy.Not())
            {
                return;
            }
            this.Work.CancelAndWait(5000);
        }

        public bool AddManualExportItem(HistoryExportType item, string folderPath)
        {
            // TryAdd fails when the type is already queued, so the first folder is kept; only a
            // real change raises StateChanged.
            if (_manualExportItems.TryAdd(item, folderPath))
            {
                this.StateChanged?.Invoke(this, null);
                return true;
            }
            return false;
        }

        public bool RemoveManualExportItem(HistoryExportType item)
        {
            string childValue = null;
            // Removing a type before DoWork reaches it, or while its export runs, makes
            // OutPutExcel cancel at its next membership check.
            if (_manualExportItems.TryRemove(item, out childValue))
            {
                this.StateChanged?.Invoke(this, null);
                return true;
            }
            return false;
        }

        public bool RemoveAllManualExportItem()
        {
            // Raises StateChanged and returns true even when the queue was already empty.
            _manualExportItems.Clear();
            this.StateChanged?.Invoke(this, null);
            return true;
        }

        /// <summary>
        /// Starts with an empty handler, so the event has a subscriber from construction.
        /// </summary>
        public event EventHandler StateChanged = (a, b) => { };


        private HistoryExportConfig Config => Program.HistoryExportConfig;


        /// <summary>
        /// Exports one type and returns true when the run completed and was logged, including when
        /// the search found no rows. Returns false on cancellation or on any other exception; other
        /// exceptions go to SetErr and, for manual runs, also to a message box.
        /// </summary>
        private bool OutPutExcel(HistoryExportType type, bool manualOutput)
        {
            try
            {
                if (manualOutput)
                {
                    // First cancel check: the item may have been removed after DoWork began its
                    // loop.
                    if (_manualExportItems.Keys.Contains(type).Not())
                    {
                        throw new OperationCanceledException(type.Name() + " manual export is canceled.");
                    }
                }
                // Log entry filled during the run and stored at the end; CopyFrom brings in the
                // search dates when a DWH search ran.
                var logInfo = new HistoryExportInfo
                {
                    IsManualOutput = manualOutput.To01()
                };

                Skin.Log(nameof(HistoryExportSeq), $"{nameof(OutPutExcel)} type={type}", () => 
                {

                    // The path is the folder, a backslash, then the type's file name; a folder D
                    // gives D\ followed by FileName(). A queued item with a blank folder cancels
                    // the export.
                    var outputFilePath = new System.Func<string>(() =>
                    {
                        var outputDir = this.Config.OutputDirectory;
                        if (manualOutput)
                        {
                            outputDir = _manualExportItems.ValueOrDefault(type);
                            if (outputDir.IsNullOrWhiteSpace())
                            {
                                if (manualOutput)
                                {
                                    throw new OperationCanceledException(type.Name() + " manual export is canceled.");
                                }
                            }
                        }
                        return outputDir + $"\\{type.FileName()}";
                    })();

                    // Non-DWH types go to dedicated exporters that write the file themselves; they
                    // have no date range, so logInfo gets no start or end date.
                    if (type.IsDwhType().Not())
                    {
                        var Ret = false;
                        switch (type)
                        {
                            case HistoryExportType.MachineInfos:
                                Ret = OutputMachineInfo(outputFilePath);
                                break;
                            case HistoryExportType.EdgeDeviceInfos:
                                Ret = ManageEdgeDeviceSeq.SearchAndOutputInfos(outputFilePath);
                                break;
                            case HistoryExportType.SensorInfos:
                                Ret = ExportSensorInfos(outputFilePath);
                                break;
                            default:
                                throw new ArgumentOutOfRangeException(nameof(type), type, null);
                        }
                        if (Ret.Not())
                        {
                            Program.ThrowException();
                        }
                        // NoneData 0 marks that data was output; the no-rows path below never sets
                        // it to 0.
                        logInfo.NoneData = 0;
                        return;
                    }

                    var searchData = new List<List<string>>();
                    HistoryExportInfo info;
                    // Most DWH types go through SearchData; the IsDwhNoneClmType branch searches
                    // unusual PC-off history directly, with the same condition builder and
                    // UnusualPcOffColumns headers.
                    if (type.IsDwhNoneClmType().Not())
                    {
                        searchData = SearchData(type, out info, manualOutput);
                    }
                    else
                    {
                        info = new HistoryExportInfo
                        {
                            IsManualOutput = manualOutput.To01(),
                            ExportType = type,
                            OutputFileName = type.FileName()
                        };
                        
                        var searchCond = CreateDwhSearchCond(type, manualOutput);
                        info.StartDate = searchCond.FromDate;
                        info.EndDate = searchCond.ToDate;

                        // The condition is cast to UnusualPcOffSearchCondition, so CreateCondition
                        // must produce that class for every type sent down this branch.
                        var unusualPcOffList = Program.Service.SearchUnusualPcOffHistory((GalleVio.ServiceArgses.UnusualPcOffSearchCondition)searchCond).ResultList
                            .ToList(x => CommonColumns.ToColumns(x));
                        // The header row is added only when results exist, so an empty search
                        // leaves searchData empty and no file is written.
                        if (unusualPcOffList.Any())
                        {
                            // ヘッダーを追加
                            var headers = GridDisplayInfo.GetDisplayColumns(
                                    typeof(UnusualPcOffColumns),
                                    Program.Service?.AccountLengthUnit)
                                .Select(x => x.Header)
                                .ToList();
                            searchData.Add(headers);

                            // 成形
                            searchData.AddRange(unusualPcOffList
                                .Select(x => x.DataToStrings()));
                        }
                    }

                    // No rows: the search dates are kept in the log but no file is written; the
                    // method still returns true, so a scheduled run counts as done.
                    if (searchData.Count <= 0)
                    {
                        logInfo.CopyFrom(info);
                        return;
                    }

                    // Second cancel check just before writing, since the item may have been
                    // removed while the search ran.
                    if (manualOutput && _manualExportItems.Keys.Contains(type).Not())
                    {
                        throw new OperationCanceledException(type.Name() + " manual export is canceled.");
                    }

                    // Row i, column j of searchData goes to cell (i+1, j+1) on sheet 1, since
                    // EPPlus cells are 1-based; row 0 holds the headers, so they land in row 1.
                    ExcelEPPlus.Write(outputFilePath, 
                    wb =>
                    {
                        var ws = wb.Sheets()[1];
                        for (var i = 0; i < searchData.Count; i++)
                        {
                            var rowData = searchData[i];
                            for (var j = 0; j < rowData.Count; j++)
                            {
                                ws.Cells[i + 1, j + 1].Value = rowData[j];
                            }
                        }
                    }).IfFalseThenException();

                    info.NoneData = 0;
                    logInfo.CopyFrom(info);
                });


                // Set for every path that got here without throwing, overwriting the values copied
                // from info.
                logInfo.ExportType = type;
                logInfo.OutPutDate = DateTime.Now;
                logInfo.OutputFileName = type.FileName();
                Program.HistoryExportDb.Add(logInfo);
                return true;
            }
            catch (OperationCanceledException)
            {
                // Cancellation is silent: no error, no message, no log entry.
                return false;
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                if (manualOutput)
                {
                    Program.ShowErrMsgBox(
                        ResStr(1).FormatStr(type.Name()) + "\n\n" + e.Message, MsgBoxButtons.OK);
                }
                return false;
            }
        }

        /// <summary>
        /// Runs the DWH search for the type and flattens the results into string rows, with headers
        /// first; info receives the type, file name and date range for the log.
        /// </summary>
        private List<List<string>> SearchData(HistoryExportType type, out HistoryExportInfo info, bool manualOutput)
        {
            info = new HistoryExportInfo
            {
                IsManualOutput = manualOutput.To01(), 
                ExportType = type, 
                OutputFileName = type.FileName()
            };
            var cond = CreateDwhSearchCond(type, manualOutput);
            info.StartDate = cond.FromDate;
            info.EndDate = cond.ToDate;

            // Aggregate types share one condition class; the specific aggregate is taken from the
            // type.
            if (type.IsAggregateType())
            {
                ((AggregateSearchCondition)cond).SelectedAggregateType = type.GetAggregateType();
            }

            // Each branch casts cond to the class CreateCondition is expected to return for that
            // type; the trailing Exception call handles a type no branch matches.
            IEnumerable<AzureDb.IMessageData> data = null;
            type.Switch()
                .Case(HistoryExportType.Alarm, () =>
                {
                    data = Program.Service.SearchDwhAlarm((AlarmSearchCondition)cond, int.MaxValue).ResultList;
                })
                .Case(HistoryExportType.ProcessEnd, () =>
                {
                    data = Program.Service.SearchDwhProcessEnd((ProcessEndSearchCondition)cond, int.MaxValue).ResultList;
                })
                .Case(HistoryExportType.ProcessPause, () =>
                {
                    data = Program.Service.SearchDwhProcessPause((ProcessPauseSearchCondition)cond, int.MaxValue).ResultList;
                })
                .Case(x => x.IsAggregateType(), () =>
                {
                    data = Program.Service.SearchDwhAggregate((AggregateSearchCondition)cond, int.MaxValue).ResultList;
                })
                .Case(HistoryExportType.LoggerOnOff, () =>
                {
                    // Start and end messages come from two searches on the same condition object,
                    // with only MessageType changed between them. They are concatenated as all
                    // starts, then all ends, not interleaved by time.
                    var castCond = (MeasStartEndSearchCondition)cond;
                    castCond.MessageType = AzureDb.MessageType.MeasurementStart;
                    data = Program.Service.SearchDwhMeasStartEnd(castCond, int.MaxValue).ResultList;
                    castCond.MessageType = AzureDb.MessageType.MeasurementEnd;
                    var dataEnd = Program.Service.SearchDwhMeasStartEnd(castCond, int.MaxValue).ResultList;
                    data = data.Concat(dataEnd);
                })
                .Case(HistoryExportType.ProcessStop, () =>
                {
                    data = Program.Service.SearchDwhProcessStop((ProcessStopSearchCondition)cond, int.MaxValue).ResultList;
                })
                .Case(HistoryExportType.ProcessRecord, () =>
                {
                    data = Program.Service.SearchDwhProcessRecord((ProcessRecordSearchCondition)cond, int.MaxValue).ResultList;
                })
                .Exception();

            // The header row comes from the column type of the first result, so an empty search
            // returns an empty list without headers.
            var resultData = new List<List<string>>();
            foreach (var row in data)
            {
                var columnBases = row.ToColumnBases();
                var rowData = columnBases.DataToStrings();
                if (resultData.Count <= 0)
                {
                    var headers = GridDisplayInfo.GetDisplayColumns(
                            columnBases.GetType(),
                            Program.Service?.AccountLengthUnit)
                        .Select(x => x.Header)
                        .ToList();
                    resultData.Add(headers);
                }
                resultData.Add(rowData);
            }
            return resultData;
        }

        /// <summary>
        /// Builds the search for one DWH type: the date window below, all machine IDs from AllMcs
        /// with the filter on, and an ascending sort on the type's sort column.
        /// </summary>
        private AzureDb.SearchConditions.IHistoryExportCondition CreateDwhSearchCond(HistoryExportType type, bool manualOutput)
        {
            var searchCond = type.CreateCondition();

            var lastOutTime = Program.HistoryExportConfig.Infos[type].OutPutTime;
            var current = DateTime.Now.Date;
            var searchStart = current.AddDays(-type.DaySpan());

            // A scheduled run starts at whichever is later: the start of the day-span window or
            // midnight of the day of the last successful output, where the previous search ended.
            // This avoids exporting the same records twice. A
            // manual run always covers the whole window. For example, with a span of 7 and today
            // at 00:00 on the 10th, the window starts at 00:00 on the 3rd. If the last output was
            // at 14:00 on the 5th, the scheduled search starts from 00:00 on the 5th instead.
            searchCond.FromDate = manualOutput ? 
                searchStart : new DateTime(Math.Max(searchStart.Ticks, lastOutTime.Date.Ticks));

            // Ends at today's midnight, so the window covers whole past days; a run at 09:00 on
            // the 10th gets a ToDate of 00:00 on the 10th.
            searchCond.ToDate = current;
            searchCond.McIdFilterEnabled = true;
            searchCond.SortColumn = type.SortClmName();
            searchCond.Acending = true;
            searchCond.SelectedMcIdList = AllMcs().Select(x => x.McId).ToList();

            return searchCond;
        }

        /// <summary>
        /// Sorted machine infos are drawn into a McInfoGrid and that grid writes the Excel file, so
        /// the sheet follows the grid's columns.
        /// </summary>
        private bool OutputMachineInfo(string filePath)
        {
            var infos = Program.Service.GetMcInfos(false, true, true, false);
            infos.Sort((x, y) => MachineInfoKey.GetSortComparison(true)(x, y));

            var dataSource = infos.Select(x => new MachineInfoView.VisibleData { InfoKey = x }).ToList();
            var dg = new McInfoGrid();
            dg.DgvInit();
            dg.DrawDataGrid(dataSource);
            return dg.OutputExcel(filePath);
        }

        private bool ExportSensorInfos(string filePath)
        {
            // Disposed machines are left out unless the app config allows showing them.
            List<string> mcIds = AllMcs()
               .Where(CheckViewableMc)
               .ToList(x => x.McId);

            // The bool from ExceptionResult becomes the return value, which OutPutExcel checks.
            return Skin.ExceptionResult(() =>
            {
                Program.PluginMng.ExportEnOceanSensorInfoExcel(filePath, mcIds);
            });

            bool CheckViewableMc(MachineInfo mc)
            {
                return Program.Config.App.CanShowDisposalMachine ||
                       mc.IsMachineDisposal().Not();

            }
        }


        /// <summary>
        /// The manual queue has priority. While any item is queued, each runs and is removed
        /// whether it succeeded or not. Enumerating a ConcurrentDictionary while removing from it
        /// is allowed; items added during the loop may or may not be seen.
        /// </summary>
        private void DoWork()
        {
            if (_manualExportItems.Any())
            {
                foreach (var (type, path) in _manualExportItems)
                {
                    OutPutExcel(type, true);
                    RemoveManualExportItem(type);
                }
                return;
            }

            // With custom export enabled, no scheduled export runs here.
            if (Config.Custom.Enabled)
            {
                return;
            }

            foreach (var (item, value) in Program.HistoryExportConfig.Infos)
            {
                var type = item;
                var info = value;
                if (info.Enabled.Not())
                {
                    continue;
                }
                // Not yet due; if GetNextOutDate returns 02:00 tomorrow, every tick until then
                // skips the type.
                if (type.GetNextOutDate(info.OutPutTime) > DateTime.Now)
                {
                    continue;
                }
                // A failed export leaves OutPutTime unchanged, so the type stays due and is
                // retried on the next tick.
                if (OutPutExcel(type, false).Not())
                {
                    continue;
                }
                // Storing the time moves the next due date and, through CreateDwhSearchCond, the
                // start of the next scheduled window; LockWrite is called after each update.
                info.OutPutTime = DateTime.Now;
                Program.HistoryExportConfig.LockWrite();
                StateChanged?.Invoke(this, null);
            }
        }

        /// <summary>
        /// Looks up numbered text in the HistoryExportSeq resource group; number 1 is the format
        /// for the export-error message.
        /// </summary>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("HistoryExportSeq", no);
        }
    }

}
