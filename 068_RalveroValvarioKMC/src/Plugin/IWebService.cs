using System;
using System.Collections.Generic;
using System.IO;

using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib.Work;
using Ralvero.Valvario.KMS.LinqToSql;
using Ralvero.Valvario.KMS.ToolUniteds;
using EvlaTix.KMLib.ToolRelated;

using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.Ai;
using GalleVio.BulkNotificationMails;
using GalleVio.EdgeDevices;
using GalleVio.Enums;
using GalleVio.FactoryComparison;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.McAccidentStatus2;
using GalleVio.McDocuments;
using GalleVio.Mobile;
using GalleVio.OperationRates;
using GalleVio.ProductionPlans;
using GalleVio.ProgramEvaluations;
using GalleVio.ResultCollections;
using GalleVio.ServerConfigs;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.StandardCuttingConditions;
using GalleVio.TimeBasedMaintenance;
using GalleVio.TransferRobots;

namespace Ralvero.Valvario.KMC.Plugin
{
    /// <summary>
    /// The client contract for every server operation the plugin calls, covering queries, updates,
    /// file transfer, locks, sessions and long-running remote tasks.
    /// </summary>
    public interface IWebService
    {
        /// <summary>
        /// The callback channel paired with this service.
        /// </summary>
        IWebCallback Callback { get; }

        /// <summary>
        /// The current connection state. Read it before making calls.
        /// </summary>
        bool IsConnected { get; }

        /// <summary>
        /// The key of the current login session.
        /// </summary>
        string LoginKey { get; }

        /// <summary>
        /// The location info of the logged-in user.
        /// </summary>
        AdminInfo UserLocationInfo { get; }

        /// <summary>
        /// The name used when recording operations.
        /// </summary>
        string OperationUserName { get; }

        /// <summary>
        /// Information about the connected server.
        /// </summary>
        ServerInfo ServerInfo { get; }

        /// <summary>
        /// True when the connection is internal.
        /// </summary>
        bool IsInternalConnection { get; }

        /// <summary>
        /// 今日の稼働時間を取得する。
        /// </summary>
        /// <param name="mcIds">工作機械MCID</param>
        /// <param name="addWebApiHistory">WebApi通信履歴に記録するか</param>
        /// <returns>
        /// Key――工作機械MCID
        /// Value――稼働時間（分単位） 
        /// </returns>
        Dictionary<string, int> GetOperations(List<string> mcIds, bool addWebApiHistory = true);

        /// <summary>
        /// 今日の工作機械電源をONにしてから経過時間を取得する。
        /// </summary>
        /// <param name="mcIds">工作機械MCID</param>
        /// <returns>
        /// Key――工作機械MCID
        /// Value――経過時間（分単位）</returns>
        Dictionary<string, int> GetElapsedTimes(List<string> mcIds);

        /// <summary>
        /// DWH から工作機械のアラーム情報を検索する。
        /// </summary>
        /// <param name="condition">アラーム情報検索条件</param>
        /// <param name="limit">取得上限数</param>
        /// <param name="offset">何件目から取得する件数を0から始まる数で示されます</param>
        /// <returns>取得結果</returns>
        SearchResult<IAlarm> SearchDwhAlarm(IAlarmSearchCondition condition, int limit, int offset);

        /// <summary>
        /// DWH から稼働データを検索する。
        /// </summary>
        /// <param name="condition">稼働データ検索条件</param>
        /// <param name="limit">取得上限数</param>
        /// <param name="offset">何件目から取得する件数を0から始まる数で示されます</param>
        /// <returns>取得結果</returns>
        SearchResult<IAggregate> SearchDwhAggregate(IAggregateSearchCondition condition, int limit, int offset = 0);

        /// <summary>
        /// DWH から加工情報を検索する。
        /// </summary>
        /// <param name="condition">加工情報検索条件</param>
        /// <param name="limit">取得上限数</param>
        /// <param name="offset">何件目から取得する件数を0から始まる数で示されます</param>
        /// <returns>取得結果</returns>
        SearchResult<IProcessEnd> SearchDwhProcessEnd(IProcessEndSearchCondition condition, int limit, int offset);

        /// <summary>
        /// DWH から加工情報を検索する。
        /// </summary>
        /// <param name="condition">工作機械</param>
        /// <returns>工作機械情報</returns>
        List<ProcessEnd> SearchDwhProcessEnd(ProcessEndSearchCondition condition, PipeProcessInfo processInfo);

        /// <summary>
        /// DWH から 一時停止情報を検索する。
        /// </summary>
        /// <param name="condition">一時停止情報検索条件</param>
        /// <param name="limit">取得上限数</param>
        /// <param name="offset">何件目から取得する件数を0から始まる数で示されます</param>
        /// <returns>取得結果</returns>
        SearchResult<IProcessPause> SearchDwhProcessPause(IProcessPauseSearchCondition condition, int limit, int offset);

        /// <summary>
        /// PLC イベント情報 ［AzureDB：メイン情報アドインDWH］ から工作機械の加工開始・終了情報を検索する。
        /// </summary>
        /// <param name="condition">稼働開始終了情報検索条件</param>
        /// <param name="limit">取得上限数</param>
        /// <param name="offset">何件目から取得する件数を0から始まる数で示されます</param>
        /// <returns>取得結果</returns>
        SearchResult<IMeasStartEnd> SearchDwhMeasStartEnd(IMeasStartEndSearchCondition condition, int limit, int offset);

        /// <summary>
        /// BBS情報を取得する
        /// </summary>
        /// <returns>BBS情報</returns>
        BbsInfo GetBbsInfo();

        /// <summary>
        /// Takes no arguments and returns a single catalog info object.
        /// </summary>
        CuttingToolCatalogInfo GetCuttingToolCatalogInfo();

        /// <summary>
        /// 工作機械の位置情報を取得する。
        /// </summary>
        /// <param name="country">国</param>
        /// <param name="company">会社</param>
        /// <param name="factory">工場</param>
        /// <param name="building">建屋</param>
        /// <param name="lineName">ライン名（対象がない場合はEmpty）</param>
        /// <returns>工作機械の位置情報</returns>
        List<PinState> GetPinLocation(string country, string company, string factory, string building, string lineName);

        /// <summary>
        /// Looks pins up by machine id instead of by the country, company, factory, building and
        /// line path that GetPinLocation uses.
        /// </summary>
        List<PinState> GetPinLocationByMcId(List<string> mcIds);

        /// <summary>
        /// Results are keyed by the ids passed in. An id with no stored location may be missing
        /// from the returned dictionary, so use TryGetValue rather than the indexer.
        /// </summary>
        Dictionary<string, LatLng> GetEdgeDeviceLocations(List<string> ids);

        /// <summary>
        /// Same shape as GetEdgeDeviceLocations, but for EnOcean sensor ids. Look results up with
        /// TryGetValue.
        /// </summary>
        Dictionary<string, LatLng> GetEnOceanSensorLocations(List<string> ids);

        /// <summary>
        /// 工作機械の詳細情報を取得する。
        /// </summary>
        /// <param name="mcId">マシン 固有のキー番号</param>
        McStateDetail GetMcStateDetails(string mcId, bool addWebApiHistory = true);

        /// <summary>
        /// All search inputs travel in a single GetOperationTimesArgs, unlike GetOperations, which
        /// takes a list of machine ids directly.
        /// </summary>
        List<OperationTimes> GetOperationTimes(GetOperationTimesArgs args);

        /// <summary>
        /// 予算情報を取得する。
        /// </summary>
        /// <param name="mcId">マシン 固有のキー番号</param>
        List<BudgetInformation> GetBudgetInformation(string mcId);

        /// <summary>
        /// 予算情報を取得する。
        /// </summary>
        /// <param name="mcIds">工作機械のマシン 固有のキー番号</param>
        Dictionary<string, List<BudgetInformation>> GetBudgetInformations(List<string> mcIds);

        /// <summary>
        /// Takes a single SearchCondition and returns Aggregate rows for comparison. Unlike
        /// SearchDwhAggregate, it has no paging arguments.
        /// </summary>
        List<Aggregate> GetFactoryComparisonData(SearchCondition cond);

        /// <summary>
        /// 3D部品設定情報に登録された情報一覧を取得する。
        /// </summary>
        /// <returns>部品番号一覧</returns> 
        List<PartsNums> GetPartsNumList();

        /// <summary>
        /// 3D部品設定情報を追加する。
        /// </summary>
        /// <param name="datas">追加する3D部品情報リスト</param>
        /// <param name="fileData">UPされた3Dデータ</param>
        void AddParts3DDatas(List<Parts3DData> datas, ServerFileWriteData fileData);

        /// <summary>
        /// 3D部品設定情報を削除する。
        /// </summary>
        /// <param name="deleteData">削除する3D部品情報リスト</param>
        void DeleteParts3DData(List<Parts3DData> deleteData);

        /// <summary>
        /// 3D部品設定情報の3Dデータファイルをダウンロードする。
        /// </summary>
        /// <param name="partsNum">部品番号</param>
        /// <param name="fileList">ファイル名リスト</param>
        /// <returns>3Dデータファイルリスト</returns>
        List<ServerFileReadData2> Download3DDataFiles(string partsNum, List<string> fileList);

        /// <summary>
        /// [編集モード] 3D部品設定情報を編集する。
        /// </summary>
        /// <param name="data">編集する3D部品情報</param>
        /// <param name="fileData">UPされた3Dデータ</param>
        void EditParts3DDatas(Parts3DData data, ServerFileWriteData fileData);

        /// <summary>
        /// 3D部品設定情報から部品番号を指定して一致情報を取得する。
        /// </summary>
        /// <param name="partsNums">部品番号リスト</param>
        /// <returns>3D部品情報リスト</returns>
        List<Parts3DData> Get3DPartsDataListByPartsNums(List<string> partsNums);

