/*
 * Forwards the Viewer's requests to the MainService client, passing the current LoginKey with each
 * call. The requests cover login history, server info, Windows Update lists, machine lists, map
 * pins, production plans, directory listings and file reads. Most queries go through Execute with
 * a WebServiceExecuteArgs that carries a label and an anonymous object of the call's arguments,
 * and sometimes machine ids or a Log string. Setters use the Execute overload that takes an action
 * and the method's name, and SetMcStateDetails uses ExecuteServerAndFallback instead. File reads
 * split the request into round-robin batches sent in parallel, then check SHA-512 hashes before
 * writing files under a root folder.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Dynamic;
using System.ServiceModel;
using Ralvero;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC.Properties;
using Ralvero.Valvario.KMC.MainServiceReference;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Mobile;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// Viewerが持つサーバー機能
    /// サービスリファレンスが提供する機能に繋げる役目
    /// </summary>
    public partial class WebService : Plugin.IWebService, IWebServiceCommon, IDisposable
    {

        #region API

        #region ログイン
        /// <summary>
        /// Viewerログイン履歴取得
        /// </summary>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <returns></returns>
        public SearchResult<ViewerLoginSummaryDaily> GetViewerLoginHistoryDaily(DateTime fromDate, DateTime toDate)
        {
            // The dates go to the service as given, with no time-zone conversion on this side. The
            // anonymous object names each argument for the args' record of the call.
            return Execute(new WebServiceExecuteArgs("||Viewer日毎利用状況取得||", new { fromDate, toDate })
                , () => MainService.GetViewerLoginHistoryDaily(LoginKey, fromDate, toDate)
                );
        }
        /// <summary>
        /// Viewerログイン履歴取得
        /// </summary>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <param name="timeZone"></param>
        /// <returns></returns>
        public SearchResult<ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc(DateTime fromDate, DateTime toDate, TimeZoneInfo timeZone)
        {
            // This is the same query as the overload above, but the service also receives a
            // TimeZoneInfo. It shares that overload's label, so the two calls differ only in their
            // argument dumps.
            return Execute(new WebServiceExecuteArgs("||Viewer日毎利用状況取得||", new { fromDate, toDate, timeZone })
                , () => MainService.GetViewerLoginHistoryDailyUtc(LoginKey, fromDate, toDate, timeZone)
                );
        }
        /// <summary>
        /// Viewerログイン履歴取得
        /// </summary>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <param name="timeZoneStr"></param>
        /// <returns></returns>
        public SearchResult<ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc2(DateTime fromDate, DateTime toDate, string timeZoneStr)
        {
            // This variant takes the time zone as a string rather than a TimeZoneInfo. Unlike the
            // two overloads above, it is recorded under a different label.
            return Execute(new WebServiceExecuteArgs("||Viewerログイン履歴取得||", new { fromDate, toDate, timeZoneStr })
                , () => MainService.GetViewerLoginHistoryDailyUtc2(LoginKey, fromDate, toDate, timeZoneStr)
                );
        }
        #endregion

        #region サーバー情報
        /// <summary>
        /// サーバ情報取得
        /// </summary>
        /// <returns></returns>
        public ServerInfo GetServerInfo()
        {
            // The call takes no arguments besides the login key, so the args carry only the label.
            return Execute(new WebServiceExecuteArgs("||サーバ情報取得||")
                , () => MainService.GetServerInfo(LoginKey));
        }
        #endregion

        #region 接続元
        /// <summary>
        /// 社内か？
        /// </summary>
        /// <returns></returns>
        public bool GetIsInternalConnection()
        {
            // The args are built with no label and with AddHistory set to false. The labelled
            // calls elsewhere leave AddHistory at its default.
            return Execute(new WebServiceExecuteArgs { AddHistory = false }
                , () => MainService.GetIsInternalConnection(LoginKey));
        }
        #endregion

        #region WindowsUpdatePatch
        /// <summary>
        /// Windows Updateの有効設定
        /// </summary>
        /// <param name="values"></param>
        /// <param name="isDelete"></param>
        public void SetWindowsUpdateValidList(Dictionary<bool, string> values, bool isDelete)
        {
            // Calls with no result use the Execute overload that takes an action and the nameof
            // name, so the values dictionary is not put into any argument dump. isDelete is
            // forwarded unchanged.
            Execute(() => MainService.SetWindowsUpdateValidList(LoginKey, values, isDelete), nameof(SetWindowsUpdateValidList));
        }
        /// <summary>
        /// Windows Updateの有効取得
        /// </summary>
        /// <param name="mcId"></param>
        /// <returns></returns>
        public bool ContainsWindowsUpdateValidList(string mcId)
        {
            // mcId appears twice: inside the argument dump and as the args' third value. Other
            // calls fill that third slot with machine id lists.
            return Execute(new WebServiceExecuteArgs("||WindowsUpdate有効取得||", new { mcId }, mcId)
                , () => MainService.ContainsWindowsUpdateValidList(LoginKey, mcId));
        }
        /// <summary>
        /// Windows Updateの有効取得
        /// </summary>
        /// <param name="mcId"></param>
        /// <param name="isInternal">社内か</param>
        /// <returns></returns>
        public bool ContainsWindowsUpdateValidList(string mcId, bool isInternal)
        {
            // The label and args shape match the one-argument overload. The call is routed to the
            // service's ContainsWindowsUpdateValidListRedirect with the isInternal flag.
            return Execute(new WebServiceExecuteArgs("||WindowsUpdate有効取得||", new { mcId, isInternal }, mcId)
                , () => MainService.ContainsWindowsUpdateValidListRedirect(LoginKey, mcId, isInternal));
        }
        /// <summary>
        /// Windows Updateの有効取得
        /// </summary>
        /// <returns></returns>
        public Dictionary<bool, string> GetWindowsUpdateValidList()
        {
            // The dictionary returned by the service is passed back to the caller without any
            // client-side change.
            return Execute(new WebServiceExecuteArgs("||WindowsUpdate有効取得||")
                , () => MainService.GetWindowsUpdateValidList(LoginKey));
        }
        /// <summary>
        /// Windows Updateの再起動キャンセルの設定
        /// </summary>
        public void SetWindowsUpdateRestartStopList(Dictionary<int, SoftEnabledInfo> values)
        {
            // Like the other setters, only the method name is recorded and the values dictionary
            // is sent as is.
            Execute(() => MainService.SetWindowsUpdateRestartStopList(LoginKey, values), nameof(SetWindowsUpdateRestartStopList));
        }
        /// <summary>
        /// Windows Updateの再起動キャンセルの取得
        /// </summary>
        /// <returns></returns>
        public Dictionary<int, SoftEnabledInfo> GetWindowsUpdateRestartStopList()
        {
            // The result is returned unchanged; keys and values are as the service built them.
            return Execute(new WebServiceExecuteArgs("||WindowsUpdate再起動キャンセル取得||")
                , () => MainService.GetWindowsUpdateRestartStopList(LoginKey));
        }
        /// <summary>
        /// WindowsUpdateログイン情報を取得
        /// </summary>
        /// <returns></returns>
        public WindowsUpdateLoginInfo GetWindowsUpdateLoginInfo()
        {
            // This is the read side of SetWindowsUpdateLoginInfo further down.
            return Execute(new WebServiceExecuteArgs("||WindowsUpdateログイン情報取得||")
                , () => MainService.GetWindowsUpdateLoginInfo(LoginKey));
        }
        #endregion

        #region いるかも
        /// <summary>
        /// 設備リストの削除
        /// </summary>
        /// <param name="mcIds"></param>
        public void RemoveMcList(List<string> mcIds)
        {
            // The id list is forwarded as is; nothing here checks it for null, duplicates or
            // emptiness.
            Execute(() => MainService.RemoveMcList(LoginKey, mcIds), nameof(RemoveMcList));
        }
        /// <summary>
        /// 自社の設備情報を取得
        /// </summary>
        /// <returns></returns>
        public List<MachineInfoKey> GetMyCompanyMcInfoList()
        {
            // No argument besides the login key, so only the label is recorded.
            return Execute(new WebServiceExecuteArgs("||設備取得||")
                , () => MainService.GetMyCompanyMcInfoList(LoginKey));
        }
        /// <summary>
        /// 設備リストの更新
        /// </summary>
        /// <param name="mcInfos"></param>
        public void UpdateMcList(List<MachineInfoKey> mcInfos)
        {
            // The whole list is sent in one service call, logged under this method's name.
            Execute(() => MainService.UpdateMcList(LoginKey, mcInfos), nameof(UpdateMcList));
        }
        /// <summary>
        /// 圧接情報更新
        /// </summary>
        /// <param name="mcInfo"></param>
        public void UpdateWelderInfo(MachineInfoKey mcInfo)
        {
            // The single machine is wrapped in a one-item list so both entry points share one
            // service call. The recorded name is therefore UpdateWelderInfos, not this method's
            // name.
            UpdateWelderInfos(new List<MachineInfoKey> { mcInfo });
        }
        /// <summary>
        /// 圧接情報更新
        /// </summary>
        /// <param name="mcInfos"></param>
        public void UpdateWelderInfos(List<MachineInfoKey> mcInfos)
        {
            // The batch form that UpdateWelderInfo also goes through.
            Execute(() => MainService.UpdateWelderInfos(LoginKey, mcInfos), nameof(UpdateWelderInfos));
        }
        /// <summary>
        /// 日別の稼働率を集計し取得する
        /// </summary>
        /// <param name="condition"></param>
        /// <returns></returns>
        public SearchResult<AggDailyOperationRate> GetAggregatedDailyOperationRate(AggregateSearchCondition condition)
        {
            // SelectedMcIdList is taken only when a condition is given. With a null condition the
            // third value is null, and the null condition is still sent to the service.
            return Execute(new WebServiceExecuteArgs("||稼働率取得||", new { condition }, condition?.SelectedMcIdList)
                , () => MainService.GetAggregatedDailyOperationRate(LoginKey, condition));
        }
        /// <summary>
        /// 設備タイプ情報取得
        /// </summary>
        /// <returns></returns>
        public List<McTypeInfo> GetMcTypeInfoList()
        {
            // The list is re-ordered on the client by McTypeName using StringNaturalComparer, then
            // copied into a new list. Callers therefore get this order whatever order the server
            // used.
            return Execute(new WebServiceExecuteArgs("||設備タイプ取得||")
                , () => MainService.GetMcTypeInfoList(LoginKey)).OrderBy(x => x.McTypeName, new Ralvero.Common.Data.StringNaturalComparer()).ToList();
        }
        /// <summary>
        /// 個人情報取得
        /// </summary>
        /// <returns></returns>
        public PersonalInfo GetPersonalInfo()
        {
            return Execute(new WebServiceExecuteArgs("||個人情報取得||")
                , () => MainService.GetPersonalInfo(LoginKey));
        }
        #endregion

        #region 地図
        /// <summary>
        /// 指定設備の現在位置を削除
        /// </summary>
        /// <param name="mcId"></param>
        public void DeleteMcPosition(string mcId)
        {
            // The delete is logged under the method name only, without the mcId.
            Execute(() => MainService.DeleteMcPosition(LoginKey, mcId), nameof(DeleteMcPosition));
        }
        /// <summary>
        /// 現時点で座標が更新できたか
        /// 移動が確定しないため仮
        /// 緯度経度だと順番が混乱するため使用しない
        /// </summary>
        /// <param name="mcId"></param>
        /// <param name="latLng"></param>
        public bool UpdatePinLocation(string mcId, LatLng latLng)
        {
            // LatLng holds both coordinates, but the overload below takes longitude first, so Lng
            // and Lat are passed in that order. Swapping them would place the pin at the wrong
            // coordinates.
            return UpdatePinLocation(mcId, latLng.Lng, latLng.Lat);
        }
        /// <summary>
        /// 現時点で座標が更新できたか
        /// 移動が確定しないため仮
        /// </summary>
        /// <param name="mcId"></param>
        /// <param name="longitude"></param>
        /// <param name="latitude"></param>
        public bool UpdatePinLocation(string mcId, double longitude, double latitude)
        {
            // Returns the service's bool, which tells whether the coordinates could be updated at
            // this point. AddHistory is off here, as in GetIsInternalConnection.
            return Execute(new WebServiceExecuteArgs { AddHistory = false }
                , () => MainService.UpdatePinLocation(LoginKey, mcId, longitude, latitude));
        }
        /// <summary>
        /// 設備の概要情報取得
        /// </summary>
        /// <param name="mcId"></param>
        /// <param name="addWebApiHistory"></param>
        /// <returns></returns>
        public McStateDetail GetMcStateDetails(string mcId, bool addWebApiHistory = true)
        {
            // addWebApiHistory defaults to true and is copied into AddHistory, so a caller can
            // turn the flag off for a single call.
            return Execute(new WebServiceExecuteArgs("||設備概要情報取得||", new { mcId }, mcId) { AddHistory = addWebApiHistory }
                , () => MainService.GetMcStateDetails(LoginKey, mcId));
        }
        /// <summary>
        /// 生産計画・実績詳細を取得
        /// </summary>
        /// <param name="mcId"></param>
        /// <returns></returns>
        public List<BudgetInformation> GetBudgetInformation(string mcId)
        {
            // mcId goes both into the dump and into the args' third slot.
            return Execute(new WebServiceExecuteArgs("||生産計画・実績詳細取得||", new { mcId }, mcId)
                , () => MainService.GetBudgetInformation(LoginKey, mcId)); ;
        }
        /// <summary>
        /// 生産計画・実績詳細を取得
        /// </summary>
        /// <param name="mcIds"></param>
        /// <returns></returns>
        public Dictionary<string, List<BudgetInformation>> GetBudgetInformations(List<string> mcIds)
        {
            // This is the batch form of GetBudgetInformation. The whole mcIds list is passed as
            // the args' third value.
            return Execute(new WebServiceExecuteArgs("||生産計画・実績詳細取得||", new { mcIds }, mcIds)
                , () => MainService.GetBudgetInformations(LoginKey, mcIds)); ;
        }
        /// <summary>
        /// 設備のピンの位置を取得
        /// </summary>
        /// <param name="country"></param>
        /// <param name="company"></param>
        /// <param name="factory"></param>
        /// <param name="building"></param>
        /// <param name="lineName"></param>
        /// <returns></returns>
        public List<PinState> GetPinLocation(string country, string company, string factory, string building, string lineName)
        {
            // The five location levels are passed straight through. None is checked for null or
            // empty here, so the service decides how blank levels are treated.
            return Execute(new WebServiceExecuteArgs("||設備座標取得||", new { country, company, factory, building, lineName })
                , () => MainService.GetPinLocation(LoginKey, country, company, factory, building, lineName)); ;
        }
        /// <summary>
        /// 設備のピンの位置を取得
        /// </summary>
        /// <param name="mcIds"></param>
        /// <returns></returns>
        public List<PinState> GetPinLocationByMcId(List<string> mcIds)
        {
            // This is the id-based form of the pin lookup. The list is recorded in the dump and in
            // the third slot.
            return Execute(new WebServiceExecuteArgs("||設備座標取得||", new { mcIds }, mcIds)
                , () => MainService.GetPinLocationByMcId(LoginKey, mcIds)); ;
        }
        /// <summary>
        /// エッジデバイスのピンの位置を取得
        /// </summary>
        /// <param name="ids">MCID</param>
        /// <returns>緯度経度</returns>
        public Dictionary<string, LatLng> GetEdgeDeviceLocations(List<string> ids)
        {
            // Unlike the machine pin lookups, ids go only into the argument dump and not into the
            // third slot.
            return Execute(new WebServiceExecuteArgs("||エッジデバイス座標取得||", new { ids })
                , () => MainService.GetEdgeDeviceLocations(LoginKey, ids));
        }
        /// <summary>
        /// 外部センサのピンの位置を取得
        /// </summary>
        /// <param name="ids">MCID</param>
        /// <returns>緯度経度</returns>
        public Dictionary<string, LatLng> GetEnOceanSensorLocations(List<string> ids)
        {
            // Same shape as GetEdgeDeviceLocations, but calls the external-sensor method on the
            // service.
            return Execute(new WebServiceExecuteArgs("||外部センサ座標取得||", new { ids })
                , () => MainService.GetEnOceanSensorLocations(LoginKey, ids));
        }
        #endregion

        #region 設備状態
        /// <summary>
        /// 設備情報設定
        /// </summary>
        public void SetMcStateDetails(McStateDetail det)
        {
            // ExecuteServerAndFallback hands the lambda the service to call, so the lambda does
            // not read MainService directly. Only ToolNo is dumped, through ObjectMixIn.GetDump.
            // det must not be null, because det.ToolNo is read before any call is made.
            ExecuteServerAndFallback(service => service.SetMcStateDetails(LoginKey, det), nameof(SetMcStateDetails), ObjectMixIn.GetDump(new { det.ToolNo }));
        }
        #endregion

        #region その他
        /// <summary>
        /// 複数ディレクトリを取得
        /// </summary>
        /// <param name="paths"></param>
        /// <param name="searchPtn"></param>
        /// <param name="isRedirect"></param>
        /// <returns></returns>
        public Dictionary<string, List<string>> GetManyDirectories(List<string> paths, string searchPtn
            , bool isRedirect = false // LANに接続できていないフォルダがあると通信できない問題対策
            )
        {
            // isRedirect is forwarded to the service and also recorded in the dump. searchPtn is
            // passed unchanged.
            return Execute(new WebServiceExecuteArgs("||フォルダ取得||", new { paths = paths, searchPtn, isRedirect })
                , () => MainService.GetManyDirectories(LoginKey, paths, searchPtn, isRedirect));
        }
        #endregion

        #region ファイル
        #region 一括送信
        /// <summary>
        /// DWHのProcessEnd情報を取得する
        /// </summary>
        /// <param name="condition"></param>
        /// <returns></returns>
        public List<PipeProcessInfo> SearchDwhProcessList(ProcessEndSearchCondition condition)
        {
            // Recorded with the condition's SelectedMcIdList, or null when no condition is given.
            return Execute(new WebServiceExecuteArgs("||工程情報取得||", new { condition }, condition?.SelectedMcIdList)
                , () => MainService.SearchDwhProcessList(LoginKey, condition));
        }
        /// <summary>
        /// DWHのProcessEnd情報を取得する
        /// </summary>
        /// <param name="condition"></param>
        /// <returns></returns>
        public List<PipeProcessInfo> SearchDwhProcessInfoList(ProcessEndSearchCondition condition)
        {
            // Same label and args as SearchDwhProcessList, but it calls the service's
            // SearchDwhProcessInfoList.
            return Execute(new WebServiceExecuteArgs("||工程情報取得||", new { condition }, condition?.SelectedMcIdList)
                , () => MainService.SearchDwhProcessInfoList(LoginKey, condition));
        }
        #endregion

        #region Windows Update
        /// <summary>
        /// WindowsUpdateログイン情報を設定
        /// </summary>
        /// <param name="info"></param>

        public void SetWindowsUpdateLoginInfo(WindowsUpdateLoginInfo info)
        {
            // Logged under the method name only, so the login info object is not dumped.
            Execute(() => MainService.SetWindowsUpdateLoginInfo(LoginKey, info), nameof(SetWindowsUpdateLoginInfo));
        }
        #endregion
        #endregion
        #region

        /// <summary>
        /// Alarmを検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        SearchResult<GalleVio.AzureDb.Plugin.IAlarm> Plugin.IWebService.SearchDwhAlarm(GalleVio.AzureDb.SearchConditions.Plugin.IAlarmSearchCondition condition, int limit, int offset)
        {
            // Explicit Plugin.IWebService member. The plugin condition is cast to
            // AlarmSearchCondition, so any other IAlarmSearchCondition implementation throws
            // InvalidCastException. The concrete result is then mapped back, item by item, to the
            // plugin IAlarm interface through the result's Cast.
            return SearchDwhAlarm((AlarmSearchCondition)condition, limit, offset).Cast(x => (GalleVio.AzureDb.Plugin.IAlarm)x);
        }


        /// <summary>
        /// 集計を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        SearchResult<GalleVio.AzureDb.Plugin.IAggregate> Plugin.IWebService.SearchDwhAggregate(GalleVio.AzureDb.SearchConditions.Plugin.IAggregateSearchCondition condition, int limit, int offset)
        {
            // Same pattern: the cast to AggregateSearchCondition, then each item is cast to
            // IAggregate.
            return SearchDwhAggregate((AggregateSearchCondition)condition, limit, offset).Cast(x => (GalleVio.AzureDb.Plugin.IAggregate)x);
        }


        /// <summary>
        /// 工程停止情報を検索する
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        SearchResult<GalleVio.AzureDb.Plugin.IProcessPause> Plugin.IWebService.SearchDwhProcessPause(GalleVio.AzureDb.SearchConditions.Plugin.IProcessPauseSearchCondition condition, int limit, int offset)
        {
            // Same pattern for process pauses, casting to ProcessPauseSearchCondition.
            return SearchDwhProcessPause((ProcessPauseSearchCondition)condition, limit, offset).Cast(x => (GalleVio.AzureDb.Plugin.IProcessPause)x);
        }


        /// <summary>
        /// 測定開始終了を検索する(同じMeasStartがVerなどによって複数取り込み出来るので、重複せず返す)
        /// </summary>
        /// <param name="condition"></param>
        /// <param name="limit"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        SearchResult<GalleVio.AzureDb.Plugin.IMeasStartEnd> Plugin.IWebService.SearchDwhMeasStartEnd(GalleVio.AzureDb.SearchConditions.Plugin.IMeasStartEndSearchCondition condition, int limit, int offset)
        {
            // Same pattern; any removal of duplicate entries happens in SearchDwhMeasStartEnd, not
            // in this wrapper.
            return SearchDwhMeasStartEnd((MeasStartEndSearchCondition)condition, limit, offset).Cast(x => (GalleVio.AzureDb.Plugin.IMeasStartEnd)x);
        }


        #endregion

        #region ファイル
        #region 一括送信
        /// <summary>
        /// ファイル読込
        /// </summary>
        /// <param name="fileInfos"></param>
        /// <param name="writeFileOnly"></param>
        /// <param name="rootFolder"></param>
        /// <param name="isRedirect"></param>
        /// <returns></returns>
        public ICollection<ServerFileCompareAndReadData> CompareAndReadFiles(ICollection<ClientFileInfo> fileInfos, string rootFolder, bool isRedirect = false, bool writeFileOnly = false)
        {
            // fileInfos must not be null, because Count and Take are read while building the args.
            // The dump holds the count and at most the first 50 paths, while the Log string is
            // built from every path. The batch count comes from ServerInfo.DownloadSplitNum.
            return Execute(new WebServiceExecuteArgs("||ファイル読込||"
                                                    , new { fileInfos.Count
                                                          , Path_50 = fileInfos.Take(50).ToList(x => x.Path)
                                                          , rootFolder, writeFileOnly })
                                                    { Log = GetPathsLogStr(from x in fileInfos select x.Path) }
                , () => CompareAndReadFiles(MainService, LoginKey, ServerInfo.DownloadSplitNum, fileInfos, rootFolder, isRedirect, writeFileOnly));
        }
        /// <summary>
        /// サービスを直接指定してファイルバイナリを読み込む(リダイレクト対応)
        /// リダイレクトするとMainServiceが見れなくなるためparamで渡す
        /// </summary>
        internal static ICollection<ServerFileCompareAndReadData> CompareAndReadFiles(MainServiceClient service, string loginKey, int downloadSplitNum, ICollection<ClientFileInfo> fileInfos, string rootFolder, bool isRedirect = false, bool writeFileOnly = false)
        {
            // One bucket per parallel request. The buckets are filled round robin below.
            var fileInfosList = new List<List<ClientFileInfo>>();
            fileInfosList.Initialize(_ => new List<ClientFileInfo>(), downloadSplitNum);        // 数の初期化

            // An indexed copy, because ICollection has no indexer.
            var fileInfos2 = fileInfos.ToList();
            var index = 0;
            // Example: with 5 files and downloadSplitNum 2, files 0, 2 and 4 go to bucket 0 and
            // files 1 and 3 to bucket 1. If downloadSplitNum is 0 or less, index resets to 0 after
            // every file, so all files land in bucket 0, which the guard creates.
            for (var i = 0; i < fileInfos.Count; ++i)
            {
                if (!fileInfosList.ContainsIndex(index)) fileInfosList.Add(new List<ClientFileInfo>());      // 未作成だったらDownloadSplitNumに上限あるため必要
                fileInfosList[index].Add(fileInfos2[i]);
                ++index;        // ラウンドロビン
                if (index >= downloadSplitNum) index = 0;
            }
            // Only non-empty buckets get a task, so with 3 files and a split of 5 just three
            // requests are sent. Each task calls the service with its own copy of its bucket and
            // the same isRedirect flag.
            var tasks = new List<Task<List<ServerFileCompareAndReadData>>>();
            foreach (var fileInfosX in fileInfosList)
            {
                if (fileInfosX.Count > 0)
                {
                    tasks.Add(
                    Task.Factory.StartNew(() => service.CompareAndReadFiles(loginKey, fileInfosX.ToList(), isRedirect))
                    );
                }
            }
            // Every batch must finish before merging. Results are merged in bucket order, not in
            // the order of fileInfos. Reading Result on a faulted task throws an
            // AggregateException.
            tasks.WaitAll();
            var ret = tasks.SelectMany(x => x.Result).ToList();
            // Logs how many results the server marked as matching; the loop below skips those.
            Log.Add($"{"CompareAndReadFiles"} MatchCount={ret.Count(x => x.IsMatch)}");

            // Only non-matching results are checked and written. When Info.Sha512 is null,
            // IsHashError ends up false and the file is written unchecked. On a mismatch,
            // IsHashError is set and no file is created, but the result is still returned carrying
            // the flag.
            foreach (var result in ret)
            {
                if (!result.IsMatch)
                {
                    // The SHA-512 provider is created once for each result that needs checking,
                    // and is disposed once the hash is computed.
                    byte[] hash;
                    using (var sha512 = new System.Security.Cryptography.SHA512CryptoServiceProvider()) hash = sha512.ComputeHash(result.Values);

                    result.Info.IsHashError = result.Info.Sha512 != null && !(hash.SequenceEqual(result.Info.Sha512));    // データベースから取得していないなら必要ない
                    // The file is created under the directory form of rootFolder, with
                    // writeFileOnly passed through to CreateFileFromFileData.
                    if (!result.Info.IsHashError) CreateFileFromFileData(rootFolder.ToDir(), result, writeFileOnly);
                }
            }
            // Returns every result: matched, written and hash-failed alike.
            return ret;
        }

        /// <summary>
        /// サービスを直接指定してファイルバイナリを読み込む(リダイレクト対応)
        /// リダイレクトするとMainServiceが見れなくなるためparamで渡す
        /// </summary>
        public ICollection<ServerFileCompareAndReadData> CompareAndReadFilesRedirect(ICollection<ClientFileInfo> fileInfos)
        {
            // Unlike CompareAndReadFiles, this sends a single request with isRedirect false. It
            // does no batching, no hash check and no file writing, and returns the service's data
            // as is.
            try
            {
                return MainService.CompareAndReadFiles(LoginKey, fileInfos.ToList(), false);
            }
            catch (Exception ex)
            {
                // Any exception is handed to ThrowException; if that returns instead of throwing,
                // the caller gets null.
                ThrowException(ex);
                return null;
            }
        }
        #endregion
        #endregion

        #region いらないかも
        /// <summary>
        /// 設備掲示板情報
        /// </summary>
        public BbsInfo GetBbsInfo()
        {
            // Takes only the login key and returns the service's object unchanged.
            return Execute(new WebServiceExecuteArgs("||掲示板情報取得||")
                , () => MainService.GetBbsInfo(LoginKey));
        }
        /// <summary>
        /// 工具カタログ情報取得
        /// </summary>
        /// <returns></returns>
        public CuttingToolCatalogInfo GetCuttingToolCatalogInfo()
        {
            // Takes only the login key and returns the service's catalog info unchanged.
            return Execute(new WebServiceExecuteArgs("||工具カタログ情報取得||")
                , () => MainService.GetCuttingToolCatalogInfo(LoginKey));
        }
        /// <summary>
        /// 品質管理データが存在するか?
        /// </summary>
        /// <param name="roots"></param>
        /// <returns></returns>
        public Dictionary<string, bool> ExistsQualityDatas(List<string> roots)
        {
            // The roots list is recorded in the dump and forwarded unchanged; the returned
            // dictionary comes straight from the service.
            return Execute(new WebServiceExecuteArgs("||品質管理データ有無取得||", new { roots })
                , () => MainService.ExistsQualityDatas(LoginKey, roots));
        }
        #endregion

        #endregion
    }
}
