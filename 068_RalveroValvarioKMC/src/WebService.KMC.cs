/*
 * Forwards each call of the `IWebService` interface to the matching `MainService` operation,
 * passing the shared `LoginKey` as the first argument of every remote call. Every method goes
 * through one of two `Execute` forms. Methods with no result pass a lambda, their own name and an
 * empty string. Methods that return data build a `WebServiceExecuteArgs` from a Japanese label, an
 * argument object, an id value and the method name, and return whatever the lambda yields. No
 * method keeps state of its own, so calls can come in any order, and each call depends only on
 * `MainService` and `LoginKey` being set.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.MainServiceReference;
using Ralvero.Valvario.KMC.Plugin;
using Ralvero.Valvario.KMS.LinqToSql;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.SqlServerModel;
using GalleVio.ResultCollections;
using GalleVio.ServiceArgses;
using GalleVio.TimeBasedMaintenance;
using System.Collections.Generic;
using System.IO;

namespace Ralvero.Valvario.KMC
{
	public partial class WebService : IWebService
	{
		#region IWebService

		public void UpdateWelderAbnormalPreDetConfigs(List<WelderAbnormalPreDetConfig> configs)
		{
			// Shape shared by every method with no result: the service call is wrapped in a lambda
			// so that `Execute` decides when it runs. The second argument repeats the method name
			// exactly, and the third argument is an empty string in all such calls here.
			Execute(() => MainService.UpdateWelderAbnormalPreDetConfigs(LoginKey, configs), "UpdateWelderAbnormalPreDetConfigs", "");
		}

		public void UpdateWelderAbnormalAndonConfigs(List<WelderAbnormalPreDetConfig> configs)
		{
			Execute(() => MainService.UpdateWelderAbnormalAndonConfigs(LoginKey, configs), "UpdateWelderAbnormalAndonConfigs", "");
		}

		public List<WelderAbnormalDetExpInfo> GetWelderAbnormalDetExpInfoList()
		{
			// Shape shared by every method that returns data. The label goes first, then the
			// argument object (null when the method takes no parameters), then an id (empty here),
			// then the method name, and `Execute` hands back the lambda's result.
			return Execute(
				new WebServiceExecuteArgs("||溶接異常判定式一覧の取得||", null, "", "GetWelderAbnormalDetExpInfoList"),
				() => MainService.GetWelderAbnormalDetExpInfoList(LoginKey));
		}

		public List<WelderFeedLoadPreExpInfo> GetWelderFeedLoadExpInfoList()
		{
			return Execute(
				new WebServiceExecuteArgs("||溶接送給負荷予測式一覧の取得||", null, "", "GetWelderFeedLoadExpInfoList"),
				() => MainService.GetWelderFeedLoadExpInfoList(LoginKey));
		}

		public void InsertWelderAbnormalDetExpInfo(WelderAbnormalDetExpInfo expInfo)
		{
			Execute(() => MainService.InsertWelderAbnormalDetExpInfo(LoginKey, expInfo), "InsertWelderAbnormalDetExpInfo", "");
		}

		public void InsertWelderFeedLoadPreExpInfo(WelderFeedLoadPreExpInfo expInfo)
		{
			Execute(() => MainService.InsertWelderFeedLoadPreExpInfo(LoginKey, expInfo), "InsertWelderFeedLoadPreExpInfo", "");
		}

		public void DeleteWelderAbnormalDetExpInfo(WelderAbnormalDetExpInfo expInfo)
		{
			Execute(() => MainService.DeleteWelderAbnormalDetExpInfo(LoginKey, expInfo), "DeleteWelderAbnormalDetExpInfo", "");
		}

		public void DeleteWelderFeedLoadPreExpInfo(WelderFeedLoadPreExpInfo expInfo)
		{
			Execute(() => MainService.DeleteWelderFeedLoadPreExpInfo(LoginKey, expInfo), "DeleteWelderFeedLoadPreExpInfo", "");
		}

		public void UpdateWelderAbnormalDetExpInfo(WelderAbnormalDetExpInfo expInfo)
		{
			Execute(() => MainService.UpdateWelderAbnormalDetExpInfo(LoginKey, expInfo), "UpdateWelderAbnormalDetExpInfo", "");
		}

		public void UpdateWelderFeedLoadPreExpInfo(WelderFeedLoadPreExpInfo expInfo)
		{
			Execute(() => MainService.UpdateWelderFeedLoadPreExpInfo(LoginKey, expInfo), "UpdateWelderFeedLoadPreExpInfo", "");
		}

		public ServerConfigForEditing GetServerConfig()
		{
			return Execute(
				new WebServiceExecuteArgs("||サーバ条件取得||", null, "", "GetServerConfig"),
				() => MainService.GetServerConfig(LoginKey));
		}

		public void SetServerConfig(ServerConfigForEditing config)
		{
			Execute(() => MainService.SetServerConfig(LoginKey, config), "SetServerConfig", "");
		}

		public List<WelderAbnormalDetData> SearchWelderAbnormalDetData(SearchWelderAbnormalDetDataArgs args)
		{
			// Unlike the parameterless reads, this one passes `args.McId` as the id. Because that
			// property is read while building the execute args, a null `args` throws before
			// `Execute` is reached.
			return Execute(
				new WebServiceExecuteArgs("||溶接予知保全データの検索||", args, args.McId, "SearchWelderAbnormalDetData"),
				() => MainService.SearchWelderAbnormalDetData(LoginKey, args));
		}

		public GetAiStatesResult GetAiStates(GetAiStatesArgs args)
		{
			return Execute(
				new WebServiceExecuteArgs("||AI適用状況取得||", args, "", "GetAiStates"),
				() => MainService.GetAiStates(LoginKey, args));
		}

		public void RequestDetailDataForMainte(DetailDataForMaintenanceRequestData data)
		{
			Execute(() => MainService.RequestDetailDataForMainte(LoginKey, data), "RequestDetailDataForMainte", "");
		}

		public List<DetailDataForMaintenanceRequestData> AcceptAndGetDetailDataForMainte(DetailDataAcceptArgs data)
		{
			// `data.McId` is read before `Execute`, so `data` must not be null; the service
			// returns a list of the same request-data type that `RequestDetailDataForMainte` sends
			// one at a time.
			return Execute(
				new WebServiceExecuteArgs("||保全用詳細データ応答||", data, data.McId, "AcceptAndGetDetailDataForMainte"),
				() => MainService.AcceptAndGetDetailDataForMainte(LoginKey, data));
		}

		public void SendDetailDataFromLogger(SendDetailDataFromLoggerArgs args)
		{
			Execute(() => MainService.SendDetailDataFromLogger(LoginKey, args), "SendDetailDataFromLogger", "");
		}

		public void SendMail(SendMailArgs args)
		{
			Execute(() => MainService.SendMail(LoginKey, args), "SendMail", "");
		}

		public void UpdateResultCollectionInfo(ResultCollectionInfo info)
		{
			Execute(() => MainService.UpdateResultCollectionInfo(LoginKey, info), "UpdateResultCollectionInfo", "");
		}

		public ResultCollectionInfo GetResultCollectionInfo(string mcId)
		{
			return Execute(
				new WebServiceExecuteArgs("GetResultCollectionInfo") { AddHistory = false },
				() => MainService.GetResultCollectionInfo(LoginKey, mcId));
		}

		public string GetAiComputeName(SrcDataType srcDataType, string mcId)
		{
			// The two loose parameters are packed into one `GetAiComputeNameArgs`. That same
			// object is both sent to the service and wrapped as `new { args }`, so it shows up
			// under the property name `args`.
			var args = new GetAiComputeNameArgs { SrcDataType = srcDataType, McId = mcId };
			return Execute(
				new WebServiceExecuteArgs("||AI計算リソース名取得||", new { args }, args.McId, "GetAiComputeName"),
				() => MainService.GetAiComputeName(LoginKey, args));
		}

		public List<InHouseAppInfo> GetInHouseAppInfos()
		{
			return Execute(
				new WebServiceExecuteArgs("||社内アプリ情報取得||", null, "", "GetInHouseAppInfos"),
				() => MainService.GetInHouseAppInfos(LoginKey));
		}

		public void UpdateInHouseAppInfos(List<InHouseAppInfo> newItemsList)
		{
			Execute(() => MainService.UpdateInHouseAppInfos(LoginKey, newItemsList), "UpdateInHouseAppInfos", "");
		}

		public void UpdatePartsNumInfo(
			List<UpdatePartsNumInfoArgs> args
		)
		{
			Execute(() => MainService.UpdatePartsNumInfo(LoginKey, args), "UpdatePartsNumInfo", "");
		}

		public List<PartsNumInfoForLogger> GetPartsNumInfoForLogger()
		{
			return Execute(
				new WebServiceExecuteArgs("||品番情報の取得||", null, "", "GetPartsNumInfoForLogger"),
				() => MainService.GetPartsNumInfoForLogger(LoginKey));
		}

		public ServerFileInfo GetOpcServerInstallerInfo()
		{
			return Execute(
				new WebServiceExecuteArgs("||OPC-Serverインストーラ情報取得||", null, "", "GetOpcServerInstallerInfo"),
				() => MainService.GetOpcServerInstallerInfo(LoginKey));
		}

		public void WriteOpcServerInstaller(FileInfo file)
		{
			// The whole file is read into memory before `Execute`, so an error reading the local
			// file surfaces here rather than inside `Execute`. Only `file.Name`, without its
			// directory, goes to the service along with the bytes.
			var bytes = file.ReadAllBytes();
			Execute(() => MainService.WriteOpcServerInstaller(LoginKey, bytes, file.Name), "WriteOpcServerInstaller", "");
		}

		public void ReadOpcServerInstaller(FileInfo file)
		{
			// The bytes are fetched first, and only once `Execute` returns are they written to
			// disk, so an exception from the remote call leaves the target file untouched.
			var bytes = Execute(
				new WebServiceExecuteArgs("||OPC-Serverインストーラ読み込み||", null, "", "ReadOpcServerInstaller"),
				() => MainService.ReadOpcServerInstaller(LoginKey));
			// `DirectoryInfo.Create` makes any missing parent folders and does nothing if the
			// folder already exists, so the write that follows does not fail for a new path.
			file.Directory.Create();
			file.WriteAllBytes(bytes);
		}

		public void NotifySetOpcServerConfig(string mcId)
		{
			Execute(() => MainService.NotifySetOpcServerConfig(LoginKey, mcId), "NotifySetOpcServerConfig", "");
		}

		public void DeleteOpcServerEditedConfig(string mcId)
		{
			Execute(() => MainService.DeleteOpcServerEditedConfig(LoginKey, mcId), "DeleteOpcServerEditedConfig", "");
		}

		public Dictionary<int, List<SubProcessTimes>> GetSubProcessTimes(GetSubProcessTimesArgs args)
		{
			// Here `args` goes to the service only; the execute args get null and an empty id,
			// unlike `SearchWelderAbnormalDetData`, which passes its args object as well.
			return Execute(
				new WebServiceExecuteArgs("||サブ工程、工程時間の集計||", null, "", "GetSubProcessTimes"),
				() => MainService.GetSubProcessTimes(LoginKey, args));
		}

		public AutoLearningConfig GetAiAutoLearningConfig(string mcId)
		{
			// The bare string is wrapped as `new { mcId }` so that it appears under a named
			// property, and the same value is also passed as the id.
			return Execute(
				new WebServiceExecuteArgs("||異常検知AI自動作成の条件を取得||", new { mcId }, mcId, "GetAiAutoLearningConfig"),
				() => MainService.GetAiAutoLearningConfig(LoginKey, mcId));
		}

		public void SetAiAutoLearningConfig(AutoLearningConfig config)
		{
			Execute(() => MainService.SetAiAutoLearningConfig(LoginKey, config), "SetAiAutoLearningConfig", "");
		}

		public AutoLearningInfo GetAiAutoLearningInfo(string mcId)
		{
			return Execute(
				new WebServiceExecuteArgs("||異常検知AI自動作成の情報を取得||", new { mcId }, mcId, "GetAiAutoLearningInfo"),
				() => MainService.GetAiAutoLearningInfo(LoginKey, mcId));
		}

		public List<AiMultiAutoLearning> GetAiMultiAutoLearnings()
		{
			return Execute(
				new WebServiceExecuteArgs("||複数設備の異常検知AI自動作成の要素を取得||", null, "", "GetAiMultiAutoLearnings"),
				() => MainService.GetAiMultiAutoLearnings(LoginKey));
		}

		public void SetAiMultiAutoLearningConfig(
			MultiAutoLearningConfig config,
			List<string> reLearningMcIds
		)
		{
			// Both the configuration and the list of ids go through unchanged in a single remote
			// call; nothing here checks whether the list is empty or null.
			Execute(() => MainService.SetAiMultiAutoLearningConfig(LoginKey, config, reLearningMcIds), "SetAiMultiAutoLearningConfig", "");
		}

		public void DeleteAiMultiAutoLearning(string id)
		{
			Execute(() => MainService.DeleteAiMultiAutoLearning(LoginKey, id), "DeleteAiMultiAutoLearning", "");
		}

		public void DeleteCycleTimeData(DeleteCycleTimeAnalysisDataArgs args)
		{
			Execute(() => MainService.DeleteCycleTimeData(LoginKey, args), "DeleteCycleTimeData", "");
		}

		public void UpdateMcProgramChangeInfo(UpdatePrgChangeArgs args)
		{
			Execute(() => MainService.UpdateMcProgramChangeInfo(LoginKey, args), "UpdateMcProgramChangeInfo", "");
		}

		public SearchDwhMcPrgChangeResult SearchDwhMcPrgChangeHistory(SearchDwhMcPrgChangeArgs args)
		{
			// The id slot gets `args.McIds` instead of a single id string.
			// `SearchMcMaintenanceItem` and `SearchDwhMcAccidents` do the same with
			// `SelectedMcIdList`.
			return Execute(
				new WebServiceExecuteArgs("||設備プログラム変更履歴を検索||", new { args }, args.McIds, "SearchDwhMcPrgChangeHistory"),
				() => MainService.SearchDwhMcPrgChangeHistory(LoginKey, args));
		}

		public void UpdateMcCutPathConfig(UpdateMcCutPathConfigArgs args)
		{
			Execute(() => MainService.UpdateMcCutPathConfig(LoginKey, args), "UpdateMcCutPathConfig", "");
		}

		public SearchShareOperationInfosResult SearchShareOperationInfos(SearchShareOperationInfosArgs args)
		{
			return Execute(
				new WebServiceExecuteArgs("||データ共有操作履歴を検索||", null, "", "SearchShareOperationInfos"),
				() => MainService.SearchShareOperationInfos(LoginKey, args));
		}

		public void RequestDataShare2(ShareAttributeInfo attInfo, DataShareReqInfoArgs args)
		{
			Execute(() => MainService.RequestDataShare2(LoginKey, attInfo, args), "RequestDataShare2", "");
		}

		public void AddAllDataShareInfo2(
			string address2,
			DataShareReqInfoArgs addArgs
		)
		{
			// `address2` is sent as given, in the same call as `addArgs`.
			Execute(() => MainService.AddAllDataShareInfo2(LoginKey, address2, addArgs), "AddAllDataShareInfo2", "");
		}

		public void EditDataShareInfo(ShareAttributeInfo editInfo)
		{
			Execute(() => MainService.EditDataShareInfo(LoginKey, editInfo), "EditDataShareInfo", "");
		}

		public McMaintenanceItemSearchResult SearchMcMaintenanceItem(
			McMaintenanceItemSearchCondition condition
		)
		{
			// The public name has no `Dwh` in it, but the call goes to
			// `MainService.SearchDwhMcMaintenanceItem`. The condition object is passed both as the
			// argument object and for its selected id list.
			return Execute(
				new WebServiceExecuteArgs("||設備保全項目を検索||", new { condition }, condition.SelectedMcIdList, "SearchMcMaintenanceItem"),
				() => MainService.SearchDwhMcMaintenanceItem(LoginKey, condition));
		}

		/// <summary>
		/// The parameter type is written with its full namespace, which fixes which
		/// `McMaintenanceItem` type is sent.
		/// </summary>
		public void AddMcMaintenanceItem(GalleVio.SqlServerModel.McMaintenanceItem maintenanceItem)
		{
			Execute(() => MainService.AddMcMaintenanceItem(LoginKey, maintenanceItem), "AddMcMaintenanceItem", "");
		}

		public void AddMcMaintenanceDocument(AddMcMaintenanceDocumentArgs args)
		{
			Execute(() => MainService.AddMcMaintenanceDocument(LoginKey, args), "AddMcMaintenanceDocument", "");
		}

		public void AddMcInspectionReport(AddMcInspectionReportArgs args)
		{
			Execute(() => MainService.AddMcInspectionReport(LoginKey, args), "AddMcInspectionReport", "");
		}

		public void DeleteMcMaintenanceDocument(string documentId)
		{
			Execute(() => MainService.DeleteMcMaintenanceDocument(LoginKey, documentId), "DeleteMcMaintenanceDocument", "");
		}

		public void DeleteMcInspectionReport(string reportId)
		{
			Execute(() => MainService.DeleteMcInspectionReport(LoginKey, reportId), "DeleteMcInspectionReport", "");
		}

		public List<byte> GetMcMaintenanceDocument(string documentId)
		{
			// The document comes back as a `List<byte>`, not as an array, and is returned
			// unchanged; turning it into a file is up to the caller.
			return Execute(
				new WebServiceExecuteArgs("||設備保全資料を取得||", new { documentId }, "", "GetMcMaintenanceDocument"),
				() => MainService.GetMcMaintenanceDocument(LoginKey, documentId));
		}

		public List<byte> GetMcInspectionReport(string reportId)
		{
			return Execute(
				new WebServiceExecuteArgs("||点検報告書を取得||", new { reportId }, "", "GetMcInspectionReport"),
				() => MainService.GetMcInspectionReport(LoginKey, reportId));
		}

		public McInspectionStartResult StartMcInspection(McInspection inspection)
		{
			// Starting and completing an inspection are separate remote calls that take the same
			// `McInspection` object, and each returns its own result type.
			return Execute(
				new WebServiceExecuteArgs("||点検を開始||", new { inspection }, "", "StartMcInspection"),
				() => MainService.StartMcInspection(LoginKey, inspection));
		}

		public McInspectionCompleteResult CompleteMcInspection(McInspection inspection)
		{
			return Execute(
				new WebServiceExecuteArgs("||点検を完了||", new { inspection }, "", "CompleteMcInspection"),
				() => MainService.CompleteMcInspection(LoginKey, inspection));
		}

		public void AddHumanDetectVideo(AddHumanDetectVideoArgs args)
		{
			Execute(() => MainService.AddHumanDetectVideo(LoginKey, args), "AddHumanDetectVideo", "");
		}

		public GetHumanDetectVideoResult GetHumanDetectVideo(GetHumanDetectVideoArgs args)
		{
			// `GetDump` runs before the remote call and its result is assigned to `Log`, which
			// only this method and `GetAllWorkTimes` do. A null `args` fails at this line, before
			// `Execute` is reached.
			var input = args.GetDump();
			return Execute(
				new WebServiceExecuteArgs("||人検知動画取得||", new { args }, args.HumanDetectMcId, "GetHumanDetectVideo") { Log = input },
				() => MainService.GetHumanDetectVideo(LoginKey, args));
		}

		public List<WorkerWorkTimes> GetAllWorkTimes(GetAllWorkTimesArgs args)
		{
			// Same pattern as `GetHumanDetectVideo`: the dump is taken first and attached as
			// `Log`, and `args.McId` is the id.
			var input = args.GetDump();
			return Execute(
				new WebServiceExecuteArgs("||全作業時間内訳取得||", new { args }, args.McId, "GetAllWorkTimes") { Log = input },
				() => MainService.GetAllWorkTimes(LoginKey, args));
		}

		public Dictionary<string, List<McAccident>> SearchDwhMcAccidents(McAccidentSearchCondition condition)
		{
			// The result is keyed by string, with a list of accidents for each key, and is passed
			// through exactly as the service returns it.
			return Execute(
				new WebServiceExecuteArgs("||故障状況を検索||", new { condition }, condition.SelectedMcIdList, "SearchDwhMcAccidents"),
				() => MainService.SearchDwhMcAccidents(LoginKey, condition));
		}

		public Dictionary<string, List<McAccidentDocumentInfo>> SearchDwhMcAccidentDocumentInfos(
			SearchMcAccidentDocumentInfoArgs args)
		{
			return Execute(
				new WebServiceExecuteArgs("||故障状況資料情報を検索||", new { args }, "", "SearchDwhMcAccidentDocumentInfos"),
				() => MainService.SearchDwhMcAccidentDocumentInfos(LoginKey, args));
		}

		public void AddMcAccident(McAccident accident)
		{
			// Adding an accident returns nothing, while `UpdateMcAccident` goes through the
			// value-returning form and gives back an `UpdateMcAccidentResult`.
			Execute(() => MainService.AddMcAccident(LoginKey, accident), "AddMcAccident", "");
		}

		public UpdateMcAccidentResult UpdateMcAccident(UpdateMcAccidentArgs args)
		{
			return Execute(
				new WebServiceExecuteArgs("||故障状況を更新||", new { args }, "", "UpdateMcAccident"),
				() => MainService.UpdateMcAccident(LoginKey, args));
		}

		public void AddMcAccidentDocument(AddMcAccidentDocumentArgs args)
		{
			Execute(() => MainService.AddMcAccidentDocument(LoginKey, args), "AddMcAccidentDocument", "");
		}

		public void DeleteMcAccidentDocument(DeleteMcAccidentDocumentArgs args)
		{
			Execute(() => MainService.DeleteMcAccidentDocument(LoginKey, args), "DeleteMcAccidentDocument", "");
		}

		public List<byte> GetMcAccidentDocument(GetMcAccidentDocumentArgs args)
		{
			// Returns the raw document bytes as a `List<byte>`.
			return Execute(
				new WebServiceExecuteArgs("||故障状況資料を取得||", new { args }, "", "GetMcAccidentDocument"),
				() => MainService.GetMcAccidentDocument(LoginKey, args));
		}

		public GetMcAccidentDocumentResult GetMcAccidentDocument2(GetMcAccidentDocumentArgs args)
		{
			// Takes the same argument type as `GetMcAccidentDocument` but calls the service's
			// second operation, which returns a `GetMcAccidentDocumentResult` object instead of a
			// bare byte list.
			return Execute(
				new WebServiceExecuteArgs("||故障状況資料を取得2||", new { args }, "", "GetMcAccidentDocument2"),
				() => MainService.GetMcAccidentDocument2(LoginKey, args));
		}

		#endregion
	}
}