        /// <summary>
        /// 3D部品設定情報から部品番号・属性IDを指定して一致情報を取得する。
        /// </summary>
        /// <param name="partsNums">部品番号リスト</param>
        /// <param name="attIds">属性IDリスト</param>
        /// <returns>3D部品情報リスト</returns>
        List<Parts3DData> Get3DPartsDataListWithAttribute(List<string> partsNums, List<int> attIds);

        /// <summary>
        /// 3D部品設定情報から部品番号・属性IDを指定して一致情報を取得する。
        /// </summary>
        /// <param name="partsNums">部品番号リスト</param>
        /// <param name="attIds">属性IDリスト</param>
        /// <returns>3D部品情報リスト</returns>
        List<Parts3DData> Get3DPartsDataListWithAttribute(string partsNums, List<int> attIds);

        /// <summary>
        /// 3D部品設定情報を追加する。
        /// </summary>
        /// <param name="datas">追加する3D部品情報リスト</param>
        /// <param name="filePath">SFTPのローカルPCのパス</param>
        void AddParts3DDatas(List<Parts3DData> datas, string filePath);

        /// <summary>
        /// [編集モード] 3D部品設定情報を編集する。
        /// </summary>
        /// <param name="data">編集する3D部品情報</param>
        /// <param name="filePath">SFTPのローカルPCのパス</param>
        void EditParts3DDatas(Parts3DData data, string filePath);

        /// <summary>
        /// Reads 3D data for many machines in one call. The entries it returns are the
        /// Machine3DData that DownloadMachine3DFile takes.
        /// </summary>
        List<Machine3DData> ReadMachine3DDatas(List<string> mcIds);

        /// <summary>
        /// Writes the given entries together with one local file path, so every entry in the list
        /// shares that single file.
        /// </summary>
        void WriteMachine3DDatas(List<Machine3DData> datas, string filePath);

        /// <summary>
        /// Takes one Machine3DData, usually one returned by ReadMachine3DDatas, and returns the
        /// file content for it.
        /// </summary>
        ServerFileReadData2 DownloadMachine3DFile(Machine3DData data);

        /// <summary>
        /// 工作機械のプログラムコード情報を取得する。
        /// </summary>
        /// <param name="mcids">工作機械</param>
        /// <returns></returns>
        Dictionary<PrgCodeInfoType, List<string>> GetPrgCodeInfos(List<string> mcids);

        /// <summary>
        /// NCプログラム転送設定情報を取得する。
        /// </summary>
        /// <param name="mcid">工作機械</param>
        /// <returns></returns>
        List<NcPrgTransferInfo> GetNcPrgTransferDatas(string mcid);

        /// <summary>
        /// NCプログラム転送設定情報を編集する。（編集モード）
        /// </summary>
        /// <param name="data">NCプログラム転送設定情報</param>
        void EditNcPrgTransferData(NcPrgTransferInfo data);

        /// <summary>
        /// NCプログラム転送設定情報を登録する。
        /// </summary>
        /// <param name="data">NCプログラム転送設定情報</param>
        void AddNcPrgTransferData(NcPrgTransferInfo data, List<string> mainPrg, Dictionary<string, List<string>> subPrgs);

        /// <summary>
        /// NCプログラム転送設定情報から転送プログラム一覧を取得する。
        /// </summary>
        /// <param name="data">NCプログラム転送設定情報</param>
        /// <returns></returns>
        Dictionary<string, List<string>> GetTransferPrograms(NcPrgTransferInfo data);
        
        /// <summary>
        /// メール通知情報を登録する。
        /// </summary>
        /// <param name="data">メール通知情報</param>
        void AddMailNotificationData(MailNotificationData data);
        
        /// <summary>
        /// メール通知情報を削除する。
        /// 自分以外のメール通知情報が削除対象に含まれる場合にはエラーにする。
        /// </summary>
        /// <param name="data">メール通知情報</param>
        void DeleteMailNotificationData(MailNotificationData data);
        
        /// <summary>
        /// メール通知情報を編集する。
        /// 自分以外のメール通知情報が編集対象に含まれる場合にはエラーにする。
        /// </summary>
        /// <param name="data">メール通知情報</param>
        void EditMailNotificationData(MailNotificationData data);
        
        /// <summary>
        /// メール通知情報を一覧で取得する。
        /// </summary>
        /// <returns>メール通知情報一覧</returns>
        List<MailNotificationData> GetAllMailNotificationDatas();
        
        /// <summary>
        /// ログインユーザのメール通知情報を一覧で取得する。
        /// </summary>
        /// <returns>メール通知情報一覧</returns>
        List<MailNotificationData> GetMailNotificationDatas();

        /// <summary>
        /// ファイルをサーバ上の既定フォルダへ書き込みます。
        /// </summary>
        ServerFileInfo WriteFile(string path, string rootFolder);

        /// <summary>
        /// ファイルをサーバ上の指定のフォルダへ書き込みます。
        /// </summary>
        ServerFileInfo WriteFile(string path, string rootFolder, string serverFolder);
        
        /// <summary>
        /// ファイルをサーバ上の既定フォルダへ書き込みます。
        /// </summary>
        ICollection<ServerFileInfo> WriteFiles(ICollection<string> paths, string rootFolder);

        /// <summary>
        /// ファイルをサーバ上の指定のフォルダへ書き込みます。
        /// </summary>
        ICollection<ServerFileInfo> WriteFiles(ICollection<string> paths, string rootFolder, string serverFolder);
        
        /// <summary>
        /// フロアプラン情報を取得する
        /// </summary>
        /// <param name="withAccessableUser">アクセス権限のあるユーザー情報を含むか</param>
        /// <param name="latlngs">緯度経度の一覧</param>
        /// <returns></returns>
        List<FloorPlanInfo> GetFloorPlanInfos(bool withAccessableUser, List<LatLng> latlngs = null);
        
        /// <summary>
        /// フロアプラン情報を更新する
        /// ユーザーとフロアプラン情報は紐づく場合、同時に更新する。
        /// 該当ユーザーが削除されたの場合、該当フロアプラン情報も削除する。
        /// </summary>
        /// <param name="infos"></param>
        void UpdateFloorPlanInfos(List<FloorPlanInfo> infos);

        /// <summary>
        /// 削除の対象をユーザーのフロアプラン情報に含む場合エラーになる
        /// </summary>
        /// <param name="ids"></param>
        void DeleteFloorPlanInfos(List<string> ids);

        /// <summary>
        /// 自分のユーザー情報を削除する
        /// </summary>
        void DeleteUserInfo();

        /// <summary>
        /// 標準化した稼働率の閾値を取得する。
        /// </summary>
        Dictionary<OperationRateValueType, OperationRateThreshold> GetOperationRateThresholds();

        /// <summary>
        /// 指定機械の、指定期間のアラーム情報一覧を辞書にして返します。
        /// </summary>
        /// <param name="mcIds">工作機械MCID</param>
        /// <param name="start">開始</param>
        /// <param name="end">終了日時</param>
        Dictionary<string, Dictionary<string, double>> GetAlarmDuration(List<string> mcIds, DateTime start, DateTime end);

        /// <summary>
        /// Takes the same machines and time window as GetAlarmDuration but returns a flat
        /// dictionary keyed by string with one double each, instead of the nested per-key
        /// dictionary.
        /// </summary>
        Dictionary<string, double> GetAlarmDurationFor2A(List<string> mcIds, DateTime start, DateTime end);

        /// <summary>
        /// ツーリング加工時間を取得する。
        /// key ―― Day 単位（0 は最終稼働日）
        /// Value ―― 加工内容ごとの加算時間
        /// </summary>
        Dictionary<int, List<ToolingProcessTimes>> GetToolProcessTimes(GetToolProcessTimesArgs args);

        /// <summary>
        /// Takes the same ProcessEndSearchCondition as the SearchDwhProcessEnd overload that needs
        /// a PipeProcessInfo. This gives the PipeProcessInfo list that overload can be fed from.
        /// </summary>
        List<PipeProcessInfo> SearchDwhProcessList(ProcessEndSearchCondition condition);

        /// <summary>
        /// 負荷率を取得する
        /// </summary>
        /// <param name="args">引数</param>
        /// <returns></returns>
        List<Dictionary<CutResultTrendInfo, List<ProcessTrend>>> GetProcessTrends3(GetProcessTrendsArgs args);

        /// <summary>
        /// 高速時系列データを取得する
        /// </summary>
        /// <param name="args">引数</param>
        /// <returns>高速時系列データ</returns>
        List<Dictionary<int, List<ProcessTrend>>> GetHighSamplingTrends(GetHighSamplingTrendsArgs args);

        /// <summary>
        /// ＡＩ学習を開始する
        /// </summary>
        /// <param name="args"></param>
        /// <returns>学習のキー</returns>
        LearningResultKey StartAiLearning(StartAiLearningArgs args);

        /// <summary>
        /// ＡＩ学習のプログラム名一覧を取得します。
        /// </summary>
        List<string> GetAiProgramNames();

        /// <summary>
        /// ＡＩ学習を行った計算サーバ名の一覧を取得します。
        /// </summary>
        List<string> GetAiComputeNames();

        /// <summary>
        /// ＡＩ学習結果一覧を取得する
        /// </summary>
        /// <returns></returns>
        List<LearningResultInfo> GetAiLearningResultInfos();

        /// <summary>
        /// ＡＩ学習結果を取得する
        /// </summary>
        /// <param name="key">学習結果のキー</param>
        /// <returns></returns>
        LearningResult GetAiLearningResult(LearningResultKey key);

        /// <summary>
        /// DB登録モード限定: 学習データ件数をまとめたもの
        /// </summary>
        /// <param name="key">学習結果のキー</param>
        /// <returns></returns>
        LearningModelInfo GetAiLearningModelInfo(LearningResultKey key);

        /// <summary>
        /// Changes only the abnormal threshold of the learning result named by key.
        /// UpdateAiLearningResult replaces the whole LearningResult object instead.
        /// </summary>
        void UpdateAiAbnormalThreshold(LearningResultKey key, double abnormalThreshold);

