// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.ServiceArgses
{
    public partial class AbortChipFragAutoTuneArgs
    {
        public string Id { get; set; }
    }
    public partial class AbortChipFragAutoTuneResult
    {
        public bool Success { get; set; }
    }
    public partial class AddChatMessageArgs
    {
        public string ThreadId { get; set; }
        public string Text { get; set; }
        /// <summary>The thread's new state; null leaves it</summary>
        public GalleVio.Chats.ChatThreadState? State { get; set; }
        public string CreaterName { get; set; }
        public List<(string Name, byte[] Bytes)> Attachments { get; set; } = new List<(string Name, byte[] Bytes)>();
    }
    public partial class AddHumanDetectVideoArgs
    {
    }
    public partial class AddMcAccidentDocumentArgs
    {
    }
    public partial class AddMcDocumentArgs
    {
        public byte[] Bytes { get; set; }
        public string CreaterName { get; set; }
        public string McId { get; set; }
        public string Title { get; set; }
        public GalleVio.McDocuments.McDocumentType Type { get; set; }
    }
    public partial class AddMcInspectionReportArgs
    {
    }
    public partial class AddMcMaintenanceDocumentArgs
    {
    }
    public partial class AddObjectAiLearnImagesArgs
    {
        public string ProjectId { get; set; } = "";
        public DateTimeOffset UploadDate { get; set; }
        public List<AddObjectAiLearnImagesArgsItem> Images { get; set; } = new List<AddObjectAiLearnImagesArgsItem>();
    }
    /// <summary>An image to add: the file it came from, its size, its JPEG and thumbnail bytes</summary>
    public partial class AddObjectAiLearnImagesArgsItem
    {
        public string LocalFilePath { get; set; } = "";
        public System.Drawing.Size ImageSize { get; set; }
        public byte[] FileBytes { get; set; } = new byte[0];
        public byte[] ThumbBytes { get; set; } = new byte[0];
    }
    public partial class AddObjectAiLearnProjectArgs
    {
        public GalleVio.SqlServerModel.ObjectAiLearnProjectConfig Config { get; set; }
    }
    public partial class AddToolConsultingFileArgs
    {
    }
    public partial class AggProcessStopArgs
    {
    }
    public partial class AppRestartSearchCondition
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class BeginEditingProductionPlanResult
    {
    }
    public partial class CheckExpendablePartsInfoEditedDateArgs
    {
    }
    public partial class CheckExpendablePartsInfoEditedDateResult
    {
    }
    public partial class CheckMailGroupEditRequestSrcStatusResult
    {
    }
    public partial class DataShareReqInfoArgs
    {
    }
    public partial class DeleteAbnormalChipFragArgs
    {
    }
    public partial class DeleteChipDetectionConfigArgs
    {
        public System.Collections.Generic.List<string> Ids { get; set; }
    }
    public partial class DeleteCycleTimeAnalysisDataArgs
    {
    }
    public partial class DeleteExpendablePartsInfoArgs
    {
    }
    public partial class DeleteExpendablePartsInfoResult
    {
    }
    public partial class DeleteHighSpeedSamplingSettingArgs
    {
    }
    public partial class DeleteImageAiAlarmConfigArgs
    {
        public System.Collections.Generic.List<string> Ids { get; set; }
    }
    public partial class DeleteMcAccident2StaffListArgs
    {
    }
    public partial class DeleteMcAccidentDocumentArgs
    {
    }
    public partial class DeleteMcIndicatorInfoArgs
    {
        public string TargetIndicatorId { get; set; }
        /// <summary>Deletes even when the row was updated after TargetUpdateTime</summary>
        public bool IsForced { get; set; }
        /// <summary>The row's UpdateDate as the client read it</summary>
        public DateTime TargetUpdateTime { get; set; }
    }
    public partial class DeleteMcIndicatorInfoResult
    {
        public DeleteMcIndicatorInfoErr Err { get; set; }
        /// <summary>The row as stored now (Edited: someone changed it)</summary>
        public GalleVio.SqlServerModel.McIndicatorInfo DbLatestInfo { get; set; }
    }
    public partial class DeleteObjectAiLearnImagesArgs
    {
        public List<string> ImageIds { get; set; } = new List<string>();
    }
    public partial class DeleteObjectAiLearnProjectArgs
    {
        public string ProjectId { get; set; } = "";
    }
    public partial class DeleteSensingToolSettingArgs
    {
    }
    public partial class DeleteToolConfigChangeInfoArgs
    {
    }
    public partial class DeleteToolWearConfigArgs
    {
        public System.Collections.Generic.List<string> Ids { get; set; }
    }
    public partial class DeleteTransferLinkInfoArgs
    {
    }
    public partial class DetailDataAcceptArgs
    {
        public string McId { get; set; }
    }
    public partial class EdgeDeviceDeleteArgs
    {
    }
    public partial class EdgeDeviceMngBeginEditArgs
    {
    }
    public partial class GetAiComputeNameArgs
    {
        public string McId { get; set; }
        public GalleVio.Ai.SrcDataType SrcDataType { get; set; }
    }
    public partial class GetAiStatesArgs
    {
    }
    public partial class GetAiStatesResult
    {
    }
    public partial class GetAllWorkTimesArgs
    {
        public string McId { get; set; }
    }
    public partial class GetAutomaticProductionDataArgs
    {
        public System.Collections.Generic.List<string> TargetMcId { get; set; }
    }
    public partial class GetChatAttachmentArgs
    {
    }
    public partial class GetChatMessagesResult
    {
        public List<GalleVio.SqlServerModel.ChatMessage> Messageses { get; set; } = new List<GalleVio.SqlServerModel.ChatMessage>();
        /// <summary>The user may add messages to the thread</summary>
        public bool IsAddable { get; set; }
    }
    public partial class GetChipDetectionConfigArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class GetConsumableArgs
    {
        public string McId { get; set; }
    }
    public partial class GetConsumableResetImageArgs
    {
        public string McId { get; set; }
    }
    public partial class GetConsumableResetImageResult
    {
    }
    public partial class GetConsumableResult
    {
    }
    public partial class GetCutResultTrendInfosArgs
    {
        public string McId { get; set; }
    }
    public partial class GetEdgeDeviceFirstImagesArgs
    {
    }
    public partial class GetEdgeDeviceFirstImagesResult
    {
    }
    public partial class GetEdgeDeviceImagesArgs
    {
    }
    public partial class GetEdgeDeviceImagesResult
    {
    }
    public partial class GetEditAppMenusArgs
    {
    }
    public partial class GetExpendablePartsSpecPdfFileArgs
    {
    }
    public partial class GetHighSamplingTrendsArgsItem
    {
        public string McId { get; set; } = "";
    }
    public partial class GetHighSamplingTrendsArgs
    {
        public System.Collections.Generic.List<GalleVio.ServiceArgses.GetHighSamplingTrendsArgsItem> Items { get; set; } = new System.Collections.Generic.List<GalleVio.ServiceArgses.GetHighSamplingTrendsArgsItem>();
    }
    public partial class GetHumanDetectVideoArgs
    {
        public string HumanDetectMcId { get; set; }
        /// <summary>The time the video is to show</summary>
        public System.DateTime Date { get; set; }
    }
    public partial class GetHumanDetectVideoResult
    {
        /// <summary>Whether the camera recorded the time</summary>
        public bool Exist { get; set; }
        public string FileName { get; set; } = "";
        public byte[] Bytes { get; set; }
    }
    public partial class GetIImageJudgeConfigsArgs
    {
    }
    public partial class GetIImageJudgeConfigsResult
    {
    }
    public partial class GetImageAiAlarmConfigArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class GetImageAiAlarmModelsArgs
    {
    }
    public partial class GetImageAiAlarmModelsResult
    {
    }
    public partial class GetImageAiAlarmResultItemDataArgs
    {
        public string ConfigId { get; set; }
    }
    public partial class GetImageAiAlarmResultsArgs
    {
        public System.Collections.Generic.List<string> ConfigIds { get; set; }
    }
    public partial class GetImageJudgeFilesArgs
    {
    }
    public partial class GetImageJudgeFilesResult
    {
    }
    public partial class GetInferenceInfoArgs
    {
        public string McId { get; set; }
    }
    public partial class GetInferenceInfoResult
    {
    }
    public partial class GetMcAccident2DocumentArgs
    {
    }
    public partial class GetMcAccidentDocumentArgs
    {
    }
    public partial class GetMcAccidentDocumentResult
    {
    }
    public partial class GetMcForMaintenanceArgs
    {
    }
    public partial class GetObjectAiLearnImageConfigsArgs
    {
        public string ProjectId { get; set; } = "";
    }
    public partial class GetObjectAiLearnProjectsArgs
    {
        /// <summary>The projects asked for; empty: all</summary>
        public List<string> ProjectIds { get; set; } = new List<string>();
    }
    public partial class GetObjectAiLearnResultsArgs
    {
        public List<string> ProjectIds { get; set; } = new List<string>();
    }
    public partial class GetOperationManualInfoArgs
    {
        public string McId { get; set; }
    }
    public partial class GetPhotoFileArgs
    {
    }
    public partial class GetPhotoFileResult
    {
    }
    public partial class GetProcessEndCountArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class GetProcessEndCountResult
    {
    }
    public partial class GetProcessToolInfoArgs
    {
    }
    public partial class GetProducedQuantityArgs
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class GetProgramEvaluationFeatureConfigArgs
    {
        public string McId { get; set; }
        public GalleVio.PipeProcessInfo ProcessInfo { get; set; } = new GalleVio.PipeProcessInfo();
    }
    public partial class GetProgramEvaluationFeatureConfigsArgs
    {
        public string McId { get; set; }
    }
    public partial class GetReasonTimeArgs
    {
        public string McId { get; set; }
    }
    public partial class GetSensorImagesArgs
    {
        public string McId { get; set; }
    }
    public partial class GetSensorImagesResult
    {
    }
    public partial class GetSoftUpdateInfoArgs
    {
        public System.Collections.Generic.List<EvlaTix.KMLib.SoftType> Types { get; set; }
    }
    public partial class GetSoftUpdateInfoResult
    {
    }
    public partial class GetSoftUpdateNeedArgs
    {
        public string McId { get; set; }
    }
    public partial class GetSoftUpdateNeedResult
    {
    }
    public partial class GetStandardCCUpdateInfoArgs
    {
    }
    public partial class GetSubProcessTimesArgs
    {
    }
    public partial class GetToolConsultingFileArgs
    {
        public string FileId { get; set; }
        public string McId { get; set; }
    }
    public partial class GetToolConsultingMakersResult
    {
    }
    public partial class GetToolWearConfigArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class GetTransferRobotMcIoTestResultArgs
    {
    }
    public partial class GetTransferRobotScheduleInfosArgs
    {
        public string TransferRobotId { get; set; }
    }
    public partial class GetWelderAbnormalPreDetConfigsArgs
    {
    }
    public partial class InferImageAiAlarmArgs
    {
        public string ConfigId { get; set; }
        public byte[] ImageBytes { get; set; }
    }
    public partial class InferImageAiAlarmResult
    {
    }
    public partial class LoginErrorSearchCondition
    {
    }
    public partial class McAdditionalFile
    {
        public string Name { get; set; }
        public byte[] Values { get; set; }
    }
    public partial class McInitialDateSettingArgs
    {
        public System.Collections.Generic.List<string> McIdList { get; set; }
    }
    public partial class NotifyAppRestartArgs
    {
        public string McId { get; set; }
        public GalleVio.ServiceArgses.AppRestartReason Reason { get; set; }
        public string RestartAppName { get; set; }
        public string RestartAppVersion { get; set; }
        public System.DateTimeOffset RestartDate { get; set; }
    }
    public partial class NotifyCompletedOperationFileSentArgs
    {
    }
    public partial class NotifyRemoteCameraCaptureArgs
    {
        public int CameraIndex { get; set; }
        public GalleVio.AzureDb.Photo Photo { get; set; }
        public string RemoteMcId { get; set; }
        public string Timing { get; set; }
    }
    public partial class NotifyRemoteCameraCompleteArgs
    {
    }
    public partial class NotifyTamperingDetectedArgs
    {
    }
    public partial class PotentialAggregateSearchArgs
    {
    }
    public partial class PotentialMonthAggArgs
    {
    }
    public partial class PreResetConsumableArgs
    {
    }
    public partial class ProductionScheduleCsvArgs
    {
    }
    public partial class ReadKelgenSdmFilesArgs
    {
        public string McId { get; set; }
    }
    public partial class ReadMcAdditionalFilesArgs
    {
        public System.Collections.Generic.List<GalleVio.FileInfoForReadMcAdditionalFiles> FileInfos { get; set; }
        public string McId { get; set; }
    }
    public partial class ReadObjectAiLearnImageFileResult
    {
        public bool Exist { get; set; }
        public byte[] Bytes { get; set; } = new byte[0];
    }
    public partial class ReadObjectAiLearnImageFilesArgs
    {
        public string ProjectId { get; set; } = "";
        public List<string> ImageIds { get; set; } = new List<string>();
        /// <summary>The thumbnails instead of the images</summary>
        public bool IsThumb { get; set; }
    }
    public partial class ReadObjectAiLearnModelFileArgs
    {
        public string ProjectId { get; set; } = "";
        public GalleVio.SqlServerModel.ObjectAiLearnModelFileType FileType { get; set; }
    }
    public partial class ReadObjectAiLearnModelFileResult
    {
        public bool Exist { get; set; }
        public string FileName { get; set; } = "";
        public byte[] Bytes { get; set; } = new byte[0];
    }
    public partial class ReadServoViewerFilesArgs
    {
        public string McId { get; set; }
    }
    public partial class ReCalcDayAggregateArgs
    {
    }
    public partial class ReCalcWeekMonthAggregateArgs
    {
    }
    public partial class RemoveToolConsultingFileArgs
    {
    }
    public partial class ReplicationDbConnectionTestArgs
    {
    }
    public partial class ReplicationDbMngFuncArgs
    {
    }
    public partial class RequestKomMicsOptionArgs
    {
        public GalleVio.MachineInfoLite McInfo { get; set; }
        public Ralvero.Common.Data.ConfigBase RequestInfo { get; set; }
    }
    public partial class ResetConsumableArgs
    {
        public string McId { get; set; }
        public GalleVio.ConsumableResetLog ResetLog { get; set; }
    }
    public partial class ResetProcessModelFixedTimeArgs
    {
        public GalleVio.McProcessModelInfo TargetModel { get; set; }
    }
    public partial class RetryChipFragAutoTuneArgs
    {
        public string Id { get; set; }
    }
    public partial class RetryChipFragAutoTuneResult
    {
        public bool Success { get; set; }
        public GalleVio.ChipFragAutoTuneProgressInfo Info { get; set; }
    }
    public partial class RunTransferRobotMcIoTestArgs
    {
    }
    public partial class Search2BPotentialArgs
    {
    }
    public partial class SearchAbnormalChipFragArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class SearchAggProcessStopArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class SearchChipFragAutoTuneProgressInfoArgs
    {
        public string McId { get; set; }
    }
    public partial class SearchCycleTimeHistoryArgs : Ralvero.Common.Data.ConfigBase
    {
        public System.Collections.Generic.List<string> TargetMcIdList { get; set; } = new System.Collections.Generic.List<string>();
        public System.DateTime SearchStart { get; set; }
        public System.DateTime SearchEnd { get; set; }

        /// <summary>A period whose start is set and not after its end</summary>
        public bool ValidDateTime() => SearchStart != default(DateTime) && SearchStart <= SearchEnd;

        /// <summary>The twelve months up to this one (the rows' months are their first days)</summary>
        public void SetInitialDateTimes()
        {
            SearchEnd = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            SearchStart = SearchEnd.AddMonths(-11);
        }

        private Ralvero.Common.Data.IniFlow<SearchCycleTimeHistoryArgs> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<SearchCycleTimeHistoryArgs>(this);
                flow.Add(x => x.TargetMcIdList, new System.Collections.Generic.List<string>());
                flow.Add(x => x.SearchStart, default(DateTime));
                flow.Add(x => x.SearchEnd, default(DateTime));
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class SearchDeviceInstallAppListArgs
    {
        public string McId { get; set; }
    }
    public partial class SearchDwhMcPrgChangeArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class SearchDwhMcPrgChangeResult
    {
    }
    public partial class SearchHighSpeedSamplingSettingArgs
    {
    }
    public partial class SearchKaizenAlarmInfoArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
    }
    public partial class SearchLoggerStandardCCArgs
    {
    }
    public partial class SearchMachineryScheduleArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
        public DateTime SearchStart { get; set; }
        public DateTime SearchEnd { get; set; }
    }
    public partial class SearchMcAccident2InfoArgs
    {
    }
    public partial class SearchMcAccidentDocumentInfoArgs
    {
    }
    public partial class SearchMcProcessModelInfoArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
        public string PartsNum { get; set; }
        public string ProcessName { get; set; }
        public string MainPrgNo { get; set; }
        /// <summary>Only the steps of this order (the first step names each model once); 0 for all</summary>
        public int ExecOrder { get; set; }
    }
    public partial class SearchMcToolWearRateArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class SearchPathWork3dInfoArgs
    {
        public string McId { get; set; }
    }
    public partial class SearchSensingToolSettingArgs
    {
    }
    public partial class SearchShareOperationInfosArgs
    {
    }
    public partial class SearchShareOperationInfosResult
    {
    }
    public partial class SearchToolConfigChangeInfoArgs
    {
        public string TargetMcId { get; set; }
    }
    public partial class SearchTransferLinkInfoArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class SearchTransferStateArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class SearchWelderAbnormalDetDataArgs
    {
        public string McId { get; set; }
    }
    public partial class SendDetailDataFromLoggerArgs
    {
    }
    public partial class SendMailArgs
    {
    }
    public partial class SendToolChangeConfigArgs
    {
    }
    public partial class SendToOtherMachineryMailArgs
    {
        public SendToOtherMachineryMailArgs()
        {
        }
        public SendToOtherMachineryMailArgs(string mcId, System.DateTimeOffset date, string pcName, bool isMachineDisposal, bool isMailDisable)
        {
        }
    }
    public partial class SendTransferRobotActionArgs
    {
    }
    public partial class SetConsumableArgs
    {
        public GalleVio.Consumables Consumables { get; set; }
        public string McId { get; set; }
    }
    public partial class SetDeviceDisposalArgs
    {
    }
    public partial class SetEdgeDeviceImageArgs
    {
    }
    public partial class SetEdgeDeviceLocationArgs
    {
    }
    public partial class SetMacroValueArgs
    {
    }
    public partial class SetPhotoFileArgs
    {
    }
    public partial class SetSensorImageArgs
    {
    }
    public partial class SetSensorLocationArgs
    {
    }
    public partial class SetTransferRobotAlarmInfoArgs
    {
    }
    public partial class SetTransferRobotMcIoTestResultArgs
    {
    }
    public partial class StartChipFragAutoTuneArgs
    {
        public GalleVio.ChipFragAutoTuneProgressInfo Info { get; set; }
        public bool IsDeveloperDebug { get; set; }
    }
    public partial class StartChipFragAutoTuneResult
    {
        public bool Success { get; set; }
        public GalleVio.ChipFragAutoTuneProgressInfo Info { get; set; }
    }
    public partial class StartImageAiLearningArgs
    {
        public string Id { get; set; }
    }
    public partial class StartPerformanceCheckArgs
    {
    }
    public partial class StartPerformanceCheckResult
    {
    }
    public partial class StoreOrRetrieveExpendablePartsArgs
    {
    }
    public partial class StoreOrRetrieveExpendablePartsResult
    {
    }
    public partial class ToolShareSearchArgs
    {
        public System.Collections.Generic.List<string> McIdList { get; set; }
        /// <summary>The tools of every user's machines (McIdList unused)</summary>
        public bool IsAllUser { get; set; }
    }
    public partial class ToolsUnitedApiTestArgs
    {
    }
    public partial class UnusualPcOffSearchCondition : GalleVio.AzureDb.SearchConditions.HistorySearchConditionBase<UnusualPcOffSearchCondition>
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class UpdateAbnormalChipFragArgs
    {
    }
    public partial class UpdateChipDetectionConfigArgs
    {
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ChipDetectionConfig> Configs { get; set; }
    }
    public partial class UpdateDeviceInstallAppListArgs
    {
    }
    public partial class UpdateDwhCycleTimeHistoryArgs
    {
    }
    public partial class UpdateEnOceanSensorArgs
    {
    }
    public partial class UpdateExpendablePartsInfoArgs
    {
    }
    public partial class UpdateExpendablePartsInfoResult
    {
    }
    public partial class UpdateHighSamplingSettingArgs
    {
    }
    public partial class UpdateHobExpressionInfosArgs
    {
    }
    public partial class UpdateHobExpressionInfosResult
    {
    }
    public partial class UpdateImageAiAlarmConfigArgs
    {
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ImageAiAlarmConfig> Configs { get; set; }
    }
    public partial class UpdateMachineryScheduleArgs
    {
        public System.Collections.Generic.List<GalleVio.SqlServerModel.MachinerySchedule> Data { get; set; }
    }
    public partial class UpdateMcAccident2InfoArgs
    {
        public GalleVio.SqlServerModel.McAccident2Info Accident { get; set; }
        public bool ForceOverwrite { get; set; }
    }
    public partial class UpdateMcAccident2InfoResult
    {
    }
    public partial class UpdateMcAccident2StaffListArgs
    {
    }
    public partial class UpdateMcAccidentArgs
    {
    }
    public partial class UpdateMcAccidentResult
    {
    }
    public partial class UpdateMcCutPathConfigArgs
    {
    }
    public partial class UpdateMcIndicatorDataArgs
    {
    }
    public partial class UpdateMcIndicatorInfoArgs
    {
        /// <summary>The new row; its UpdateDate is the one the client read</summary>
        public GalleVio.SqlServerModel.McIndicatorInfo TargetIndicatorInfo { get; set; }
        /// <summary>Writes even when the row was updated after the client read it</summary>
        public bool IsForced { get; set; }
    }
    public partial class UpdateMcIndicatorInfoResult
    {
        public UpdateMcIndicatorInfoErr Err { get; set; }
        /// <summary>The row as stored now</summary>
        public GalleVio.SqlServerModel.McIndicatorInfo DbLatestInfo { get; set; }
    }
    public partial class UpdateMcToolWearRateArgs
    {
    }
    public partial class UpdateObjectAiLearnImageConfigsArgs
    {
        public List<GalleVio.SqlServerModel.ObjectAiLearnImageConfig> Configs { get; set; } = new List<GalleVio.SqlServerModel.ObjectAiLearnImageConfig>();
    }
    public partial class UpdateObjectAiLearnProjectArgs
    {
        public GalleVio.SqlServerModel.ObjectAiLearnProjectConfig Config { get; set; }
        /// <summary>Store only the project's last annotated image</summary>
        public bool OnlyLastAnnotatedImageId { get; set; }
    }
    public partial class UpdatePartsNumInfoArgs
    {
        public GalleVio.SqlServerModel.PartsNums TargetNums { get; set; }
        public string PartsName { get; set; }
        public string Material { get; set; }
    }
    public partial class UpdatePrgChangeArgs
    {
    }
    public partial class UpdateProgramEvaluationFeatureConfigArgs
    {
        public string McId { get; set; }
        public GalleVio.PipeProcessInfo ProcessInfo { get; set; } = new GalleVio.PipeProcessInfo();
        public GalleVio.ProgramEvaluationFeatureConfig Config { get; set; }
    }
    public partial class UpdateRoughCutTargetInfosArgs
    {
    }
    public partial class UpdateRoughCutTargetInfosResult
    {
    }
    public partial class UpdateSensingToolSettingArgs
    {
    }
    public partial class UpdateSpecificCutForceKcInfosArgs
    {
    }
    public partial class UpdateSpecificCutForceKcInfosResult
    {
    }
    public partial class UpdateTargetCutterTempInfosArgs
    {
    }
    public partial class UpdateTargetCutterTempInfosResult
    {
    }
    public partial class UpdateToolConsultingInfoArgs
    {
        public EvlaTix.KMLib.ToolConsultings.ToolConsultingInfo Info { get; set; }
    }
    public partial class UpdateToolConsultingInfoResult
    {
    }
    public partial class UpdateToolWearConfigArgs
    {
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ToolWearConfig> Configs { get; set; }
    }
    public partial class UpdateTransferLinkInfoArgs
    {
    }
    public partial class UpdateTransferStateArgs
    {
    }
    public partial class UpdateVibrationAnalysisDataArgs
    {
        public GalleVio.SqlServerModel.VibrationAnalysisData AnalysisData { get; set; }
    }
    public partial class ViewerUsageHistorySearchCondition
    {
    }
    public partial class WebApiHistorySearchCondition
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class WriteChipFragAutoTuneProgressInfoArgs
    {
    }
}
