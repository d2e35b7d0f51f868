/*
 * Forwards client requests about remote operation, operation manuals, alarms, photos, hobbing and
 * cutting targets, sampling settings, equipment indicators, edge devices, sensors, consumables and
 * file downloads to MainService, passing the shared LoginKey with every call. Each public member
 * wraps its service call in one of the Execute overloads or in ExecuteWithFallback. The richer
 * Execute overload also receives a WebServiceExecuteArgs built from a text, an anonymous object
 * holding the parameters, the machine id or ids involved, and the member name. The two download
 * members then write the returned files under a local directory, using IsWithinDirectory to skip
 * any name that resolves outside it.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using GalleVio.Mobile;
using GalleVio.RemoteSupportFunc;
using GalleVio.Remotes;
using GalleVio.ServerConfigs;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System.Windows.Forms;
using Ralvero.Valvario.KMC.MainServiceReference;

namespace Ralvero.Valvario.KMC
{
    public partial class WebService : IWebService, IWebServiceCommon, IDisposable
    {
        #region RemoteDesktopHistory

        /// <summary>
        /// The condition's McIds go in as the machine ids. The null-conditional read lets a null
        /// condition reach MainService instead of failing while the arguments are built.
        /// </summary>
        public SearchResult<RemoteDesktopHistory> SearchRemoteDesktopHistory(RemoteDesktopHistorySearchCondition condition)
        {
            return Execute<SearchResult<RemoteDesktopHistory>>(
                new WebServiceExecuteArgs("||遠隔操作履歴を検索||", new { condition }, condition?.McIds, nameof(SearchRemoteDesktopHistory)),
                () => MainService.SearchRemoteDesktopHistory(LoginKey, condition)
            );
        }

        /// <summary>
        /// No parameter or machine is involved, so null is passed for the parameter object and an
        /// empty string for the ids.
        /// </summary>
        public RemoteDesktopConfig GetRemoteDesktopConfig()
        {
            return Execute<RemoteDesktopConfig>(
                new WebServiceExecuteArgs("||遠隔操作条件を取得||", null, "", nameof(GetRemoteDesktopConfig)),
                () => MainService.GetRemoteDesktopConfig(LoginKey)
            );
        }

        #endregion

        #region OperationManual

        /// <summary>
        /// args must not be null, because args.McId is read while the WebServiceExecuteArgs is
        /// built, before MainService is called.
        /// </summary>
        public List<OperationManualInfo> GetOperationManualInfos(GetOperationManualInfoArgs args)
            => Execute<List<OperationManualInfo>>(
                new WebServiceExecuteArgs("||作業手順書情報一覧を取得||", new { args }, args.McId, nameof(GetOperationManualInfos)),
                () => MainService.GetOperationManualInfos(LoginKey, args)
            );

        /// <summary>
        /// The id list is passed as the machine ids, while the parameter object is null.
        /// </summary>
        public List<OperationManualInfo> GetOperationManualInfosByMcId(List<string> mcIds)
        {
            return Execute<List<OperationManualInfo>>(
                new WebServiceExecuteArgs("||作業手順書情報一覧を取得||", null, mcIds, nameof(GetOperationManualInfosByMcId)),
                () => MainService.GetOperationManualInfosByMcId(LoginKey, mcIds)
            );
        }

        /// <summary>
        /// The single-argument Execute overload receives only the service call, with no
        /// WebServiceExecuteArgs, name or dump. Every other void member here that calls Execute
        /// with one argument works the same way.
        /// </summary>
        public void AddOperationManual(OperationManual item)
        {
            Execute(() => MainService.AddOperationManual(LoginKey, item));
        }

        /// <summary>
        /// The item id is logged in the parameter object, but no machine id is known here, so the
        /// ids are an empty string.
        /// </summary>
        public OperationManual GetOperationManual(string itemId)
        {
            return Execute<OperationManual>(
                new WebServiceExecuteArgs("||作業手順書を取得||", new { itemId }, "", nameof(GetOperationManual)),
                () => MainService.GetOperationManual(LoginKey, itemId)
            );
        }

        public void DeleteOperationManuals(List<string> itemIds)
        {
            Execute(() => MainService.DeleteOperationManuals(LoginKey, itemIds));
        }

        #endregion

        /// <summary>
        /// Calls the service operation GetAlarmInfoWithLang, whose name differs from this member.
        /// idfv, the machine list and the language string all go in the parameter object, and mcids
        /// is also passed as the ids.
        /// </summary>
        public List<AlarmInfo> GetAlarmInfos(string idfv, List<string> mcids, string langStr)
        {
            return Execute<List<AlarmInfo>>(
                new WebServiceExecuteArgs("||アラーム情報を取得||", new { idfv, mcids, langStr }, mcids, nameof(GetAlarmInfos)),
                () => MainService.GetAlarmInfoWithLang(LoginKey, idfv, mcids, langStr)
            );

        }

        /// <summary>
        /// The result type is inferred from the lambda. condition must not be null, because
        /// SelectedMcIdList is read without a null check before the call.
        /// </summary>
        public List<Alarm> SearchKindsOfAlarms(AlarmSearchCondition condition)
        {
            return Execute(
                new WebServiceExecuteArgs("||アラーム一覧を取得||", new { condition }, condition.SelectedMcIdList, nameof(SearchKindsOfAlarms)),
                () => MainService.SearchKindsOfAlarms(LoginKey, condition)
            );
        }

        public void SetPhotoFile(SetPhotoFileArgs args)
        {
            Execute(() => MainService.SetPhotoFile(LoginKey, args) );
        }

        /// <summary>
        /// Builds the WebServiceExecuteArgs from the member name alone, with AddHistory switched
        /// off and Log set to a dump of args in place of a parameter object.
        /// </summary>
        public GetPhotoFileResult GetPhotoFile(GetPhotoFileArgs args)
        {
            return Execute(
                new WebServiceExecuteArgs(nameof(GetPhotoFile))
                {
                    AddHistory = false,
                    Log = args.GetDump(),
                },
                () => MainService.GetPhotoFile(LoginKey, args)
            );
        }

        /// <summary>
        /// Uses the same settings as GetPhotoFile: AddHistory is off and the argument dump is used
        /// as Log.
        /// </summary>
        public GetImageJudgeFilesResult GetImageJudgeFiles(GetImageJudgeFilesArgs args)
        {
            return Execute(
                new WebServiceExecuteArgs(nameof(GetImageJudgeFiles))
                {
                    AddHistory = false,
                    Log = args.GetDump(),
                },
                () => MainService.GetImageJudgeFiles(LoginKey, args)
            );
        }

        public void SetRemoteConfig(RemoteConfig config)
        {
            Execute(() => MainService.SetRemoteConfig(LoginKey, config));
        }

        /// <summary>
        /// The target machine id is both logged in the parameter object and passed as the ids.
        /// </summary>
        public RemoteConfig GetRemoteConfig(string targetMcId)
        {
            return Execute<RemoteConfig>(
                new WebServiceExecuteArgs("||遠隔操作条件取得||", new { targetMcId }, targetMcId, nameof(GetRemoteConfig)),
                () => MainService.GetRemoteConfig(LoginKey, targetMcId)
            );
        }

        /// <summary>
        /// Uses the overload that takes the member name and a dump. The anonymous object carries
        /// mcId and switchIndex, so both appear in the dump.
        /// </summary>
        public void PressRemoteSwitch(string mcId, int switchIndex)
        {
            Execute(() => MainService.PressRemoteSwitch(LoginKey, mcId, switchIndex), nameof(PressRemoteSwitch), new { mcId, switchIndex }.GetDump());
        }

        /// <summary>
        /// ExecuteWithFallback hands the lambda a service instance instead of the lambda using
        /// MainService directly. The dump holds only RemoteMcId, Photo.ToolNo, CameraIndex and
        /// Timing, so args.Photo must not be null, or building the dump throws before any call.
        /// </summary>
        public void NotifyRemoteCameraCapture(NotifyRemoteCameraCaptureArgs args)
        {
            ExecuteWithFallback(service => service.NotifyRemoteCameraCapture(LoginKey, args), nameof(NotifyRemoteCameraCapture), new { RemoteMcId = args.RemoteMcId, ToolNo = args.Photo.ToolNo, args.CameraIndex, args.Timing }.GetDump());
        }

        /// <summary>
        /// Passes the member name but no dump.
        /// </summary>
        public void SetRemoteState(RemoteState state)
        {
            Execute(() => MainService.SetRemoteState(LoginKey, state), nameof(SetRemoteState));
        }

        /// <summary>
        /// The remote machine id is logged and also passed as the ids, matching GetRemoteConfig.
        /// </summary>
        public RemoteState GetRemoteState(string remoteMcId)
        {
            return Execute<RemoteState>(
                new WebServiceExecuteArgs("||遠隔操作状態取得||", new { remoteMcId }, remoteMcId, nameof(GetRemoteState)),
                () => MainService.GetRemoteState(LoginKey, remoteMcId)
            );
        }

        #region Hobbing

        /// <summary>
        /// Fetches every hob expression with no filter, so both the parameter object and the ids
        /// are empty.
        /// </summary>
        public List<HobExpressionInfo> GetAllHobExpressionInfos()
        {
            return Execute<List<HobExpressionInfo>>(
                new WebServiceExecuteArgs("||ホブ加工計算式情報を全て取得||", null, "", nameof(GetAllHobExpressionInfos)),
                () => MainService.GetAllHobExpressionInfos(LoginKey)
            );
        }

        /// <summary>
        /// The service's result object is returned unchanged. No machine id is taken from args, so
        /// the ids are empty.
        /// </summary>
        public UpdateHobExpressionInfosResult UpdateHobExpressionInfos(UpdateHobExpressionInfosArgs args)
        {
            return Execute<UpdateHobExpressionInfosResult>(
                new WebServiceExecuteArgs("||ホブ加工計算式情報を更新||", new { args }, "", nameof(UpdateHobExpressionInfos)),
                () => MainService.UpdateHobExpressionInfos(LoginKey, args)
            );
        }

        /// <summary>
        /// With the default limit of int.MaxValue and offset 0, a caller that omits both asks for
        /// every match from the first one. condition may be null here, because its id list is read
        /// with ?.
        /// </summary>
        public SearchResult<LatestHobCuttingCondition> SearchLatestHobCuttingConditions(HobSearchCondition condition, int limit = int.MaxValue, int offset = 0)
        {
            return Execute<SearchResult<LatestHobCuttingCondition>>(
                new WebServiceExecuteArgs("||ホブ盤加工条件DB検索||", new { condition, limit, offset }, condition?.SelectedMcIdList, nameof(SearchLatestHobCuttingConditions)),
                () => MainService.SearchLatestHobCuttingConditions(LoginKey, condition, limit, offset)
            );
        }

        /// <summary>
        /// The whole list is forwarded in one service call.
        /// </summary>
        public void UpdateLatestHobCuttingConditions(List<LatestHobCuttingCondition> conditions)
        {
            Execute(() => MainService.UpdateLatestHobCuttingConditions(LoginKey, conditions));
        }

        #endregion

        #region CuttingTarget

        /// <summary>
        /// Follows the same pattern as GetAllHobExpressionInfos: it fetches everything, with empty
        /// ids.
        /// </summary>
        public List<RoughCutTargetInfo> GetAllRoughCutTargetInfos()
        {
            return Execute<List<RoughCutTargetInfo>>(
                new WebServiceExecuteArgs("||荒加工目標情報を全て取得||", null, "", nameof(GetAllRoughCutTargetInfos)),
                () => MainService.GetAllRoughCutTargetInfos(LoginKey)
            );
        }

        /// <summary>
        /// Returns the service's update result unchanged. args is logged whole.
        /// </summary>
        public UpdateRoughCutTargetInfosResult UpdateRoughCutTargetInfos(UpdateRoughCutTargetInfosArgs args)
        {
            return Execute<UpdateRoughCutTargetInfosResult>(
                new WebServiceExecuteArgs("||荒加工目標情報を更新||", new { args }, "", nameof(UpdateRoughCutTargetInfos)),
                () => MainService.UpdateRoughCutTargetInfos(LoginKey, args)
            );
        }

        /// <summary>
        /// Fetches all target cutter temperature entries, with no parameters and empty ids.
        /// </summary>
        public List<TargetCutterTempInfo> GetAllTargetCutterTempInfos()
        {
            return Execute<List<TargetCutterTempInfo>>(
                new WebServiceExecuteArgs("||目標刃先温度情報を全て取得||", null, "", nameof(GetAllTargetCutterTempInfos)),
                () => MainService.GetAllTargetCutterTempInfos(LoginKey)
            );
        }

        /// <summary>
        /// Returns the service's update result as is. args is logged in the parameter object.
        /// </summary>
        public UpdateTargetCutterTempInfosResult UpdateTargetCutterTempInfos(UpdateTargetCutterTempInfosArgs args)
        {
            return Execute<UpdateTargetCutterTempInfosResult>(
                new WebServiceExecuteArgs("||目標刃先温度情報を更新||", new { args }, "", nameof(UpdateTargetCutterTempInfos)),
                () => MainService.UpdateTargetCutterTempInfos(LoginKey, args)
            );
        }

        #endregion

        /// <summary>
        /// Goes through ExecuteWithFallback like NotifyRemoteCameraCapture, but passes only the
        /// member name and no dump.
        /// </summary>
        public void NotifyRemoteCameraComplete(NotifyRemoteCameraCompleteArgs args)
        {
            ExecuteWithFallback(service => service.NotifyRemoteCameraComplete(LoginKey, args), nameof(NotifyRemoteCameraComplete));
        }

        /// <summary>
        /// The search args are logged whole. No machine ids are extracted, so the ids are empty.
        /// </summary>
        public List<HighSpeedSamplingSetting> SearchHighSpeedSamplingSettings(SearchHighSpeedSamplingSettingArgs args)
        {
            return Execute<List<HighSpeedSamplingSetting>>(
                new WebServiceExecuteArgs("||高サンプリング測定設定検索||", new { args }, "", nameof(SearchHighSpeedSamplingSettings)),
                () => MainService.SearchHighSpeedSamplingSettings(LoginKey, args)
            );
        }

        public void UpdateHighSpeedSamplingSettings(UpdateHighSamplingSettingArgs args)
        {
            Execute(() => MainService.UpdateHighSpeedSamplingSettings(LoginKey, args));
        }

        public void DeleteHighSpeedSamplingSettings(DeleteHighSpeedSamplingSettingArgs args)
        {
            Execute(() => MainService.DeleteHighSpeedSamplingSettings(LoginKey, args));
        }

        /// <summary>
        /// The condition is logged whole, and the ids are left empty even for this machine-related
        /// search.
        /// </summary>
        public List<McIndicatorInfo> SearchMcIndicatorInfos(McIndicatorInfoSearchCondition condition)
        {
            return Execute<List<McIndicatorInfo>>(
                new WebServiceExecuteArgs("||設備管理指標情報を検索||", new { condition }, "", nameof(SearchMcIndicatorInfos)),
                () => MainService.SearchMcIndicatorInfos(LoginKey, condition)
            );
        }
        public void AddMcIndicatorInfo(McIndicatorInfo indicatorInfo)
        {
            Execute(() => MainService.AddMcIndicatorInfo(LoginKey, indicatorInfo));
        }

        /// <summary>
        /// Returns the service's delete result. args is logged in the parameter object.
        /// </summary>
        public DeleteMcIndicatorInfoResult DeleteMcIndicatorInfo(DeleteMcIndicatorInfoArgs args)
        {
            return Execute<DeleteMcIndicatorInfoResult>(
                new WebServiceExecuteArgs("||設備管理指標情報を削除||", new { args }, "", nameof(DeleteMcIndicatorInfo)),
                () => MainService.DeleteMcIndicatorInfo(LoginKey, args)
            );
        }

        /// <summary>
        /// Returns the service's update result. args is logged in the parameter object.
        /// </summary>
        public UpdateMcIndicatorInfoResult UpdateMcIndicatorInfo(UpdateMcIndicatorInfoArgs args)
        {
            return Execute<UpdateMcIndicatorInfoResult>(
                new WebServiceExecuteArgs("||設備管理指標情報を更新||", new { args }, "", nameof(UpdateMcIndicatorInfo)),
                () => MainService.UpdateMcIndicatorInfo(LoginKey, args)
            );
        }

        /// <summary>
        /// limit and offset have no defaults here, unlike SearchLatestHobCuttingConditions.
        /// condition must be non-null, because SelectedMcIdList is read directly.
        /// </summary>
        public SearchResult<McIndicatorData> SearchDwhMcIndicatorData(McIndicatorDataSearchCondition condition, int limit, int offset)
        {
            return Execute<SearchResult<McIndicatorData>>(
                new WebServiceExecuteArgs("||設備管理指標データを検索||", new { condition, limit, offset }, condition.SelectedMcIdList, nameof(SearchDwhMcIndicatorData)),
                () => MainService.SearchDwhMcIndicatorData(LoginKey, condition, limit, offset)
            );
        }

        /// <summary>
        /// Passes the member name and a dump of the whole args.
        /// </summary>
        public void NotifyCompletedOperationFileSent(NotifyCompletedOperationFileSentArgs args)
        {
            Execute(() => MainService.NotifyCompletedOperationFileSent(LoginKey, args), nameof(NotifyCompletedOperationFileSent), args.GetDump());
        }

        #region EdgeDevice

        /// <summary>
        /// Shares its first-argument text with GetEdgeDeviceFirstImages. Only the nameof value
        /// tells the two apart in the WebServiceExecuteArgs.
        /// </summary>
        public GetEdgeDeviceImagesResult GetEdgeDeviceImages(GetEdgeDeviceImagesArgs args)
        {
            return Execute<GetEdgeDeviceImagesResult>(
                new WebServiceExecuteArgs("||エッジデバイス画像取得||", new { args }, "", nameof(GetEdgeDeviceImages)),
                () => MainService.GetEdgeDeviceImages(LoginKey, args)
            );
        }

        /// <summary>
        /// Uses the same text as GetEdgeDeviceImages, with its own member name.
        /// </summary>
        public GetEdgeDeviceFirstImagesResult GetEdgeDeviceFirstImages(GetEdgeDeviceFirstImagesArgs args)
        {
            return Execute<GetEdgeDeviceFirstImagesResult>(
                new WebServiceExecuteArgs("||エッジデバイス画像取得||", new { args }, "", nameof(GetEdgeDeviceFirstImages)),
                () => MainService.GetEdgeDeviceFirstImages(LoginKey, args)
            );
        }

        public void SetEdgeDeviceImage(SetEdgeDeviceImageArgs args)
        {
            Execute(() => MainService.SetEdgeDeviceImage(LoginKey, args));
        }

        public void SetEdgeDeviceLocation(SetEdgeDeviceLocationArgs args)
        {
            // Writes a log entry with the current method and the args dump before the call,
            // because the single-argument Execute below is given neither.
            Ralvero.Common.Data.Log.Add(Ralvero.Common.Data.Current.Method, args.GetDump());

            Execute(() => MainService.SetEdgeDeviceLocation(LoginKey, args));
        }

        #endregion

        #region SensorFiles

        /// <summary>
        /// args.McId is read as the ids, so args must be non-null.
        /// </summary>
        public GetSensorImagesResult GetSensorImages(GetSensorImagesArgs args)
        {
            return Execute<GetSensorImagesResult>(
                new WebServiceExecuteArgs("||センサー画像取得||", new { args }, args.McId, nameof(GetSensorImages)),
                () => MainService.GetSensorImages(LoginKey, args)
            );
        }

        public void SetSensorImage(SetSensorImageArgs args)
        {
            // Forwarded through the single-argument Execute, with no name or dump.
            Execute(() => MainService.SetSensorImage(LoginKey, args));
        }

        public void SetSensorLocation(SetSensorLocationArgs args)
        {
            Execute(() => MainService.SetSensorLocation(LoginKey, args));
        }

        #endregion

        /// <summary>
        /// Forwards the update with only LoginKey and args.
        /// </summary>
        public void UpdateMcIndicatorData(UpdateMcIndicatorDataArgs args)
        {
            Execute(() => MainService.UpdateMcIndicatorData(LoginKey, args));
        }

        /// <summary>
        /// The Guid is passed through as is.
        /// </summary>
        public void StopMailNotificationSnooze(Guid id)
        {
            Execute(() => MainService.StopMailNotificationSnooze(LoginKey, id));
        }

        /// <summary>
        /// サポート対象設備大分類一覧を取得
        /// </summary>
        /// <returns></returns>
        public List<MachineMajorTypeSupport> GetEditMachineMajorTypeSupports()
        {
            // No parameters are needed, so the parameter object is null and the ids are empty.
            return Execute<List<MachineMajorTypeSupport>>(
                new WebServiceExecuteArgs("||編集用のサポート設備大分類取得||", null, "", nameof(GetEditMachineMajorTypeSupports)),
                () => MainService.GetEditMachineMajorTypeSupports(LoginKey)
            );
        }

        /// <summary>
        /// サポート対象設備大分類一覧を設定
        /// </summary>
        /// <param name="items"></param>
        public void SetEditMachineMajorTypeSupports(List<MachineMajorTypeSupport> items)
        {
            // The whole list is sent in one call.
            Execute(() => MainService.SetEditMachineMajorTypeSupports(LoginKey, items));
        }

        /// <summary>
        /// ログインユーザーがサポートしている設備大分類を取得
        /// </summary>
        /// <returns></returns>
        public List<MachineMajorType> GetSupportMachineMajorTypes()
        {
            // Sends the list returned by MachineMajorTypeMixIn.GetAll() as the second argument,
            // together with LoginKey.
            return Execute<List<MachineMajorType>>(
                new WebServiceExecuteArgs("||サポート設備大分類取得||", null, "", nameof(GetSupportMachineMajorTypes)),
                () => MainService.GetSupportMachineMajorTypes(LoginKey, MachineMajorTypeMixIn.GetAll())
            );
        }

        #region ServoViewer

        /// <summary>
        /// Fetches the machine's ServoViewer files in one call, then writes each one under saveDir.
        /// </summary>
        public void ReadServoViewerFiles(string mcId, string saveDir)
        {
            // The request args are built with only McId set.
            var files = Execute<List<ServerFileReadData2>>(
                new WebServiceExecuteArgs("||ServoViewer取得||", null, mcId, nameof(ReadServoViewerFiles)),
                () => MainService.ReadServoViewerFiles(LoginKey, new ReadServoViewerFilesArgs { McId = mcId })
            );
            // The directory object is resolved once, before the loop, and reused for every file.
            var dir = saveDir.ToDir();
            foreach (var file in files)
            {
                // Each file gets its own Skin.ExceptionResult call, so the check and the write for
                // one file run separately from the next file.
                Skin.ExceptionResult(() =>
                {
                    // A name that resolves outside saveDir is skipped without writing. The
                    // examples are on IsWithinDirectory.
                    if (!IsWithinDirectory(saveDir, file.Name))
                        return;
                    // Writes file.Values as the bytes of the file named file.Name inside dir.
                    dir.GetFile(file.Name).WriteAllBytes(file.Values);
                });
            }
        }

        /// <summary>
        /// Returns true only when name, resolved against baseDir, lands inside that directory or
        /// one of its subdirectories.
        /// </summary>
        private static bool IsWithinDirectory(string baseDir, string name)
        {
            // A null or empty baseDir stands for the current directory. Trailing separators are
            // trimmed and exactly one is added, so "C:\out" and "C:\out\" give the same root, and
            // a sibling such as "C:\out2\a" cannot match by prefix.
            var root = System.IO.Path.GetFullPath(string.IsNullOrEmpty(baseDir) ? "." : baseDir)
                .TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar)
                + System.IO.Path.DirectorySeparatorChar;
            // GetFullPath collapses ".." segments. With root "C:\out\", the name "..\x.bin"
            // becomes "C:\x.bin" and is rejected, while "sub\a.dat" becomes "C:\out\sub\a.dat" and
            // is accepted. A rooted name such as "D:\a.dat" is returned as is by Combine, so it is
            // rejected too.
            var full = System.IO.Path.GetFullPath(System.IO.Path.Combine(root, name));
            // The prefix test ignores case.
            return full.StartsWith(root, StringComparison.OrdinalIgnoreCase);
        }

        #endregion

        #region Kelgen

        /// <summary>
        /// Follows the same flow as ReadServoViewerFiles, using a Kelgen SDM request and its own
        /// text and member name.
        /// </summary>
        public void ReadKelgenSdmFiles(string mcId, string saveDir)
        {
            var files = Execute<List<ServerFileReadData2>>(
                new WebServiceExecuteArgs("||KELGEN SDM取得||", null, mcId, nameof(ReadKelgenSdmFiles)),
                () => MainService.ReadKelgenSdmFiles(LoginKey, new ReadKelgenSdmFilesArgs { McId = mcId })
            );
            // The directory object is resolved once and shared by every file in the loop.
            var dir = saveDir.ToDir();
            foreach (var file in files)
            {
                // Each file is handled in its own Skin.ExceptionResult call.
                Skin.ExceptionResult(() =>
                {
                    // Names that resolve outside saveDir are skipped, using the same check as the
                    // ServoViewer download.
                    if (!IsWithinDirectory(saveDir, file.Name))
                        return;
                    dir.GetFile(file.Name).WriteAllBytes(file.Values);
                });
            }
        }

        #endregion

        /// <summary>
        /// Only SelectedMcIdList goes into the parameter object, not the whole condition. condition
        /// must be non-null, because that list is read twice before the call.
        /// </summary>
        public List<VibrationAnalysisData> SearchVibrationAnalysisData(VibrationAnalysisDataSearchCondition condition)
        {
            return Execute(
                new WebServiceExecuteArgs("||振動解析データ検索||", new { condition.SelectedMcIdList }, condition.SelectedMcIdList, nameof(SearchVibrationAnalysisData)),
                () => MainService.SearchVibrationAnalysisData(LoginKey, condition)
            );
        }

        public void UpdateVibrationAnalysisData(UpdateVibrationAnalysisDataArgs args)
        {
            // args is forwarded unchanged.
            Execute(() => MainService.UpdateVibrationAnalysisData(LoginKey, args));
        }

        public void WakeUpRemoteSupportForMyMc(string mcId)
        {
            // The request args are built with only McId set.
            Execute(() => MainService.WakeUpRemoteSupportForMyMc(LoginKey, new WakeUpRemoteSupportForMyMcArgs { McId = mcId }));
        }

        public void SetConsumable(string mcId, Consumables consumables)
        {
            // mcId and consumables are wrapped into one SetConsumableArgs.
            Execute(() => MainService.SetConsumable(LoginKey, new SetConsumableArgs { McId = mcId, Consumables = consumables }));
        }

        public GetConsumableResult GetConsumable(string mcId)
        {
            // mcId is logged, passed as the ids, and wrapped into GetConsumableArgs.
            return Execute<GetConsumableResult>(
                new WebServiceExecuteArgs("||消耗品取得||", new { mcId }, mcId, nameof(GetConsumable)),
                () => MainService.GetConsumable(LoginKey, new GetConsumableArgs { McId = mcId })
            );
        }

    }
}
