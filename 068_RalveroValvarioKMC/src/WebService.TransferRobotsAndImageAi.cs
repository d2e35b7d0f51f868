/*
 * Forwards client requests to the main server proxy for consumable resets, tool wear, machine
 * schedules, transfer robots, crane inspections, mail groups, AI and image AI settings, and edge
 * devices, passing LoginKey with each call. Commands that return nothing go through Execute with
 * the method name. Queries go through Execute with a WebServiceExecuteArgs that carries a Japanese
 * description, an anonymous object of selected arguments, and an id value that is a machine id, an
 * id list, a robot id or an empty string. Two robot queries use ExecuteWithFallback instead of
 * MainService, and the initial date setting is started by one call and waited on by another.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServerConfigs;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;

namespace Ralvero.Valvario.KMC
{
    using Ralvero.Common;
    using Ralvero.Valvario.KMC.MainServiceReference;
    using Plugin;

    /// <summary>
    /// Web通信モジュール
    /// </summary>
    public partial class WebService : IWebService, IWebServiceCommon, IDisposable
    {
        #region IWebService Members


        /// <summary>
        /// 消耗品リセットをサーバに送信する
        /// </summary>
        /// <param name="mcId">NC装置のID</param>
        /// <param name="resetLog"><see cref="ConsumableResetLog"/>リセット設定内容</param>
        /// <remarks>
        /// <para>引数: <paramref name="resetLog"/>は<see cref="ConsumableResetLog.Command"/>に依存するパラメータを格納していなければならない</para>
        /// <para><see cref="EqAction.ResetBreakage"/>: 折損検知値リセット</para>
        /// <para><see cref="EqAction.ResetToolLife"/>: 工具寿命リセット</para>
        /// <para><see cref="EqAction.ResetWorkCount"/>: 加工数カウンタ値のリセット</para>
        /// </remarks>
        public void ResetConsumable(string mcId, ConsumableResetLog resetLog)
        {
            // The server args object is built here from the two parameters, so callers never
            // construct ResetConsumableArgs themselves.
            Execute(() => MainService.ResetConsumable(LoginKey, new ResetConsumableArgs { McId = mcId, ResetLog = resetLog })
                , nameof(ResetConsumable));
        }


        /// <summary>
        /// The args object is forwarded unchanged; the nameof string is what identifies this call
        /// to Execute.
        /// </summary>
        public void PreResetConsumable(PreResetConsumableArgs args)
        {
            Execute(() => MainService.PreResetConsumable(LoginKey, args)
                , nameof(PreResetConsumable));
        }


        public GetConsumableResetImageResult GetConsumableResetImage(GetConsumableResetImageArgs args)
        {
            // This query passes the single args.McId as its id value, where the searches below
            // pass the args.McIds list.
            return Execute(new WebServiceExecuteArgs("消耗品リセット画像取得", args, args.McId)
                , () => MainService.GetConsumableResetImage(LoginKey, args));
        }

        public void UpdateMcToolWearRate(UpdateMcToolWearRateArgs args)
        {
            Execute(() => MainService.UpdateMcToolWearRate(LoginKey, args)
                , nameof(UpdateMcToolWearRate));
        }

        public List<McToolWearRate> SearchMcToolWearRate(SearchMcToolWearRateArgs args)
        {
            // Only args.McIds goes into the anonymous object, so other search fields are left out
            // of the execute args while the full args still reach the server.
            return Execute(new WebServiceExecuteArgs("設備別工具使用率検索", new { args.McIds }, args.McIds)
                , () => MainService.SearchMcToolWearRate(LoginKey, args));
        }

        public void UpdateMachinerySchedule(UpdateMachineryScheduleArgs args)
        {
            Execute(() => MainService.UpdateMachinerySchedule(LoginKey, args)
                , nameof(UpdateMachinerySchedule));
        }

        public List<MachinerySchedule> SearchMachinerySchedule(SearchMachineryScheduleArgs args)
        {
            // Same shape as the tool wear search: McIds is both the recorded argument and the id
            // value, and the full args go to the server.
            return Execute(new WebServiceExecuteArgs("設備スケジュール検索", new { args.McIds }, args.McIds)
                , () => MainService.SearchMachinerySchedule(LoginKey, args));
        }

        public void AggregateProcessStopDbs(AggProcessStopArgs args)
        {
            // Aggregation is sent as a command with no result; the aggregated rows are read back
            // separately through SearchAggregateProcessStop.
            Execute(() => MainService.AggregateProcessStopDbs(LoginKey, args)
                , nameof(AggregateProcessStopDbs));
        }

        public List<AggregateProcessStop> SearchAggregateProcessStop(SearchAggProcessStopArgs args)
        {
            return Execute(new WebServiceExecuteArgs("工程間停止履歴集計の検索", new { args.McIds }, args.McIds)
                , () => MainService.SearchAggregateProcessStop(LoginKey, args));
        }

        public List<TransferLinkInfo> SearchTransferLinkInfo(SearchTransferLinkInfoArgs args)
        {
            // The lambda calls the service instance that ExecuteWithFallback hands it, not
            // MainService, so the request runs on whichever service that method supplies; the
            // result type is given explicitly as the generic argument.
            return ((IWebServiceCommon)this).ExecuteWithFallback<List<TransferLinkInfo>>(new WebServiceExecuteArgs("搬送ロボット連携設定の検索", new { args.McIds }, args.McIds), service => service.SearchTransferLinkInfo(LoginKey, args));
        }

        public void UpdateTransferLinkInfo(UpdateTransferLinkInfoArgs args)
        {
            // Update and delete of transfer link settings are plain commands; only the search
            // above goes through the fallback path.
            Execute(() => MainService.UpdateTransferLinkInfo(LoginKey, args)
                , nameof(UpdateTransferLinkInfo));
        }

        public void DeleteTransferLinkInfo(DeleteTransferLinkInfoArgs args)
        {
            Execute(() => MainService.DeleteTransferLinkInfo(LoginKey, args)
                , nameof(DeleteTransferLinkInfo));
        }

        public void UpdateTransferState(UpdateTransferStateArgs args)
        {
            Execute(() => MainService.UpdateTransferState(LoginKey, args)
                , nameof(UpdateTransferState));
        }

        public List<TransferRobotArmStateInfo> SearchTransferState(SearchTransferStateArgs args)
        {
            // Robot arm state is searched by machine ids, so McIds serves as both recorded
            // argument and id value.
            return Execute(new WebServiceExecuteArgs("搬送ロボットの状態検索", new { args.McIds }, args.McIds)
                , () => MainService.SearchTransferState(LoginKey, args));
        }

        public void SendTransferRobotAction(SendTransferRobotActionArgs args)
        {
            Execute(() => MainService.SendTransferRobotAction(LoginKey, args)
                , nameof(SendTransferRobotAction));
        }

        public TransferRobotScheduleInfos GetTransferRobotScheduleInfos(GetTransferRobotScheduleInfosArgs args)
        {
            // Same fallback pattern as SearchTransferLinkInfo, but keyed by args.TransferRobotId
            // instead of a machine id list.
            return ((IWebServiceCommon)this).ExecuteWithFallback<TransferRobotScheduleInfos>(new WebServiceExecuteArgs("搬送ロボット連携情報の取得", new { args.TransferRobotId }, args.TransferRobotId), service => service.GetTransferRobotScheduleInfos(LoginKey, args));
        }

        public void SetTransferRobotAlarmInfo(SetTransferRobotAlarmInfoArgs args)
        {
            Execute(() => MainService.SetTransferRobotAlarmInfo(LoginKey, args)
                , nameof(SetTransferRobotAlarmInfo));
        }

        public void RunTransferRobotMcIoTest(RunTransferRobotMcIoTestArgs args)
        {
            // Starting the IO test and storing its result are separate calls; the result is read
            // back later through GetTransferRobotMcIoTestResult.
            Execute(() => MainService.RunTransferRobotMcIoTest(LoginKey, args)
                , nameof(RunTransferRobotMcIoTest));
        }

        public void SetTransferRobotMcIoTestResult(SetTransferRobotMcIoTestResultArgs args)
        {
            Execute(() => MainService.SetTransferRobotMcIoTestResult(LoginKey, args)
                , nameof(SetTransferRobotMcIoTestResult));
        }

        public TransferRobotMcIoTestResultInfo GetTransferRobotMcIoTestResult(GetTransferRobotMcIoTestResultArgs args)
        {
            // The whole args object is wrapped in the anonymous object and the id value is an
            // empty string, because this query is not keyed by machine ids here.
            return Execute(new WebServiceExecuteArgs("搬送ロボット設備間連動IOテストの結果を取得", new { args }, "")
                , () => MainService.GetTransferRobotMcIoTestResult(LoginKey, args));
        }

        public List<SensingToolSetting> SearchSensingToolSettings(SearchSensingToolSettingArgs args)
        {
            // Like the IO test result query, the whole args are recorded and no id value is given.
            return Execute(new WebServiceExecuteArgs("センシングツール設定検索", new { args }, "")
                , () => MainService.SearchSensingToolSettings(LoginKey, args));
        }

        public void UpdateSensingToolSettings(UpdateSensingToolSettingArgs args)
        {
            Execute(() => MainService.UpdateSensingToolSettings(LoginKey, args)
                , nameof(UpdateSensingToolSettings));
        }

        public void DeleteSensingToolSettings(DeleteSensingToolSettingArgs args)
        {
            Execute(() => MainService.DeleteSensingToolSettings(LoginKey, args)
                , nameof(DeleteSensingToolSettings));
        }

        public void AddCraneInspection(CraneInspection item)
        {
            // The inspection item is sent as is; no mcId is extracted for Execute on command
            // calls.
            Execute(() => MainService.AddCraneInspection(LoginKey, item)
                , nameof(AddCraneInspection));
        }

        public CraneInspection GetLastCraneInspection(string mcId)
        {
            // The same mcId is the recorded argument, the id value and the server parameter.
            return Execute(new WebServiceExecuteArgs("最後のクレーン点検を取得", new { mcId }, mcId), () => MainService.GetLastCraneInspection(LoginKey, mcId));
        }

        public void UpdateCraneInspection(CraneInspection item)
        {
            Execute(() => MainService.UpdateCraneInspection(LoginKey, item)
                , nameof(UpdateCraneInspection));
        }

        public void SendCraneInspectionMail(List<string> inspectionIds)
        {
            // The list of inspection ids is passed through unchanged; this wrapper does not check
            // it for null or emptiness.
            Execute(() => MainService.SendCraneInspectionMail(LoginKey, inspectionIds)
                , nameof(SendCraneInspectionMail));
        }

        public SearchResult<CraneInspection> SearchCraneInspection(CraneInspectionSearchCondition condition, int limit, int offset)
        {
            // The null-conditional means a null condition yields a null id value instead of
            // throwing here, and the null condition is still sent to the server; limit and offset
            // are passed through for paging.
            return Execute(new WebServiceExecuteArgs("クレーン点検検索", new { condition, limit, offset }, condition?.SelectedMcIdList)
                , () => MainService.SearchCraneInspection(LoginKey, condition, limit, offset));
        }

        public AiAutoRecreateConfig GetAiAutoRecreateConfig()
        {
            // No argument object is recorded, since the call takes only the login key.
            return Execute(new WebServiceExecuteArgs("AI自動再作成条件を取得", null, "")
                , () => MainService.GetAiAutoRecreateConfig(LoginKey));
        }


        public void SetAiAutoRecreateConfig(AiAutoRecreateConfig config)
        {
            Execute(() => MainService.SetAiAutoRecreateConfig(LoginKey, config)
                , nameof(SetAiAutoRecreateConfig));
        }

        public AiAbnormalityTrendConfig GetAiAbnormalityTrendConfig()
        {
            // Only a getter for this config appears here; no matching setter is called in this
            // part of the class.
            return Execute(new WebServiceExecuteArgs("AI異常度推移条件を取得", null, "")
                , () => MainService.GetAiAbnormalityTrendConfig(LoginKey));
        }

        public List<MailGroupInfo> GetMailGroupInfos()
        {
            return Execute(new WebServiceExecuteArgs("メールグループ情報リストを取得", null, "")
                , () => MainService.GetMailGroupInfos(LoginKey));
        }

        public MailGroupEditRequest GetMailGroupEditRequest(string token)
        {
            // The token is recorded but not used as an id value, since mail groups are not tied to
            // a machine here.
            return Execute(new WebServiceExecuteArgs("メールグループ編集リクエスト情報を取得", new { token }, "")
                , () => MainService.GetMailGroupEditRequest(LoginKey, token));
        }

        public CheckMailGroupEditRequestSrcStatusResult CheckMailGroupEditRequestSrcStatus(string requestId)
        {
            // Returns a result object from the server rather than a bool, so what counts as up to
            // date is decided by the server's result.
            return Execute(new WebServiceExecuteArgs("メールグループ編集リクエストが最新かチェック", new { requestId }, "")
                , () => MainService.CheckMailGroupEditRequestSrcStatus(LoginKey, requestId));
        }

        public void ApproveMailGroupEditRequest(string requestId)
        {
            // Approval is addressed by requestId alone, the same id checked by
            // CheckMailGroupEditRequestSrcStatus.
            Execute(() => MainService.ApproveMailGroupEditRequest(LoginKey, requestId)
                , nameof(ApproveMailGroupEditRequest));
        }

        public void AddMailGroupInfo(MailGroupInfo groupInfo)
        {
            Execute(() => MainService.AddMailGroupInfo(LoginKey, groupInfo)
                , nameof(AddMailGroupInfo));
        }
        public void EditOrDeleteMailGroupInfo(MailGroupEditRequest request)
        {
            // One call covers both editing and deleting; which one happens depends on the contents
            // of the request, not on this wrapper.
            Execute(() => MainService.EditOrDeleteMailGroupInfo(LoginKey, request)
                , nameof(EditOrDeleteMailGroupInfo));
        }

        public List<ToolWearConfig> GetToolWearConfigs(GetToolWearConfigArgs args)
        {
            // The whole args are recorded while args.McIds is the id value, unlike the McIds-only
            // searches above.
            return Execute(new WebServiceExecuteArgs("工具摩耗設定の取得", new { args }, args.McIds)
                , () => MainService.GetToolWearConfigs(LoginKey, args));
        }

        public void UpdateToolWearConfigs(UpdateToolWearConfigArgs args)
        {
            Execute(() => MainService.UpdateToolWearConfigs(LoginKey, args)
                , nameof(UpdateToolWearConfigs));
        }

        public void DeleteToolWearConfigs(DeleteToolWearConfigArgs args)
        {
            Execute(() => MainService.DeleteToolWearConfigs(LoginKey, args)
                , nameof(DeleteToolWearConfigs));
        }

        public List<AbnormalChipFragPrgInfo> SearchAbnormalChipFragPrgInfoDbs(SearchAbnormalChipFragArgs args)
        {
            // Chip fragmentation settings follow the same search, update and delete triple as tool
            // wear and chip detection settings.
            return Execute(new WebServiceExecuteArgs("切屑分断異常検知設定の検索", new { args.McIds }, args.McIds)
                , () => MainService.SearchAbnormalChipFragPrgInfoDbs(LoginKey, args));
        }

        public void UpdateAbnormalChipFragPrgInfoDbs(UpdateAbnormalChipFragArgs args)
        {
            Execute(() => MainService.UpdateAbnormalChipFragPrgInfoDbs(LoginKey, args)
                , nameof(UpdateAbnormalChipFragPrgInfoDbs));
        }

        public void DeleteAbnormalChipFragPrgInfoDbs(DeleteAbnormalChipFragArgs args)
        {
            Execute(() => MainService.DeleteAbnormalChipFragPrgInfoDbs(LoginKey, args)
                , nameof(DeleteAbnormalChipFragPrgInfoDbs));
        }

        public List<ChipDetectionConfig> GetChipDetectionConfigs(GetChipDetectionConfigArgs args)
        {
            // Same recording pattern as GetToolWearConfigs: whole args recorded, McIds as id
            // value.
            return Execute(new WebServiceExecuteArgs("切屑検知設定の取得", new { args }, args.McIds)
                , () => MainService.GetChipDetectionConfigs(LoginKey, args));
        }

        public void UpdateChipDetectionConfigs(UpdateChipDetectionConfigArgs args)
        {
            Execute(() => MainService.UpdateChipDetectionConfigs(LoginKey, args)
                , nameof(UpdateChipDetectionConfigs));
        }

        public void DeleteChipDetectionConfigs(DeleteChipDetectionConfigArgs args)
        {
            Execute(() => MainService.DeleteChipDetectionConfigs(LoginKey, args)
                , nameof(DeleteChipDetectionConfigs));
        }

        public List<ImageAiAlarmConfig> GetImageAiAlarmConfigs(GetImageAiAlarmConfigArgs args)
        {
            // Image AI alarm settings use the same get, update and delete shape as the other
            // per-machine settings.
            return Execute(new WebServiceExecuteArgs("画像異常検知AI設定の取得", new { args }, args.McIds)
                , () => MainService.GetImageAiAlarmConfigs(LoginKey, args));
        }

        public void UpdateImageAiAlarmConfigs(UpdateImageAiAlarmConfigArgs args)
        {
            Execute(() => MainService.UpdateImageAiAlarmConfigs(LoginKey, args)
                , nameof(UpdateImageAiAlarmConfigs));
        }

        public void DeleteImageAiAlarmConfigs(DeleteImageAiAlarmConfigArgs args)
        {
            Execute(() => MainService.DeleteImageAiAlarmConfigs(LoginKey, args)
                , nameof(DeleteImageAiAlarmConfigs));
        }

        public void StartImageAiLearning(string id)
        {
            // The target-typed new() builds whatever argument type the proxy method declares, with
            // only Id set from the string parameter.
            Execute(() => MainService.StartImageAiLearning(LoginKey, new() { Id = id })
                , nameof(StartImageAiLearning));
        }

        public void CancelImageAiLearning(string id)
        {
            // Cancel passes the id string directly, while start wraps it in an args object.
            Execute(() => MainService.CancelImageAiLearning(LoginKey, id)
                , nameof(CancelImageAiLearning));
        }

        public ImageAiAlarmResult GetImageAiAlarmResult(string configId)
        {
            // The server query takes a list of config ids, so a one-element list is built;
            // FirstOrDefault applies to what Execute returns, giving its first element or the
            // type's default when the list is empty.
            return Execute(new WebServiceExecuteArgs("画像異常検知AI結果の取得", new { configId }, "")
                , () => MainService.GetImageAiAlarmResults(LoginKey, new() { ConfigIds = new() { configId } })).FirstOrDefault();
        }

        public List<ImageAiAlarmResultItemData> GetImageAiAlarmResultItemData(string configId)
        {
            // Besides the anonymous object, the Log property of the execute args is set to
            // configId through the object initializer.
            return Execute(new WebServiceExecuteArgs("画像異常検知AI結果の要素データの取得", new { configId }, "") { Log = configId }
                , () => MainService.GetImageAiAlarmResultItemData(LoginKey, new() { ConfigId = configId }));
        }

        public InferImageAiAlarmResult InferImageAiAlarm(FileInfo imageFile, string configId)
        {
            // The file is read into memory before Execute is entered, so a failure to read the
            // file is raised from this line rather than inside the Execute call.
            var args = new InferImageAiAlarmArgs { ImageBytes = imageFile.ReadAllBytes(), ConfigId = configId };
            // Only ConfigId is recorded and placed in Log; the image bytes go to the server in
            // args but never into the execute args.
            return Execute(new WebServiceExecuteArgs("画像異常検知AIの推論", new { args.ConfigId }, "") { Log = args.ConfigId }
                , () => MainService.InferImageAiAlarm(LoginKey, args));
        }

        public void UpdateDeviceInstallAppList(UpdateDeviceInstallAppListArgs args)
        {
            Execute(() => MainService.UpdateDeviceInstallAppList(LoginKey, args),
                    nameof(UpdateDeviceInstallAppList));
        }

        public List<EdgeDeviceInstalledApp> SearchDeviceInstallAppList(SearchDeviceInstallAppListArgs args)
        {
            // The whole args are recorded, with the single args.McId as id value.
            return Execute(new WebServiceExecuteArgs("デバイスインストールアプリ一覧の取得", new { args }, args.McId)
                , () => MainService.SearchDeviceInstallAppList(LoginKey, args));
        }

        public RemoteTaskId McInitialDateSetting(McInitialDateSettingArgs args)
        {
            // Returns a RemoteTaskId instead of completing the work; the caller then passes that
            // id to WaitMcInitialDateSetting.
            return Execute(new WebServiceExecuteArgs("設備初回日時設定", new { args }, args.McIdList)
                , () => MainService.McInitialDateSetting(LoginKey, args));
        }

        public void WaitMcInitialDateSetting(RemoteTaskId id)
        {
            // object is the result type argument because nothing is returned to the caller;
            // 5.Sec() and the server's task state method, passed as a method group, are given to
            // WaitRemoteTask along with the id from McInitialDateSetting.
            WaitRemoteTask<object>(nameof(WaitMcInitialDateSetting), id, 5.Sec(), MainService.GetTaskStateForMcInitialDateSetting);
        }

        public void NotifyTamperingDetected(NotifyTamperingDetectedArgs args)
        {
            // Reported as a command with no result; the content of the notification is whatever
            // the caller puts in args.
            Execute(() => MainService.NotifyTamperingDetected(LoginKey, args),
                    nameof(NotifyTamperingDetected));
        }

        public void SendToolChangeConfig(SendToolChangeConfigArgs args)
        {
            Execute(() => MainService.SendToolChangeConfig(LoginKey, args),
                    nameof(SendToolChangeConfig));
        }

        public LoggerToolConfigChangeInfo SearchToolConfigChangeInfo(SearchToolConfigChangeInfoArgs args)
        {
            // This search is keyed by the single args.TargetMcId, which is both recorded and used
            // as the id value.
            return Execute(new WebServiceExecuteArgs("工具交換設定の検索", new { args.TargetMcId }, args.TargetMcId)
                , () => MainService.SearchToolConfigChangeInfo(LoginKey, args));
        }

        public void DeleteToolConfigChangeInfo(DeleteToolConfigChangeInfoArgs args)
        {
            Execute(() => MainService.DeleteToolConfigChangeInfo(LoginKey, args),
                    nameof(DeleteToolConfigChangeInfo));
        }

        public List<CutResultTrendInfo> GetCutResultTrendInfos(string loginKey, GetCutResultTrendInfosArgs args)
        {
            // The server call uses the loginKey parameter, not the instance's LoginKey property,
            // so the key the caller passes is the one sent.
            return Execute(new WebServiceExecuteArgs("指定設備のトレンド情報列挙", new { args }, args.McId)
                , () => MainService.GetCutResultTrendInfos(loginKey, args));
        }

        public void SetDeviceDisposal(SetDeviceDisposalArgs args)
        {
            // Like the other commands, the device disposal args are forwarded unchanged with the
            // instance's LoginKey.
            Execute(() => MainService.SetDeviceDisposal(LoginKey, args),
                    nameof(SetDeviceDisposal));
        }
        #endregion
    }
}
