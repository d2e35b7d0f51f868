/*
 * Forwards client requests to MainService, sending the session's LoginKey with each call (or a key
 * the caller supplies) and wrapping every call in Execute. Most reads pass a WebServiceExecuteArgs
 * carrying a label, an anonymous object of the call's arguments and, where one exists, the machine
 * id or id list. Calls marked AddHistory = false and the bare Execute overload carry no label. A
 * few methods also do local file work: ReadMcAdditionalFiles and ReadBackupFiles write returned
 * files to disk, and AddMcDocument reads a local file into its request.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.MainServiceReference;
using Ralvero.Valvario.KMC.Plugin;
using Ralvero.Valvario.KMC.Properties;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib;
using Application = System.Windows.Forms.Application;
using Res = Ralvero.Valvario.KMC.Properties.Resources;

namespace Ralvero.Valvario.KMC
{
	public partial class WebService : IWebService, IWebServiceCommon, System.IDisposable
	{
		#region Additional
		public Dictionary<int, List<PauseReasonTimes>> GetPauseReasonTimes(GetReasonTimeArgs args)
		{
			// args?.McId keeps building the execute args from throwing when args is null; the null
			// args itself still goes to MainService unchanged.
			return Execute(new WebServiceExecuteArgs("||一時停止理由時間取得||", new { args }, args?.McId), () => MainService.GetPauseReasonTimes(LoginKey, args));
		}

		public Dictionary<int, List<PauseToolTimes>> GetPauseToolTimes(GetReasonTimeArgs args)
		{
			return Execute(new WebServiceExecuteArgs("||一時停止工具別時間取得||", new { args }, args?.McId), () => MainService.GetPauseToolTimes(LoginKey, args));
		}

		public RemoteTaskId ReCalcDayAggregate(ReCalcDayAggregateArgs args)
		{
			// The recalculation returns a RemoteTaskId instead of a result, so this call only
			// starts the work and skips history.
			return Execute(new WebServiceExecuteArgs {AddHistory = false},
				() => MainService.ReCalcDayAggregate(LoginKey, args));
		}

		public void ReCalcWeekMonthAggregate(ReCalcWeekMonthAggregateArgs args)
		{
			Execute(() => MainService.ReCalcWeekMonthAggregate(LoginKey, args));
		}

		public RemoteBatchState GetBatchState(RemoteBatchId id)
		{
			// The RemoteBatchId is a separate id type from RemoteTaskId, so GetBatchState and
			// CancelBatch pair with each other and not with
			// GetTaskStateForAddProductionScheduleCsv or CancelRemoteTask.
			return Execute(new WebServiceExecuteArgs("||バッチ状態取得||", new { id }), () => MainService.GetBatchState(LoginKey, id));
		}

		public void CancelBatch(RemoteBatchId id)
		{
			Execute(() => MainService.CancelBatch(LoginKey, id));
		}

		public GetInferenceInfoResult GetInferenceInfo(GetInferenceInfoArgs args)
		{
			return Execute(new WebServiceExecuteArgs("||推論情報取得||", new { args.McId }, args?.McId), () => MainService.GetInferenceInfo(LoginKey, args));
		}

		public List<McStateDetail> GetMcStateDetailList(List<string> mcIdList)
		{
			// The whole id list goes in one request, and the call is left out of history.
			return Execute(new WebServiceExecuteArgs {AddHistory = false},
				() => MainService.GetMcStateDetailList(LoginKey, mcIdList));
		}

		public void AgreeTerms(TermsAgreementInfo info)
		{
			Execute(() => MainService.AgreeTerms(LoginKey, info));
		}

		public void AgreeHumanDetectTerms(HumanDetectTermsAgreementInfo info)
		{
			Execute(() => MainService.AgreeHumanDetectTerms(LoginKey, info));
		}
		
		public List<RingSensorInfo> GetRingSensorInfos()
		{
			return Execute(new WebServiceExecuteArgs("||リングセンサ情報取得||"),
				() => MainService.GetRingSensorInfos(LoginKey));
		}

		public void SetRingSensorInfos(List<RingSensorInfo> infos)
		{
			Execute(() => MainService.SetRingSensorInfos(LoginKey, infos));
		}

		public List<PowerMeterInfo> GetPowerMeterInfos()
		{
			return Execute(new WebServiceExecuteArgs("||パワーメータ情報取得||"),
				() => MainService.GetPowerMeterInfos(LoginKey));
		}

		public void SetPowerMeterInfos(List<PowerMeterInfo> infos)
		{
			Execute(() => MainService.SetPowerMeterInfos(LoginKey, infos));
		}

		public MachineMaker GetMachineMaker(string makerCode)
		{
			return Execute(new WebServiceExecuteArgs("||設備メーカー取得||", new { makerCode }),
				() => MainService.GetMachineMaker(LoginKey, makerCode));
		}

		public List<MachineMaker> GetMachineMakers()
		{
			return Execute(new WebServiceExecuteArgs("||設備メーカー取得||"),
				() => MainService.GetMachineMakerList(LoginKey));
		}

		public void UpdateMachineMakers(List<MachineMaker> data)
		{
			Execute(() => MainService.UpdateMachineMakers(LoginKey, data));
		}

		public void UpdatePartsNoFormat(List<PartsNoFormat> data)
		{
			Execute(() => MainService.UpdatePartsNoFormat(LoginKey, data));
		}

		public void DeletePartsNoFormat(List<PartsNoFormat> deleteData)
		{
			Execute(() => MainService.DeletePartsNoFormat(LoginKey, deleteData));
		}

		/// <summary>
		/// GetMyPartsNoFormat and GetRelationPartsNoFormatList log under the same label and differ
		/// only in the MainService method they call.
		/// </summary>
		public List<PartsNoFormat> GetMyPartsNoFormat()
		{
			return Execute(new WebServiceExecuteArgs("||品番フォーマット取得||"),
				() => MainService.GetMyPartsNoFormat(LoginKey));
		}

		public List<PartsNoFormat> GetRelationPartsNoFormatList()
		{
			return Execute(new WebServiceExecuteArgs("||品番フォーマット取得||"),
				() => MainService.GetRelationPartsNoFormatList(LoginKey));
		}

		public GetSoftUpdateNeedResult GetSoftUpdateNeed(GetSoftUpdateNeedArgs args)
		{
			return Execute(new WebServiceExecuteArgs("||ソフト更新必要取得||", new { args }, args?.McId),
				() => MainService.GetSoftUpdateNeed(LoginKey, args));
		}

		public GetSoftUpdateInfoResult GetSoftUpdateInfos()
		{
			// Every type from SoftTypeMixin.GetAll is requested at once, so callers cannot narrow
			// the query through this method.
			var args = new GetSoftUpdateInfoArgs {Types = SoftTypeMixin.GetAll()};
			return Execute(new WebServiceExecuteArgs("||ソフト更新情報取得||"),
				() => MainService.GetSoftUpdateInfos(LoginKey, args));
		}

		public string DeleteSoftUpdateFolder(SoftType type, bool isPre)
		{
			return Execute(new WebServiceExecuteArgs {AddHistory = false}, () => MainService.DeleteSoftUpdateFolder(LoginKey, type, isPre));
		}

		public List<LoggerTool> SearchLoggerTools(ToolShareSearchArgs args)
		{
			// The machine id list, not a single id, is attached to the execute args here.
			return Execute(new WebServiceExecuteArgs("||工具検索||", new { args }, args?.McIdList),
				() => MainService.SearchLoggerTools(LoginKey, args));
		}

		public List<AdminInfo> GetAccessibleUsers()
		{
			return Execute(new WebServiceExecuteArgs("||アクセス可能ユーザー情報取得||"),
				() => MainService.GetAccessibleUsers(LoginKey));
		}

		public void RequestKomMicsOption(MachineInfoKey mcInfo, KomMicsOptionRequestInfo requestInfo)
		{
			// Uses the session's LoginKey; the overload below lets a caller act with another key.
			RequestKomMicsOption(LoginKey, mcInfo, requestInfo);
		}
		public void RequestKomMicsOption(string loginKey, MachineInfoKey mcInfo, KomMicsOptionRequestInfo requestInfo)
		{
			var args = new RequestKomMicsOptionArgs();
			// Values are copied into the McInfo and RequestInfo objects that the new args instance
			// already holds, rather than the caller's objects being assigned.
			args.McInfo.CopyFrom(mcInfo);
			args.RequestInfo.CopyFrom(requestInfo);
			// The loginKey parameter is used here instead of the LoginKey property.
			Execute(() => MainService.RequestKomMicsOption(loginKey, args));
		}

		public List<ChatThread> GetChatThreads()
		{
			return Execute(new WebServiceExecuteArgs {AddHistory = false},
				() => MainService.GetChatThreads(LoginKey));
		}

		public void DeleteChatThreads(List<string> threadIds)
		{
			Execute(() => MainService.DeleteChatThreads(LoginKey, threadIds));
		}

		public GetChatMessagesResult GetChatMessages(string threadId)
		{
			// Message reads are kept out of history.
			return Execute(new WebServiceExecuteArgs {AddHistory = false}, () => MainService.GetChatMessages(LoginKey, threadId));
		}

		public void AddChatMessage(AddChatMessageArgs args)
		{
			Execute(() => MainService.AddChatMessage(LoginKey, args));
		}

		public byte[] GetChatAttachment(GetChatAttachmentArgs args)
		{
			return Execute(new WebServiceExecuteArgs("||チャット添付ファイル取得||", new { args }),
				() => MainService.GetChatAttachment(LoginKey, args));
		}

		public void ReadMcAdditionalFiles(string mcId)
		{
			var args = new ReadMcAdditionalFilesArgs();
			args.McId = mcId;
			// The directory of the running executable is used both as the inventory sent to the
			// server and as the target for writing returned files.
			var dir = System.Windows.Forms.Application.ExecutablePath.ToFile().Directory;
			// When there is no directory, FileInfos is left unset and the request carries no
			// listing.
			if (dir != null) {
				// Only each file's name and length are sent; the file contents stay local.
				args.FileInfos = dir.GetFiles().ToList(x =>
					new FileInfoForReadMcAdditionalFiles(x.Name, x.Length));
			}

			// The returned files are written in the order the server returns them, each inside its
			// own Skin.ExceptionResult call.
			foreach (var file in Execute(new WebServiceExecuteArgs("||追加ファイル取得||", new { mcId }, mcId),
				() => MainService.ReadMcAdditionalFiles(LoginKey, args)))
			{
				Skin.ExceptionResult(() =>
				{
					// Names that resolve outside the executable's directory, such as "..\\x.dll"
					// or a rooted path, are skipped without any message.
					if (!IsInsideDirectory(dir, file.Name)) {
						return;
					}
					// An existing file of the same name is overwritten with the returned bytes.
					dir.GetFile(file.Name).WriteAllBytes(file.Values);
				});
			}
		}

		private static bool IsInsideDirectory(DirectoryInfo dir, string name)
		{
			// The base path is normalized, then given exactly one trailing separator, so "C:\\App"
			// yields "C:\\App\\". Without the separator, a sibling such as "C:\\AppOther\\a.dll"
			// would pass the prefix test.
			var basePath = Path.GetFullPath(dir.FullName).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) + Path.DirectorySeparatorChar;
			// GetFullPath collapses ".." segments; for example, "C:\\App\\" plus "..\\AppX\\a.dll"
			// gives "C:\\AppX\\a.dll", which fails the check. A rooted name makes Combine return
			// that name as it stands.
			var fullPath = Path.GetFullPath(Path.Combine(basePath, name));
			// The comparison ignores case to match Windows path semantics, where "c:\\app\\" and
			// "C:\\App\\" name the same folder.
			return fullPath.StartsWith(basePath, System.StringComparison.OrdinalIgnoreCase);
		}
		
		public List<McDocumentInfo> GetMcDocumentInfos(string mcId)
		{
			return Execute(new WebServiceExecuteArgs("||設備ドキュメント情報取得||", new { mcId }, mcId),
				() => MainService.GetMcDocumentInfos(LoginKey, mcId));
		}

		public List<byte> GetMcDocument(string documentId)
		{
			return Execute(new WebServiceExecuteArgs("||設備ドキュメント取得||", new { documentId }),
				() => MainService.GetMcDocument(LoginKey, documentId));
		}
		
		public void AddMcDocument(string mcId, FileInfo file, GalleVio.McDocuments.McDocumentType type, string createrName)
		{
			var args = new AddMcDocumentArgs();
			args.McId = mcId;
			// The whole file is read into memory before the request is sent.
			args.Bytes = file.ReadAllBytes();
			args.Type = type;
			// The title is the file name without its extension; for example, "manual.pdf" becomes
			// "manual".
			args.Title = file.NameWithoutExtension();
			args.CreaterName = createrName;
			Execute(() => MainService.AddMcDocument(LoginKey, args));
		}
		
		public void RemoveMcDocument(string documentId)
		{
			Execute(() => MainService.RemoveMcDocument(LoginKey, documentId));
		}
		
		public SearchResult<ToolingList> SearchDwhToolingList(ToolingListSearchCondition cond, int limit, int offset)
		{
			// limit and offset pass through unchanged for paging, and the selected machine ids go
			// with the execute args.
			return Execute(new WebServiceExecuteArgs("||工具リスト検索||", new { cond, limit, offset }, cond?.SelectedMcIdList),
				() => MainService.SearchDwhToolingList(LoginKey, cond, limit, offset));
		}

		public List<VenderCodeInfo> GetVenderCodeInfos()
		{
			return Execute(new WebServiceExecuteArgs("||ベンダーコード情報取得||"), () => MainService.GetVenderCodeInfos(LoginKey));
		}
		
		public void UpdateVenderCodeInfos(List<VenderCodeInfo> newItemsList)
		{
			Execute(() => MainService.UpdateVenderCodeInfos(LoginKey, newItemsList));
		}
		
		public KomMicsOption GetKomMicsOption(string loginKey, string mcId)
		{
			// Unlike most methods here, this one uses the caller's loginKey, not the session's
			// LoginKey.
			return Execute(new WebServiceExecuteArgs("||KOM-MICSオプション取得||", new { mcId }, mcId), () => MainService.GetKomMicsOption(loginKey, mcId));
		}

		public SearchResult<LatestCuttingCondition2> SearchDwhAnonymousCuttingCondition(
			AnonymousCuttingConditionSearchCondition condition, int limit, int offset)
		{
			return Execute(new WebServiceExecuteArgs("||匿名加工条件検索||", new { condition, limit, offset }, condition?.SelectedMcIdList),
				() => MainService.SearchDwhAnonymousCuttingCondition(LoginKey, condition, limit, offset));
		}

		public void RecoverLoginLife(string loginKey)
		{
			// The string key is converted explicitly to GalleVio.LoginKey before it is sent.
			Execute(() => MainService.RecoverLoginLife((GalleVio.LoginKey)loginKey));
		}

		public DataDisclosureInfosToMaker GetDataDisclosuresToMachineMaker()
		{
			return Execute(new WebServiceExecuteArgs("||設備メーカデータ共有情報取得||"), () =>
				MainService.GetDataDisclosuresToMachineMaker(LoginKey));
		}

		public DataDisclosureInfosToMaker GetDataDisclosuresToToolMaker()
		{
			return Execute(new WebServiceExecuteArgs("||工具メーカデータ共有情報取得||"), () =>
				MainService.GetDataDisclosuresToToolMaker(LoginKey));
		}

		public void SetDataDisclosuresToMachineMaker(DataDisclosureInfosToMaker infos)
		{
			Execute(() => MainService.SetDataDisclosuresToMachineMaker(LoginKey, infos));
		}

		public void SetDataDisclosuresToToolMaker(DataDisclosureInfosToMaker infos)
		{
			Execute(() => MainService.SetDataDisclosuresToToolMaker(LoginKey, infos));
		}

		public void ReadBackupFiles(string mcId, List<string> paths, DirectoryInfo dir)
		{
			// The target directory is recorded in the execute args together with the machine id
			// and requested paths.
			foreach (var data in Execute(new WebServiceExecuteArgs("||設備バックアップファイル取得||", new { mcId, paths, dir }, mcId),
				() => MainService.ReadBackupFiles(LoginKey, mcId, paths)))
			{
				// Each returned entry is written into dir through CreateFileFromFileData with true
				// as its flag, one at a time as the sequence is iterated.
				CreateFileFromFileData(dir, data, true);
			}
		}

		public ServerFileReadData2 ReadMazakXmlFile(string mcId)
		{
			// Only the file data is returned; nothing is written to disk by this method.
			return Execute(new WebServiceExecuteArgs("||マザック通信用バックアップファイル確認||", new { mcId }, mcId),
				() => MainService.ReadMazakXmlFile(LoginKey, mcId));
		}

		public GetProcessEndCountResult GetProcessEndCount(GetProcessEndCountArgs args)
		{
			// A list of machine ids goes with the execute args for this count query.
			return Execute(new WebServiceExecuteArgs("||工程完了数取得||", new { args }, args?.McIds),
				() => MainService.GetProcessEndCount(LoginKey, args));
		}

		public List<CycleTimeAnalysisInfo> SearchCycleTimeAnalysisInfos(CycleTimeAnalysisSearchCondition condition)
		{
			return Execute(new WebServiceExecuteArgs("||サイクルタイム解析情報検索||", new { condition }, condition?.SelectedMcIdList),
				() => MainService.SearchCycleTimeAnalysisInfos(LoginKey, condition));
		}

		public void UpdateCycleTimeAnalysisInfos(List<CycleTimeAnalysisInfo> infos)
		{
			Execute(() => MainService.UpdateCycleTimeAnalysisInfos(LoginKey, infos));
		}

		public RemoteTaskId AddProductionScheduleCsv(ProductionScheduleCsvArgs args)
		{
			// Starts an upload that runs as a remote task. Poll the returned id with
			// GetTaskStateForAddProductionScheduleCsv, or stop it with CancelRemoteTask.
			return Execute(new WebServiceExecuteArgs {AddHistory = false},
				() => MainService.AddProductionScheduleCsv(LoginKey, args));
		}

		public List<ProductionScheduleCsvInfo> GetProductionScheduleCsvInfos()
		{
			return Execute(new WebServiceExecuteArgs("||生産計画CSV情報取得||"),
				() => MainService.GetProductionScheduleCsvInfos(LoginKey));
		}

		public void UpdateProductionScheduleCsvInfos(List<ProductionScheduleCsvInfo> editedItemsList)
		{
			Execute(() => MainService.UpdateProductionScheduleCsvInfos(LoginKey, editedItemsList));
		}

		public void DeleteProductionScheduleCsvInfos(List<ProductionScheduleCsvInfo> deleteItemsList)
		{
			Execute(() => MainService.DeleteProductionScheduleCsvInfos(LoginKey, deleteItemsList));
		}

		public RemoteTaskState<object> GetTaskStateForAddProductionScheduleCsv(RemoteTaskId id)
		{
			// Polling is kept out of history, since it may be called repeatedly for one task.
			return Execute(new WebServiceExecuteArgs {AddHistory = false},
				() => MainService.GetTaskStateForAddProductionScheduleCsv(LoginKey, id));
		}

		public void CancelRemoteTask(RemoteTaskId id)
		{
			// Takes the same RemoteTaskId type that AddProductionScheduleCsv and
			// ReCalcDayAggregate return.
			Execute(() => MainService.CancelRemoteTask(LoginKey, id));
		}
		#endregion
	}
}