        /// <summary>
        /// 指定されたAI学習結果を更新する
        /// </summary>
        /// <param name="result">AI学習結果</param>
        void UpdateAiLearningResult(LearningResult result);
        
        /// <summary>
        /// AI学習結果を削除する
        /// </summary>
        /// <param name="keys">学習結果のキー一覧</param>
        void DeleteAiLearningResults(List<LearningResultKey> keys);

        /// <summary>
        /// 生産計画を更新する。
        /// </summary>
        void UpdateProductionPlans(RemoteSessionId id, ProductionPlanList plans);
        
        /// <summary>
        /// 生産高の検索し、ＤＷＨの情報を取得する。
        /// </summary>
        SearchResult<ProductionVolume> SearchDwhProductionVolume(ProductionVolumeSearchCondition condition, int limit, int offset);

        /// <summary>
        /// 生産計画の編集を開始する。
        /// </summary>
        BeginEditingProductionPlanResult BeginProductionPlanEditing(ProductionPlanSearchConfig config);
        
        /// <summary>
        /// 生産計画を検索する。
        /// </summary>
        ProductionPlanList SearchProductionPlan(string mcId);

        /// <summary>
        /// セッションの残り時間を回復する。
        /// </summary>
        void RecoverSessionLife(RemoteSessionId id);

        /// <summary>
        /// セッションを終了する。ロックが残っている場合ロックを解除する。
        /// </summary>
        void EndSession(RemoteSessionId id);

        /// <summary>
        /// 生産計画IDを作成する。同じ日付で存在しないIDが返る。
        /// </summary>
        string CreateProductionPlanId(RemoteSessionId id, DateTime date);
        
		/// <summary>
        /// 工作機械の工具寿命情報を複数取得する。
        /// </summary>
        /// <param name="mcIds">工作機械MCIDリスト</param>
        /// <returns>工作機械の工具寿命情報リスト</returns>
        List<ToolLife> GetToolLifeList(List<string> mcIds);

        /// <summary>
        /// 工具寿命リセットリクエストをする。
        /// </summary>
        /// <param name="infos">寿命リセット情報</param>
        void ToolLifeResetRequest(List<ToolLifeResetInfo> infos);

        /// <summary>
        /// 工具寿命リセット情報を取得する。
        /// </summary>
        /// <returns>工具寿命リセット情報リスト</returns>
        List<ToolLifeResetInfo> GetToolLifeResetList(List<string> mcIds);
        
        /// <summary>
        /// エッジデバイスを取得する。
        /// </summary>
        LoggerDeviceManagementInfo GetLoggerEdgeDevice(string deviceId, string loginKey = "");

        /// <summary>
        /// エッジデバイスコンフィグURLベースを取得する。
        /// </summary>
        List<string> GetLoggerConfigUrlBase();

        /// <summary>
        /// 標準切削条件情報の一覧を検索する。
        /// </summary>
        StandardCuttingConditionList SearchStandardCuttingCondition(StandardCuttingConditionSearchArgs config);

        /// <summary>
        /// 標準切削条件情報を更新する。
        /// </summary>
        void UpdateStandardCuttingCondition(RemoteSessionId id, StandardCuttingConditionList conditionList);

        /// <summary>
        /// 標準切削条件情報の編集を開始する。
        /// </summary>
        BeginEditingStandardCCResult BeginEditingStandardCuttingCondition(StandardCuttingConditionSearchArgs config);

        /// <summary>
        /// ワーク材料情報を取得する
        /// </summary>
        [Obsolete]
        List<WorkMaterial> GetAllWorkMaterial();

        /// <summary>
        /// 標準切削条件情報一括更新機能からの更新情報一覧読込対応
        /// </summary>
        List<StandardCCApplyInfo> GetStandardCCApplyInfoList();

        /// <summary>
        /// 標準切削条件情報一括更新機能からの更新処理対応
        /// </summary>
        void UpdateStandardCCApplyInfoList(StandardCCApplyInfo info);

        /// <summary>
        /// データ属性情報一覧を取得する
        /// </summary>
        List<DataAttributeInfo> GetDataAttributeInfos();

        /// <summary>
        /// ツーリング潜在ロス時間を取得する。
        /// key ―― Day 単位（0 は最終稼働日）
        /// Value ―― 加工内容ごとの加算時間
        /// </summary>
        Dictionary<int, List<ToolingProcessTimes>> GetToolPotentialTimes(GetToolPotentialTimeArgs args);

        /// <summary>
        /// With both flags at their false defaults, the search is neither redirected nor recursive.
        /// Pass recursive true to include subfolders.
        /// </summary>
        List<ServerFileInfo> SearchFileInfos(string path, bool isRedirect = false, bool recursive = false);

        /// <summary>
        /// fileOnly defaults to false. The path is resolved together with rootFolder, as in the
        /// WriteFile overloads.
        /// </summary>
        ServerFileInfo ReadFile(string path, string rootFolder, bool fileOnly = false);

        /// <summary>
        /// All flags default to false, so a plain call neither redirects nor limits the exchange to
        /// writing files. It takes and returns collections, so one call handles a batch of
        /// ClientFileInfo entries against the given rootFolder.
        /// </summary>
        ICollection<ServerFileCompareAndReadData> CompareAndReadFiles(ICollection<ClientFileInfo> fileInfos, string rootFolder, bool isRedirect = false, bool writeFileOnly = false);

        /// <summary>
        /// Shares GetReasonTimeArgs with GetPauseToolTimes, so the same args object yields both the
        /// per-reason and the per-tool breakdown of pause time, each grouped under an int key.
        /// </summary>
        Dictionary<int, List<PauseReasonTimes>> GetPauseReasonTimes(GetReasonTimeArgs args);

        /// <summary>
        /// The per-tool counterpart of GetPauseReasonTimes, built from the same GetReasonTimeArgs
        /// type.
        /// </summary>
        Dictionary<int, List<PauseToolTimes>> GetPauseToolTimes(GetReasonTimeArgs args);

        /// <summary>
        /// With the defaults, a call that passes only the condition asks for every matching row
        /// from the first one: limit is int.MaxValue and offset is 0. The older Search methods such
        /// as SearchDwhAlarm have no defaults and must be given both values.
        /// </summary>
        SearchResult<ProcessStop> SearchDwhProcessStop(ProcessStopSearchCondition condition, int limit = int.MaxValue, int offset = 0);

        /// <summary>
        /// Same paging defaults as SearchDwhProcessStop. Leaving limit at int.MaxValue requests the
        /// whole result, so pass a smaller limit for large conditions.
        /// </summary>
        SearchResult<CuttingCondition2> SearchDwhCuttingCondition3(CuttingConditionSearchCondition condition, int limit = int.MaxValue, int offset = 0);

        /// <summary>
        /// Shares CuttingConditionSearchCondition with SearchDwhCuttingCondition3, so one condition
        /// object can drive both queries. This one returns LatestCuttingCondition2 rows instead of
        /// the full history.
        /// </summary>
        SearchResult<LatestCuttingCondition2> SearchDwhLatestCuttingCondition3(CuttingConditionSearchCondition condition, int limit = int.MaxValue, int offset = 0);

        /// <summary>
        /// おすすめ切削条件情報を返却する
        /// </summary>
        GetInferenceInfoResult GetInferenceInfo(GetInferenceInfoArgs args);

        /// <summary>
        /// 長さ単位の設定値を取得する。
        /// </summary>
        LengthUnitType AccountLengthUnit { get; }

        /// <summary>
        /// リングセンサ情報を取得する。
        /// </summary>
        List<RingSensorInfo> GetRingSensorInfos();

        /// <summary>
        /// 電力メータ情報を取得する。
        /// </summary>
        List<PowerMeterInfo> GetPowerMeterInfos();

        /// <summary>
        /// 部品番号フォーマット情報を更新する
        /// </summary>
        void UpdatePartsNoFormat(List<PartsNoFormat> data);

        /// <summary>
        /// 部品番号フォーマット情報を削除する
        /// </summary>
        void DeletePartsNoFormat(List<PartsNoFormat> deleteData);

        /// <summary>
        /// 部品番号フォーマット情報一覧を自社データを取得する。
        /// </summary>
        List<PartsNoFormat> GetMyPartsNoFormat();

        /// <summary>
        /// 部品番号フォーマット情報一覧を関係会社データを取得する。
        /// </summary>
        List<PartsNoFormat> GetRelationPartsNoFormatList();

        /// <summary>
        /// ユーザIdがクラウド運営管理者かどうか
        /// </summary>
        bool IsMasterId();

        /// <summary>
        /// ユーザIdがクラウド運営管理者かどうか
        /// </summary>
        bool IsMasterId(string userId);

        /// <summary>
        /// 測定子検索
        /// </summary>
        List<LoggerTool> SearchLoggerTools(ToolShareSearchArgs args);

        /// <summary>
        /// アクセス可能なユーザー一覧を取得する。
        /// </summary>
        /// <returns></returns>
        List<AdminInfo> GetAccessibleUsers();

        /// <summary>
        /// 作業エリアの掲示用チャットのスレッド一覧情報を取得する。
        /// </summary>
        /// <returns></returns>
        List<ChatThread> GetChatThreads();

        /// <summary>
        /// 作業エリアの掲示用チャットのスレッドを削除する。
        /// </summary>
        /// <param name="threadIds">作業エリアの掲示用チャットのスレッドIDリスト</param>
        void DeleteChatThreads(List<string> threadIds);

        /// <summary>
        /// 作業エリアの掲示用チャットのメッセージ一覧情報を取得する。
        /// </summary>
        /// <returns></returns>
        GetChatMessagesResult GetChatMessages(string threadId);

        /// <summary>
        /// 作業エリアの掲示用チャットのメッセージを追加する。
        /// </summary>
        void AddChatMessage(AddChatMessageArgs args);

        /// <summary>
        /// 作業エリアの掲示用チャットのメッセージファイルを取得する。
        /// </summary>
        byte[] GetChatAttachment(GetChatAttachmentArgs args);

