/*
 * Exposes the web service's remote operations as client methods, covering machine run time and
 * strokes, PC authentication, 3D data for parts and machines, NC program transfer, mail
 * notifications, floor plans and usage reports. Most methods wrap one same-named MainService call,
 * pass the session's LoginKey, and run through Execute; queries also build a WebServiceExecuteArgs
 * carrying a log label, the logged arguments and the related machine ids. Upload helpers read
 * local files into ServerFileWriteData before the call, and download overloads write the returned
 * bytes into a directory. The convenience overloads chain into each other, for example
 * DownloadMachine3DFile(mcId, dir) calls DownloadMachine3DFile(mcId), which calls
 * ReadMachine3DData and then ReadMachine3DDatas.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using GalleVio.VolumeWarnings;
using GalleVio.FactoryComparison;
using GalleVio.AzureDb;

namespace Ralvero.Valvario.KMC {
	public partial class WebService : IWebService, IWebServiceCommon, IDisposable {
		#region メソッド

			// サーバーに渡すのに適したファイル書き込みデータを作成する
		private List<ServerFileWriteData> CreateFileWriteDataList(ICollection<string> paths, string rootFolder, string serverFolder) {
			// Builds one upload item per path: each path is read relative to rootFolder, but the
			// name sent to the server is the same relative path prefixed by serverFolder and a
			// backslash. For example, path "a\b.nc" with serverFolder "Backup" becomes
			// "Backup\a\b.nc"; a null or empty serverFolder leaves it as "a\b.nc".
			var fileDatas = new List<ServerFileWriteData>();
			foreach (var path in paths) {
				// The whole file is loaded into memory, and File.ReadAllBytes throws on a missing
				// file, so one bad path aborts the whole list.
				var values = File.ReadAllBytes(Path.Combine(rootFolder, path));
				var fileName = path;
				if(!serverFolder.IsNullOrEmpty()) fileName = $"{serverFolder}\\{path}";
				var fileData = new ServerFileWriteData() {
					Path = fileName
					, Values = values
				};
				fileDatas.Add(fileData);
			}
			return fileDatas;
		}

		private static string GetPathsLogStr(IEnumerable<string> paths) {
			// Materializes the sequence once so that Count and the first item come from a single
			// enumeration; an empty input gives "Count=0 FirstFile=" because the null first item
			// is replaced by an empty string.
			var ps = paths.ToList();
			return string.Format("Count={0} FirstFile={1}", ps.Count, ps.FirstOrDefault() ?? "");
		}

		public void AddRunningTimeFromStop(List<RunningTimeFromStopInfo> runningTimes) {
			// Commands that return nothing use the shorter Execute overload, which takes only the
			// action and the method name.
			Execute(() => MainService.AddRunningTimeFromStop(LoginKey, runningTimes), Current.Method);
		}

		public void NotifyPriorStop(RunningTimeFromStopInfo runningTime, bool stopFlag, bool notifyStop) {
			Execute(() => MainService.NotifyPriorStop(LoginKey, runningTime, stopFlag, notifyStop), Current.Method);
		}

		public bool IsPushNotification() {
			// Runs with AddHistory switched off, unlike the labelled queries below, which keep the
			// default.
			var result = Execute(new WebServiceExecuteArgs(Current.Method) { AddHistory = false }, () =>
				MainService.IsPushNotification(LoginKey));
			return result;
		}

		public List<OperationTimes> GetOperationTimes(GetOperationTimesArgs args) {
			// The null-conditional means null args reaches the server call as it is, and only the
			// logged machine ids become null.
			var result = Execute(new WebServiceExecuteArgs("||稼働状況積算期間取得||", new { args }, args?.McIds, Current.Method), () =>
				MainService.GetOperationTimes(LoginKey, args));
			return result;
		}

		public void UpdateMcStrokes(List<McStrokes> strokes) {
			Execute(() => MainService.UpdateMcStrokes(LoginKey, strokes), Current.Method);
		}

		public Dictionary<string, List<McStrokes>> GetMcStrokes(List<string> mcIds) {
			var result = Execute(new WebServiceExecuteArgs(Current.Method) { AddHistory = false }, () =>
			MainService.GetMcStrokes(LoginKey, mcIds));
			return result;
		}

		/// <summary>
		/// [参照・新規作成]<br />出来高警告
		/// </summary>
		public List<VolumeWarning> GetVolumeWarning(List<VolumeWarning> warningCond) {
			// The machine ids for the log are projected from each condition's McId; a null
			// condition list passes null ids.
			var result = Execute(new WebServiceExecuteArgs("||出来高警告取得||", new { warningCond }, warningCond?.ToList(x => x.McId), Current.Method), () =>
				MainService.GetVolumeWarning(LoginKey, warningCond));
			return result;
		}

		/// <summary>
		/// [参照]<br />工場間稼働率比較
		/// </summary>
		public List<Aggregate> GetFactoryComparisonData(SearchCondition cond) {
			// An empty string stands for the machine-id slot when a query has no machine ids to
			// record.
			var result = Execute(new WebServiceExecuteArgs("||工場間稼働率比較取得||", new { cond }, "", Current.Method), () =>
				MainService.GetFactoryComparisonData(LoginKey, cond));
			return result;
		}

		public Dictionary<string, List<ServerFileInfo>> GetBackupDataList(List<string> mcIds) {
			var result = Execute(new WebServiceExecuteArgs("||バックアップデータリスト取得||", new { mcIds }, mcIds, Current.Method), () =>
				 MainService.GetBackupDataList(LoginKey, mcIds));
			return result;
		}

		public string AuthenticateLv1Pc(string pcKey) {
			// AddHistory, ForRelogin and CanRetry are all turned off, so a failed authentication
			// is not retried or re-logged through Execute.
			var args = new WebServiceExecuteArgs(Current.Method) { AddHistory = false, ForRelogin = false, CanRetry = false};
			// The key is stored in LoginArgs before it is returned; if Execute throws, the
			// assignment is skipped and the previous key stays in place.
			LoginArgs.PcAuthenticationKey = Execute(args, () => MainService.AuthenticateLv1Pc(LoginKey, pcKey));
			return LoginArgs.PcAuthenticationKey;
		}

		public string AuthenticateLv1PcByEdgeDeviceId(string edgeDeviceId, string loginKey = "") {
			loginKey = loginKey.ToNotEmpty(LoginKey);
			// Unlike AuthenticateLv1Pc, this result is only returned and is not written into
			// LoginArgs.
			var args = new WebServiceExecuteArgs(Current.Method) { AddHistory = false, ForRelogin = false, CanRetry = false};
			return Execute(args, () => MainService.AuthenticateLv1PcByEdgeDeviceId(loginKey, edgeDeviceId));
		}

		public void ResetPcAuthenticationEditFlag() {
			Execute(() => MainService.ResetPcAuthenticationEditFlag(LoginKey), Current.Method);
		}

		public PcAuthenticationInfo GetPcAuthentication() {
			var result = Execute(new WebServiceExecuteArgs("||認証情報取得||", null, "", Current.Method), () =>
				MainService.GetPcAuthentication(LoginKey));
			return result;
		}

		public List<PartsNums> GetPartsNumList() {
			var result = Execute(new WebServiceExecuteArgs("||品番リスト取得||", null, "", Current.Method), () =>
				MainService.GetPartsNumList(LoginKey));
			return result;
		}
		public List<PartsNums> GetPartsNumListOfDuplicatesAllowed() {
			var result = Execute(new WebServiceExecuteArgs("||品番リスト取得(重複あり)||", null, "", Current.Method), () =>
				MainService.GetPartsNumListOfDuplicatesAllowed(LoginKey));
			return result;
		}

		public void AddParts3DDatas(List<Parts3DData> datas, ServerFileWriteData fileData) {
			Execute(() => MainService.AddParts3DDatas(LoginKey, datas, fileData), Current.Method);
		}
		public void AddParts3DDatas(List<Parts3DData> datas, string filePath) {
			// The local file is read into memory before Execute runs, so a read error surfaces
			// here rather than inside the remote call.
			Execute(() => MainService.AddParts3DDatas(LoginKey, datas, Create3DWriteData(filePath)), Current.Method);
		}
		public void EditParts3DDatas(Parts3DData data, string filePath) {
			ServerFileWriteData fileData = null;
			// fileData stays null when filePath is null or empty, so no local file is read and
			// null is passed as the file argument.
			if (!filePath.IsNullOrEmpty()) fileData = Create3DWriteData(filePath);
			Execute(() => MainService.EditParts3DDatas(LoginKey, data, fileData), Current.Method);
		}
		/// <summary>
		/// Keeps only the file name as the server path, dropping every folder. For example,
		/// "C:\work\part.stl" is sent as "part.stl".
		/// </summary>
		private ServerFileWriteData Create3DWriteData(string filePath) {
			var values = File.ReadAllBytes(filePath);
			var fileData = new ServerFileWriteData() {
				Path = Path.GetFileName(filePath),
				Values = values,
			};
			return fileData;
		}
		public void EditParts3DDatas(Parts3DData data, ServerFileWriteData fileData) {
			Execute(() => MainService.EditParts3DDatas(LoginKey, data, fileData), Current.Method);
		}
		public void DeleteParts3DData(List<Parts3DData> deleteData) {
			Execute(() => MainService.DeleteParts3DData(LoginKey, deleteData), Current.Method);
		}

		public List<ServerFileReadData2> Download3DDataFiles(string partsNum, List<string> fileList) {
			var result = Execute(new WebServiceExecuteArgs("||部品用3Dファイル取得||", new { partsNum, fileList }, "", Current.Method), () => MainService.Download3DDataFiles(LoginKey, partsNum, fileList));
			return result;
		}
		public List<FileInfo> Download3DDataFiles(string partsNum, List<string> fileList, DirectoryInfo dir) {
			// The directory is created before any write; DirectoryInfo.Create does nothing when it
			// already exists.
			dir.Create();
			// Each returned item is written under its own File.Name inside dir. The trailing
			// ToList forces every write to happen before the method returns, and without it the
			// writes would be deferred until the caller enumerated the result.
			return Download3DDataFiles(partsNum, fileList).Select(fileData => {
				var f = dir.GetFile(fileData.File.Name);
				f.WriteAllBytes(fileData.Values);
				return f;
			}).ToList();
		}

		public FileInfo Download3DDataFile(string partsNum, string file, DirectoryInfo dir) {
			// Returns null when the server sends back no file for the requested name.
			return Download3DDataFiles(partsNum, new List<string>() { file }, dir).FirstOrDefault();
		}

		//2016/02/24 設備用3Dデータ取得機能追加に伴い追加
		public List<Machine3DData> ReadMachine3DDatas(List<string> mcIds) {
			var result = Execute(new WebServiceExecuteArgs("||設備用3Dデータ取得||", new { mcIds }, mcIds, Current.Method), () => MainService.ReadMachine3DDatas(LoginKey, mcIds));
			return result;
		}
		public Machine3DData ReadMachine3DData(string mcId) {
			// Picks the record whose McId matches case-insensitively, and returns null when none
			// does.
			return ReadMachine3DDatas(new List<string>() { mcId }).FirstOrDefault(x => x.McId.EqualsIgnoreCase(mcId));
		}
		public void WriteMachine3DDatas(List<Machine3DData> datas, string filePath) {
			ServerFileWriteData fileData = null;
			// A null or empty filePath sends the machine records with a null file argument.
			if (!filePath.IsNullOrEmpty()) fileData = Create3DWriteData(filePath);

			Execute(() => MainService.WriteMachine3DDatas(LoginKey, datas, fileData), Current.Method);
		}
		public void WriteMachine3DDatas(List<Machine3DData> datas, ServerFileWriteData fileData) {
			Execute(() => MainService.WriteMachine3DDatas(LoginKey, datas, fileData), Current.Method);
		}
		public ServerFileReadData2 DownloadMachine3DFile(Machine3DData data) {
			// The logged machine id is taken from data, and is null when data is null.
			var result = Execute(new WebServiceExecuteArgs("||設備用3Dファイル取得||", new { data }, data?.McId, Current.Method), () => MainService.DownloadMachine3DFile(LoginKey, data));
			return result;
		}

			//2016/05/25 NCプログラム転送機能に伴い追加
		public List<NcPrgTransferInfo> GetNcPrgTransferDatas(string mcid) {
			var result = Execute(new WebServiceExecuteArgs("||NCプログラム転送機能用データ取得||", new { mcid }, mcid, Current.Method), () => MainService.GetNcPrgTransferDatas(LoginKey, mcid));
			return result;
		}
		public void EditNcPrgTransferData(NcPrgTransferInfo data) {
			Execute(() => MainService.EditNcPrgTransferData(LoginKey, data), Current.Method);
		}
		public void AddNcPrgTransferData(NcPrgTransferInfo data, List<string> mainPrg, Dictionary<string, List<string>> subPrgs) {
			Execute(() => MainService.AddNcPrgTransferData(LoginKey, data, mainPrg, subPrgs), Current.Method);
		}
		public Dictionary<string, List<string>> GetTransferPrograms(NcPrgTransferInfo data) {
			var result = Execute(new WebServiceExecuteArgs("||転送用NCプログラム取得||", new { data }, data?.McId, Current.Method), () =>
				MainService.GetTransferPrograms(LoginKey, data));
			return result;
		}

		//2016/12/16 メール通知機能に伴い追加
		public void AddMailNotificationData(MailNotificationData data) {
			Execute(() => MainService.AddMailNotificationData(LoginKey, data), Current.Method);
		}
		public void DeleteMailNotificationData(MailNotificationData data) {
			Execute(() => MainService.DeleteMailNotificationData(LoginKey, data), Current.Method);
		}
		public void EditMailNotificationData(MailNotificationData data) {
			Execute(() => MainService.EditMailNotificationData(LoginKey, data), Current.Method);
		}

		public List<MailNotificationData> GetAllMailNotificationDatas() {
			var result = Execute(new WebServiceExecuteArgs("||全メール通知データ取得||", null, "", Current.Method), () =>
				MainService.GetAllMailNotificationDatas(LoginKey));
			return result;
		}
		public List<MailNotificationData> GetMailNotificationDatas() {
			var result = Execute(new WebServiceExecuteArgs("||メール通知データ取得||", null, "", Current.Method), () =>
				MainService.GetMailNotificationDatas(LoginKey));
			return result;
		}
		public void SendEventHubsWithTime(List<string> messages, DateTimeOffset offsetDt) {
			Execute(() => {
				// Only the message count and the first message, or an empty string when there is
				// none, are logged instead of every message. A null list therefore fails at this
				// step, before the send call.
				Log.Add(Current.Method, ObjectMixIn.GetDump(new {
					messages.Count,
					Message = messages.FirstOrDefault("")
				}), false);
				MainService.SendEventHubsWithTime(LoginKey, messages, offsetDt);
			}, Current.Method);
		}
		public void SendNotificationMail(MailNotificationSendData sendData) {
			// The event type is read while building the log dump, before Execute runs, so a null
			// sendData throws outside Execute.
			Execute(() => MainService.SendNotificationMail(LoginKey, sendData), Current.Method, ObjectMixIn.GetDump(new { type = sendData.EventType }));
		}
		public void StopMailNotification(MailUnsubscribeConfig config) {
			Execute(() => MainService.StopMailNotification(LoginKey, config), Current.Method);
		}
		public AdminInfo GetUserLocation() {
			// Uses the current session key; the string overload lets a caller query under a
			// different key.
			return GetUserLocation(LoginKey);
		}
		public AdminInfo GetUserLocation(string loginKey) {
			var result = Execute(new WebServiceExecuteArgs("||ユーザー場所取得||", null, "", Current.Method), () =>
				MainService.GetUserLocation(loginKey));
			return result;
		}
		//2016/12/16 メール通知機能に伴い追加 ここまで

		//2017/01/27 Azureデータ移行に伴い追加
			//eventdata
		public void AddCuttingChipsChange(List<CuttingChipsChange> cuttingChipsChanges) {
			Execute(() => MainService.AddCuttingChipsChange(LoginKey, cuttingChipsChanges), Current.Method);
		}
		public void AddProductionVolumes(List<ProductionVolumeForProcessEnd> productionVolumes) {
			// Uses the Execute overload that takes two leading flags, both passed as false here,
			// unlike the other commands in this file.
			Execute(false, false, () => MainService.AddProductionVolumesForProcessEnd(LoginKey, productionVolumes), Current.Method);
		}

		//2017/02/08 AZURE化に伴い追加
		public Dictionary<PrgCodeInfoType, List<string>> GetPrgCodeInfos(List<string> mcids) {
			var result = Execute(new WebServiceExecuteArgs("||プログラム情報取得||", new { mcids }, mcids, Current.Method), () =>
				MainService.GetPrgCodeInfos(LoginKey, mcids));
			return result;
		}
		//2016/02/24 設備用3Dデータ取得機能追加に伴い追加
		public ServerFileReadData2 DownloadMachine3DFile(string mcId) {
			var m3d = ReadMachine3DData(mcId);
			// Skips the download call entirely when no record exists or the record names no file,
			// and returns null instead.
			if (m3d == null || m3d.FileName.IsNullOrEmpty()) return null;
			return DownloadMachine3DFile(m3d);
		}
		public FileInfo DownloadMachine3DFile(string mcId, DirectoryInfo dir) {
			var fileData = DownloadMachine3DFile(mcId);
			// Stops before creating the directory when nothing came back, so no empty folder is
			// left behind.
			if (fileData == null || fileData.Path.IsNullOrEmpty()) return null;
			dir.Create();
			// The local file name comes from the returned data rather than from mcId.
			var f = dir.GetFile(fileData.File.Name);
			f.WriteAllBytes(fileData.Values);
			return f;
		}

		//2017/11/01 構内図用データ取得 Azure化対応
		public List<FloorPlanInfo> GetFloorPlanInfos(bool withAccessableUser, List<LatLng> latlngs = null) {
			// The optional latlngs list is passed through as it is, including when it is null.
			var result = Execute(new WebServiceExecuteArgs("||構内図取得||", new { withAccessableUser, latlngs }, "", Current.Method), () =>
				MainService.GetFloorPlanInfos(LoginKey, withAccessableUser, latlngs));
			return result;
		}
		public void UpdateFloorPlanInfos(List<FloorPlanInfo> infos) {
			Execute(() => MainService.UpdateFloorPlanInfos(LoginKey, infos), Current.Method);
		}

		public void DeleteFloorPlanInfos(List<string> ids) {
			Execute(() => MainService.DeleteFloorPlanInfos(LoginKey, ids), Current.Method);
		}
		public Stream GetDebugActionStream(string actionKey, List<object> args) {
			// The debug arguments are joined with commas into the log text, and history recording
			// is switched off.
			var result = Execute(new WebServiceExecuteArgs(Current.Method) { AddHistory = false, Log = args.JoinStr(",") }, () =>
				MainService.GetDebugActionStream(LoginKey, actionKey, args));
			return result;
		}

		//2017/11/22 特定者用の利用者状況機能を追加
		public void AddUsageInfoAddress(string address) {
			Execute(() => {
				MainService.AddUsageInfoAddress(LoginKey, address);
			}, Current.Method);
		}
		public void EditUsageInfoSendInfo(UsageMailSendInfo info) {
			Execute(() => {
				MainService.EditUsageInfoSendInfo(LoginKey, info);
			}, Current.Method);
		}
		public void RemoveUsageInfoSendInfo(UsageMailSendInfo info) {
			Execute(() => {
				MainService.RemoveUsageInfoSendInfo(LoginKey, info);
			}, Current.Method);
		}
		public List<UsageMailSendInfo> GetUsageInfoSendInfo() {
			var result = Execute(new WebServiceExecuteArgs("||送信情報取得||", null, "", Current.Method), () =>
				MainService.GetUsageInfoSendInfo(LoginKey));
			return result;
		}
		public void SetMcTargetOperationRate(string mcId, double targetOperationRate) {
			Execute(() => {
				MainService.SetMcTargetOperationRate(LoginKey, mcId, targetOperationRate);
			}, Current.Method);
		}
		public double GetMcTargetOperationRate(string mcId) {
			// Shares its log label with the batch overload below, so log entries for the two are
			// told apart by their arguments and machine ids.
			var result = Execute(new WebServiceExecuteArgs("||目標稼働率取得||", new { mcId }, mcId, Current.Method), () =>
				MainService.GetMcTargetOperationRate(LoginKey, mcId));
			return result;
		}
		public Dictionary<string, double> GetMcTargetOperationRates(List<string> mcIds) {
			var result = Execute(new WebServiceExecuteArgs("||目標稼働率取得||", new { mcIds }, mcIds, Current.Method), () =>
				MainService.GetMcTargetOperationRates(LoginKey, mcIds));
			return result;
		}
		public List<UsageInfo> SearchUsageInfos(DateTime start, DateTime end) {
			// Logs the date range with no machine ids, since the search is by time only.
			var result = Execute(new WebServiceExecuteArgs("||利用者状況取得||", new { start, end }, "", Current.Method), () =>
				MainService.SearchUsageInfos(LoginKey, start, end));
			return result;
		}

		#endregion
	}
}
