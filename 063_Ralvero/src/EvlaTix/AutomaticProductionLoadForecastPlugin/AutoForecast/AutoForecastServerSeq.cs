/*
 * Gathers the viewer service calls the forecast screen needs: the production schedule CSV list,
 * planned and produced quantity searches, cycle times, DWH process time aggregates, vendor codes
 * and CSV upload. Date windows are built from the first day of the current month together with
 * AppValue.PlanMonthsSize or AppValue.PastMonthsSize. Machine filters are new lists built from
 * _Seq.SelectedMcIdList. UploadCsv fetches the uploaded CSV list in the background while the user
 * picks a file, asks before overwriting, and then, inside a cancelable progress, reads the CSV,
 * checks vendor codes and starts a remote upload task. WaitAddCsvRemoteTask then polls that task
 * every five seconds until it ends or the user cancels.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.ProductionSchedules;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Common.Data.Err;
using System.IO;
using EvlaTix.KMLib.FactoryComparisonFuncs;
using EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast.Entities;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    /// <summary>
    /// サーバー通信
    /// </summary>
    internal class AutoForecastServerSeq
    {
        /// <summary>
        /// Source of the selected machine IDs that filter the searches.
        /// </summary>
        private readonly AutoForecastSeq _Seq;

        public AutoForecastServerSeq(AutoForecastSeq seq)
        {
            _Seq = seq;
        }

        /// <summary>
        /// 生産計画CSVリストを取得
        /// </summary>
        public List<ProductionScheduleCsvInfo> GetProductionScheduleCsvInfos()
        {
            return Program.Viewer.Service.GetProductionScheduleCsvInfos();
        }

        /// <summary>
        /// 最新の生産計画CSVを取得
        /// </summary>
        public ProductionScheduleCsvInfo GetLatestProductionScheduleCsvInfo()
        {
            // Picks the most recently updated CSV entry, or null when no CSV has been uploaded.
            return this.GetProductionScheduleCsvInfos()
                .OrderByDescending(x => x.UpdateDate)
                .FirstOrDefault();
        }

        /// <summary>
        /// 集計対象の生産計画値情報を取得
        /// </summary>
        public ScheduleDataList SearchScheduledQuantities()
        {
            // With today in month M, the window runs from the first day of M to one millisecond
            // before the first day of M + PlanMonthsSize; for a size of 6 that covers M through
            // M+5.
            var now = DateTime.Today;
            var args = new GetAutomaticProductionDataArgs()
            {
                TargetMcId = new(_Seq.SelectedMcIdList),
                StartSpan = new(now.Year, now.Month, 1),
                EndSpan = new DateTime(now.Year, now.Month, 1).AddMonths(AppValue.PlanMonthsSize).AddMilliseconds(-1),
                TargetIsNewest = true
            };
            var taskId = Program.Viewer.Service.SearchScheduleData(args);
            // The search runs as a remote task, and this call blocks until its result is returned.
            return Program.Viewer.Service.WaitSearchScheduleData(taskId);
        }

        /// <summary>
        /// 加工実績値を工番指定で取得
        /// </summary>
        public ScheduleDataList SearchProducedQuantities(ICollection<string> workPartsNoList)
        {
            // The window runs from PastMonthsSize months before the current month to the last
            // millisecond of the previous month; for a size of 3 that is M-3 through M-1.
            var now = DateTime.Today;
            var args = new GetProducedQuantityArgs()
            {
                SelectedMcIdList = new(_Seq.SelectedMcIdList),
                SelectedWorkPartsNoList = new(workPartsNoList),
                FromDate = new DateTime(now.Year, now.Month, 1).AddMonths(-1 * AppValue.PastMonthsSize),
                ToDate = new DateTime(now.Year, now.Month, 1).AddMilliseconds(-1)
            };
            return Program.Viewer.Service.GetProducedQuantity(args);
        }

        /// <summary>
        /// サイクルタイムを取得
        /// </summary>
        public List<CycleTimeAnalysisInfo> SearchCycleTime(ScheduleDataList scheduleDataList)
        {
            // Filters by the machine IDs found in the schedule list rather than by the screen's
            // selection.
            var condition = new CycleTimeAnalysisSearchCondition()
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = scheduleDataList.GetMcIds()
            };
            return Program.Viewer.Service.SearchCycleTimeAnalysisInfos(condition);
        }

        /// <summary>
        /// 工程稼働時間のDWH集計情報を取得
        /// </summary>
        public List<ProcessAggregateData> GetMonthlyProcessTimes()
        {
            // Casts each record to Aggregate, groups by machine ID and the month of AggregateFrom,
            // and sums the Develop values, giving one ProcessAggregateData per machine per month.
            static List<ProcessAggregateData> Aggregate(List<IAggregate> source)
            {
                return source.Select(dt => dt as Aggregate)
                    .GroupBy(id => new { id.McId, YearMonth = new YearMonth(id.AggregateFrom) })
                    .Select(grp => new ProcessAggregateData(grp.Key.McId, grp.Key.YearMonth, grp.Aggregate(0d, (sum, item) => sum += item.GetSumValue(OperationType.Develop))))
                    .ToList();
            }

            var now = DateTime.Today;
            // Monthly records cover the older months of the past window, while the previous month
            // is fetched separately below.
            var conditionCurrent = new AggregateSearchCondition()
            {
                FromDate = new DateTime(now.Year, now.Month, 1).AddMonths(-1 * AppValue.PastMonthsSize),
                ToDate = new DateTime(now.Year, now.Month, 1).AddMonths(-1).AddDays(-1).AddMilliseconds(-1),
                McIdFilterEnabled = true,
                SelectedMcIdList = new(_Seq.SelectedMcIdList),
                SelectedAggregateType = AggregateType.Monthly,
                SortColumn = "AggregateFrom"
            };
            var responseCurrent = Program.Viewer.Service.SearchDwhAggregate(conditionCurrent, int.MaxValue, 0);
            // The previous month is queried at daily granularity, and the local Aggregate then
            // folds those days into a single month total per machine.
            var conditionPrev = new AggregateSearchCondition()
            {
                FromDate = new DateTime(now.Year, now.Month, 1).AddMonths(-1),
                ToDate = new DateTime(now.Year, now.Month, 1).AddMilliseconds(-1),
                McIdFilterEnabled = true,
                SelectedMcIdList = new(_Seq.SelectedMcIdList),
                SelectedAggregateType = AggregateType.Daily,
                SortColumn = "AggregateFrom",
            };
            var responsePrev = Program.Viewer.Service.SearchDwhAggregate(conditionPrev, int.MaxValue, 0);

            // Monthly results come first in the returned list, followed by the previous month's
            // totals.
            var workingDayAggregates = Aggregate(responseCurrent.ResultList);
            workingDayAggregates.AddRange(Aggregate(responsePrev.ResultList));
            return workingDayAggregates;
        }

        /// <summary>
        /// ベンダーコード情報を取得
        /// </summary>
        public Dictionary<string, VenderCodeInfo> GetVenderCodeInfos()
        {
            // ToDictionary throws if the service returns two entries with the same vendor code.
            return Program.Viewer.Service.GetVenderCodeInfos().ToDictionary(x => x.VenderCode);
        }

        /// <summary>
        /// CSVアップロード
        /// </summary>
        public void UploadCsv(IWin32Window owner)
        {
            // アップロード済みのCSVリストを取得
            var csvInfosTask = Task.Run(() => Program.Viewer.Service.GetProductionScheduleCsvInfos());

            // The file dialog runs while the uploaded CSV list is still loading in the background.
            var filePath = Utils.SelectReadFile(owner, "csv");
            // No file chosen means the user backed out, so nothing is uploaded.
            if (filePath.IsNullOrWhiteSpace())
            {
                return;
            }

            // 存在チェック（上書き確認）
            var fileName = Path.GetFileName(filePath);
            // Blocks on the background fetch; a file counts as already uploaded only when its file
            // name matches a stored CSV name exactly.
            var uploaded = csvInfosTask.Result.FirstOrDefault(x => x.CsvName == fileName);
            if (uploaded != null)
            {
                var uploadDt = uploaded.UpdateDate.ToYYMMDD();
                // The confirmation shows the earlier upload date, and choosing Cancel aborts the
                // whole upload.
                if (MsgBox.Show(string.Format(ResStr(1), uploadDt), ResStr(2), MsgBoxButtons.OKCancel).IsCancel())
                {
                    return;
                }
            }

            // Locals captured by the progress callback, which carry the cancel result and the
            // unknown vendor codes out to the messages shown afterwards.
            var cancelPending = false;
            var unknownCodes = new List<string>();

            Skin.CancelableProgress(ResStr(3), args =>
            {
                // CSVを読み込み
                var scheduleCodes = ProductionScheduleCsv.Read(filePath).Select(x => x.ValidCode).Distinct().ToList();

                // ベンダーコードを確認
                var venderCodes = Program.Viewer.Service.GetVenderCodeInfos().ToList(x => x.VenderCode);
                // Each distinct code is upper-cased and checked against the service's vendor code
                // list with a case-sensitive Contains, and misses are kept in their original text;
                // unknown codes do not stop the upload, they are only reported.
                scheduleCodes.Each(x => { if (venderCodes.Contains(x.ToUpper()).Not()) unknownCodes.Add(x); });

                // CSVアップロードタスクを実行
                args.Message = ResStr(4);
                var argsAddProductionScheduleCsv = new ProductionScheduleCsvArgs()
                {
                    CsvFileName = Path.GetFileName(filePath),
                    CsvBin = File.ReadAllBytes(filePath),
                    ScheduleName = uploaded?.ScheduleName ?? DateTime.Now.ToYYYYMMDD()
                };
                var taskIdAddCsv = Program.Viewer.Service.AddProductionScheduleCsv(argsAddProductionScheduleCsv);

                // CSVアップロードタスクの終了待ち
                WaitAddCsvRemoteTask(taskIdAddCsv, args);
                // Read only after the wait returns, so it reflects whether the user cancelled
                // while the task was being polled.
                cancelPending = args.CancellationPending;
            });

            if (cancelPending)
            {
                MsgBox.Show(ResStr(5));
                return;
            }

            // 存在しないベンダーコードを通知
            var msg = ResStr(6);
            // The count of unknown vendor codes is appended to the completion message.
            if (unknownCodes.Any())
            {
                msg += $"\n{string.Format(ResStr(7), unknownCodes.Count)}";
            }
            MsgBox.Show(msg);
        }

        private void WaitAddCsvRemoteTask(RemoteTaskId id, SkinCancelableProgressArgs skinProgressArgs)
        {
            // The base message is kept so each poll replaces the status suffix instead of piling
            // suffixes up.
            var message = skinProgressArgs.Message;
            while (true)
            {
                var state = Program.Viewer.Service.GetTaskStateForAddProductionScheduleCsv(id);
                if (state.StateMessage.IsNullOrWhiteSpace().Not())
                {
                    skinProgressArgs.Message = $"{message}\n({state.StateMessage})";
                }
                if (state.IsFaulted)
                {
                    // A failed remote task passes the server's exception message to
                    // Common.ThrowException.
                    Common.ThrowException(state.ExceptionMessage);
                }
                if (state.IsCanceled)
                {
                    // A remote-side cancel marks the cancel through Common.SetCancel before
                    // calling Common.ThrowException.
                    Common.SetCancel();
                    Common.ThrowException();
                }
                if (state.IsCompleted)
                {
                    return;
                }
                // The user's cancel is checked only after the terminal states, so a task that has
                // already completed returns normally; a cancel request is then sent, and the
                // method returns without waiting for it to take effect.
                if (skinProgressArgs.CancellationPending)
                {
                    Program.Viewer.Service.CancelRemoteTask(id);
                    return;
                }
                // Polls the remote task state every five seconds.
                Thread.Sleep(5000);
            }
        }
        /// <summary>
        /// Looks up resource strings by this class name and a message number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AutoForecastServerSeq), no);
    }
}