        /// <summary>
        /// ベンダコード情報を取得する
        /// </summary>
        /// <returns>ベンダコード情報リスト</returns>
        List<VenderCodeInfo> GetVenderCodeInfos();

        /// <summary>
        /// ベンダコード情報リストを更新する
        /// </summary>
        void UpdateVenderCodeInfos(List<VenderCodeInfo> args);

        /// <summary>
        /// 装置メーカー向け公開データを取得する
        /// </summary>
        /// <returns>装置メーカー向け公開データ情報</returns>
        DataDisclosureInfosToMaker GetDataDisclosuresToMachineMaker();

        /// <summary>
        /// 工具(刃具)メーカ向け公開データを取得する
        /// </summary>
        /// <returns>工具(刃具)メーカ向け公開データ情報</returns>
        DataDisclosureInfosToMaker GetDataDisclosuresToToolMaker();

        /// <summary>
        /// 装置メーカー向け公開データを設定する
        /// </summary>
        /// <param name="infos">装置メーカー向け公開データ情報</param>
        void SetDataDisclosuresToMachineMaker(DataDisclosureInfosToMaker infos);

        /// <summary>
        /// 工具(刃具)メーカ向け公開データを設定する
        /// </summary>
        /// <param name="infos">工具(刃具)メーカ向け公開データ情報</param>
        void SetDataDisclosuresToToolMaker(DataDisclosureInfosToMaker infos);

        /// <summary>
        /// 工作機械に対して、マシン別資料情報を取得する。
        /// </summary>
        List<McDocumentInfo> GetMcDocumentInfos(string mcId);

        /// <summary>
        /// マシン別資料を取得する。
        /// マシン別資料の削除機能でマシン別資料情報を削除して、処理を中断させる業務を防止する
        /// </summary>
        List<byte> GetMcDocument(string documentId);

        /// <summary>
        /// 工作機械に対して、マシン別資料を追加する。
        /// </summary>
        void AddMcDocument(string mcId, FileInfo file, McDocumentType type, string createrName);

        /// <summary>
        /// マシン別資料情報を削除する。
        /// </summary>
        void RemoveMcDocument(string documentId);

        /// <summary>
        /// DWH から加工情報を検索する。
        /// </summary>
        /// <param name="condition">工作機械</param>
        /// <returns>工作機械情報</returns>
        SearchResult<ProcessStart> SearchDwhProcessStart(ProcessStartSearchCondition condition, int limit = int.MaxValue, int offset = 0);

        /// <summary>
        /// サイクルタイム概略分析情報を検索する。
        /// </summary>
        List<CycleTimeAnalysisInfo> SearchCycleTimeAnalysisInfos(CycleTimeAnalysisSearchCondition condition);

        /// <summary>
        /// サイクルタイム概略分析情報の(DB)更新
        /// </summary>
        void UpdateCycleTimeAnalysisInfos(List<CycleTimeAnalysisInfo> infos);

        /// <summary>
        /// ファイル情報を取得する
        /// </summary>
        ICollection<ServerFileInfo> GetFileInfos(ICollection<string> paths, bool isRedirect = false);

        /// <summary>
        /// 生産計画CSV情報登録処理
        /// </summary>
        RemoteTaskId AddProductionScheduleCsv(ProductionScheduleCsvArgs args);

        /// <summary>
        /// 生産計画CSV情報取得
        /// </summary>
        List<ProductionScheduleCsvInfo> GetProductionScheduleCsvInfos();

        /// <summary>
        /// 生産計画CSV情報一括更新
        /// </summary>
        void UpdateProductionScheduleCsvInfos(List<ProductionScheduleCsvInfo> editedItemsList);

        /// <summary>
        /// 生産計画CSV情報削除
        /// </summary>
        void DeleteProductionScheduleCsvInfos(List<ProductionScheduleCsvInfo> deleteItemsList);

        /// <summary>
        /// 生産計画CSV追加登録時のタスク状態取得処理
        /// </summary>
        RemoteTaskState<object> GetTaskStateForAddProductionScheduleCsv(RemoteTaskId id);

        /// <summary>
        /// メソッドの実行中止要求を送る。
        /// </summary>
        /// <param name="id">リモートメソッド呼び出しのID</param>
        void CancelRemoteTask(RemoteTaskId id);

        /// <summary>
        /// パレット数量情報を取得する。
        /// </summary>
        ScheduleDataList GetProducedQuantity(GetProducedQuantityArgs args);

        /// <summary>
        /// 自動生産ライン管理の生産計画情報を検索する。
        /// </summary>
        RemoteTaskId SearchScheduleData(GetAutomaticProductionDataArgs args);


        /// <summary>
        /// Takes a RemoteTaskId, the same type that SearchScheduleData returns, so the two calls
        /// work as a pair. Keep the id from the search and pass it here; the search call itself
        /// hands back no schedule data.
        /// </summary>
        ScheduleDataList WaitSearchScheduleData(RemoteTaskId id);

        /// <summary>
        /// 工具追跡情報を取得する。
        /// </summary>
        Dictionary<string, List<ProcessToolInfo>> GetProcessToolList(GetProcessToolInfoArgs args);

        /// <summary>
        /// The list form of GetMcStateDetails. It takes many machine ids at once and has no
        /// addWebApiHistory flag.
        /// </summary>
        List<McStateDetail> GetMcStateDetailList(List<string> mcIdList);

        /// <summary>Each machine's current operation state (from its state detail)</summary>
        Dictionary<string, OperationType> GetOperationTypes(List<string> mcIds, bool addWebApiHistory = true);

        /// <summary>One machine's information; null when it is missing or disabled</summary>
        MachineInfoKey GetMcInfo(string mcId);

        /// <summary>
        /// ロゴ使用国情報一覧を取得する
        /// </summary>
        List<LogoUseCountry> GetLogoUseCountries();

        /// <summary>
        /// データ属性情報一覧を取得する
        /// </summary>
        List<DataAttributeInfo> GetAllDataAttributeInfos();

        /// <summary>
        /// ロゴ使用国情報の更新
        /// </summary>
        void UpdateLogoUseCountries(List<LogoUseCountry> args);

        /// <summary>
        /// サイクルタイム概略分析履歴情報を検索する。
        /// </summary>
        List<CycleTimeAnalysisHistoryData> SearchCycleTimeHistory(SearchCycleTimeHistoryArgs args);

        /// <summary>
        /// 溶接継続時間補正取得機能
        /// </summary>
        WeldingCoefficient GetWeldingCoefficient(MachineInfoKey mcInfo);

        /// <summary>
        /// 工具管理ブック操作
        /// </summary>
        /// <param name="lockInfo">lockInfo</param>
        /// <returns></returns>
        bool StartToolManageLock2(ToolManageLockInfo lockInfo);

        /// <summary>
        /// Closes what StartToolManageLock2 opens and takes the same ToolManageLockInfo type. Pass
        /// the lock info used at start. The bool result reports the outcome, and callers should
        /// check it rather than assume the lock was released.
        /// </summary>
        bool EndToolManageLock2(ToolManageLockInfo lockInfo);

        /// <summary>
        /// Enoceanセンサ検知履歴情報登録機能
        /// </summary>
        void UpdateEnOceanSensor(UpdateEnOceanSensorArgs args);

        /// <summary>
        /// Enoceanセンサ設定情報一覧取得機能
        /// </summary>
        List<EnOceanSensorInfo> GetEnOceanSensorInfos(List<string> mcIds);

        /// <summary>
        /// ユーザ使用資材情報の取得機能
        /// </summary>
        List<UserUsageMaterial> GetMaterialUsageList();

        /// <summary>
        /// ユーザ使用資材情報の更新機能
        /// </summary>
        void UpdateMaterialUsageList(List<UserUsageMaterial> usageList);

        /// <summary>
        /// DB上にある削は資材情報を取得
        /// </summary>
        List<WorkMaterial> GetDbWorkMaterials();
        /// <summary>
        /// Returns all work material categories. GetDbWorkMaterials above returns the materials
        /// themselves.
        /// </summary>
        List<WorkMaterialCategory> GetAllWorkCategory();

        /// <summary>
        /// 工作機械の異常停止を通知する。
        /// </summary>
        /// <param name="condition">異常停止通知情報</param>
        void SendBulkNotificationMail(BulkNotificationMailCondition condition);

        /// <summary>
        /// 工具情報のサマリ情報を取得
        /// </summary>
        List<ToolBase> GetToolSpecList(GetToolSpecListArgs args);
        /// <summary>
        /// The getter half of a flag that SetToolMakerDisclosureAllOff writes.
        /// </summary>
        bool GetToolMakerDisclosureAllOff();
        /// <summary>
        /// Sets the same flag that GetToolMakerDisclosureAllOff reads. This is separate from
        /// SetDataDisclosuresToToolMaker, which takes detailed disclosure info.
        /// </summary>
        void SetToolMakerDisclosureAllOff(bool value);
        /// <summary>
        /// Reads the lock state for one machine id without changing it. The answer can be stale by
        /// the time StartToolManageLock is called.
        /// </summary>
        bool ToolManageLocked(string mcId);
        /// <summary>
        /// Keyed by a single machine id, unlike StartToolManageLock2, which takes a
        /// ToolManageLockInfo. Pair each call with EndToolManageLock on the same mcId.
        /// </summary>
        void StartToolManageLock(string mcId);
        /// <summary>
        /// Releases the lock taken by StartToolManageLock for the same mcId. It returns nothing, so
        /// ToolManageLocked is the only way in this contract to see the resulting state.
        /// </summary>
        void EndToolManageLock(string mcId);

        /// <summary>
        /// 工具カテゴリ情報を取得
        /// </summary>
        List<ToolCategory> GetToolCategory();

        /// <summary>
        /// 工具サブカテゴリ情報を取得
        /// </summary>
        List<ToolSubcategory> GetToolSubcategory();

