/*
 * Downloads and uploads tool files, reconnects, and forwards Dwh updates, Dwh searches, PC
 * authentication, access-level, admin and report calls to MainService. Nearly every public method
 * wraps one MainService call in Execute and passes the current LoginKey; search methods also pass
 * a WebServiceExecuteArgs with a label, the parameter object and the condition's SelectedMcIdList.
 * Relogin holds the most state: it clears IsConnected, ends the previous login, reopens the
 * callback, stamps LoginArgs, replays the access level saved by SetAccessLevel, then refreshes
 * ServerInfo and UserLocationInfo and registers the callback. AuthenticatePc also stores its
 * result on LoginArgs, which Relogin reads.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.MainServiceReference;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.Windows.Forms;

namespace Ralvero.Valvario.KMC
{
    public partial class WebService : Plugin.IWebService
    {
        /// <summary>
        /// Saves the tool manage file for mcId to savePath and returns whether the server had one.
        /// It gets the bytes from the single-argument overload, so the download and its Execute
        /// wrapping happen there.
        /// </summary>
        public bool ReadToolManageFile(string mcId, string savePath)
        {
            GalleVio.ServerFileReadData2 value = ReadToolManageFile(mcId);
            // When the server reports that no file exists, the method returns false before it
            // creates any folder or file. A missing file leaves the local disk untouched and is
            // not an error.
            if (!value.Info.Exists) return false;

            FileInfo file = savePath.ToFile();
            // The parent folder is created first so that the write below does not fail on a new
            // path. DirectoryInfo.Create does nothing when the folder already exists, so repeated
            // downloads to the same place are fine.
            file.Directory.Create();
            // Any existing file at savePath is replaced by the downloaded bytes.
            file.WriteAllBytes(value.Values);

            return true;
        }


        /// <summary>
        /// 最新工具ファイルを読込む
        /// </summary>
        /// <param name="mcId"></param>
        /// <returns></returns>
        GalleVio.ServerFileReadData2 ReadLatestToolFile(string mcId)
            => Execute(new WebServiceExecuteArgs("||最新工具ファイル読込||", new { mcId }, mcId, nameof(ReadLatestToolFile)), () => MainService.ReadLatestToolFile(LoginKey, mcId));

        /// <summary>
        /// 最新工具ファイルを取得する
        /// </summary>
        /// <param name="mcId"></param>
        /// <param name="savePath"></param>
        /// <returns></returns>
        public bool ReadLatestToolFile(string mcId, string savePath)
        {
            var readData = ReadLatestToolFile(mcId);
            // As in ReadToolManageFile, a missing server file gives false and no local change.
            if (!readData.Info.Exists) return false;

            FileInfo file = savePath.ToFile();
            file.Directory.Create();
            // The write runs inside Skin.Log, which receives the calling method's name and the
            // write operation's name. This is the only difference from ReadToolManageFile, which
            // writes without it.
            Skin.Log(
                this.Method(),
                nameof(FileInfoMixIn.WriteAllBytes),
                () => file.WriteAllBytes(readData.Values)
            );

            return true;
        }

        /// <summary>
        /// 切断されている場合、再接続する
        /// </summary>
        public void ReloginIfDisconnected()
        {
            // A live connection is left alone. Only a cleared IsConnected flag, which Relogin sets
            // while it runs and when it stops early, leads to a new login.
            if (IsConnected)
            {
                return;
            }

            // Relogin has its own guard, ReloginDisabled, so this call can still return without
            // reconnecting.
            Relogin();
        }

        /// <summary>
        /// 再接続する
        /// </summary>
        public void Relogin()
        {
            // When relogin is disabled, the method returns without touching IsConnected or the
            // callback. A disconnected service then stays disconnected.
            if (ReloginDisabled)
            {
                return;
            }

            // The whole sequence runs as one Execute call with a leading true. The
            // PC-authentication calls below pass false there with a no-timeout note.
            Execute(
                true,
                () =>
                {
                    // IsConnected is cleared before anything else. If the steps below stop early
                    // at the PcAuthenticationError check, or throw, the service still reads as
                    // disconnected, and the next ReloginIfDisconnected tries again.
                    IsConnected = false;
                    //前回ログインを終了する
                    Login(false);
                    // The callback is reopened right after the old login ends and before the
                    // authentication check. Registration with Callback.Regist waits until the
                    // connection is fully restored at the end.
                    Callback.Reopen();

                    // On a PC authentication error, the remaining steps are skipped: IsConnected
                    // stays false, no access level is replayed, the stopwatch and server info are
                    // not refreshed, and the callback is not registered.
                    if (PcAuthenticationError) return;

                    // Only the first relogin copies LoginKey into LoginArgs and sets IsRelogin.
                    // Later relogins skip this block, so the stored key stays the one captured the
                    // first time.
                    if (LoginArgs.IsRelogin.Not())
                    {
                        LoginArgs.LoginKey = LoginKey;
                        LoginArgs.IsRelogin = true; //次回以降はPcAuthenticationKeyを利用するためfalse設定しない
                    }

                    // AccessLevelSetInfo is non-null only after a SetAccessLevel call has
                    // succeeded. Replaying it here lets a level chosen earlier survive the new
                    // login, while a session that never set a level stays at the server default.
                    if (AccessLevelSetInfo != null)
                    {
                        Skin.Log(
                            $"{nameof(WebService)}.{nameof(SetAccessLevel)} {nameof(AccessLevelSetInfo.Level)}={AccessLevelSetInfo.Level}",
                            () => MainService.SetAccessLevel(LoginKey, AccessLevelSetInfo)
                        );
                    }

                    // The stopwatch restarts only after a relogin gets past the authentication
                    // check, so it measures time since the last completed login.
                    LoginStopwatch = Stopwatch.StartNew();
                    // IsConnected is set back to true before the server and location queries run
                    // and before the callback is registered.
                    IsConnected = true;

                    // ServerInfo and UserLocationInfo are fetched again on each completed relogin,
                    // in the same way SetAccessLevel refreshes them.
                    ServerInfo = GetServerInfo();
                    UserLocationInfo = GetUserLocation();

                    // Registration comes last, after the connection state and cached info are in
                    // place.
                    Callback.Regist();
                }
            );
        }


        /// <summary>
        /// 工具管理ファイルを送信する
        /// </summary>
        /// <param name="toolsPath"></param>
        /// <returns></returns>
        public bool WriteToolManageFile(string mcId, string toolsPath)
        {
            // The whole file is read into memory, so File.ReadAllBytes throws for a missing or
            // unreadable path before anything is sent.
            var values = File.ReadAllBytes(toolsPath);

            // Path carries the local toolsPath unchanged, next to the file's bytes.
            var data = new GalleVio.ServerFileWriteData {
                Path = toolsPath,
                Values = values
            };

            // The upload itself goes through the overload that takes a ServerFileWriteData, and
            // its result is returned unchanged.
            return WriteToolManageFile(mcId, data);
        }

        /// <summary>
        /// DwhAlarmを更新する
        /// </summary>
        /// <param name="alarms"></param>
        public void UpdateDwhAlarms(List<GalleVio.AzureDb.Alarm> alarms)
        {
            // Sends the alarm list with the LoginKey through Execute. The method has no return
            // value, so any outcome reported by the service is not passed on to the caller.
            Execute(() => MainService.UpdateDwhAlarms(LoginKey, alarms));
        }
        /// <summary>
        /// DwhProcessStartを更新する
        /// </summary>
        /// <param name="start"></param>
        public void UpdateDwhProcessStart(List<GalleVio.AzureDb.ProcessStart> start)
        {
            // Forwards the process-start list the same way, with no result returned.
            Execute(() => MainService.UpdateDwhProcessStart(LoginKey, start));
        }
        /// <summary>
        /// DwhAggregateを更新する
        /// </summary>
        /// <param name="aggregate"></param>
        public void UpdateDwhAggregate(GalleVio.AzureDb.Aggregate aggregate)
        {
            // Sends one aggregate record. UpdateDwhAggregateList below is the batch form, and it
            // returns the service's DbResult.
            Execute(() => MainService.UpdateDwhAggregate(LoginKey, aggregate));
        }
        /// <summary>
        /// DwhAggregateのリストを更新する
        /// </summary>
        /// <param name="aggregate"></param>
        public GalleVio.DbResult UpdateDwhAggregateList(List<GalleVio.AzureDb.Aggregate> aggregate)
            => Execute(
                new WebServiceExecuteArgs(nameof(UpdateDwhAggregateList)) { AddHistory = false },
                () => MainService.UpdateDwhAggregateRange(LoginKey, aggregate)
            );
        /// <summary>
        /// DwhProcessEndを更新する
        /// </summary>
        /// <param name="processEnd"></param>
        public void UpdateDwhProcessEnd(GalleVio.AzureDb.ProcessEnd processEnd)
        {
            // Sends a single ProcessEnd. UpdateDwhProcessEnds below sends a list through a
            // separate service operation.
            Execute(() => MainService.UpdateDwhProcessEnd(LoginKey, processEnd));
        }

        /// <summary>
        /// DwhMeasStartEndを更新する
        /// </summary>
        /// <param name="measStartEnd"></param>
        public void UpdateDwhMeasStartEnd(GalleVio.AzureDb.MeasStartEnd measStartEnd)
        {
            // Sends a single MeasStartEnd. UpdateDwhMeasStartEnds is the list form.
            Execute(() => MainService.UpdateDwhMeasStartEnd(LoginKey, measStartEnd));
        }
        /// <summary>
        /// 日次集計を実行する
        /// </summary>
        /// <param name="type"></param>
        public void AggregateDailyData(GalleVio.AzureDb.AggregateType type, string mcId, DateTime start, DateTime end)
        {
            // Asks the service to run the daily aggregation of the given type for one mcId between
            // start and end. The range values are passed through exactly as given.
            Execute(() => MainService.AggregateDailyData(LoginKey, type, mcId, start, end));
        }

        /// <summary>
        /// DwhProcessEndを更新する
        /// </summary>
        /// <param name="processEnds"></param>
        public void UpdateDwhProcessEnds(List<GalleVio.AzureDb.ProcessEnd> processEnds)
        {
            // List form of UpdateDwhProcessEnd, which calls the service's UpdateDwhProcessEnds
            // operation.
            Execute(() => MainService.UpdateDwhProcessEnds(LoginKey, processEnds));
        }

        /// <summary>
        /// DwhMeasStartEndを更新する
        /// </summary>
        /// <param name="measStartEnds"></param>
        public void UpdateDwhMeasStartEnds(List<GalleVio.AzureDb.MeasStartEnd> measStartEnds)
        {
            // List form of UpdateDwhMeasStartEnd.
            Execute(() => MainService.UpdateDwhMeasStartEnds(LoginKey, measStartEnds));
        }
        /// <summary>
        /// DwhProcessPauseを更新する
        /// </summary>
        /// <param name="processPauses"></param>
        public void UpdateDwhProcessPauses(List<GalleVio.AzureDb.ProcessPause> processPauses)
        {
            // Forwards the pause list unchanged with the current LoginKey.
            Execute(() => MainService.UpdateDwhProcessPauses(LoginKey, processPauses));
        }


        /// <summary>
        /// Sends a list of process-stop records to the service's UpdateDwhProcessStops operation.
        /// It follows the same pattern as the other list updates and returns nothing.
        /// </summary>
        public void UpdateDwhProcessStops(List<GalleVio.AzureDb.ProcessStop> processStops)
        {
            // The list is passed as given, with no filtering or check for an empty list on this
            // side.
            Execute(() => MainService.UpdateDwhProcessStops(LoginKey, processStops));
        }

        /// <summary>
        /// DwhAiAlarmを更新する
        /// </summary>
        /// <param name="aiAlarms"></param>
        public void UpdateDwhAiAlarms(List<GalleVio.AzureDb.AiAlarm> aiAlarms)
        {
            // Forwards the AI alarm list in the same pattern as the other Dwh updates.
            Execute(() => MainService.UpdateDwhAiAlarms(LoginKey, aiAlarms));
        }

        /// <summary>
        /// 工程ごとの記録を送信する
        /// </summary>
        /// <param name="items"></param>
        public void UpdateDwhProcessRecords(List<GalleVio.AzureDb.ProcessRecord> items)
        {
            // Forwards the per-process records unchanged.
            Execute(() => MainService.UpdateDwhProcessRecords(LoginKey, items));
        }

        /// <summary>
        /// 溶接条件データを送信する
        /// </summary>
        /// <returns></returns>
        public GalleVio.DbResult UpdateDwhWeldingConditions(List<GalleVio.AzureDb.WeldingCondition> conditions)
            => Execute(
                new WebServiceExecuteArgs(nameof(UpdateDwhWeldingConditions)) { AddHistory = false },
                () => MainService.UpdateDwhWeldingConditions(LoginKey, conditions)
            );

        /// <summary>
        /// 溶接条件履歴を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.WeldingCondition> SearchDwhWeldingCondition(GalleVio.AzureDb.SearchConditions.WeldingConditionSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||溶接条件履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhWeldingCondition)),
                () => MainService.SearchDwhWeldingCondition(LoginKey, condition, limit, offset)
            );
        /// <summary>
        /// Uses the same WeldingConditionSearchCondition as SearchDwhWeldingCondition but calls the
        /// service's latest-condition search and returns LatestWeldingCondition rows. With the
        /// defaults, limit is int.MaxValue and offset is 0, so all matches are requested from the
        /// first one. A null condition gives a null SelectedMcIdList in the args and is still
        /// forwarded.
        /// </summary>
        public GalleVio.SearchResult<GalleVio.AzureDb.LatestWeldingCondition> SearchDwhLatestWeldingCondition(GalleVio.AzureDb.SearchConditions.WeldingConditionSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||溶接条件DB検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhLatestWeldingCondition)),
                () => MainService.SearchDwhLatestWeldingCondition(LoginKey, condition, limit, offset)
            );
        /// <summary>
        /// 刃先変更を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.CuttingChipsChange> SearchDwhCuttingChipsChange(GalleVio.AzureDb.SearchConditions.CuttingChipsChangeSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||刃先変更履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhCuttingChipsChange)),
                () => MainService.SearchDwhCuttingChipsChange(LoginKey, condition, limit, offset)
            );
        /// <summary>
        /// アラームを検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.Alarm> SearchDwhAlarm(GalleVio.AzureDb.SearchConditions.AlarmSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||アラーム履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhAlarm)),
                () => MainService.SearchDwhAlarm2(LoginKey, condition, limit, offset)
            );
        /// <summary>
        /// 集計を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.Aggregate> SearchDwhAggregate(GalleVio.AzureDb.SearchConditions.AggregateSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||集計履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhAggregate)),
                () => MainService.SearchDwhAggregate2(LoginKey, condition, limit, offset)
            );
        /// <summary>
        /// 工程完了を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessEnd> SearchDwhProcessEnd(GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||工程完了履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhProcessEnd)),
                () => MainService.SearchDwhProcessEnd2(LoginKey, condition, limit, offset));
        /// <summary>
        /// Implements the plugin interface by casting the condition to ProcessEndSearchCondition.
        /// Callers must pass that concrete type, because any other implementation throws
        /// InvalidCastException, while null casts to null. The result is re-typed with Cast and the
        /// identity selector x =&gt; x so that the items satisfy IProcessEnd. Limit and offset have
        /// no defaults on this path.
        /// </summary>
        GalleVio.SearchResult<GalleVio.AzureDb.Plugin.IProcessEnd> Plugin.IWebService.SearchDwhProcessEnd(GalleVio.AzureDb.SearchConditions.Plugin.IProcessEndSearchCondition condition, int limit, int offset)
            => SearchDwhProcessEnd((GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition)condition, limit, offset).Cast<GalleVio.AzureDb.Plugin.IProcessEnd>(x => x);
        /// <summary>
        /// 工程完了の一覧を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="processInfo"></param>
        /// <returns></returns>
        public List<GalleVio.AzureDb.ProcessEnd> SearchDwhProcessEnd(GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition, GalleVio.PipeProcessInfo processInfo)
            => Execute(
                new WebServiceExecuteArgs("||工程完了履歴検索||", new { condition, processInfo }, condition?.SelectedMcIdList, nameof(SearchDwhProcessEnd)),
                () => MainService.SearchDwhProcessEndTimes(LoginKey, condition, processInfo)
            );
        /// <summary>
        /// 工程内一時停止を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessPause> SearchDwhProcessPause(GalleVio.AzureDb.SearchConditions.ProcessPauseSearchCondition condition, int limit = int.MaxValue, int offset = 0)
             => Execute(
                 new WebServiceExecuteArgs("||工程内一時停止履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhProcessPause)),
                 () => MainService.SearchDwhProcessPause2(LoginKey, condition, limit, offset)
             );
        /// <summary>
        /// Searches process-start records with paging. It calls the service's SearchDwhProcessStart
        /// directly, while the alarm, aggregate, process-end, pause and meas searches call the
        /// 2-suffixed operations.
        /// </summary>
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessStart> SearchDwhProcessStart(GalleVio.AzureDb.SearchConditions.ProcessStartSearchCondition condition, int limit = int.MaxValue, int offset = 0)
             => Execute(
                 new WebServiceExecuteArgs("||工程開始履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhProcessStart)),
                 () => MainService.SearchDwhProcessStart(LoginKey, condition, limit, offset)
             );
        /// <summary>
        /// Searches process-stop records with the same paging defaults. With limit int.MaxValue and
        /// offset 0, everything is requested in one page.
        /// </summary>
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessStop> SearchDwhProcessStop(GalleVio.AzureDb.SearchConditions.ProcessStopSearchCondition condition, int limit = int.MaxValue, int offset = 0)
             => Execute(
                 new WebServiceExecuteArgs("||工程間停止履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhProcessStop)),
                 () => MainService.SearchDwhProcessStop(LoginKey, condition, limit, offset)
             );
        /// <summary>
        /// AI異常を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.AiAlarm> SearchDwhAiAlarm(GalleVio.AzureDb.SearchConditions.AiAlarmSearchCondition condition, int limit = int.MaxValue, int offset = 0)
             => Execute(
                 new WebServiceExecuteArgs("||AI異常履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhAiAlarm)),
                 () => MainService.SearchDwhAiAlarm(LoginKey, condition, limit, offset)
             );
        /// <summary>
        /// 機内撮影を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.Photo> SearchDwhPhoto(GalleVio.AzureDb.SearchConditions.PhotoSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||機内撮影履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhPhoto)),
                () => MainService.SearchDwhPhoto(LoginKey, condition, limit, offset)
            );

        /// <summary>The image judgements of the photos (the photo filters, with the judgement's settings and kinds)</summary>
        public GalleVio.SearchResult<GalleVio.AzureDb.ImageJudge> SearchDwhImageJudge(GalleVio.AzureDb.SearchConditions.ImageJudgeSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(new WebServiceExecuteArgs(nameof(SearchDwhImageJudge)), () => MainService.SearchDwhImageJudge(LoginKey, condition, limit, offset));

        /// <summary>
        /// 消耗品変更検索
        /// </summary>
        /// <param name="condition"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.ConsumableChange> SearchDwhConsumableChange(GalleVio.AzureDb.ConsumableChangeSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||消耗品交換履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhConsumableChange)),
                () => MainService.SearchDwhConsumableChange(LoginKey, condition, limit, offset)
            );
        /// <summary>
        /// 工程毎記録検索
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessRecord> SearchDwhProcessRecord(GalleVio.AzureDb.SearchConditions.ProcessRecordSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||工程毎記録履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhProcessRecord)),
                () => MainService.SearchDwhProcessRecord(LoginKey, condition, limit, offset)
            );
        /// <summary>
        /// 計測開始終了検索
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.MeasStartEnd> SearchDwhMeasStartEnd(GalleVio.AzureDb.SearchConditions.MeasStartEndSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs("||計測開始・終了履歴検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchDwhMeasStartEnd)),
                () => MainService.SearchDwhMeasStartEnd2(LoginKey, condition, limit, offset)
            );

        /// <summary>
        /// 生産数量取得
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.AzureDb.ProductionVolume> SearchDwhProductionVolume(GalleVio.AzureDb.SearchConditions.ProductionVolumeSearchCondition condition, int limit = int.MaxValue, int offset = 0)
            => Execute(
                new WebServiceExecuteArgs(nameof(SearchDwhProductionVolume)) { AddHistory = false },
                () => MainService.SearchDwhProductionVolume(LoginKey, condition, limit, offset)
            );

        /// <summary>
        /// 未認証PCの認証依頼を送る
        /// </summary>
        /// <param name="info"></param>
        public void RequestPcToken(GalleVio.PcAuthenticationRequestInfo info)
            => Execute(
                false, //タイムアウトにしない
                false, //リモート操作とは関係ない
                () => MainService.RequestPcToken(LoginKey, info),
                nameof(RequestPcToken)
            );

        /// <summary>
        /// PC認証を承認する
        /// </summary>
        /// <param name="encryptedToken"></param>
        public void ApprovePcAuthentication(string encryptedToken)
            => Execute(
                false, //タイムアウトにしない
                false, //リモート操作とは関係ない
                () => MainService.ApprovePcAuthentication(LoginKey, encryptedToken),
                nameof(ApprovePcAuthentication)
            );


        /// <summary>
        /// 認証する
        /// </summary>
        /// <param name="pcToken"></param>
        /// <returns></returns>
        public string AuthenticatePc(string pcToken, string pcKey)
        {
            // All three flags are switched off for this call: no history entry, no relogin marking
            // and no retry. The arguments carry only the method name and no parameter object, so
            // the token and key are not part of the args.
            var args = new WebServiceExecuteArgs(nameof(AuthenticatePc))
            {
                AddHistory = false,
                ForRelogin = false,
                CanRetry = false
            };
            // The key returned by the service is stored on LoginArgs, the same object Relogin
            // stamps, before it is returned. If Execute throws, the assignment never happens and
            // the previously stored key stays in place.
            LoginArgs.PcAuthenticationKey = Execute(args, () => MainService.AuthenticatePc(LoginKey, pcToken, pcKey));
            return LoginArgs.PcAuthenticationKey;
        }

        /// <summary>
        /// アクセスレベルを設定する
        /// </summary>
        /// <param name="info"></param>
        public void SetAccessLevel(GalleVio.AccessLevelSetInfo info)
        {
            // The log text reads info.Level while the arguments are built, before Execute runs, so
            // info must not be null.
            Execute(
                false, //タイムアウトにしない
                false, //リモート操作とは関係ない
                () => MainService.SetAccessLevel(LoginKey, info),
                nameof(SetAccessLevel),
                $"{nameof(info.Level)}={info.Level}"
            );

            // The info is saved only after the service call returns normally. Relogin replays this
            // saved value, and GetAccessLevel reads its Level, falling back to 1 when nothing is
            // saved.
            AccessLevelSetInfo = info;
            // The server and location info are fetched again after a level change, in the same way
            // as at the end of Relogin.
            ServerInfo = GetServerInfo();
            UserLocationInfo = GetUserLocation();
        }

        /// <summary>
        /// アクセスレベルを取得する（未設定は1）
        /// </summary>
        /// <returns></returns>
        public int GetAccessLevel()
            => AccessLevelSetInfo?.Level ?? 1;



        /// <summary>
        /// KMCの認証用PCキーを作成する
        /// </summary>
        /// <returns></returns>
        public static string CreatePcKey()
            => PcKey.Create();

        /// <summary>
        /// 編集用の管理者を取得する
        /// </summary>
        /// <returns></returns>
        public List<GalleVio.AdminInfo> GetEditAdminList()
            => Execute(
                new WebServiceExecuteArgs("||管理者情報取得||", null, "", nameof(GetEditAdminList)),
                () => MainService.GetEditAdminList(LoginKey)
            );

        /// <summary>
        /// 編集用の管理者を設定する
        /// </summary>
        /// <param name="admins"></param>
        /// <param name="removedOperationUsers"></param>
        public void SetEditAdminList(List<GalleVio.AdminInfo> admins, List<string> removedOperationUsers)
            => Execute(
                () => MainService.SetEditAdminList(LoginKey, admins, removedOperationUsers),
                nameof(SetEditAdminList)
            );
        /// <summary>
        /// 個人情報のリストを取得する
        /// </summary>
        /// <returns></returns>
        public List<GalleVio.PersonalInfo> GetPersonalInfos()
            => Execute(
                new WebServiceExecuteArgs("||個人情報取得||", null, "", nameof(GetPersonalInfos)),
                () => MainService.GetPersonalInfos(LoginKey)
            );
        /// <summary>
        /// Viewerへの登録情報を取得する
        /// </summary>
        /// <returns></returns>
        public GalleVio.PublicLoginInfo GetLoginInfo()
            => GetLoginInfo(LoginKey);

        /// <summary>
        /// 指定LoginKeyのViewerへの登録情報を取得する。
        /// </summary>
        /// <param name="loginKey">取得対象となるLoginKey</param>
        /// <returns></returns>
        public GalleVio.PublicLoginInfo GetLoginInfo(string loginKey)
            => Execute(
                new WebServiceExecuteArgs("||ログイン情報取得||", null, "", nameof(GetLoginInfo)),
                () =>
                {
                    // The key comes from the parameter rather than the field, so any login can be
                    // looked up. The parameterless overload passes the current LoginKey.
                    var value = MainService.GetLoginInfo(loginKey);
                    // The returned info is dumped to the log before it is returned, so each lookup
                    // leaves a record of what the service answered.
                    Log.Add(Current.Method, value.GetDump(), false);
                    return value;
                }
            );
        /// <summary>
        /// KMC利用者の個別設定を取得する
        /// </summary>
        /// <returns></returns>
        public GalleVio.AdminInfo GetEditAdmin()
            => Execute(
                new WebServiceExecuteArgs("||管理者情報取得||", null, "", nameof(GetEditAdmin)),
                () => MainService.GetEditAdmin(LoginKey)
            );
        /// <summary>
        /// KMC利用者の個別設定を登録する
        /// </summary>
        /// <param name="adminInfo"></param>
        public void SetEditAdmin(GalleVio.AdminInfo adminInfo)
            => Execute(
                () => MainService.SetEditAdmin(LoginKey, adminInfo),
                nameof(SetEditAdmin)
            );
        /// <summary>
        /// 承認済のPC認証情報を取得する
        /// </summary>
        /// <returns></returns>
        public List<GalleVio.PcAuthenticationInfo> GetEditPcAuthenticationList()
            => Execute(
                new WebServiceExecuteArgs("||PC認証情報取得||", null, "", nameof(GetEditPcAuthenticationList)),
                () => MainService.GetEditPcAuthenticationList(LoginKey)
            );

        /// <summary>
        /// 全てのPC認証情報を取得する
        /// </summary>
        /// <returns></returns>
        public List<GalleVio.PcAuthenticationInfo> GetAllPcAuthenticationList()
            => Execute(
                new WebServiceExecuteArgs("||PC認証情報取得||", null, "", nameof(GetAllPcAuthenticationList)),
                () => MainService.GetAllPcAuthenticationList(LoginKey)
            );

        /// <summary>
        /// PC認証情報を編集する
        /// </summary>
        /// <param name="info"></param>
        public void UpdatePcAuthentication(GalleVio.PcAuthenticationInfo info)
            => Execute(
                () => MainService.UpdatePcAuthentication(LoginKey, info),
                nameof(UpdatePcAuthentication)
            );
        /// <summary>
        /// PC認証を解除する
        /// </summary>
        /// <param name="pcAuthenticationKeys"></param>
        public void DeapprovePcAuthentication(List<string> pcAuthenticationKeys)
            => Execute(
                () => MainService.DeapprovePcAuthentication(LoginKey, pcAuthenticationKeys),
                nameof(DeapprovePcAuthentication)
            );

        /// <summary>
        /// DwhAggProcessDataを更新する
        /// </summary>
        /// <param name="aggProcessDatas"></param>
        public void UpdateDwhAggProcessData(List<GalleVio.AzureDb.AggProcessData> aggProcessDatas)
            => Execute(
                () => MainService.UpdateDwhAggProcessData(LoginKey, aggProcessDatas), 
                nameof(UpdateDwhAggProcessData)
            );

        /// <summary>
        /// Asks the service to build and send reports for the given map of report keys to McId
        /// lists, for targetDate, to the given addresses. Nothing is returned, and the inputs are
        /// forwarded without checks.
        /// </summary>
        public void CreateAndSendReport(
            Dictionary<GalleVio.ReportSendInfoKey, List<string>> factoryMcids,
            DateTime targetDate,
            List<string> addresses)
            => Execute(
                () => MainService.CreateAndSendReport(LoginKey, factoryMcids, targetDate, addresses),
                nameof(CreateAndSendReport)
            );

        /// <summary>
        /// 帳票送信用アドレス一覧を設定する
        /// </summary>
        public void SetReportAddreses(List<GalleVio.ReportSendInfo> values)
            => Execute(() => MainService.SetReportAddreses(LoginKey, values), nameof(SetReportAddreses));

        /// <summary>
        /// 帳票送信用アドレス一覧を取得する
        /// </summary>
        public List<GalleVio.ReportSendInfo> GetReportAddreses()
            => Execute(new WebServiceExecuteArgs("||レポート送信アドレス取得||", null, "", nameof(GetReportAddreses)), () => MainService.GetReportAddreses(LoginKey));

        /// <summary>
        /// 指定期間のViewer利用情報を取得する
        /// </summary>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <returns></returns>
        public GalleVio.SearchResult<GalleVio.ViewerLoginSummary> GetViewerLoginHistory(DateTime fromDate, DateTime toDate)
        {
            // The date range is passed as the parameter object. The third argument is an empty
            // string, as in the other Get methods here, where search methods pass the condition's
            // SelectedMcIdList.
            var args = new WebServiceExecuteArgs(
                            "||Viewer利用状況取得||",
                            new { fromDate, toDate },
                            "",
                            nameof(GetViewerLoginHistory)
                    );
            // The dates are passed to the service unchanged, and the paged ViewerLoginSummary
            // result is returned as it comes back.
            return Execute(args, () => MainService.GetViewerLoginHistory(LoginKey, fromDate, toDate));
        }
    }
}