        /// <summary>
        /// 工具基材情報を取得
        /// </summary>
        List<ToolSubstrate> GetToolSubstrate();

        /// <summary>
        /// 工具メーカー情報を取得
        /// </summary>
        List<ToolManufacture> GetToolManufacture();

        /// <summary>
        /// 改善アラーム情報を検索する。
        /// </summary>
        KaizenAlarmInfos SearchKaizenAlarmInfos(SearchKaizenAlarmInfoArgs args);

        /// <summary>
        /// 溶接異常判定情報の書込み
        /// </summary>
        void UpdateWelderAbnormalDetData(List<WelderAbnormalDetData> data);

        /// <summary>
        /// AI溶接事前判定設定情報取得機能
        /// </summary>
        /// <returns></returns>
        List<WelderAbnormalPreDetConfig> GetWelderAbnormalPreDetConfigs(GetWelderAbnormalPreDetConfigsArgs args);

        /// <summary>
        /// AI溶接事前判定設定情報更新機能
        /// </summary>
        /// <returns></returns>
        void UpdateWelderAbnormalPreDetConfigs(List<WelderAbnormalPreDetConfig> configs);

        /// <summary>
        /// 溶接異常アンドン定義情報更新機能
        /// </summary>
        /// <returns></returns>
        void UpdateWelderAbnormalAndonConfigs(List<WelderAbnormalPreDetConfig> configs);

        /// <summary>
        /// AI溶接異常判定設定情報取得機能
        /// </summary>
        /// <returns></returns>
        List<WelderAbnormalDetExpInfo> GetWelderAbnormalDetExpInfoList();

        /// <summary>
        /// AI溶接継続時間取得設定情報取得機能
        /// </summary>
        /// <returns></returns>
        List<WelderFeedLoadPreExpInfo> GetWelderFeedLoadExpInfoList();

        /// <summary>
        /// 溶接異常判定情報取得機能
        /// </summary>
        /// <returns></returns>
        List<WelderAbnormalDetData> SearchWelderAbnormalDetData(SearchWelderAbnormalDetDataArgs args);

        /// <summary>
        /// 計算機状態情報取得機能
        /// </summary>
        GetAiStatesResult GetAiStates(GetAiStatesArgs args);

        /// <summary>
        /// 学習を中止する
        /// </summary>
        /// <param name="key">AI学習結果のキー</param>
        void CancelAiLearning(LearningResultKey key);
        /// <summary>
        /// Sends a request for detailed maintenance data and returns nothing. Any data produced
        /// must be fetched by some other call.
        /// </summary>
        void RequestDetailDataForMainte(DetailDataForMaintenanceRequestData data);

        /// <summary>
        /// メールを送信する
        /// </summary>
        /// <param name="args"></param>
        void SendMail(SendMailArgs args);
        /// <summary>
        /// Pairs with GetResultCollectionInfo. The ResultCollectionInfo passed here carries its own
        /// machine key, since no mcId parameter is given.
        /// </summary>
        void UpdateResultCollectionInfo(ResultCollectionInfo info);
        /// <summary>
        /// Returns the collection info for one machine id, the same type UpdateResultCollectionInfo
        /// writes.
        /// </summary>
        ResultCollectionInfo GetResultCollectionInfo(string mcId);

        /// <summary>
        /// AIラベル判定の計算サーバー名を取得する
        /// </summary>
        /// <param name="srcDataType">生データ種別</param>
        /// <param name="mcId">工作機械ID</param>
        string GetAiComputeName(SrcDataType srcDataType, string mcId);

        /// <summary>
        /// ユーザ向け共有アプリ情報を取得する。
        /// </summary>
        List<InHouseAppInfo> GetInHouseAppInfos();

        /// <summary>
        /// ユーザ向け共有アプリ情報を更新する。
        /// </summary>
        void UpdateInHouseAppInfos(List<InHouseAppInfo> args);
        /// <summary>
        /// Takes a list of argument objects, so a single call updates many part-number entries.
        /// </summary>
        void UpdatePartsNumInfo(List<UpdatePartsNumInfoArgs> args);
        /// <summary>
        /// Removes only the edited OPC server configuration for the given machine id.
        /// </summary>
        void DeleteOpcServerEditedConfig(string mcId);

        /// <summary>
        /// 作業者効率レポートデータを取得する
        /// </summary>
        Dictionary<int, List<SubProcessTimes>> GetSubProcessTimes(GetSubProcessTimesArgs args);

        /// <summary>
        /// 切粉詰まり判定結果情報テーブルの情報を取得
        /// </summary>
        SearchResult<CuttingChipsChange> SearchDwhCuttingChipsChange(CuttingChipsChangeSearchCondition condition, int limit = int.MaxValue, int offset = 0);

        /// <summary>
        /// 工作機械の改善メールを送信する。
        /// </summary>
        void SendNotificationMail(MailNotificationSendData sendData);

        /// <summary>
        /// AI学習の自動化の設定情報を取得する。
        /// </summary>
        AutoLearningConfig GetAiAutoLearningConfig(string mcId);

        /// <summary>
        /// AI学習の自動化の設定情報を変更する。
        /// </summary>
        void SetAiAutoLearningConfig(AutoLearningConfig config);

        /// <summary>
        /// AI学習の自動化の動作情報を取得する。
        /// </summary>
        AutoLearningInfo GetAiAutoLearningInfo(string mcId);

        /// <summary>
        /// プログラム変更履歴情報を取得する
        /// </summary>
        /// <param name="args"></param>
        /// <returns></returns>
        SearchDwhMcPrgChangeResult SearchDwhMcPrgChangeHistory(SearchDwhMcPrgChangeArgs args);

        /// <summary>
        /// 設備保全項目情報を取得する
        /// </summary>
        /// <param name="condition"></param>
        /// <returns></returns>
        McMaintenanceItemSearchResult SearchMcMaintenanceItem(McMaintenanceItemSearchCondition condition);

        /// <summary>
        /// 設備保全項目情報を追加する
        /// </summary>
        /// <param name="maintenanceItem"></param>
        void AddMcMaintenanceItem(McMaintenanceItem maintenanceItem);

        /// <summary>
        /// 設備保全項目のマニュアルを追加する
        /// </summary>
        /// <param name="args"></param>
        void AddMcMaintenanceDocument(AddMcMaintenanceDocumentArgs args);

        /// <summary>
        /// 異常報告書を追加する
        /// </summary>
        /// <param name="args"></param>
        void AddMcInspectionReport(AddMcInspectionReportArgs args);

        /// <summary>
        /// 設備保全項目のマニュアル情報を削除する
        /// </summary>
        /// <param name="documentId"></param>
        void DeleteMcMaintenanceDocument(string documentId);

        /// <summary>
        /// 異常報告書情報を削除する
        /// </summary>
        /// <param name="reportId"></param>
        void DeleteMcInspectionReport(string reportId);

        /// <summary>
        /// 設備保全項目のマニュアルを取得する
        /// </summary>
        /// <param name="documentId"></param>
        /// <returns></returns>
        List<byte> GetMcMaintenanceDocument(string documentId);

        /// <summary>
        /// 異常報告書を取得する
        /// </summary>
        /// <param name="reportId"></param>
        /// <returns></returns>
        List<byte> GetMcInspectionReport(string reportId);

        /// <summary>
        /// 月次診断開始(UPDATE)
        /// </summary>
        McInspectionStartResult StartMcInspection(McInspection inspection);


        /// <summary>
        /// 月次診断終了(UPDATE)
        /// </summary>
        McInspectionCompleteResult CompleteMcInspection(McInspection inspection);

        /// <summary>
        /// 人物検知動画を追加する
        /// </summary>
        void AddHumanDetectVideo(AddHumanDetectVideoArgs args);

        /// <summary>
        /// 人物検知動画を取得する
        /// </summary>
        GetHumanDetectVideoResult GetHumanDetectVideo(GetHumanDetectVideoArgs args);

        /// <summary>
        /// ダイアログ付の処理を行う。
        /// </summary>
        /// <param name="msg">処理中に表示するメッセージ</param>
        /// <param name="action">処理</param>
        void CancelableProgress(string msg, Action action);

        /// <summary>
        /// ダイアログ付の処理を行う。
        /// </summary>
        /// <param name="msg">処理中に表示するメッセージ</param>
        /// <param name="func">処理</param>
        TResult CancelableProgress<TResult>(string msg, System.Func<TResult> func);
        
        /// <summary>
        /// 作業者別の時間取得機能
        /// </summary>
        List<WorkerWorkTimes> GetAllWorkTimes(GetAllWorkTimesArgs args);

        /// <summary>
        /// 機械停止情報＆その原因情報を検索する。
        /// </summary>
        Dictionary<string, List<McAccident>> SearchDwhMcAccidents(McAccidentSearchCondition condition);

        /// <summary>
        /// 機械停止情報の添付データ情報（添付ファイル名の一覧）を検索する。
        /// </summary>
        Dictionary<string, List<McAccidentDocumentInfo>> SearchDwhMcAccidentDocumentInfos(SearchMcAccidentDocumentInfoArgs args);

        /// <summary>
        /// 機械停止情報を新規登録する機能
        /// </summary>
        void AddMcAccident(McAccident accident);

        /// <summary>
        /// 機械停止情報を更新機能
        /// </summary>
        UpdateMcAccidentResult UpdateMcAccident(UpdateMcAccidentArgs args);

        /// <summary>
        /// 機械停止情報の添付データ情報を登録する。
        /// </summary>
        void AddMcAccidentDocument(AddMcAccidentDocumentArgs args);

        /// <summary>
        /// 機械停止情報の添付データ情報を削除する。
        /// </summary>
        void DeleteMcAccidentDocument(DeleteMcAccidentDocumentArgs args);

        /// <summary>
        /// 機械停止情報の添付データの実態を取得する。
        /// </summary>
        List<byte> GetMcAccidentDocument(GetMcAccidentDocumentArgs args);

        /// <summary>
        /// 機械停止情報2の基本情報一覧を検索する。
        /// </summary>
        List<McAccident2Info> SearchMcAccident2Infos(SearchMcAccident2InfoArgs args);

        /// <summary>
        /// 指定機械停止情報2情報を取得する。
        /// </summary>
        McAccident2Info GetMcAccident2Info(string accidentId);

        /// <summary>
        /// 機械停止情報2情報を更新する。
        /// </summary>
        UpdateMcAccident2InfoResult UpdateMcAccident2Info(UpdateMcAccident2InfoArgs args);

        /// <summary>
        /// 機械停止情報2情報に添付されたPDDCAシート情報取得する。
        /// </summary>
        McAccident2FileInfo GetMcAccident2Document(GetMcAccident2DocumentArgs args);

        /// <summary>
        /// 機械停止情報2情報の人員リストを取得する。
        /// </summary>
        List<McAccident2StaffList> GetAllMcAccident2StaffList();

        /// <summary>
        /// 機械停止情報2情報の人員リストを更新する
        /// </summary>
        void UpdateMcAccident2StaffList(UpdateMcAccident2StaffListArgs args);

        /// <summary>
        /// 機械停止情報2情報の人員リストを削除する。
        /// </summary>
        void DeleteMcAccident2StaffList(DeleteMcAccident2StaffListArgs args);

        /// <summary>
        /// 消耗品交換情報を取得する。
        /// </summary>
        /// <param name="condition">工作機械</param>
        /// <returns>消耗品交換情報</returns>
        List<ExpendablePartsInfo> SearchDwhExpendablePartsInfos(ExpendablePartsInfoSearchCondition condition);
        
        /// <summary>
        /// 消耗品交換情報を新規登録する。
        /// </summary>
        StoreOrRetrieveExpendablePartsResult StoreOrRetrieveExpendableParts(StoreOrRetrieveExpendablePartsArgs args);
        
        /// <summary>
        /// 消耗品交換情報を削除する
        /// </summary>
        DeleteExpendablePartsInfoResult DeleteExpendablePartsInfo(DeleteExpendablePartsInfoArgs args);
        
        /// <summary>
        /// 消耗品交換情報の更新日時を確認する
        /// </summary>
        CheckExpendablePartsInfoEditedDateResult CheckExpendablePartsInfoEditedDate(CheckExpendablePartsInfoEditedDateArgs args);

        /// <summary>
        /// 消耗品交換情報を更新する
        /// </summary>
        UpdateExpendablePartsInfoResult UpdateExpendablePartsInfo(UpdateExpendablePartsInfoArgs args);
        
        /// <summary>
        /// 仕様書Pdfファイルを取得する
        /// </summary>
        List<byte> GetExpendablePartsSpecPdfFile(GetExpendablePartsSpecPdfFileArgs args);

        /// <summary>
        /// サイクルタイム履歴情報を編集する.
        /// </summary>
        void UpdateDwhCycleTimeHistory(UpdateDwhCycleTimeHistoryArgs args);

        /// <summary>
        /// ポテンシャルデータ情報を取得する。
        /// </summary>
        PotentialDataSet SearchKaizenPotentialDataSet(Search2BPotentialArgs args);

        /// <summary>
        /// ツールコンサル情報を更新する。
        /// </summary>
        UpdateToolConsultingInfoResult UpdateToolConsultingInfo(UpdateToolConsultingInfoArgs args);

        /// <summary>
        /// ツールコンサル情報一覧取得する。
        /// </summary>
        List<ToolConsultingInfo> GetToolConsultingInfos();

        /// <summary>
        /// ツールコンサル情報取得する。
        /// </summary>
        ToolConsultingInfo GetToolConsultingInfo(string id);

        /// <summary>
        /// ツールコンサル情報削除する。
        /// </summary>
        void DeleteToolConsultingInfo(string id);

        /// <summary>
        /// ツールコンサルを行うメーカーを指定する。
        /// </summary>
        GetToolConsultingMakersResult GetToolConsultingMakers();

        /// <summary>
        /// ツールコンサルの添付ファイルを追加する。
        /// マスタ ＷＥＢ サーバー に登録する。
        /// </summary>
        void AddToolConsultingFile(AddToolConsultingFileArgs args);
        
        /// <summary>
        /// ツールコンサルの添付ファイルを削除する。
        /// マスタ ＷＥＢ サーバー、お客様  ＷＥＢ サーバー の登録を削除する。
        /// </summary>
        void RemoveToolConsultingFile(RemoveToolConsultingFileArgs args);
        
        /// <summary>
        /// ツールコンサルの添付ファイルを取得する。    
        /// </summary>
        byte[] GetToolConsultingFile(GetToolConsultingFileArgs args);

        /// <summary>
        /// ツールコンサル情報・ツールコンサル通知先情報を取得する。
        /// </summary>
        EvlaTix.KMLib.ToolConsultings.ToolConsultingRecipientInfo GetToolConsultingRecipientInfo(string id);

        /// <summary>
        /// ツールコンサル情報・ツールコンサル通知先情報を更新する。
        /// </summary>
        void UpdateToolConsultingRecipientInfo(string id, EvlaTix.KMLib.ToolConsultings.ToolConsultingRecipientInfo info);

        /// <summary>
        /// プログラム診断機能設定情報を更新する。
        /// </summary>
        ProgramEvaluationFeatureConfig UpdateProgramEvaluationFeatureConfig(UpdateProgramEvaluationFeatureConfigArgs args);

        /// <summary>
        /// プログラム診断機能設定情報を取得する。
        /// </summary>
        ProgramEvaluationFeatureConfig GetProgramEvaluationFeatureConfig(GetProgramEvaluationFeatureConfigArgs args);

        /// <summary>
        /// マザック社製 プログラムファイルを読み込む。
        /// </summary>
        ServerFileReadData2 ReadMazakXmlFile(string mcId);

        /// <summary>
        /// 生成完了待ちの対処法情報を取得する
        /// </summary>
        ChipFragAutoTuneProgressInfo GetChipFragAutoTuneProgressInfo(string id);

        /// <summary>
        /// 生成完了待ちの対処法情報を取得する
        /// </summary>
        List<ChipFragAutoTuneProgressInfo> SearchChipFragAutoTuneProgressInfos(SearchChipFragAutoTuneProgressInfoArgs args);

        /// <summary>
        /// 対処法情報の新規生成を開始する
        /// </summary>
        StartChipFragAutoTuneResult StartChipFragAutoTune(StartChipFragAutoTuneArgs args);

        /// <summary>
        /// 対処法情報の新規生成の中断を試みる
        /// </summary>
        AbortChipFragAutoTuneResult AbortChipFragAutoTune(AbortChipFragAutoTuneArgs args);

        /// <summary>
        /// 対処法情報の新規生成のリトライを指示する
        /// </summary>
        RetryChipFragAutoTuneResult RetryChipFragAutoTune(RetryChipFragAutoTuneArgs args);

        /// <summary>
        /// 対処法情報の新規生成の進捗を記録する
        /// </summary>
        void WriteChipFragAutoTuneProgressInfo(WriteChipFragAutoTuneProgressInfoArgs args);  
            
        /// <summary>
        /// モデル化状態情報一覧を検索する。
        /// </summary>
        List<McProcessModelInfo> GetMcProcessModelInfos(SearchMcProcessModelInfoArgs args);

        /// <summary>
        /// アプリケーションにおいて編集されたモデル化状態情報一括更新する
        /// </summary>
        void UpdateMcProcessModel(IList<McProcessModelInfo> newItems);

        /// <summary>
        /// フラグ用フィードバックロガーによるモデル化状態情報登録処理
        /// </summary>
        void AddMcProcessModelForLogger(List<McProcessModelInfo> list);

        /// <summary>
        /// WebApp のURLベースを取得する
        /// </summary>
        string GetWebAppUrlBase();
        void AgreeHumanDetectTerms(HumanDetectTermsAgreementInfo info);

        /// <summary>
        /// かいぜん検討会結果を登録する
        /// </summary>
        void AddKaizenConsiderResults(List<KaizenConsiderResult> results);

        /// <summary>
        /// かいぜん検討会結果を検索する
        /// </summary>
        List<KaizenConsiderResult> SearchDwhKaizenConsiderResults(KaizenConsiderResultSearchCondition condition);

        /// <summary>
        /// 潜在稼働情報を集計する
        /// </summary>
        List<PotentialAggregate> SearchPotentialAggregates(PotentialAggregateSearchArgs args);
        /// <summary>
        /// Requests a remote desktop session for one machine id and returns nothing. The state can
        /// be read back with GetRemoteDesktopInfo for the same id.
        /// </summary>
        void RequestRemoteDesktop(string mcId);
        /// <summary>
        /// Writes the RemoteDesktopInfo that GetRemoteDesktopInfo reads. The info carries its own
        /// machine key.
        /// </summary>
        void SetRemoteDesktopInfo(RemoteDesktopInfo info);

        /// <summary>
        /// リモートディスクトップ情報を取得する。
        /// </summary>
        RemoteDesktopInfo GetRemoteDesktopInfo(string mcId);

        /// <summary>
        /// リモートデスクトップ履歴を検索する。
        /// </summary>
        SearchResult<RemoteDesktopHistory> SearchRemoteDesktopHistory(RemoteDesktopHistorySearchCondition condition);

        /// <summary>
        /// リモートデスクトップの設定情報を取得する。
        /// </summary>
        RemoteDesktopConfig GetRemoteDesktopConfig();

        /// <summary>
        /// Filters through GetOperationManualInfoArgs. GetOperationManualInfosByMcId filters by
        /// machine ids directly.
        /// </summary>
        List<OperationManualInfo> GetOperationManualInfos(GetOperationManualInfoArgs args);

        /// <summary>
        /// The machine-id form of GetOperationManualInfos. The ids of the returned entries are the
        /// ones GetOperationManual and DeleteOperationManuals take.
        /// </summary>
        List<OperationManualInfo> GetOperationManualInfosByMcId(List<string> mcIds);

        /// <summary>
        /// 操作マニュアル情報を作成する
        /// </summary>
        void AddOperationManual(OperationManual item);

        /// <summary>
        /// 操作マニュアル情報を取得する
        /// </summary>
        OperationManual GetOperationManual(string itemId);

        /// <summary>
        /// 操作マニュアル情報を削除する
        /// </summary>
        void DeleteOperationManuals(List<string> itemIds);

        /// <summary>
        /// 工作機械情報を取得をする。
        /// </summary>
        /// <param name="myCompanyOnly">自社が販売した機械のみ取得する。のデフォルトは false 。</param>
        /// <param name="enableOnly">使用中の機械のみ取得する。</param>
        /// <param name="strokesRefresh">行程済情報をリフレッシュするかのデフォルトは false 。</param>
        /// <param name="addDataDisclosureToMaker">装置メーカー公開データ情報扱いをON/OFFするかのデフォルトは false 。</param>
        List<MachineInfoKey> GetMcInfos(bool myCompanyOnly = false, bool enableOnly = true, bool strokesRefresh = false, bool addDataDisclosureToMaker = false);

        /// <summary>
        /// リモートサポート設定情報を取得する。
        /// </summary>
        /// <param name="targetMcId">対象工作機械のMCID</param>
        RemoteConfig GetRemoteConfig(string targetMcId);

        /// <summary>
        /// リモートサポートの状態を変更する。
        /// </summary>
        void SetRemoteState(RemoteState state);

        /// <summary>
        /// リモートサポートの状態情報を取得する。
        /// </summary>
        RemoteState GetRemoteState(string remoteMcId);

        /// <summary>
        /// 画像情報を追加する。
        /// </summary>
        void SetPhotoFile(SetPhotoFileArgs args);

        /// <summary>
        /// Hob状態判定情報を取得する
        /// </summary>
        List<HobExpressionInfo> GetAllHobExpressionInfos();

        /// <summary>
        /// Hob状態判定情報の一括更新する
        /// </summary>
        UpdateHobExpressionInfosResult UpdateHobExpressionInfos(UpdateHobExpressionInfosArgs args);

        /// <summary>
        /// 荒切削判定情報を取得する
        /// </summary>
        List<RoughCutTargetInfo> GetAllRoughCutTargetInfos();

        /// <summary>
        /// 荒切削判定情報の一括更新する
        /// </summary>
        UpdateRoughCutTargetInfosResult UpdateRoughCutTargetInfos(UpdateRoughCutTargetInfosArgs args);

        /// <summary>
        /// 切削対象カッタ温度情報を取得する
        /// </summary>
        List<TargetCutterTempInfo> GetAllTargetCutterTempInfos();

        /// <summary>
        /// 切削対象カッタ温度情報の一括更新する
        /// </summary>
        UpdateTargetCutterTempInfosResult UpdateTargetCutterTempInfos(UpdateTargetCutterTempInfosArgs args);        

        /// <summary>
        /// 最新Hob加工条件情報を検索し返却する
        /// </summary>
        SearchResult<LatestHobCuttingCondition> SearchLatestHobCuttingConditions(HobSearchCondition condition, int limit = int.MaxValue, int offset = 0);
        
        /// <summary>
        /// 高速サンプリング設定情報を検索する。
        /// </summary>
        List<HighSpeedSamplingSetting> SearchHighSpeedSamplingSettings(SearchHighSpeedSamplingSettingArgs args);

        /// <summary>
        /// 高速サンプリング設定情報を登録・更新する。
        /// </summary>
        void UpdateHighSpeedSamplingSettings(UpdateHighSamplingSettingArgs args);

        /// <summary>
        /// 高速サンプリング設定情報を削除する。
        /// </summary>
        void DeleteHighSpeedSamplingSettings(DeleteHighSpeedSamplingSettingArgs args);

        /// <summary>
        /// 提案評価指標情報を検索する
        /// </summary>
        List<McIndicatorInfo> SearchMcIndicatorInfos(McIndicatorInfoSearchCondition condition);
        
        /// <summary>
        /// 提案評価指標情報を新規登録する
        /// </summary>
        void AddMcIndicatorInfo(McIndicatorInfo indicatorInfo);

        /// <summary>
        /// 提案評価指標情報を削除する
        /// </summary>
        DeleteMcIndicatorInfoResult DeleteMcIndicatorInfo(DeleteMcIndicatorInfoArgs args);
        
        /// <summary>
        /// 提案評価指標情報を更新する
        /// </summary>
        UpdateMcIndicatorInfoResult UpdateMcIndicatorInfo(UpdateMcIndicatorInfoArgs args);

        /// <summary>
        /// 提案評価指標DB情報 ［AzureDB：解析用アドイン] を検索する
        /// </summary>
        SearchResult<McIndicatorData> SearchDwhMcIndicatorData(McIndicatorDataSearchCondition condition, int limit, int offset);

        /// <summary>
        /// 指定指示の画像情報を取得する
        /// </summary>
        GetEdgeDeviceImagesResult GetEdgeDeviceImages(GetEdgeDeviceImagesArgs args);

        /// <summary>
        /// 指定指示の機械ID毎の最初の画像情報を取得する
        /// </summary>
        GetEdgeDeviceFirstImagesResult GetEdgeDeviceFirstImages(GetEdgeDeviceFirstImagesArgs args);

        /// <summary>
        /// 指定指示の画像情報を取得する
        /// </summary>
        GetSensorImagesResult GetSensorImages(GetSensorImagesArgs args);

        /// <summary>
        /// 指定指示の画像情報を追加する
        /// </summary>
        void SetSensorImage(SetSensorImageArgs args);

        /// <summary>
        /// 対応している機種一覧を取得する。
        /// </summary>
        List<MachineMajorType> GetSupportMachineMajorTypes();

        /// <summary>
        /// 複数機械のＡＩ自動学習情報一覧を取得する。
        /// </summary>
        List<AiMultiAutoLearning> GetAiMultiAutoLearnings();

        /// <summary>
        /// 複数機械のＡＩ自動学習の設定を変更する。
        /// </summary>
        void SetAiMultiAutoLearningConfig(MultiAutoLearningConfig config, List<string> reLearningMcIds);

        /// <summary>
        /// 複数機械のＡＩ自動学習情報を削除する。
        /// </summary>
        void DeleteAiMultiAutoLearning(string id);
        
        /// <summary>
        /// 振動解析データを検索する。
        /// </summary>
        List<VibrationAnalysisData> SearchVibrationAnalysisData(VibrationAnalysisDataSearchCondition condition);

        /// <summary>
        /// 振動解析データを更新する。
        /// </summary>
        void UpdateVibrationAnalysisData(UpdateVibrationAnalysisDataArgs args);

        /// <summary>
        /// リモートサポート機能が自社分の工作機械の場合、工作機械を利用可能にする。
        /// </summary>
        void WakeUpRemoteSupportForMyMc(string mcId);

        /// <summary>
        /// 工作機械メーカー情報を比較IDの昇順で返却する
        /// </summary>
        List<MachineMaker> GetMachineMakers();

        /// <summary>
        /// 工作機械情報を登録する機能
        /// </summary>
        void AddMc(MachineInfoKey mc);

        /// <summary>
        /// Sets an edge device logger configuration. The stored file can be read back with
        /// GetLoggerConfig.
        /// </summary>
        void SetLoggerConfig(SetLoggerConfigArgs args);

        /// <summary>
        /// 工作機械の型種情報を取得する。
        /// </summary>
        List<McTypeInfo> GetMcTypeInfoList();

        /// <summary>
        /// 比切削抵抗定数を取得
        /// </summary>
        List<SpecificCutForceKcInfo> GetAllSpecificCutForceKcInfos();

        /// <summary>
        /// 消耗品設定情報を設定する
        /// </summary>
        void SetConsumable(string mcId, Consumables consumables);

        /// <summary>
        /// 消耗品設定情報を取得する
        /// </summary>
        GetConsumableResult GetConsumable(string mcId);

        /// <summary>
        /// 消耗品設定情報を元に消耗品情報をリセットする
        /// </summary>
        void ResetConsumable(string mcId, ConsumableResetLog resetLog);

        /// <summary>
        /// 工作機械工具人手比情報を更新する。
        /// </summary>
        void UpdateMcToolWearRate(UpdateMcToolWearRateArgs args);

        /// <summary>
        /// 工作機械工具人手比情報を検索する。
        /// </summary>
        List<McToolWearRate> SearchMcToolWearRate(SearchMcToolWearRateArgs args);

        /// <summary>
        /// 稼働スケジュール情報を更新する。
        /// </summary>
        void UpdateMachinerySchedule(UpdateMachineryScheduleArgs args);

        /// <summary>
        /// 稼働スケジュール情報を検索する。
        /// </summary>
        List<MachinerySchedule> SearchMachinerySchedule(SearchMachineryScheduleArgs args);

        /// <summary>
        /// 集約された機械自動停止情報を検索する。
        /// </summary>
        List<AggregateProcessStop> SearchAggregateProcessStop(SearchAggProcessStopArgs args);

        /// <summary>
        /// センシング用の工具設定情報を検索する。
        /// </summary>
        List<SensingToolSetting> SearchSensingToolSettings(SearchSensingToolSettingArgs args);

        /// <summary>
        /// センシング用の工具設定情報を登録・更新する。
        /// </summary>
        void UpdateSensingToolSettings(UpdateSensingToolSettingArgs args);

        /// <summary>
        /// センシング用の工具設定情報を削除する。
        /// </summary>
        void DeleteSensingToolSettings(DeleteSensingToolSettingArgs args);

        /// <summary>
        /// 搬送リンク情報を検索する。
        /// </summary>
        List<TransferLinkInfo> SearchTransferLinkInfo(SearchTransferLinkInfoArgs args);

        /// <summary>
        /// 搬送リンク情報を登録・更新する。
        /// </summary>
        void UpdateTransferLinkInfo(UpdateTransferLinkInfoArgs args);

        /// <summary>
        /// 搬送リンク情報を削除する。
        /// </summary>
        void DeleteTransferLinkInfo(DeleteTransferLinkInfoArgs args);

        /// <summary>
        /// 仮進捗情報、進捗情報を登録・更新する。
        /// </summary>
        void UpdateTransferState(UpdateTransferStateArgs args);

        /// <summary>
        /// 進捗情報を検索する。
        /// </summary>
        List<TransferRobotArmStateInfo> SearchTransferState(SearchTransferStateArgs args);

        /// <summary>
        /// 搬送ロボットの指示情報を登録する。
        /// </summary>
        void SendTransferRobotAction(SendTransferRobotActionArgs args);

        /// <summary>
        /// 搬送ロボットスケジュール情報を取得する。
        /// </summary>
        TransferRobotScheduleInfos GetTransferRobotScheduleInfos(GetTransferRobotScheduleInfosArgs args);

        /// <summary>
        /// 搬送ロボット異常情報を送信する。
        /// </summary>
        void SetTransferRobotAlarmInfo(SetTransferRobotAlarmInfoArgs args);

        /// <summary>
        /// 搬送ロボットMC接続検査指示を送信する。
        /// </summary>
        void RunTransferRobotMcIoTest(RunTransferRobotMcIoTestArgs args);

        /// <summary>
        /// 搬送ロボットMC接続検査結果を送信する。
        /// </summary>
        void SetTransferRobotMcIoTestResult(SetTransferRobotMcIoTestResultArgs args);

        /// <summary>
        /// 搬送ロボットMC接続検査結果を取得する。
        /// </summary>
        TransferRobotMcIoTestResultInfo GetTransferRobotMcIoTestResult(GetTransferRobotMcIoTestResultArgs args);

        /// <summary>
        /// Takes no arguments, so it returns one configuration for the current login rather than
        /// one per machine.
        /// </summary>
        AiAbnormalityTrendConfig GetAiAbnormalityTrendConfig();

        /// <summary>
        /// Takes no arguments and returns every mail group visible to the current login.
        /// </summary>
        List<MailGroupInfo> GetMailGroupInfos();

        /// <summary>
        /// 工具寿命アラーム設定一覧を取得する。
        /// </summary>
        List<ToolWearConfig> GetToolWearConfigs(GetToolWearConfigArgs args);

        /// <summary>
        /// 工具寿命アラーム設定を更新する。
        /// </summary>
        void UpdateToolWearConfigs(UpdateToolWearConfigArgs args);

        /// <summary>
        /// 工具寿命アラーム設定を削除する。
        /// </summary>
        void DeleteToolWearConfigs(DeleteToolWearConfigArgs args);

        /// <summary>
        /// 画像情報を検索する。
        /// </summary>
        SearchResult<Photo> SearchDwhPhoto(PhotoSearchCondition condition, int limit = int.MaxValue, int offset = 0);

        /// <summary>
        /// 画像ファイルを取得する。
        /// </summary>
        GetPhotoFileResult GetPhotoFile(GetPhotoFileArgs args);

        /// <summary>
        /// 切粉検知結果設定情報を検索する。
        /// </summary>
        List<ChipDetectionConfig> GetChipDetectionConfigs(GetChipDetectionConfigArgs args);

        /// <summary>
        /// 切粉検知結果設定情報を更新・登録する。
        /// </summary>
        void UpdateChipDetectionConfigs(UpdateChipDetectionConfigArgs args);

        /// <summary>
        /// 切粉検知結果設定情報を削除する。
        /// </summary>
        void DeleteChipDetectionConfigs(DeleteChipDetectionConfigArgs args);

        /// <summary>
        /// 外観不良、欠陥、正常混在ワークの論理判定設定情報を検索する。
        /// </summary>
        List<AbnormalChipFragPrgInfo> SearchAbnormalChipFragPrgInfoDbs(SearchAbnormalChipFragArgs args);

        /// <summary>
        /// 外観不良、欠陥、正常混在ワークの論理判定設定情報を登録・更新する。
        /// </summary>
        void UpdateAbnormalChipFragPrgInfoDbs(UpdateAbnormalChipFragArgs args);

        /// <summary>
        /// 外観不良、欠陥、正常混在ワークの論理判定設定情報を削除する。
        /// </summary>
        void DeleteAbnormalChipFragPrgInfoDbs(DeleteAbnormalChipFragArgs args);

        /// <summary>
        /// エッジデバイスコンフィグファイルを取得する。
        /// </summary>
        byte[] GetLoggerConfig(GetLoggerConfigArgs configInfo, string loginKey = "");

        /// <summary>
        /// 画像ＡＩ学習可否設定情報一覧を検索する。（グリッド用）
        /// </summary>
        List<ImageAiAlarmConfig> GetImageAiAlarmConfigs(GetImageAiAlarmConfigArgs args);

        /// <summary>
        /// 画像ＡＩ学習可否設定情報を更新・登録する。
        /// </summary>
        void UpdateImageAiAlarmConfigs(UpdateImageAiAlarmConfigArgs args);

        /// <summary>
        /// 画像ＡＩ学習可否設定情報を削除する。
        /// </summary>
        void DeleteImageAiAlarmConfigs(DeleteImageAiAlarmConfigArgs args);

        /// <summary>
        /// 画像ＡＩ学習を開始する。
        /// </summary>
        void StartImageAiLearning(string id);

        /// <summary>
        /// 画像ＡＩ学習を中止する。
        /// </summary>
        void CancelImageAiLearning(string id);

        /// <summary>
        /// 画像ＡＩ学習結果見出し情報を取得する。
        /// </summary>
        ImageAiAlarmResult GetImageAiAlarmResult(string configId);

        /// <summary>
        /// 画像ＡＩ学習結果詳細情報を取得する。
        /// </summary>
        List<ImageAiAlarmResultItemData> GetImageAiAlarmResultItemData(string configId);

        /// <summary>
        /// 画像ＡＩアラーム判定結果を取得する。
        /// </summary>
        InferImageAiAlarmResult InferImageAiAlarm(FileInfo imageFile, string configId);

        /// <summary>
        /// エッジデバイス情報を取得する
        /// </summary>
        List<EdgeDeviceMngInfo> GetEdgeDeviceMngInfoList();

        /// <summary>
        /// オブジェクトＡＩの学習まとめ情報を登録する。
        /// </summary>
        void AddObjectAiLearnProject(AddObjectAiLearnProjectArgs args);

        /// <summary>
        /// オブジェクトＡＩの学習まとめ情報を削除する。
        /// </summary>
        void DeleteObjectAiLearnProject(DeleteObjectAiLearnProjectArgs args);

        /// <summary>
        /// オブジェクトＡＩの学習まとめ情報を複数取得する。
        /// </summary>
        List<ObjectAiLearnProjectConfig> GetObjectAiLearnProjcets(GetObjectAiLearnProjectsArgs args);

        /// <summary>
        /// オブジェクトＡＩの学習まとめ情報を更新する。
        /// </summary>
        void UpdateObjectAiLearnProject(UpdateObjectAiLearnProjectArgs args);
        /// <summary>
        /// Adds learning images to an object AI project. The matching configs are read with
        /// GetObjectAiLearnImageConfigs.
        /// </summary>
        void AddObjectAiLearnImages(AddObjectAiLearnImagesArgs args);
        /// <summary>
        /// Removes learning images. This is separate from DeleteObjectAiLearnProject, which removes
        /// the project summary itself.
        /// </summary>
        void DeleteObjectAiLearnImages(DeleteObjectAiLearnImagesArgs args);
        /// <summary>
        /// Returns one result per requested image file, as a list.
        /// </summary>
        List<ReadObjectAiLearnImageFileResult> ReadObjectAiLearnImageFiles(ReadObjectAiLearnImageFilesArgs args);
        /// <summary>
        /// Reads per-image configuration. UpdateObjectAiLearnImageConfigs writes the same type.
        /// </summary>
        List<ObjectAiLearnImageConfig> GetObjectAiLearnImageConfigs(GetObjectAiLearnImageConfigsArgs args);
        /// <summary>
        /// Writes the image configs that GetObjectAiLearnImageConfigs returns.
        /// </summary>
        void UpdateObjectAiLearnImageConfigs(UpdateObjectAiLearnImageConfigsArgs args);
        /// <summary>
        /// Starts learning for a project id. CancelObjectAiLearning stops it by the same id.
        /// </summary>
        void StartObjectAiLearning(string projectId);
        /// <summary>
        /// Cancels learning started by StartObjectAiLearning for the same project id.
        /// </summary>
        void CancelObjectAiLearning(string projectId);
        /// <summary>
        /// Returns learning results as a list, so one project may yield several.
        /// </summary>
        List<ObjectAiLearnResult> GetObjectAiLearnResults(GetObjectAiLearnResultsArgs args);
        /// <summary>
        /// Reads the model file produced by learning through a dedicated args type.
        /// </summary>
        ReadObjectAiLearnModelFileResult ReadObjectAiLearnModelFile(ReadObjectAiLearnModelFileArgs args);

        /// <summary>
        /// 画像判定設定情報一覧を取得する。
        /// </summary>
        GetIImageJudgeConfigsResult GetIImageJudgeConfigs(GetIImageJudgeConfigsArgs args);

        /// <summary>
        /// モデル化状態情報のモデルに対する作業時間を０にリセットする。
        /// </summary>
        void ResetProcessModelFixedTime(ResetProcessModelFixedTimeArgs args);

        /// <summary>
        /// 実用判定モデル情報一覧を取得する。
        /// </summary>
        GetImageAiAlarmModelsResult GetImageAiAlarmModels(GetImageAiAlarmModelsArgs args);

        /// <summary>
        /// オブジェクトAI性能チェックを開始する。
        /// </summary>
        StartPerformanceCheckResult StartPerformanceCheck(StartPerformanceCheckArgs args);
    }
}
