// svcutil-style client proxy of the viewer's server (MainService), written from the calls WebService makes.
using System;
using System.ServiceModel;
using System.ServiceModel.Channels;

namespace Ralvero.Valvario.KMC.MainServiceReference
{
    [ServiceContract(Namespace = "http://Ralvero.Valvario.KMS", ConfigurationName = "MainServiceReference.IMainService")]
    public interface IMainService
    {
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AbortChipFragAutoTune", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AbortChipFragAutoTuneResponse")]
        GalleVio.ServiceArgses.AbortChipFragAutoTuneResult AbortChipFragAutoTune(string loginKey, GalleVio.ServiceArgses.AbortChipFragAutoTuneArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AcceptAdminAllDataShare", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AcceptAdminAllDataShareResponse")]
        void AcceptAdminAllDataShare(string loginKey, int id, string adminKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AcceptAdminDataAttribute", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AcceptAdminDataAttributeResponse")]
        void AcceptAdminDataAttribute(string loginKey, int id, string adminKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AcceptAllDataShare", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AcceptAllDataShareResponse")]
        void AcceptAllDataShare(string loginKey, int id, int userNo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AcceptAndGetDetailDataForMainte", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AcceptAndGetDetailDataForMainteResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.DetailDataForMaintenanceRequestData> AcceptAndGetDetailDataForMainte(string loginKey, GalleVio.ServiceArgses.DetailDataAcceptArgs data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AcceptDataAttribute", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AcceptDataAttributeResponse")]
        void AcceptDataAttribute(string loginKey, int id, int userNo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AcceptMachineryShare", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AcceptMachineryShareResponse")]
        void AcceptMachineryShare(string loginKey, int id, int userNo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddAlarm", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddAlarmResponse")]
        void AddAlarm(string loginKey, System.Collections.Generic.List<string> alarm);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddAllDataShareInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddAllDataShareInfoResponse")]
        void AddAllDataShareInfo(string loginKey, string address2);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddAllDataShareInfo2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddAllDataShareInfo2Response")]
        void AddAllDataShareInfo2(string loginKey, string address2, GalleVio.ServiceArgses.DataShareReqInfoArgs addArgs);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddChatMessage", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddChatMessageResponse")]
        void AddChatMessage(string loginKey, GalleVio.ServiceArgses.AddChatMessageArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddCraneInspection", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddCraneInspectionResponse")]
        void AddCraneInspection(string loginKey, GalleVio.AzureDb.CraneInspection item);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddCustomWorkMaterial", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddCustomWorkMaterialResponse")]
        void AddCustomWorkMaterial(string loginKey, GalleVio.WorkMaterial material);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddCuttingChipsChange", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddCuttingChipsChangeResponse")]
        void AddCuttingChipsChange(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.CuttingChipsChange> cuttingChipsChanges);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddDataAttribute", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddDataAttributeResponse")]
        void AddDataAttribute(string loginKey, GalleVio.SqlServerModel.DataAttributeInfo dataInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddHumanDetectVideo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddHumanDetectVideoResponse")]
        void AddHumanDetectVideo(string loginKey, GalleVio.ServiceArgses.AddHumanDetectVideoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddKaizenConsiderResults", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddKaizenConsiderResultsResponse")]
        void AddKaizenConsiderResults(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.KaizenConsiderResult> results);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMailGroupInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMailGroupInfoResponse")]
        void AddMailGroupInfo(string loginKey, GalleVio.SqlServerModel.MailGroupInfo groupInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMailNotificationData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMailNotificationDataResponse")]
        void AddMailNotificationData(string loginKey, GalleVio.MailNotificationData data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMc2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMc2Response")]
        void AddMc2(string loginKey, GalleVio.MachineInfoKey mc);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcAccident", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcAccidentResponse")]
        void AddMcAccident(string loginKey, GalleVio.AzureDb.McAccident accident);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcAccidentDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcAccidentDocumentResponse")]
        void AddMcAccidentDocument(string loginKey, GalleVio.ServiceArgses.AddMcAccidentDocumentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcDocumentResponse")]
        void AddMcDocument(string loginKey, GalleVio.ServiceArgses.AddMcDocumentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcIndicatorInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcIndicatorInfoResponse")]
        void AddMcIndicatorInfo(string loginKey, GalleVio.SqlServerModel.McIndicatorInfo indicatorInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcInspectionReport", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcInspectionReportResponse")]
        void AddMcInspectionReport(string loginKey, GalleVio.ServiceArgses.AddMcInspectionReportArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcMaintenanceDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcMaintenanceDocumentResponse")]
        void AddMcMaintenanceDocument(string loginKey, GalleVio.ServiceArgses.AddMcMaintenanceDocumentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcMaintenanceItem", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcMaintenanceItemResponse")]
        void AddMcMaintenanceItem(string loginKey, GalleVio.SqlServerModel.McMaintenanceItem maintenanceItem);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddMcProcessModelForLogger", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddMcProcessModelForLoggerResponse")]
        void AddMcProcessModelForLogger(string loginKey, System.Collections.Generic.List<GalleVio.McProcessModelInfo> list);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddNcPrgTransferData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddNcPrgTransferDataResponse")]
        void AddNcPrgTransferData(string loginKey, GalleVio.SqlServerModel.NcPrgTransferInfo data, System.Collections.Generic.List<string> mainPrg, System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> subPrgs);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddObjectAiLearnImages", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddObjectAiLearnImagesResponse")]
        void AddObjectAiLearnImages(string loginKey, GalleVio.ServiceArgses.AddObjectAiLearnImagesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddObjectAiLearnProject", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddObjectAiLearnProjectResponse")]
        void AddObjectAiLearnProject(string loginKey, GalleVio.ServiceArgses.AddObjectAiLearnProjectArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddOperationManual", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddOperationManualResponse")]
        void AddOperationManual(string loginKey, GalleVio.OperationManual item);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddParts3DDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddParts3DDatasResponse")]
        void AddParts3DDatas(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> datas, GalleVio.ServerFileWriteData fileData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddProductionScheduleCsv", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddProductionScheduleCsvResponse")]
        GalleVio.RemoteTaskId AddProductionScheduleCsv(string loginKey, GalleVio.ServiceArgses.ProductionScheduleCsvArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddProductionVolumesForProcessEnd", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddProductionVolumesForProcessEndResponse")]
        void AddProductionVolumesForProcessEnd(string loginKey, System.Collections.Generic.List<GalleVio.ProductionVolumeForProcessEnd> productionVolumes);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddRunningTimeFromStop", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddRunningTimeFromStopResponse")]
        void AddRunningTimeFromStop(string loginKey, System.Collections.Generic.List<GalleVio.RunningTimeFromStopInfo> runningTimes);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddToolConsultingFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddToolConsultingFileResponse")]
        void AddToolConsultingFile(string loginKey, GalleVio.ServiceArgses.AddToolConsultingFileArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddUpdateValidList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddUpdateValidListResponse")]
        void AddUpdateValidList(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AddUsageInfoAddress", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AddUsageInfoAddressResponse")]
        void AddUsageInfoAddress(string loginKey, string address);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AggregateDailyData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AggregateDailyDataResponse")]
        void AggregateDailyData(string loginKey, GalleVio.AzureDb.AggregateType type, string mcId, System.DateTime start, System.DateTime end);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AggregateProcessStopDbs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AggregateProcessStopDbsResponse")]
        void AggregateProcessStopDbs(string loginKey, GalleVio.ServiceArgses.AggProcessStopArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AgreeHumanDetectTerms", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AgreeHumanDetectTermsResponse")]
        void AgreeHumanDetectTerms(string loginKey, GalleVio.HumanDetectTermsAgreementInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AgreeTerms", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AgreeTermsResponse")]
        void AgreeTerms(string loginKey, GalleVio.TermsAgreementInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ApproveMailGroupEditRequest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ApproveMailGroupEditRequestResponse")]
        void ApproveMailGroupEditRequest(string loginKey, string requestId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ApprovePcAuthentication", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ApprovePcAuthenticationResponse")]
        void ApprovePcAuthentication(string loginKey, string encryptedToken);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ApproveToolConsultingInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ApproveToolConsultingInfoResponse")]
        void ApproveToolConsultingInfo(string loginKey, string token);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AuthenticateLv1Pc", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AuthenticateLv1PcResponse")]
        string AuthenticateLv1Pc(string loginKey, string pcKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AuthenticateLv1PcByEdgeDeviceId", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AuthenticateLv1PcByEdgeDeviceIdResponse")]
        string AuthenticateLv1PcByEdgeDeviceId(string loginKey, string edgeDeviceId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/AuthenticatePc", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/AuthenticatePcResponse")]
        string AuthenticatePc(string loginKey, string pcToken, string pcKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/BeginEditEdgeDeviceMngInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/BeginEditEdgeDeviceMngInfoResponse")]
        GalleVio.BeginEditingEdgeDeviceMngResult BeginEditEdgeDeviceMngInfo(string loginKey, GalleVio.ServiceArgses.EdgeDeviceMngBeginEditArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/BeginEditingStandardCuttingCondition", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/BeginEditingStandardCuttingConditionResponse")]
        GalleVio.StandardCuttingConditions.BeginEditingStandardCCResult BeginEditingStandardCuttingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.StandardCuttingConditionSearchArgs config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/BeginProductionPlanEditing", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/BeginProductionPlanEditingResponse")]
        GalleVio.ServiceArgses.BeginEditingProductionPlanResult BeginProductionPlanEditing(string loginKey, GalleVio.ProductionPlans.ProductionPlanSearchConfig config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CancelAiLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CancelAiLearningResponse")]
        void CancelAiLearning(string loginKey, GalleVio.Ai.LearningResultKey key);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CancelBatch", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CancelBatchResponse")]
        void CancelBatch(string loginKey, GalleVio.RemoteBatchId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CancelImageAiLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CancelImageAiLearningResponse")]
        void CancelImageAiLearning(string loginKey, string id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CancelObjectAiLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CancelObjectAiLearningResponse")]
        void CancelObjectAiLearning(string loginKey, string projectId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CancelRemoteTask", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CancelRemoteTaskResponse")]
        void CancelRemoteTask(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CheckExpendablePartsInfoEditedDate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CheckExpendablePartsInfoEditedDateResponse")]
        GalleVio.ServiceArgses.CheckExpendablePartsInfoEditedDateResult CheckExpendablePartsInfoEditedDate(string loginKey, GalleVio.ServiceArgses.CheckExpendablePartsInfoEditedDateArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CheckMailGroupEditRequestSrcStatus", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CheckMailGroupEditRequestSrcStatusResponse")]
        GalleVio.ServiceArgses.CheckMailGroupEditRequestSrcStatusResult CheckMailGroupEditRequestSrcStatus(string loginKey, string requestId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CheckMcAddable", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CheckMcAddableResponse")]
        bool CheckMcAddable(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ClearUpdateInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ClearUpdateInfoResponse")]
        void ClearUpdateInfo(string loginKey, string softName);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CompareAndReadFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CompareAndReadFilesResponse")]
        System.Collections.Generic.List<GalleVio.ServerFileCompareAndReadData> CompareAndReadFiles(string loginKey, System.Collections.Generic.List<GalleVio.ClientFileInfo> fileInfos, bool isRedirect);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CompleteMcInspection", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CompleteMcInspectionResponse")]
        GalleVio.TimeBasedMaintenance.McInspectionCompleteResult CompleteMcInspection(string loginKey, GalleVio.AzureDb.McInspection inspection);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ContainsWindowsUpdateValidList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ContainsWindowsUpdateValidListResponse")]
        bool ContainsWindowsUpdateValidList(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ContainsWindowsUpdateValidListRedirect", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ContainsWindowsUpdateValidListRedirectResponse")]
        bool ContainsWindowsUpdateValidListRedirect(string loginKey, string mcId, bool isInternal);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CopyToolFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CopyToolFileResponse")]
        void CopyToolFile(string loginKey, string srcMcId, string destMcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CreateAndSendReport", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CreateAndSendReportResponse")]
        void CreateAndSendReport(string loginKey, System.Collections.Generic.Dictionary<GalleVio.ReportSendInfoKey, System.Collections.Generic.List<string>> factoryMcids, System.DateTime targetDate, System.Collections.Generic.List<string> addresses);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/CreateProductionPlanId", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/CreateProductionPlanIdResponse")]
        string CreateProductionPlanId(string loginKey, GalleVio.RemoteSessionId id, System.DateTime date);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeapprovePcAuthentication", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeapprovePcAuthenticationResponse")]
        void DeapprovePcAuthentication(string loginKey, System.Collections.Generic.List<string> pcAuthenticationKeys);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteAbnormalChipFragPrgInfoDbs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteAbnormalChipFragPrgInfoDbsResponse")]
        void DeleteAbnormalChipFragPrgInfoDbs(string loginKey, GalleVio.ServiceArgses.DeleteAbnormalChipFragArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteAiChatHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteAiChatHistoryResponse")]
        void DeleteAiChatHistory(string loginKey, System.Collections.Generic.List<string> ids);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteAiLearningResults", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteAiLearningResultsResponse")]
        void DeleteAiLearningResults(string loginKey, System.Collections.Generic.List<GalleVio.Ai.LearningResultKey> keys);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteAiMultiAutoLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteAiMultiAutoLearningResponse")]
        void DeleteAiMultiAutoLearning(string loginKey, string id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteAllDataShareInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteAllDataShareInfoResponse")]
        void DeleteAllDataShareInfo(string loginKey, GalleVio.SqlServerModel.AllDataShareInfo deleteInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteChatThreads", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteChatThreadsResponse")]
        void DeleteChatThreads(string loginKey, System.Collections.Generic.List<string> threadIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteChipDetectionConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteChipDetectionConfigsResponse")]
        void DeleteChipDetectionConfigs(string loginKey, GalleVio.ServiceArgses.DeleteChipDetectionConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteCycleTimeData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteCycleTimeDataResponse")]
        void DeleteCycleTimeData(string loginKey, GalleVio.ServiceArgses.DeleteCycleTimeAnalysisDataArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteDataAttribute", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteDataAttributeResponse")]
        void DeleteDataAttribute(string loginKey, GalleVio.SqlServerModel.DataAttributeInfo dataInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteDataShare", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteDataShareResponse")]
        void DeleteDataShare(string loginKey, int deleteId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteDuplicateDbData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteDuplicateDbDataResponse")]
        GalleVio.RemoteTaskId DeleteDuplicateDbData(string loginKey, GalleVio.DuplicateDeleteCondition cond);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteEdgeDeviceInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteEdgeDeviceInfoResponse")]
        void DeleteEdgeDeviceInfo(string loginKey, GalleVio.ServiceArgses.EdgeDeviceDeleteArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteEdgeDeviceMngInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteEdgeDeviceMngInfoResponse")]
        void DeleteEdgeDeviceMngInfo(string loginKey, GalleVio.RemoteSessionId id, System.Collections.Generic.List<GalleVio.EdgeDeviceMngInfo> mngInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteExpendablePartsInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteExpendablePartsInfoResponse")]
        GalleVio.ServiceArgses.DeleteExpendablePartsInfoResult DeleteExpendablePartsInfo(string loginKey, GalleVio.ServiceArgses.DeleteExpendablePartsInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteFloorPlanInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteFloorPlanInfosResponse")]
        void DeleteFloorPlanInfos(string loginKey, System.Collections.Generic.List<string> ids);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteHighSpeedSamplingSettings", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteHighSpeedSamplingSettingsResponse")]
        void DeleteHighSpeedSamplingSettings(string loginKey, GalleVio.ServiceArgses.DeleteHighSpeedSamplingSettingArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteImageAiAlarmConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteImageAiAlarmConfigsResponse")]
        void DeleteImageAiAlarmConfigs(string loginKey, GalleVio.ServiceArgses.DeleteImageAiAlarmConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMachine", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMachineResponse")]
        void DeleteMachine(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMachineryShare", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMachineryShareResponse")]
        void DeleteMachineryShare(string loginKey, GalleVio.MachineryShareInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMailNotificationData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMailNotificationDataResponse")]
        void DeleteMailNotificationData(string loginKey, GalleVio.MailNotificationData data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcAccident2StaffList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcAccident2StaffListResponse")]
        void DeleteMcAccident2StaffList(string loginKey, GalleVio.ServiceArgses.DeleteMcAccident2StaffListArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcAccidentDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcAccidentDocumentResponse")]
        void DeleteMcAccidentDocument(string loginKey, GalleVio.ServiceArgses.DeleteMcAccidentDocumentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcIndicatorInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcIndicatorInfoResponse")]
        GalleVio.ServiceArgses.DeleteMcIndicatorInfoResult DeleteMcIndicatorInfo(string loginKey, GalleVio.ServiceArgses.DeleteMcIndicatorInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcInspectionReport", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcInspectionReportResponse")]
        void DeleteMcInspectionReport(string loginKey, string reportId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcMaintenanceDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcMaintenanceDocumentResponse")]
        void DeleteMcMaintenanceDocument(string loginKey, string documentId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcPosition", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcPositionResponse")]
        void DeleteMcPosition(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcProcess", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcProcessResponse")]
        void DeleteMcProcess(string loginKey, GalleVio.DeleteProcessType type, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcProcessWithSpan", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteMcProcessWithSpanResponse")]
        void DeleteMcProcessWithSpan(string loginKey, GalleVio.DeleteProcessType type, string mcId, System.DateTime start, System.DateTime end);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteNotExistMcData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteNotExistMcDataResponse")]
        GalleVio.RemoteTaskId DeleteNotExistMcData(string loginKey, GalleVio.AzureDb.MessageType type);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteObjectAiLearnImages", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteObjectAiLearnImagesResponse")]
        void DeleteObjectAiLearnImages(string loginKey, GalleVio.ServiceArgses.DeleteObjectAiLearnImagesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteObjectAiLearnProject", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteObjectAiLearnProjectResponse")]
        void DeleteObjectAiLearnProject(string loginKey, GalleVio.ServiceArgses.DeleteObjectAiLearnProjectArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteOpcServerEditedConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteOpcServerEditedConfigResponse")]
        void DeleteOpcServerEditedConfig(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteOperationManuals", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteOperationManualsResponse")]
        void DeleteOperationManuals(string loginKey, System.Collections.Generic.List<string> itemIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteParts3DData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteParts3DDataResponse")]
        void DeleteParts3DData(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> deleteData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNoFormat", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNoFormatResponse")]
        void DeletePartsNoFormat(string loginKey, System.Collections.Generic.List<GalleVio.PartsNoFormat> deleteData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNum", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNumResponse")]
        void DeletePartsNum(string loginKey, string partsNum);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNumByUserNames", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNumByUserNamesResponse")]
        void DeletePartsNumByUserNames(string loginKey, System.Collections.Generic.List<string> userNames);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNumItem", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeletePartsNumItemResponse")]
        void DeletePartsNumItem(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> partsNumsList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteProductionScheduleCsvInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteProductionScheduleCsvInfosResponse")]
        void DeleteProductionScheduleCsvInfos(string loginKey, System.Collections.Generic.List<GalleVio.ProductionScheduleCsvInfo> deleteItemsList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteSensingToolSettings", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteSensingToolSettingsResponse")]
        void DeleteSensingToolSettings(string loginKey, GalleVio.ServiceArgses.DeleteSensingToolSettingArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteSoftUpdateFolder", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteSoftUpdateFolderResponse")]
        string DeleteSoftUpdateFolder(string loginKey, EvlaTix.KMLib.SoftType type, bool isPre);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolConfigChangeInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolConfigChangeInfoResponse")]
        void DeleteToolConfigChangeInfo(string loginKey, GalleVio.ServiceArgses.DeleteToolConfigChangeInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolConsultingInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolConsultingInfoResponse")]
        void DeleteToolConsultingInfo(string loginKey, string id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolManageFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolManageFileResponse")]
        void DeleteToolManageFile(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolWearConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteToolWearConfigsResponse")]
        void DeleteToolWearConfigs(string loginKey, GalleVio.ServiceArgses.DeleteToolWearConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteTransferLinkInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteTransferLinkInfoResponse")]
        void DeleteTransferLinkInfo(string loginKey, GalleVio.ServiceArgses.DeleteTransferLinkInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteUserInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteUserInfoResponse")]
        void DeleteUserInfo(string loginKey, System.Collections.Generic.List<string> authKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteUserInfoViewer", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteUserInfoViewerResponse")]
        void DeleteUserInfoViewer(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteWelderAbnormalDetExpInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteWelderAbnormalDetExpInfoResponse")]
        void DeleteWelderAbnormalDetExpInfo(string loginKey, GalleVio.WelderAbnormalDetExpInfo expInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteWelderFeedLoadPreExpInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteWelderFeedLoadPreExpInfoResponse")]
        void DeleteWelderFeedLoadPreExpInfo(string loginKey, GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo expInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteWorkerId", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteWorkerIdResponse")]
        void DeleteWorkerId(string loginKey, System.DateTime begin, System.DateTime end, string workerId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DeleteWorkerIdByUserName", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DeleteWorkerIdByUserNameResponse")]
        void DeleteWorkerIdByUserName(string loginKey, System.DateTime begin, System.DateTime end, string workerId, string userName);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/Download3DDataFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/Download3DDataFilesResponse")]
        System.Collections.Generic.List<GalleVio.ServerFileReadData2> Download3DDataFiles(string loginKey, string partsNum, System.Collections.Generic.List<string> fileList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/DownloadMachine3DFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/DownloadMachine3DFileResponse")]
        GalleVio.ServerFileReadData2 DownloadMachine3DFile(string loginKey, GalleVio.SqlServerModel.Machine3DData data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EditAccountAttribute", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EditAccountAttributeResponse")]
        void EditAccountAttribute(string loginKey, System.Collections.Generic.List<GalleVio.AdminInfo> infoList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EditDataShareInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EditDataShareInfoResponse")]
        void EditDataShareInfo(string loginKey, GalleVio.SqlServerModel.ShareAttributeInfo editInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EditMailNotificationData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EditMailNotificationDataResponse")]
        void EditMailNotificationData(string loginKey, GalleVio.MailNotificationData data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EditNcPrgTransferData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EditNcPrgTransferDataResponse")]
        void EditNcPrgTransferData(string loginKey, GalleVio.SqlServerModel.NcPrgTransferInfo data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EditOrDeleteMailGroupInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EditOrDeleteMailGroupInfoResponse")]
        void EditOrDeleteMailGroupInfo(string loginKey, GalleVio.SqlServerModel.MailGroupEditRequest request);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EditParts3DDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EditParts3DDatasResponse")]
        void EditParts3DDatas(string loginKey, GalleVio.SqlServerModel.Parts3DData data, GalleVio.ServerFileWriteData fileData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EditUsageInfoSendInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EditUsageInfoSendInfoResponse")]
        void EditUsageInfoSendInfo(string loginKey, GalleVio.SqlServerModel.UsageMailSendInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EndSession", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EndSessionResponse")]
        void EndSession(string loginKey, GalleVio.RemoteSessionId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EndToolManageLock", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EndToolManageLockResponse")]
        void EndToolManageLock(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/EndToolManageLock2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/EndToolManageLock2Response")]
        bool EndToolManageLock2(string loginKey, GalleVio.ToolManageLockInfo lockInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ExistsQualityDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ExistsQualityDatasResponse")]
        System.Collections.Generic.Dictionary<string, bool> ExistsQualityDatas(string loginKey, System.Collections.Generic.List<string> roots);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/Get3DPartsDataListByPartsNums", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/Get3DPartsDataListByPartsNumsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> Get3DPartsDataListByPartsNums(string loginKey, System.Collections.Generic.List<string> partsNums);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/Get3DPartsDataListWithAttribute", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/Get3DPartsDataListWithAttributeResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> Get3DPartsDataListWithAttribute(string loginKey, System.Collections.Generic.List<string> partsNums, System.Collections.Generic.List<int> attIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAccessibleUsers", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAccessibleUsersResponse")]
        System.Collections.Generic.List<GalleVio.AdminInfo> GetAccessibleUsers(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAggregatedDailyOperationRate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAggregatedDailyOperationRateResponse")]
        GalleVio.SearchResult<GalleVio.AggDailyOperationRate> GetAggregatedDailyOperationRate(string loginKey, GalleVio.AzureDb.SearchConditions.AggregateSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiAbnormalityTrendConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiAbnormalityTrendConfigResponse")]
        GalleVio.AiAbnormalityTrendConfig GetAiAbnormalityTrendConfig(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiAutoLearningConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiAutoLearningConfigResponse")]
        GalleVio.AutoLearningConfig GetAiAutoLearningConfig(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiAutoLearningInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiAutoLearningInfoResponse")]
        GalleVio.AutoLearningInfo GetAiAutoLearningInfo(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiAutoRecreateConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiAutoRecreateConfigResponse")]
        GalleVio.AiAutoRecreateConfig GetAiAutoRecreateConfig(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiComputeName", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiComputeNameResponse")]
        string GetAiComputeName(string loginKey, GalleVio.ServiceArgses.GetAiComputeNameArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiComputeNames", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiComputeNamesResponse")]
        System.Collections.Generic.List<string> GetAiComputeNames(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiLearningModelInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiLearningModelInfoResponse")]
        GalleVio.LearningModelInfo GetAiLearningModelInfo(string loginKey, GalleVio.Ai.LearningResultKey key);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiLearningResult", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiLearningResultResponse")]
        GalleVio.Ai.LearningResult GetAiLearningResult(string loginKey, GalleVio.Ai.LearningResultKey key);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiLearningResultInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiLearningResultInfosResponse")]
        System.Collections.Generic.List<GalleVio.Ai.LearningResultInfo> GetAiLearningResultInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiMultiAutoLearnings", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiMultiAutoLearningsResponse")]
        System.Collections.Generic.List<Ralvero.Valvario.KMS.LinqToSql.AiMultiAutoLearning> GetAiMultiAutoLearnings(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiProgramNames", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiProgramNamesResponse")]
        System.Collections.Generic.List<string> GetAiProgramNames(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAiStates", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAiStatesResponse")]
        GalleVio.ServiceArgses.GetAiStatesResult GetAiStates(string loginKey, GalleVio.ServiceArgses.GetAiStatesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmDuration", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmDurationResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.Dictionary<string, double>> GetAlarmDuration(string loginKey, System.Collections.Generic.List<string> mcIds, System.DateTime start, System.DateTime end);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmDurationFor2A", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmDurationFor2AResponse")]
        System.Collections.Generic.Dictionary<string, double> GetAlarmDurationFor2A(string loginKey, System.Collections.Generic.List<string> mcIds, System.DateTime start, System.DateTime end);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmInfoWithLang", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmInfoWithLangResponse")]
        System.Collections.Generic.List<GalleVio.AlarmInfo> GetAlarmInfoWithLang(string loginKey, string idfv, System.Collections.Generic.List<string> mcids, string langStr);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmNotificationSetting", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAlarmNotificationSettingResponse")]
        GalleVio.NotificationSetting GetAlarmNotificationSetting(string loginKey, string idfv, string mcid);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllChipDischargeExpressionInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllChipDischargeExpressionInfosResponse")]
        System.Collections.Generic.List<GalleVio.ChipDischargeExpressionInfo> GetAllChipDischargeExpressionInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllDataAttributeInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllDataAttributeInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.DataAttributeInfo> GetAllDataAttributeInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllDataShareInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllDataShareInfoResponse")]
        GalleVio.SqlServerModel.AllDataShareInfo GetAllDataShareInfo(string loginKey, int id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllDataShareList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllDataShareListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.AllDataShareInfo> GetAllDataShareList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllHobExpressionInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllHobExpressionInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.HobExpressionInfo> GetAllHobExpressionInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllLoggerEdgeDeviceInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllLoggerEdgeDeviceInfoResponse")]
        System.Collections.Generic.List<GalleVio.LoggerDeviceManagementInfo> GetAllLoggerEdgeDeviceInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllMachineryShareInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllMachineryShareInfoResponse")]
        System.Collections.Generic.List<GalleVio.MachineryShareInfo> GetAllMachineryShareInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllMailNotificationDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllMailNotificationDatasResponse")]
        System.Collections.Generic.List<GalleVio.MailNotificationData> GetAllMailNotificationDatas(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllMcAccident2StaffList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllMcAccident2StaffListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.McAccident2StaffList> GetAllMcAccident2StaffList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllPcAuthenticationList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllPcAuthenticationListResponse")]
        System.Collections.Generic.List<GalleVio.PcAuthenticationInfo> GetAllPcAuthenticationList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllRoughCutTargetInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllRoughCutTargetInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.RoughCutTargetInfo> GetAllRoughCutTargetInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllSpecificCutForceKcInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllSpecificCutForceKcInfosResponse")]
        System.Collections.Generic.List<GalleVio.SpecificCutForceKcInfo> GetAllSpecificCutForceKcInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllTargetCutterTempInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllTargetCutterTempInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.TargetCutterTempInfo> GetAllTargetCutterTempInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllUserAllDataShareList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllUserAllDataShareListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.AllDataShareInfo> GetAllUserAllDataShareList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllUserDataShareList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllUserDataShareListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ShareAttributeInfo> GetAllUserDataShareList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllWorkCategory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllWorkCategoryResponse")]
        System.Collections.Generic.List<GalleVio.WorkMaterialCategory> GetAllWorkCategory(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllWorkMaterial", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllWorkMaterialResponse")]
        System.Collections.Generic.List<GalleVio.WorkMaterial> GetAllWorkMaterial(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAllWorkTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAllWorkTimesResponse")]
        System.Collections.Generic.List<GalleVio.WorkerWorkTimes> GetAllWorkTimes(string loginKey, GalleVio.ServiceArgses.GetAllWorkTimesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAppManuals", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAppManualsResponse")]
        System.Collections.Generic.List<GalleVio.AppManual> GetAppManuals(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAtcEventHubInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAtcEventHubInfoResponse")]
        GalleVio.EventHubInfo GetAtcEventHubInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetAuthorizedDomainList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetAuthorizedDomainListResponse")]
        System.Collections.Generic.List<string> GetAuthorizedDomainList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetBackupDataList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetBackupDataListResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.ServerFileInfo>> GetBackupDataList(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetBatchState", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetBatchStateResponse")]
        GalleVio.RemoteBatchState GetBatchState(string loginKey, GalleVio.RemoteBatchId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetBbsInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetBbsInfoResponse")]
        GalleVio.BbsInfo GetBbsInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetBbsPostHistories", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetBbsPostHistoriesResponse")]
        System.Collections.Generic.List<GalleVio.BbsPost> GetBbsPostHistories(string loginKey, System.DateTimeOffset date);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetBudgetInformation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetBudgetInformationResponse")]
        System.Collections.Generic.List<GalleVio.BudgetInformation> GetBudgetInformation(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetBudgetInformations", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetBudgetInformationsResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.BudgetInformation>> GetBudgetInformations(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetCallbackNotifications2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetCallbackNotifications2Response")]
        System.Collections.Generic.List<byte[]> GetCallbackNotifications2(string loginKey, GalleVio.GetCallbackNotificationsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetChatAttachment", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetChatAttachmentResponse")]
        byte[] GetChatAttachment(string loginKey, GalleVio.ServiceArgses.GetChatAttachmentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetChatMessages", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetChatMessagesResponse")]
        GalleVio.ServiceArgses.GetChatMessagesResult GetChatMessages(string loginKey, string threadId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetChatThreads", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetChatThreadsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ChatThread> GetChatThreads(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetChipDetectionConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetChipDetectionConfigsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ChipDetectionConfig> GetChipDetectionConfigs(string loginKey, GalleVio.ServiceArgses.GetChipDetectionConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetChipFragAutoTuneProgressInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetChipFragAutoTuneProgressInfoResponse")]
        GalleVio.ChipFragAutoTuneProgressInfo GetChipFragAutoTuneProgressInfo(string loginKey, string id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetConsumable", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetConsumableResponse")]
        GalleVio.ServiceArgses.GetConsumableResult GetConsumable(string loginKey, GalleVio.ServiceArgses.GetConsumableArgs arg2);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetConsumableResetImage", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetConsumableResetImageResponse")]
        GalleVio.ServiceArgses.GetConsumableResetImageResult GetConsumableResetImage(string loginKey, GalleVio.ServiceArgses.GetConsumableResetImageArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetCurrentElapsedTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetCurrentElapsedTimesResponse")]
        System.Collections.Generic.Dictionary<string, int> GetCurrentElapsedTimes(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetCutResultTrendInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetCutResultTrendInfosResponse")]
        System.Collections.Generic.List<EvlaTix.KMLib.Work.CutResultTrendInfo> GetCutResultTrendInfos(string loginKey, GalleVio.ServiceArgses.GetCutResultTrendInfosArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetCuttingToolCatalogInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetCuttingToolCatalogInfoResponse")]
        GalleVio.CuttingToolCatalogInfo GetCuttingToolCatalogInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDataAttributeInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDataAttributeInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.DataAttributeInfo> GetDataAttributeInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDataDisclosuresToMachineMaker", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDataDisclosuresToMachineMakerResponse")]
        GalleVio.DataDisclosureInfosToMaker GetDataDisclosuresToMachineMaker(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDataDisclosuresToToolMaker", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDataDisclosuresToToolMakerResponse")]
        GalleVio.DataDisclosureInfosToMaker GetDataDisclosuresToToolMaker(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDataShareInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDataShareInfoResponse")]
        GalleVio.SqlServerModel.ShareAttributeInfo GetDataShareInfo(string loginKey, int id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDataShareList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDataShareListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ShareAttributeInfo> GetDataShareList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDbMasterId", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDbMasterIdResponse")]
        string GetDbMasterId(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDbWorkMaterials", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDbWorkMaterialsResponse")]
        System.Collections.Generic.List<GalleVio.WorkMaterial> GetDbWorkMaterials(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDebugActionStream", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDebugActionStreamResponse")]
        System.IO.Stream GetDebugActionStream(string loginKey, string actionKey, System.Collections.Generic.List<object> args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDirectories", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDirectoriesResponse")]
        System.Collections.Generic.List<string> GetDirectories(string loginKey, string path, string searchPtn, bool isRedirect);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDisableAppMenuIds2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDisableAppMenuIds2Response")]
        System.Collections.Generic.List<string> GetDisableAppMenuIds2(string loginKey, System.Collections.Generic.List<string> menuIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetDriveInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetDriveInfoResponse")]
        System.Collections.Generic.ICollection<GalleVio.DriveInfo> GetDriveInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceFirstImages", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceFirstImagesResponse")]
        GalleVio.ServiceArgses.GetEdgeDeviceFirstImagesResult GetEdgeDeviceFirstImages(string loginKey, GalleVio.ServiceArgses.GetEdgeDeviceFirstImagesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceImages", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceImagesResponse")]
        GalleVio.ServiceArgses.GetEdgeDeviceImagesResult GetEdgeDeviceImages(string loginKey, GalleVio.ServiceArgses.GetEdgeDeviceImagesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceLocations", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceLocationsResponse")]
        System.Collections.Generic.Dictionary<string, Ralvero.Common.UI.LatLng> GetEdgeDeviceLocations(string loginKey, System.Collections.Generic.List<string> ids);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceMngInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceMngInfoListResponse")]
        System.Collections.Generic.List<GalleVio.EdgeDeviceMngInfo> GetEdgeDeviceMngInfoList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceNameList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEdgeDeviceNameListResponse")]
        System.Collections.Generic.List<string> GetEdgeDeviceNameList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditAdmin", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditAdminResponse")]
        GalleVio.AdminInfo GetEditAdmin(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditAdminList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditAdminListResponse")]
        System.Collections.Generic.List<GalleVio.AdminInfo> GetEditAdminList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditAppMenus2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditAppMenus2Response")]
        System.Collections.Generic.List<GalleVio.AppMenu> GetEditAppMenus2(string loginKey, GalleVio.ServiceArgses.GetEditAppMenusArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditLoggerOptions", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditLoggerOptionsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.LoggerOption> GetEditLoggerOptions(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditMachineMajorTypeSupports", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditMachineMajorTypeSupportsResponse")]
        System.Collections.Generic.List<GalleVio.MachineMajorTypeSupport> GetEditMachineMajorTypeSupports(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditMcList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditMcListResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> GetEditMcList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditMcTypeList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditMcTypeListResponse")]
        System.Collections.Generic.Dictionary<int, string> GetEditMcTypeList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditPcAuthenticationList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditPcAuthenticationListResponse")]
        System.Collections.Generic.List<GalleVio.PcAuthenticationInfo> GetEditPcAuthenticationList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEditToolTypeList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEditToolTypeListResponse")]
        System.Collections.Generic.Dictionary<int, string> GetEditToolTypeList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetElapsedTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetElapsedTimesResponse")]
        System.Collections.Generic.Dictionary<string, int> GetElapsedTimes(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEnOceanSensorInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEnOceanSensorInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.EnOceanSensorInfo> GetEnOceanSensorInfos(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEnOceanSensorLocations", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEnOceanSensorLocationsResponse")]
        System.Collections.Generic.Dictionary<string, Ralvero.Common.UI.LatLng> GetEnOceanSensorLocations(string loginKey, System.Collections.Generic.List<string> ids);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetEventHubEnabled", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetEventHubEnabledResponse")]
        bool GetEventHubEnabled(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetExpendablePartsSpecPdfFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetExpendablePartsSpecPdfFileResponse")]
        System.Collections.Generic.List<byte> GetExpendablePartsSpecPdfFile(string loginKey, GalleVio.ServiceArgses.GetExpendablePartsSpecPdfFileArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetFactoryComparisonData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetFactoryComparisonDataResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.Aggregate> GetFactoryComparisonData(string loginKey, GalleVio.FactoryComparison.SearchCondition cond);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetFileInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetFileInfosResponse")]
        System.Collections.Generic.ICollection<GalleVio.ServerFileInfo> GetFileInfos(string loginKey, System.Collections.Generic.List<string> paths, bool isRedirect);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetFloorPlanInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetFloorPlanInfosResponse")]
        System.Collections.Generic.List<GalleVio.FloorPlanInfo> GetFloorPlanInfos(string loginKey, bool withAccessableUser, System.Collections.Generic.List<Ralvero.Common.UI.LatLng> latlngs);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetHighSamplingTrends", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetHighSamplingTrendsResponse")]
        System.Collections.Generic.List<System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.ProcessTrend>>> GetHighSamplingTrends(string loginKey, GalleVio.ServiceArgses.GetHighSamplingTrendsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetHumanDetectVideo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetHumanDetectVideoResponse")]
        GalleVio.ServiceArgses.GetHumanDetectVideoResult GetHumanDetectVideo(string loginKey, GalleVio.ServiceArgses.GetHumanDetectVideoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetIImageJudgeConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetIImageJudgeConfigsResponse")]
        GalleVio.ServiceArgses.GetIImageJudgeConfigsResult GetIImageJudgeConfigs(string loginKey, GalleVio.ServiceArgses.GetIImageJudgeConfigsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmConfigsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ImageAiAlarmConfig> GetImageAiAlarmConfigs(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmModels", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmModelsResponse")]
        GalleVio.ServiceArgses.GetImageAiAlarmModelsResult GetImageAiAlarmModels(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmModelsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmResultItemData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmResultItemDataResponse")]
        System.Collections.Generic.List<GalleVio.ImageAiAlarmResultItemData> GetImageAiAlarmResultItemData(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmResultItemDataArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmResults", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetImageAiAlarmResultsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ImageAiAlarmResult> GetImageAiAlarmResults(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmResultsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetImageJudgeFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetImageJudgeFilesResponse")]
        GalleVio.ServiceArgses.GetImageJudgeFilesResult GetImageJudgeFiles(string loginKey, GalleVio.ServiceArgses.GetImageJudgeFilesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetInHouseAppInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetInHouseAppInfosResponse")]
        System.Collections.Generic.List<GalleVio.InHouseAppInfo> GetInHouseAppInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetInferenceInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetInferenceInfoResponse")]
        GalleVio.ServiceArgses.GetInferenceInfoResult GetInferenceInfo(string loginKey, GalleVio.ServiceArgses.GetInferenceInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetIsInternalConnection", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetIsInternalConnectionResponse")]
        bool GetIsInternalConnection(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetKomMicsOption", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetKomMicsOptionResponse")]
        GalleVio.KomMicsOption GetKomMicsOption(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLastCraneInspection", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLastCraneInspectionResponse")]
        GalleVio.AzureDb.CraneInspection GetLastCraneInspection(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLoadViewData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLoadViewDataResponse")]
        GalleVio.LoadViewData GetLoadViewData(string loginKey, GalleVio.LoadViewsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerConfigUrlBase", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerConfigUrlBaseResponse")]
        System.Collections.Generic.List<string> GetLoggerConfigUrlBase(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerConfigWithLogin", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerConfigWithLoginResponse")]
        byte[] GetLoggerConfigWithLogin(string loginKey, GalleVio.EdgeDevices.GetLoggerConfigArgs configInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerEdgeDeviceWithLogin", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerEdgeDeviceWithLoginResponse")]
        GalleVio.LoggerDeviceManagementInfo GetLoggerEdgeDeviceWithLogin(string loginKey, string deviceId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerOptionEnabledList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLoggerOptionEnabledListResponse")]
        System.Collections.Generic.Dictionary<GalleVio.SqlServerModel.LoggerOptionType, bool> GetLoggerOptionEnabledList(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.LoggerOptionType> types, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLoginInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLoginInfoResponse")]
        GalleVio.PublicLoginInfo GetLoginInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetLogoUseCountries", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetLogoUseCountriesResponse")]
        System.Collections.Generic.List<GalleVio.LogoUseCountry> GetLogoUseCountries(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMachineAttribute", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMachineAttributeResponse")]
        GalleVio.Enums.MachineryAttributeType GetMachineAttribute(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMachineMaker", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMachineMakerResponse")]
        GalleVio.MachineMaker GetMachineMaker(string loginKey, string makerCode);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMachineMakerList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMachineMakerListResponse")]
        System.Collections.Generic.List<GalleVio.MachineMaker> GetMachineMakerList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMachineryRequestInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMachineryRequestInfoResponse")]
        GalleVio.SqlServerModel.MachineryShareRequest GetMachineryRequestInfo(string loginKey, int id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMailGroupEditRequest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMailGroupEditRequestResponse")]
        GalleVio.SqlServerModel.MailGroupEditRequest GetMailGroupEditRequest(string loginKey, string token);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMailGroupInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMailGroupInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.MailGroupInfo> GetMailGroupInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMailNotificationDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMailNotificationDatasResponse")]
        System.Collections.Generic.List<GalleVio.MailNotificationData> GetMailNotificationDatas(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetManyDirectories", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetManyDirectoriesResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> GetManyDirectories(string loginKey, System.Collections.Generic.List<string> paths, string searchPtn, bool isRedirect);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMaterialUsageList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMaterialUsageListResponse")]
        System.Collections.Generic.List<GalleVio.UserUsageMaterial> GetMaterialUsageList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccident2Document", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccident2DocumentResponse")]
        GalleVio.McAccidentStatus2.McAccident2FileInfo GetMcAccident2Document(string loginKey, GalleVio.ServiceArgses.GetMcAccident2DocumentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccident2Info", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccident2InfoResponse")]
        GalleVio.SqlServerModel.McAccident2Info GetMcAccident2Info(string loginKey, string accidentId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccidentDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccidentDocumentResponse")]
        System.Collections.Generic.List<byte> GetMcAccidentDocument(string loginKey, GalleVio.ServiceArgses.GetMcAccidentDocumentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccidentDocument2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcAccidentDocument2Response")]
        GalleVio.ServiceArgses.GetMcAccidentDocumentResult GetMcAccidentDocument2(string loginKey, GalleVio.ServiceArgses.GetMcAccidentDocumentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcDocumentResponse")]
        System.Collections.Generic.List<byte> GetMcDocument(string loginKey, string documentId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcDocumentInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcDocumentInfosResponse")]
        System.Collections.Generic.List<GalleVio.McDocumentInfo> GetMcDocumentInfos(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcDuplication", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcDuplicationResponse")]
        System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMcDuplication(string loginKey, GalleVio.MachineInfoKey key);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcInfoLites", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcInfoLitesResponse")]
        System.Collections.Generic.List<GalleVio.MachineInfoLite> GetMcInfoLites(string loginKey, GalleVio.GetMcLiteArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcInspectionReport", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcInspectionReportResponse")]
        System.Collections.Generic.List<byte> GetMcInspectionReport(string loginKey, string reportId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcKeyListForToolMaker", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcKeyListForToolMakerResponse")]
        System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMcKeyListForToolMaker(string loginKey, GalleVio.GetMcArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcKeyListWithMcArgs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcKeyListWithMcArgsResponse")]
        System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMcKeyListWithMcArgs(string loginKey, GalleVio.GetMcArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcMaintenanceDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcMaintenanceDocumentResponse")]
        System.Collections.Generic.List<byte> GetMcMaintenanceDocument(string loginKey, string documentId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcProcessModelInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcProcessModelInfosResponse")]
        System.Collections.Generic.List<GalleVio.McProcessModelInfo> GetMcProcessModelInfos(string loginKey, GalleVio.ServiceArgses.SearchMcProcessModelInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcStateDetailList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcStateDetailListResponse")]
        System.Collections.Generic.List<GalleVio.Mobile.McStateDetail> GetMcStateDetailList(string loginKey, System.Collections.Generic.List<string> mcIdList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcStateDetails", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcStateDetailsResponse")]
        GalleVio.Mobile.McStateDetail GetMcStateDetails(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcStrokes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcStrokesResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.SqlServerModel.McStrokes>> GetMcStrokes(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcTargetOperationRate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcTargetOperationRateResponse")]
        double GetMcTargetOperationRate(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcTargetOperationRates", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcTargetOperationRatesResponse")]
        System.Collections.Generic.Dictionary<string, double> GetMcTargetOperationRates(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMcTypeInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMcTypeInfoListResponse")]
        System.Collections.Generic.List<GalleVio.McTypeInfo> GetMcTypeInfoList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMyCompanyMcInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMyCompanyMcInfoListResponse")]
        System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMyCompanyMcInfoList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMyMachineryShareInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMyMachineryShareInfoResponse")]
        System.Collections.Generic.List<GalleVio.MachineryShareInfo> GetMyMachineryShareInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetMyPartsNoFormat", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetMyPartsNoFormatResponse")]
        System.Collections.Generic.List<GalleVio.PartsNoFormat> GetMyPartsNoFormat(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetNcPrgTransferDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetNcPrgTransferDatasResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.NcPrgTransferInfo> GetNcPrgTransferDatas(string loginKey, string mcid);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetNotificationHistories", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetNotificationHistoriesResponse")]
        System.Collections.Generic.List<GalleVio.NotificationHistory> GetNotificationHistories(string loginKey, string idfv);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetObjectAiLearnImageConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetObjectAiLearnImageConfigsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ObjectAiLearnImageConfig> GetObjectAiLearnImageConfigs(string loginKey, GalleVio.ServiceArgses.GetObjectAiLearnImageConfigsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetObjectAiLearnProjcets", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetObjectAiLearnProjcetsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ObjectAiLearnProjectConfig> GetObjectAiLearnProjcets(string loginKey, GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetObjectAiLearnResults", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetObjectAiLearnResultsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ObjectAiLearnResult> GetObjectAiLearnResults(string loginKey, GalleVio.ServiceArgses.GetObjectAiLearnResultsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetOpcServerInstallerInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetOpcServerInstallerInfoResponse")]
        GalleVio.ServerFileInfo GetOpcServerInstallerInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetOperationManual", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetOperationManualResponse")]
        GalleVio.OperationManual GetOperationManual(string loginKey, string itemId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetOperationManualInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetOperationManualInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.OperationManualInfo> GetOperationManualInfos(string loginKey, GalleVio.ServiceArgses.GetOperationManualInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetOperationManualInfosByMcId", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetOperationManualInfosByMcIdResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.OperationManualInfo> GetOperationManualInfosByMcId(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetOperationRateThresholds", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetOperationRateThresholdsResponse")]
        System.Collections.Generic.Dictionary<GalleVio.AzureDb.OperationRateValueType, GalleVio.OperationRates.OperationRateThreshold> GetOperationRateThresholds(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetOperationTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetOperationTimesResponse")]
        System.Collections.Generic.List<GalleVio.OperationTimes> GetOperationTimes(string loginKey, GalleVio.GetOperationTimesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetOperations", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetOperationsResponse")]
        System.Collections.Generic.Dictionary<string, int> GetOperations(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumInfoForLogger", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumInfoForLoggerResponse")]
        System.Collections.Generic.List<GalleVio.PartsNumInfoForLogger> GetPartsNumInfoForLogger(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> GetPartsNumList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumList2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumList2Response")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> GetPartsNumList2(string loginKey, System.DateTime beginDate);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumListOfDuplicatesAllowed", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPartsNumListOfDuplicatesAllowedResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> GetPartsNumListOfDuplicatesAllowed(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPauseReasonTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPauseReasonTimesResponse")]
        System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.PauseReasonTimes>> GetPauseReasonTimes(string loginKey, GalleVio.ServiceArgses.GetReasonTimeArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPauseToolTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPauseToolTimesResponse")]
        System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.PauseToolTimes>> GetPauseToolTimes(string loginKey, GalleVio.ServiceArgses.GetReasonTimeArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPcAuthentication", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPcAuthenticationResponse")]
        GalleVio.PcAuthenticationInfo GetPcAuthentication(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPersonalInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPersonalInfoResponse")]
        GalleVio.PersonalInfo GetPersonalInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPersonalInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPersonalInfosResponse")]
        System.Collections.Generic.List<GalleVio.PersonalInfo> GetPersonalInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPhotoFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPhotoFileResponse")]
        GalleVio.ServiceArgses.GetPhotoFileResult GetPhotoFile(string loginKey, GalleVio.ServiceArgses.GetPhotoFileArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPinLocation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPinLocationResponse")]
        System.Collections.Generic.List<GalleVio.PinState> GetPinLocation(string loginKey, string country, string company, string factory, string building, string lineName);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPinLocationByMcId", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPinLocationByMcIdResponse")]
        System.Collections.Generic.List<GalleVio.PinState> GetPinLocationByMcId(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPowerMeterInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPowerMeterInfosResponse")]
        System.Collections.Generic.List<GalleVio.PowerMeterInfo> GetPowerMeterInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetPrgCodeInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetPrgCodeInfosResponse")]
        System.Collections.Generic.Dictionary<GalleVio.Enums.PrgCodeInfoType, System.Collections.Generic.List<string>> GetPrgCodeInfos(string loginKey, System.Collections.Generic.List<string> mcids);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetProcessEndCount", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetProcessEndCountResponse")]
        GalleVio.ServiceArgses.GetProcessEndCountResult GetProcessEndCount(string loginKey, GalleVio.ServiceArgses.GetProcessEndCountArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetProcessToolList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetProcessToolListResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.ProcessToolInfo>> GetProcessToolList(string loginKey, GalleVio.ServiceArgses.GetProcessToolInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetProcessTrends3", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetProcessTrends3Response")]
        System.Collections.Generic.List<System.Collections.Generic.Dictionary<EvlaTix.KMLib.Work.CutResultTrendInfo, System.Collections.Generic.List<GalleVio.ProcessTrend>>> GetProcessTrends3(string loginKey, GalleVio.GetProcessTrendsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetProducedQuantity", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetProducedQuantityResponse")]
        GalleVio.ScheduleDataList GetProducedQuantity(string loginKey, GalleVio.ServiceArgses.GetProducedQuantityArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetProductionScheduleCsvInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetProductionScheduleCsvInfosResponse")]
        System.Collections.Generic.List<GalleVio.ProductionScheduleCsvInfo> GetProductionScheduleCsvInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetProgramEvaluationFeatureConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetProgramEvaluationFeatureConfigResponse")]
        GalleVio.ProgramEvaluationFeatureConfig GetProgramEvaluationFeatureConfig(string loginKey, GalleVio.ServiceArgses.GetProgramEvaluationFeatureConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetProgramEvaluationFeatureConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetProgramEvaluationFeatureConfigsResponse")]
        System.Collections.Generic.Dictionary<GalleVio.PipeProcessInfo, GalleVio.ProgramEvaluationFeatureConfig> GetProgramEvaluationFeatureConfigs(string loginKey, GalleVio.ServiceArgses.GetProgramEvaluationFeatureConfigsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetRelationPartsNoFormatList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetRelationPartsNoFormatListResponse")]
        System.Collections.Generic.List<GalleVio.PartsNoFormat> GetRelationPartsNoFormatList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetRemainingTimeToStop", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetRemainingTimeToStopResponse")]
        System.Collections.Generic.Dictionary<string, System.TimeSpan> GetRemainingTimeToStop(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteConfigResponse")]
        GalleVio.RemoteConfig GetRemoteConfig(string loginKey, string targetMcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteDesktopConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteDesktopConfigResponse")]
        GalleVio.RemoteDesktopConfig GetRemoteDesktopConfig(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteDesktopInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteDesktopInfoResponse")]
        GalleVio.RemoteDesktopInfo GetRemoteDesktopInfo(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteState", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetRemoteStateResponse")]
        GalleVio.RemoteState GetRemoteState(string loginKey, string remoteMcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetReportAddreses", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetReportAddresesResponse")]
        System.Collections.Generic.List<GalleVio.ReportSendInfo> GetReportAddreses(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetResultCollectionInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetResultCollectionInfoResponse")]
        GalleVio.ResultCollections.ResultCollectionInfo GetResultCollectionInfo(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetRingSensorInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetRingSensorInfosResponse")]
        System.Collections.Generic.List<GalleVio.RingSensorInfo> GetRingSensorInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetSensorImages", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetSensorImagesResponse")]
        GalleVio.ServiceArgses.GetSensorImagesResult GetSensorImages(string loginKey, GalleVio.ServiceArgses.GetSensorImagesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetServerConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetServerConfigResponse")]
        GalleVio.ServerConfigForEditing GetServerConfig(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetServerInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetServerInfoResponse")]
        GalleVio.ServerInfo GetServerInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetSoftUpdateInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetSoftUpdateInfosResponse")]
        GalleVio.ServiceArgses.GetSoftUpdateInfoResult GetSoftUpdateInfos(string loginKey, GalleVio.ServiceArgses.GetSoftUpdateInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetSoftUpdateNeed", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetSoftUpdateNeedResponse")]
        GalleVio.ServiceArgses.GetSoftUpdateNeedResult GetSoftUpdateNeed(string loginKey, GalleVio.ServiceArgses.GetSoftUpdateNeedArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetStandardCCApplyInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetStandardCCApplyInfoListResponse")]
        System.Collections.Generic.List<GalleVio.StandardCCApplyInfo> GetStandardCCApplyInfoList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetStandardCCUpdateInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetStandardCCUpdateInfoResponse")]
        System.Collections.Generic.List<GalleVio.StandardCCUpdateInfo> GetStandardCCUpdateInfo(string loginKey, System.Collections.Generic.List<GalleVio.ServiceArgses.GetStandardCCUpdateInfoArgs> targetUsers);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetSubProcessTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetSubProcessTimesResponse")]
        System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.SubProcessTimes>> GetSubProcessTimes(string loginKey, GalleVio.ServiceArgses.GetSubProcessTimesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetSupportMachineMajorTypes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetSupportMachineMajorTypesResponse")]
        System.Collections.Generic.List<GalleVio.MachineMajorType> GetSupportMachineMajorTypes(string loginKey, System.Collections.Generic.List<GalleVio.MachineMajorType> machineMajorTypeMixIn);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForAddProductionScheduleCsv", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForAddProductionScheduleCsvResponse")]
        GalleVio.RemoteTaskState<object> GetTaskStateForAddProductionScheduleCsv(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForDeleteUserInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForDeleteUserInfoResponse")]
        GalleVio.RemoteTaskState<object> GetTaskStateForDeleteUserInfo(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForDuplicationDelete", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForDuplicationDeleteResponse")]
        GalleVio.RemoteTaskState<object> GetTaskStateForDuplicationDelete(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForMcInitialDateSetting", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForMcInitialDateSettingResponse")]
        GalleVio.RemoteTaskState<object> GetTaskStateForMcInitialDateSetting(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForReplicationMngAction", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForReplicationMngActionResponse")]
        GalleVio.RemoteTaskState<object> GetTaskStateForReplicationMngAction(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForSearchScheduleData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForSearchScheduleDataResponse")]
        GalleVio.RemoteTaskState<GalleVio.ScheduleDataList> GetTaskStateForSearchScheduleData(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForStartAiLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTaskStateForStartAiLearningResponse")]
        GalleVio.RemoteTaskState<GalleVio.Ai.LearningResultKey> GetTaskStateForStartAiLearning(string loginKey, GalleVio.RemoteTaskId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolCategory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolCategoryResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ToolCategory> GetToolCategory(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingFileResponse")]
        byte[] GetToolConsultingFile(string loginKey, GalleVio.ServiceArgses.GetToolConsultingFileArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingInfoResponse")]
        EvlaTix.KMLib.ToolConsultings.ToolConsultingInfo GetToolConsultingInfo(string loginKey, string id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingInfosResponse")]
        System.Collections.Generic.List<EvlaTix.KMLib.ToolConsultings.ToolConsultingInfo> GetToolConsultingInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingMakers", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingMakersResponse")]
        GalleVio.ServiceArgses.GetToolConsultingMakersResult GetToolConsultingMakers(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingRecipientInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolConsultingRecipientInfoResponse")]
        EvlaTix.KMLib.ToolConsultings.ToolConsultingRecipientInfo GetToolConsultingRecipientInfo(string loginKey, string id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolLifeList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolLifeListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLife> GetToolLifeList(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolLifeResetList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolLifeResetListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLifeResetInfo> GetToolLifeResetList(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolMakerDisclosureAllOff", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolMakerDisclosureAllOffResponse")]
        bool GetToolMakerDisclosureAllOff(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolManufacture", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolManufactureResponse")]
        System.Collections.Generic.List<GalleVio.ToolManufacture> GetToolManufacture(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolPotentialTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolPotentialTimesResponse")]
        System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.KaizenApps.Graph2Bs.ToolingProcessTimes>> GetToolPotentialTimes(string loginKey, GalleVio.KaizenApps.GetToolPotentialTimeArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolProcessTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolProcessTimesResponse")]
        System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.KaizenApps.Graph2Bs.ToolingProcessTimes>> GetToolProcessTimes(string loginKey, GalleVio.GetToolProcessTimesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolSpecList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolSpecListResponse")]
        System.Collections.Generic.List<GalleVio.ToolBase> GetToolSpecList(string loginKey, Ralvero.Valvario.KMS.ToolUniteds.GetToolSpecListArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolSubcategory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolSubcategoryResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubcategory> GetToolSubcategory(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolSubstrate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolSubstrateResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubstrate> GetToolSubstrate(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolTypeList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolTypeListResponse")]
        System.Collections.Generic.List<string> GetToolTypeList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetToolWearConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetToolWearConfigsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.ToolWearConfig> GetToolWearConfigs(string loginKey, GalleVio.ServiceArgses.GetToolWearConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTransferPrograms", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTransferProgramsResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> GetTransferPrograms(string loginKey, GalleVio.SqlServerModel.NcPrgTransferInfo data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTransferRobotMcIoTestResult", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTransferRobotMcIoTestResultResponse")]
        GalleVio.TransferRobots.TransferRobotMcIoTestResultInfo GetTransferRobotMcIoTestResult(string loginKey, GalleVio.ServiceArgses.GetTransferRobotMcIoTestResultArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetTransferRobotScheduleInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetTransferRobotScheduleInfosResponse")]
        GalleVio.TransferRobots.TransferRobotScheduleInfos GetTransferRobotScheduleInfos(string loginKey, GalleVio.ServiceArgses.GetTransferRobotScheduleInfosArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetUpdateHistoryUrl2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetUpdateHistoryUrl2Response")]
        string GetUpdateHistoryUrl2(string loginKey, string softName, string language);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetUsageInfoSendInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetUsageInfoSendInfoResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.UsageMailSendInfo> GetUsageInfoSendInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetUserLocation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetUserLocationResponse")]
        GalleVio.AdminInfo GetUserLocation(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetUserMcForMaintenance", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetUserMcForMaintenanceResponse")]
        System.Collections.Generic.List<GalleVio.MachineInfoKey> GetUserMcForMaintenance(string loginKey, GalleVio.ServiceArgses.GetMcForMaintenanceArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetValidRemoteSupportInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetValidRemoteSupportInfoResponse")]
        System.Collections.Generic.List<GalleVio.RemoteSupportInfo> GetValidRemoteSupportInfo(string loginKey, GalleVio.RemoteSupportFunc.GetValidRemoteSupportInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetVenderCodeInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetVenderCodeInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.VenderCodeInfo> GetVenderCodeInfos(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistoryResponse")]
        GalleVio.SearchResult<GalleVio.ViewerLoginSummary> GetViewerLoginHistory(string loginKey, System.DateTime fromDate, System.DateTime toDate);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistoryDaily", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistoryDailyResponse")]
        GalleVio.SearchResult<GalleVio.ViewerLoginSummaryDaily> GetViewerLoginHistoryDaily(string loginKey, System.DateTime fromDate, System.DateTime toDate);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistoryDailyUtc", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistoryDailyUtcResponse")]
        GalleVio.SearchResult<GalleVio.ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc(string loginKey, System.DateTime fromDate, System.DateTime toDate, System.TimeZoneInfo timeZone);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistoryDailyUtc2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetViewerLoginHistoryDailyUtc2Response")]
        GalleVio.SearchResult<GalleVio.ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc2(string loginKey, System.DateTime fromDate, System.DateTime toDate, string timeZoneStr);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetVolumeWarning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetVolumeWarningResponse")]
        System.Collections.Generic.List<GalleVio.VolumeWarnings.VolumeWarning> GetVolumeWarning(string loginKey, System.Collections.Generic.List<GalleVio.VolumeWarnings.VolumeWarning> warningCond);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWebAppUrlBase", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWebAppUrlBaseResponse")]
        string GetWebAppUrlBase(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWelderAbnormalDetExpInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWelderAbnormalDetExpInfoListResponse")]
        System.Collections.Generic.List<GalleVio.WelderAbnormalDetExpInfo> GetWelderAbnormalDetExpInfoList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWelderAbnormalPreDetConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWelderAbnormalPreDetConfigsResponse")]
        System.Collections.Generic.List<GalleVio.WelderAbnormalPreDetConfig> GetWelderAbnormalPreDetConfigs(string loginKey, GalleVio.ServiceArgses.GetWelderAbnormalPreDetConfigsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWelderFeedLoadExpInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWelderFeedLoadExpInfoListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo> GetWelderFeedLoadExpInfoList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWeldingCoefficient", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWeldingCoefficientResponse")]
        GalleVio.WeldingCoefficient GetWeldingCoefficient(string loginKey, GalleVio.MachineInfoKey mcInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWeldingCoefficientByKey", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWeldingCoefficientByKeyResponse")]
        GalleVio.WeldingCoefficient GetWeldingCoefficientByKey(string loginKey, GalleVio.WeldingCoefficientKey key);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWindowsUpdateLoginInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWindowsUpdateLoginInfoResponse")]
        GalleVio.WindowsUpdateLoginInfo GetWindowsUpdateLoginInfo(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWindowsUpdateRestartStopList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWindowsUpdateRestartStopListResponse")]
        System.Collections.Generic.Dictionary<int, GalleVio.SoftEnabledInfo> GetWindowsUpdateRestartStopList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/GetWindowsUpdateValidList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/GetWindowsUpdateValidListResponse")]
        System.Collections.Generic.Dictionary<bool, string> GetWindowsUpdateValidList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/InferImageAiAlarm", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/InferImageAiAlarmResponse")]
        GalleVio.ServiceArgses.InferImageAiAlarmResult InferImageAiAlarm(string loginKey, GalleVio.ServiceArgses.InferImageAiAlarmArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/InsertWelderAbnormalDetExpInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/InsertWelderAbnormalDetExpInfoResponse")]
        void InsertWelderAbnormalDetExpInfo(string loginKey, GalleVio.WelderAbnormalDetExpInfo expInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/InsertWelderFeedLoadPreExpInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/InsertWelderFeedLoadPreExpInfoResponse")]
        void InsertWelderFeedLoadPreExpInfo(string loginKey, GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo expInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/IsPushNotification", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/IsPushNotificationResponse")]
        bool IsPushNotification(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/Login", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/LoginResponse")]
        string Login(GalleVio.LoginArgs loginArgs);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/LoginWithPassword", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/LoginWithPasswordResponse")]
        string LoginWithPassword(GalleVio.LoginArgs loginArgs, string password);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/Logout", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/LogoutResponse")]
        void Logout(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/McInitialDateSetting", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/McInitialDateSettingResponse")]
        GalleVio.RemoteTaskId McInitialDateSetting(string loginKey, GalleVio.ServiceArgses.McInitialDateSettingArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/NotifyAppRestart", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/NotifyAppRestartResponse")]
        void NotifyAppRestart(string loginKey, GalleVio.ServiceArgses.NotifyAppRestartArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/NotifyCompletedOperationFileSent", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/NotifyCompletedOperationFileSentResponse")]
        void NotifyCompletedOperationFileSent(string loginKey, GalleVio.ServiceArgses.NotifyCompletedOperationFileSentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/NotifyPriorStop", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/NotifyPriorStopResponse")]
        void NotifyPriorStop(string loginKey, GalleVio.RunningTimeFromStopInfo runningTime, bool stopFlag, bool notifyStop);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/NotifyRemoteCameraCapture", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/NotifyRemoteCameraCaptureResponse")]
        void NotifyRemoteCameraCapture(string loginKey, GalleVio.ServiceArgses.NotifyRemoteCameraCaptureArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/NotifyRemoteCameraComplete", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/NotifyRemoteCameraCompleteResponse")]
        void NotifyRemoteCameraComplete(string loginKey, GalleVio.ServiceArgses.NotifyRemoteCameraCompleteArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/NotifySetOpcServerConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/NotifySetOpcServerConfigResponse")]
        void NotifySetOpcServerConfig(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/NotifyTamperingDetected", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/NotifyTamperingDetectedResponse")]
        void NotifyTamperingDetected(string loginKey, GalleVio.ServiceArgses.NotifyTamperingDetectedArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/PotentialDataAggregate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/PotentialDataAggregateResponse")]
        void PotentialDataAggregate(string loginKey, GalleVio.ServiceArgses.PotentialMonthAggArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/PreResetConsumable", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/PreResetConsumableResponse")]
        void PreResetConsumable(string loginKey, GalleVio.ServiceArgses.PreResetConsumableArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/PressRemoteSwitch", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/PressRemoteSwitchResponse")]
        void PressRemoteSwitch(string loginKey, string mcId, int switchIndex);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReCalcDayAggregate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReCalcDayAggregateResponse")]
        GalleVio.RemoteTaskId ReCalcDayAggregate(string loginKey, GalleVio.ServiceArgses.ReCalcDayAggregateArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReCalcWeekMonthAggregate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReCalcWeekMonthAggregateResponse")]
        void ReCalcWeekMonthAggregate(string loginKey, GalleVio.ServiceArgses.ReCalcWeekMonthAggregateArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadBackupFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadBackupFilesResponse")]
        System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadBackupFiles(string loginKey, string mcId, System.Collections.Generic.List<string> paths);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadDriverFolder", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadDriverFolderResponse")]
        System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadDriverFolder(string loginKey, string targetFolder);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadDriverListFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadDriverListFileResponse")]
        System.Collections.Generic.List<GalleVio.DriverInfo> ReadDriverListFile(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadKelgenSdmFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadKelgenSdmFilesResponse")]
        System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadKelgenSdmFiles(string loginKey, GalleVio.ServiceArgses.ReadKelgenSdmFilesArgs arg2);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadLatestToolFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadLatestToolFileResponse")]
        GalleVio.ServerFileReadData2 ReadLatestToolFile(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadMachine3DDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadMachine3DDatasResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.Machine3DData> ReadMachine3DDatas(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadMazakXmlFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadMazakXmlFileResponse")]
        GalleVio.ServerFileReadData2 ReadMazakXmlFile(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadMcAdditionalFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadMcAdditionalFilesResponse")]
        System.Collections.Generic.List<GalleVio.ServiceArgses.McAdditionalFile> ReadMcAdditionalFiles(string loginKey, GalleVio.ServiceArgses.ReadMcAdditionalFilesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadObjectAiLearnImageFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadObjectAiLearnImageFilesResponse")]
        System.Collections.Generic.List<GalleVio.ServiceArgses.ReadObjectAiLearnImageFileResult> ReadObjectAiLearnImageFiles(string loginKey, GalleVio.ServiceArgses.ReadObjectAiLearnImageFilesArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadObjectAiLearnModelFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadObjectAiLearnModelFileResponse")]
        GalleVio.ServiceArgses.ReadObjectAiLearnModelFileResult ReadObjectAiLearnModelFile(string loginKey, GalleVio.ServiceArgses.ReadObjectAiLearnModelFileArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadOpcServerInstaller", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadOpcServerInstallerResponse")]
        byte[] ReadOpcServerInstaller(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadPcOsInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadPcOsInfoResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.PcOsInfos> ReadPcOsInfo(string loginKey, System.DateTime startDate);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadServoViewerFiles", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadServoViewerFilesResponse")]
        System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadServoViewerFiles(string loginKey, GalleVio.ServiceArgses.ReadServoViewerFilesArgs arg2);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadToolManageFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadToolManageFileResponse")]
        GalleVio.ServerFileReadData2 ReadToolManageFile(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadUpdateInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadUpdateInfoResponse")]
        System.Collections.Generic.List<System.Version> ReadUpdateInfo(string loginKey, string softName);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadUpdateValidKeyList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadUpdateValidKeyListResponse")]
        System.Collections.Generic.List<GalleVio.MachineInfoKey> ReadUpdateValidKeyList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReadUpdateValidList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReadUpdateValidListResponse")]
        System.Collections.Generic.List<System.Collections.Generic.List<string>> ReadUpdateValidList(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RecoverLoginLife", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RecoverLoginLifeResponse")]
        void RecoverLoginLife(GalleVio.LoginKey arg1);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RecoverSessionLife", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RecoverSessionLifeResponse")]
        void RecoverSessionLife(string loginKey, GalleVio.RemoteSessionId id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoteSupportApproval", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoteSupportApprovalResponse")]
        void RemoteSupportApproval(string loginKey, GalleVio.RemoteSupportFunc.RemoteSupportApprovalArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoteSupportStopRequest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoteSupportStopRequestResponse")]
        void RemoteSupportStopRequest(string loginKey, GalleVio.RemoteSupportFunc.RemoteSupportStopArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoveMcDocument", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoveMcDocumentResponse")]
        void RemoveMcDocument(string loginKey, string documentId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoveMcList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoveMcListResponse")]
        void RemoveMcList(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoveToolConsultingFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoveToolConsultingFileResponse")]
        void RemoveToolConsultingFile(string loginKey, GalleVio.ServiceArgses.RemoveToolConsultingFileArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoveUpdateInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoveUpdateInfoResponse")]
        void RemoveUpdateInfo(string loginKey, string softName, System.Version version);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoveUpdateValidList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoveUpdateValidListResponse")]
        void RemoveUpdateValidList(string loginKey, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RemoveUsageInfoSendInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RemoveUsageInfoSendInfoResponse")]
        void RemoveUsageInfoSendInfo(string loginKey, GalleVio.SqlServerModel.UsageMailSendInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReplicationDbConnectionTest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReplicationDbConnectionTestResponse")]
        void ReplicationDbConnectionTest(string loginKey, GalleVio.ServiceArgses.ReplicationDbConnectionTestArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ReplicationMngAction", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ReplicationMngActionResponse")]
        GalleVio.RemoteTaskId ReplicationMngAction(string loginKey, GalleVio.ServiceArgses.ReplicationDbMngFuncArgs cond);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RequestDataShare", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RequestDataShareResponse")]
        void RequestDataShare(string loginKey, GalleVio.SqlServerModel.ShareAttributeInfo attInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RequestDataShare2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RequestDataShare2Response")]
        void RequestDataShare2(string loginKey, GalleVio.SqlServerModel.ShareAttributeInfo attInfo, GalleVio.ServiceArgses.DataShareReqInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RequestDetailDataForMainte", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RequestDetailDataForMainteResponse")]
        void RequestDetailDataForMainte(string loginKey, GalleVio.SqlServerModel.DetailDataForMaintenanceRequestData data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RequestKomMicsOption", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RequestKomMicsOptionResponse")]
        void RequestKomMicsOption(string loginKey, GalleVio.ServiceArgses.RequestKomMicsOptionArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RequestMachineryShare", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RequestMachineryShareResponse")]
        void RequestMachineryShare(string loginKey, string address, System.Collections.Generic.List<string> mcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RequestPcToken", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RequestPcTokenResponse")]
        void RequestPcToken(string loginKey, GalleVio.PcAuthenticationRequestInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RequestRemoteDesktop", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RequestRemoteDesktopResponse")]
        void RequestRemoteDesktop(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ResetConsumable", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ResetConsumableResponse")]
        void ResetConsumable(string loginKey, GalleVio.ServiceArgses.ResetConsumableArgs arg2);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ResetPcAuthenticationEditFlag", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ResetPcAuthenticationEditFlagResponse")]
        void ResetPcAuthenticationEditFlag(string loginKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ResetProcessModelFixedTime", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ResetProcessModelFixedTimeResponse")]
        void ResetProcessModelFixedTime(string loginKey, GalleVio.ServiceArgses.ResetProcessModelFixedTimeArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RetryChipFragAutoTune", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RetryChipFragAutoTuneResponse")]
        GalleVio.ServiceArgses.RetryChipFragAutoTuneResult RetryChipFragAutoTune(string loginKey, GalleVio.ServiceArgses.RetryChipFragAutoTuneArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/RunTransferRobotMcIoTest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/RunTransferRobotMcIoTestResponse")]
        void RunTransferRobotMcIoTest(string loginKey, GalleVio.ServiceArgses.RunTransferRobotMcIoTestArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchAbnormalChipFragPrgInfoDbs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchAbnormalChipFragPrgInfoDbsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.AbnormalChipFragPrgInfo> SearchAbnormalChipFragPrgInfoDbs(string loginKey, GalleVio.ServiceArgses.SearchAbnormalChipFragArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchAggregateProcessStop", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchAggregateProcessStopResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.AggregateProcessStop> SearchAggregateProcessStop(string loginKey, GalleVio.ServiceArgses.SearchAggProcessStopArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchAiChatHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchAiChatHistoryResponse")]
        System.Collections.Generic.List<GalleVio.AiChatHistory> SearchAiChatHistory(string loginKey, GalleVio.AzureDb.SearchConditions.AiChatHistorySearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchAppRestartHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchAppRestartHistoryResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.AppRestart> SearchAppRestartHistory(string loginKey, GalleVio.ServiceArgses.AppRestartSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchChipFragAutoTuneProgressInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchChipFragAutoTuneProgressInfosResponse")]
        System.Collections.Generic.List<GalleVio.ChipFragAutoTuneProgressInfo> SearchChipFragAutoTuneProgressInfos(string loginKey, GalleVio.ServiceArgses.SearchChipFragAutoTuneProgressInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchCraneInspection", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchCraneInspectionResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.CraneInspection> SearchCraneInspection(string loginKey, GalleVio.AzureDb.CraneInspectionSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchCycleTimeAnalysisInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchCycleTimeAnalysisInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.CycleTimeAnalysisInfo> SearchCycleTimeAnalysisInfos(string loginKey, GalleVio.AzureDb.SearchConditions.CycleTimeAnalysisSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchCycleTimeHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchCycleTimeHistoryResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.CycleTimeAnalysisHistoryData> SearchCycleTimeHistory(string loginKey, GalleVio.ServiceArgses.SearchCycleTimeHistoryArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDeviceInstallAppList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDeviceInstallAppListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.EdgeDeviceInstalledApp> SearchDeviceInstallAppList(string loginKey, GalleVio.ServiceArgses.SearchDeviceInstallAppListArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAggregate2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAggregate2Response")]
        GalleVio.SearchResult<GalleVio.AzureDb.Aggregate> SearchDwhAggregate2(string loginKey, GalleVio.AzureDb.SearchConditions.AggregateSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAiAlarm", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAiAlarmResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.AiAlarm> SearchDwhAiAlarm(string loginKey, GalleVio.AzureDb.SearchConditions.AiAlarmSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAlarm2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAlarm2Response")]
        GalleVio.SearchResult<GalleVio.AzureDb.Alarm> SearchDwhAlarm2(string loginKey, GalleVio.AzureDb.SearchConditions.AlarmSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAnonymousCuttingCondition", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhAnonymousCuttingConditionResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.LatestCuttingCondition2> SearchDwhAnonymousCuttingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.AnonymousCuttingConditionSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhConsumableChange", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhConsumableChangeResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ConsumableChange> SearchDwhConsumableChange(string loginKey, GalleVio.AzureDb.ConsumableChangeSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhCuttingChipsChange", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhCuttingChipsChangeResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.CuttingChipsChange> SearchDwhCuttingChipsChange(string loginKey, GalleVio.AzureDb.SearchConditions.CuttingChipsChangeSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhCuttingCondition3", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhCuttingCondition3Response")]
        GalleVio.SearchResult<GalleVio.AzureDb.CuttingCondition2> SearchDwhCuttingCondition3(string loginKey, GalleVio.AzureDb.SearchConditions.CuttingConditionSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhExpendablePartsInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhExpendablePartsInfosResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.ExpendablePartsInfo> SearchDwhExpendablePartsInfos(string loginKey, GalleVio.AzureDb.SearchConditions.ExpendablePartsInfoSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhKaizenConsiderResults", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhKaizenConsiderResultsResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.KaizenConsiderResult> SearchDwhKaizenConsiderResults(string loginKey, GalleVio.AzureDb.SearchConditions.KaizenConsiderResultSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhLatestCuttingCondition3", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhLatestCuttingCondition3Response")]
        GalleVio.SearchResult<GalleVio.AzureDb.LatestCuttingCondition2> SearchDwhLatestCuttingCondition3(string loginKey, GalleVio.AzureDb.SearchConditions.CuttingConditionSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhLatestWeldingCondition", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhLatestWeldingConditionResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.LatestWeldingCondition> SearchDwhLatestWeldingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.WeldingConditionSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcAccidentDocumentInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcAccidentDocumentInfosResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.AzureDb.McAccidentDocumentInfo>> SearchDwhMcAccidentDocumentInfos(string loginKey, GalleVio.ServiceArgses.SearchMcAccidentDocumentInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcAccidents", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcAccidentsResponse")]
        System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.AzureDb.McAccident>> SearchDwhMcAccidents(string loginKey, GalleVio.AzureDb.SearchConditions.McAccidentSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcIndicatorData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcIndicatorDataResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.McIndicatorData> SearchDwhMcIndicatorData(string loginKey, GalleVio.AzureDb.SearchConditions.McIndicatorDataSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcMaintenanceItem", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcMaintenanceItemResponse")]
        GalleVio.McMaintenanceItemSearchResult SearchDwhMcMaintenanceItem(string loginKey, GalleVio.AzureDb.SearchConditions.McMaintenanceItemSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcPrgChangeHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMcPrgChangeHistoryResponse")]
        GalleVio.ServiceArgses.SearchDwhMcPrgChangeResult SearchDwhMcPrgChangeHistory(string loginKey, GalleVio.ServiceArgses.SearchDwhMcPrgChangeArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMeasStartEnd2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhMeasStartEnd2Response")]
        GalleVio.SearchResult<GalleVio.AzureDb.MeasStartEnd> SearchDwhMeasStartEnd2(string loginKey, GalleVio.AzureDb.SearchConditions.MeasStartEndSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhPhoto", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhPhotoResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.Photo> SearchDwhPhoto(string loginKey, GalleVio.AzureDb.SearchConditions.PhotoSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhImageJudge", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhImageJudgeResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ImageJudge> SearchDwhImageJudge(string loginKey, GalleVio.AzureDb.SearchConditions.ImageJudgeSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessEnd2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessEnd2Response")]
        GalleVio.SearchResult<GalleVio.AzureDb.ProcessEnd> SearchDwhProcessEnd2(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessEndTimes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessEndTimesResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.ProcessEnd> SearchDwhProcessEndTimes(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition, GalleVio.PipeProcessInfo processInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessInfoListResponse")]
        System.Collections.Generic.List<GalleVio.PipeProcessInfo> SearchDwhProcessInfoList(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessListResponse")]
        System.Collections.Generic.List<GalleVio.PipeProcessInfo> SearchDwhProcessList(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessPause2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessPause2Response")]
        GalleVio.SearchResult<GalleVio.AzureDb.ProcessPause> SearchDwhProcessPause2(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessPauseSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessRecord", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessRecordResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ProcessRecord> SearchDwhProcessRecord(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessRecordSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessStart", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessStartResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ProcessStart> SearchDwhProcessStart(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessStartSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessStop", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProcessStopResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ProcessStop> SearchDwhProcessStop(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessStopSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProductionVolume", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhProductionVolumeResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ProductionVolume> SearchDwhProductionVolume(string loginKey, GalleVio.AzureDb.SearchConditions.ProductionVolumeSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhToolingList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhToolingListResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ToolingList> SearchDwhToolingList(string loginKey, GalleVio.AzureDb.SearchConditions.ToolingListSearchCondition cond, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhWeldingCondition", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchDwhWeldingConditionResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.WeldingCondition> SearchDwhWeldingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.WeldingConditionSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchEndTimesNonProcessFilter", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchEndTimesNonProcessFilterResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.ProcessEnd> SearchEndTimesNonProcessFilter(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchFileInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchFileInfosResponse")]
        System.Collections.Generic.List<GalleVio.ServerFileInfo> SearchFileInfos(string loginKey, string path, bool isRedirect, bool recursive);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchHighSpeedSamplingSettings", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchHighSpeedSamplingSettingsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.HighSpeedSamplingSetting> SearchHighSpeedSamplingSettings(string loginKey, GalleVio.ServiceArgses.SearchHighSpeedSamplingSettingArgs args);
        [ServiceKnownType(typeof(GalleVio.KaizenApps.KaizenAlarmInfo))]
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchKaizenAlarmInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchKaizenAlarmInfosResponse")]
        System.Collections.Generic.List<GalleVio.KaizenApps.KaizenAlarmInfo> SearchKaizenAlarmInfos(string loginKey, GalleVio.ServiceArgses.SearchKaizenAlarmInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchKaizenConsiderResultsForLogger", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchKaizenConsiderResultsForLoggerResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.KaizenConsiderResult> SearchKaizenConsiderResultsForLogger(string loginKey, GalleVio.AzureDb.SearchConditions.KaizenConsiderResultSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchKaizenPotentialDataSet", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchKaizenPotentialDataSetResponse")]
        System.Collections.Generic.List<object> SearchKaizenPotentialDataSet(string loginKey, GalleVio.ServiceArgses.Search2BPotentialArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchKindsOfAlarms", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchKindsOfAlarmsResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.Alarm> SearchKindsOfAlarms(string loginKey, GalleVio.AzureDb.SearchConditions.AlarmSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchLatestHobCuttingConditions", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchLatestHobCuttingConditionsResponse")]
        GalleVio.SearchResult<GalleVio.SqlServerModel.LatestHobCuttingCondition> SearchLatestHobCuttingConditions(string loginKey, GalleVio.AzureDb.SearchConditions.HobSearchCondition condition, int limit, int offset);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchLoggerConfigInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchLoggerConfigInfoResponse")]
        GalleVio.SqlServerModel.LoggerConfigInfo SearchLoggerConfigInfo(string loginKey, GalleVio.EdgeDevices.SearchConfigInfoArgs baseInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchLoggerTools", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchLoggerToolsResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.LoggerTool> SearchLoggerTools(string loginKey, GalleVio.ServiceArgses.ToolShareSearchArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchLoginErrors", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchLoginErrorsResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.LoginError> SearchLoginErrors(string loginKey, GalleVio.ServiceArgses.LoginErrorSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchMachinerySchedule", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchMachineryScheduleResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.MachinerySchedule> SearchMachinerySchedule(string loginKey, GalleVio.ServiceArgses.SearchMachineryScheduleArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchMcAccident2Infos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchMcAccident2InfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.McAccident2Info> SearchMcAccident2Infos(string loginKey, GalleVio.ServiceArgses.SearchMcAccident2InfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchMcIndicatorInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchMcIndicatorInfosResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.McIndicatorInfo> SearchMcIndicatorInfos(string loginKey, GalleVio.AzureDb.SearchConditions.McIndicatorInfoSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchMcToolWearRate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchMcToolWearRateResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.McToolWearRate> SearchMcToolWearRate(string loginKey, GalleVio.ServiceArgses.SearchMcToolWearRateArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchPathWork3dInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchPathWork3dInfoResponse")]
        GalleVio.SqlServerModel.PathWork3DInfo SearchPathWork3dInfo(string loginKey, string mcId, string partsNum);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchPathWork3dInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchPathWork3dInfoListResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.PathWork3DInfo> SearchPathWork3dInfoList(string loginKey, GalleVio.ServiceArgses.SearchPathWork3dInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchPotentialAggregates", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchPotentialAggregatesResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.PotentialAggregate> SearchPotentialAggregates(string loginKey, GalleVio.ServiceArgses.PotentialAggregateSearchArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchProductionPlan", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchProductionPlanResponse")]
        GalleVio.ProductionPlans.ProductionPlanList SearchProductionPlan(string loginKey, GalleVio.ProductionPlans.ProductionPlanSearchConfig config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchRemoteDesktopHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchRemoteDesktopHistoryResponse")]
        GalleVio.SearchResult<GalleVio.RemoteDesktopHistory> SearchRemoteDesktopHistory(string loginKey, GalleVio.AzureDb.SearchConditions.RemoteDesktopHistorySearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchScheduleData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchScheduleDataResponse")]
        GalleVio.RemoteTaskId SearchScheduleData(string loginKey, GalleVio.ServiceArgses.GetAutomaticProductionDataArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchSensingToolSettings", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchSensingToolSettingsResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.SensingToolSetting> SearchSensingToolSettings(string loginKey, GalleVio.ServiceArgses.SearchSensingToolSettingArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchShareOperationInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchShareOperationInfosResponse")]
        GalleVio.ServiceArgses.SearchShareOperationInfosResult SearchShareOperationInfos(string loginKey, GalleVio.ServiceArgses.SearchShareOperationInfosArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchStandardCuttingCondition", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchStandardCuttingConditionResponse")]
        GalleVio.StandardCuttingConditions.StandardCuttingConditionList SearchStandardCuttingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.StandardCuttingConditionSearchArgs config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchStandardCuttingConditionForLogger", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchStandardCuttingConditionForLoggerResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.StandardCuttingCondition> SearchStandardCuttingConditionForLogger(string loginKey, System.Collections.Generic.List<GalleVio.ServiceArgses.SearchLoggerStandardCCArgs> args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchToolConfigChangeInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchToolConfigChangeInfoResponse")]
        GalleVio.LoggerToolConfigChangeInfo SearchToolConfigChangeInfo(string loginKey, GalleVio.ServiceArgses.SearchToolConfigChangeInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchTransferLinkInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchTransferLinkInfoResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.TransferLinkInfo> SearchTransferLinkInfo(string loginKey, GalleVio.ServiceArgses.SearchTransferLinkInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchTransferState", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchTransferStateResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.TransferRobotArmStateInfo> SearchTransferState(string loginKey, GalleVio.ServiceArgses.SearchTransferStateArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchUnusualPcOffHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchUnusualPcOffHistoryResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.UnusualPcOff> SearchUnusualPcOffHistory(string loginKey, GalleVio.ServiceArgses.UnusualPcOffSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchUsageInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchUsageInfosResponse")]
        System.Collections.Generic.List<GalleVio.UsageInfo> SearchUsageInfos(string loginKey, System.DateTime start, System.DateTime end);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchVibrationAnalysisData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchVibrationAnalysisDataResponse")]
        System.Collections.Generic.List<GalleVio.SqlServerModel.VibrationAnalysisData> SearchVibrationAnalysisData(string loginKey, GalleVio.AzureDb.SearchConditions.VibrationAnalysisDataSearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchViewerUsageHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchViewerUsageHistoryResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.ViewerUsageHistoryItem> SearchViewerUsageHistory(string loginKey, GalleVio.ServiceArgses.ViewerUsageHistorySearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchWebApiHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchWebApiHistoryResponse")]
        GalleVio.SearchResult<GalleVio.AzureDb.WebApiHistoryItem> SearchWebApiHistory(string loginKey, GalleVio.ServiceArgses.WebApiHistorySearchCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SearchWelderAbnormalDetData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SearchWelderAbnormalDetDataResponse")]
        System.Collections.Generic.List<GalleVio.AzureDb.WelderAbnormalDetData> SearchWelderAbnormalDetData(string loginKey, GalleVio.ServiceArgses.SearchWelderAbnormalDetDataArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendBulkNotificationMail", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendBulkNotificationMailResponse")]
        void SendBulkNotificationMail(string loginKey, GalleVio.BulkNotificationMails.BulkNotificationMailCondition condition);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendCraneInspectionMail", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendCraneInspectionMailResponse")]
        void SendCraneInspectionMail(string loginKey, System.Collections.Generic.List<string> inspectionIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendDeleteRequest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendDeleteRequestResponse")]
        void SendDeleteRequest(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendDetailDataFromLogger", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendDetailDataFromLoggerResponse")]
        void SendDetailDataFromLogger(string loginKey, GalleVio.ServiceArgses.SendDetailDataFromLoggerArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendEventHubsWithTime", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendEventHubsWithTimeResponse")]
        void SendEventHubsWithTime(string loginKey, System.Collections.Generic.List<string> messages, System.DateTimeOffset offsetDt);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendMail", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendMailResponse")]
        void SendMail(string loginKey, GalleVio.ServiceArgses.SendMailArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendNotificationMail", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendNotificationMailResponse")]
        void SendNotificationMail(string loginKey, GalleVio.MailNotificationSendData sendData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendRemoteSupportConfirmation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendRemoteSupportConfirmationResponse")]
        void SendRemoteSupportConfirmation(string loginKey, GalleVio.RemoteSupportFunc.SendConfirmationArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendRemoteSupportIdPass", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendRemoteSupportIdPassResponse")]
        void SendRemoteSupportIdPass(string loginKey, GalleVio.RemoteSupportFunc.SendIdPassArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendToOtherMachineryMail2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendToOtherMachineryMail2Response")]
        void SendToOtherMachineryMail2(string loginKey, GalleVio.ServiceArgses.SendToOtherMachineryMailArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendToolChangeConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendToolChangeConfigResponse")]
        void SendToolChangeConfig(string loginKey, GalleVio.ServiceArgses.SendToolChangeConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SendTransferRobotAction", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SendTransferRobotActionResponse")]
        void SendTransferRobotAction(string loginKey, GalleVio.ServiceArgses.SendTransferRobotActionArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetAccessLevel", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetAccessLevelResponse")]
        void SetAccessLevel(string loginKey, GalleVio.AccessLevelSetInfo accessLevelSetInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetAiAutoLearningConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetAiAutoLearningConfigResponse")]
        void SetAiAutoLearningConfig(string loginKey, GalleVio.AutoLearningConfig config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetAiAutoRecreateConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetAiAutoRecreateConfigResponse")]
        void SetAiAutoRecreateConfig(string loginKey, GalleVio.AiAutoRecreateConfig config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetAiMultiAutoLearningConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetAiMultiAutoLearningConfigResponse")]
        void SetAiMultiAutoLearningConfig(string loginKey, GalleVio.Ai.MultiAutoLearningConfig config, System.Collections.Generic.List<string> reLearningMcIds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetAppManuals", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetAppManualsResponse")]
        void SetAppManuals(string loginKey, System.Collections.Generic.List<GalleVio.AppManual> manuals);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetConsumable", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetConsumableResponse")]
        void SetConsumable(string loginKey, GalleVio.ServiceArgses.SetConsumableArgs arg2);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetDataDisclosuresToMachineMaker", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetDataDisclosuresToMachineMakerResponse")]
        void SetDataDisclosuresToMachineMaker(string loginKey, GalleVio.DataDisclosureInfosToMaker infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetDataDisclosuresToToolMaker", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetDataDisclosuresToToolMakerResponse")]
        void SetDataDisclosuresToToolMaker(string loginKey, GalleVio.DataDisclosureInfosToMaker infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetDeviceDisposal", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetDeviceDisposalResponse")]
        void SetDeviceDisposal(string loginKey, GalleVio.ServiceArgses.SetDeviceDisposalArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEdgeDeviceImage", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEdgeDeviceImageResponse")]
        void SetEdgeDeviceImage(string loginKey, GalleVio.ServiceArgses.SetEdgeDeviceImageArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEdgeDeviceLocation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEdgeDeviceLocationResponse")]
        void SetEdgeDeviceLocation(string loginKey, GalleVio.ServiceArgses.SetEdgeDeviceLocationArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditAdmin", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditAdminResponse")]
        void SetEditAdmin(string loginKey, GalleVio.AdminInfo adminInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditAdminList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditAdminListResponse")]
        void SetEditAdminList(string loginKey, System.Collections.Generic.List<GalleVio.AdminInfo> admins, System.Collections.Generic.List<string> removedOperationUsers);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditAppMenus", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditAppMenusResponse")]
        void SetEditAppMenus(string loginKey, System.Collections.Generic.List<GalleVio.AppMenu> menus);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditLoggerOptions", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditLoggerOptionsResponse")]
        void SetEditLoggerOptions(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.LoggerOption> items);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditMachineMajorTypeSupports", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditMachineMajorTypeSupportsResponse")]
        void SetEditMachineMajorTypeSupports(string loginKey, System.Collections.Generic.List<GalleVio.MachineMajorTypeSupport> items);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditMcList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditMcListResponse")]
        void SetEditMcList(string loginKey, System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> values);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditMcTypeList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditMcTypeListResponse")]
        void SetEditMcTypeList(string loginKey, System.Collections.Generic.Dictionary<int, string> values);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetEditToolTypeList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetEditToolTypeListResponse")]
        void SetEditToolTypeList(string loginKey, System.Collections.Generic.Dictionary<int, string> values);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetLoggerConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetLoggerConfigResponse")]
        void SetLoggerConfig(string loginKey, GalleVio.EdgeDevices.SetLoggerConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetMacroValue", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetMacroValueResponse")]
        void SetMacroValue(string loginKey, GalleVio.ServiceArgses.SetMacroValueArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetMcDuplicationChecked", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetMcDuplicationCheckedResponse")]
        void SetMcDuplicationChecked(string loginKey, GalleVio.MachineInfoKey key, bool checkedP);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetMcRealtimeState", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetMcRealtimeStateResponse")]
        void SetMcRealtimeState(string loginKey, GalleVio.McReaitimeState state);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetMcStateDetails", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetMcStateDetailsResponse")]
        void SetMcStateDetails(string loginKey, GalleVio.Mobile.McStateDetail det);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetMcTargetOperationRate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetMcTargetOperationRateResponse")]
        void SetMcTargetOperationRate(string loginKey, string mcId, double targetOperationRate);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetPhotoFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetPhotoFileResponse")]
        void SetPhotoFile(string loginKey, GalleVio.ServiceArgses.SetPhotoFileArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetPowerMeterInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetPowerMeterInfosResponse")]
        void SetPowerMeterInfos(string loginKey, System.Collections.Generic.List<GalleVio.PowerMeterInfo> infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetRemoteConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetRemoteConfigResponse")]
        void SetRemoteConfig(string loginKey, GalleVio.RemoteConfig config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetRemoteDesktopInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetRemoteDesktopInfoResponse")]
        void SetRemoteDesktopInfo(string loginKey, GalleVio.RemoteDesktopInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetRemoteState", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetRemoteStateResponse")]
        void SetRemoteState(string loginKey, GalleVio.RemoteState state);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetReportAddreses", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetReportAddresesResponse")]
        void SetReportAddreses(string loginKey, System.Collections.Generic.List<GalleVio.ReportSendInfo> values);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetRingSensorInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetRingSensorInfosResponse")]
        void SetRingSensorInfos(string loginKey, System.Collections.Generic.List<GalleVio.RingSensorInfo> infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetSensorImage", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetSensorImageResponse")]
        void SetSensorImage(string loginKey, GalleVio.ServiceArgses.SetSensorImageArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetSensorLocation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetSensorLocationResponse")]
        void SetSensorLocation(string loginKey, GalleVio.ServiceArgses.SetSensorLocationArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetServerConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetServerConfigResponse")]
        void SetServerConfig(string loginKey, GalleVio.ServerConfigForEditing config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetToolMakerDisclosureAllOff", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetToolMakerDisclosureAllOffResponse")]
        void SetToolMakerDisclosureAllOff(string loginKey, bool value);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetTransferRobotAlarmInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetTransferRobotAlarmInfoResponse")]
        void SetTransferRobotAlarmInfo(string loginKey, GalleVio.ServiceArgses.SetTransferRobotAlarmInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetTransferRobotMcIoTestResult", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetTransferRobotMcIoTestResultResponse")]
        void SetTransferRobotMcIoTestResult(string loginKey, GalleVio.ServiceArgses.SetTransferRobotMcIoTestResultArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetWindowsUpdateLoginInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetWindowsUpdateLoginInfoResponse")]
        void SetWindowsUpdateLoginInfo(string loginKey, GalleVio.WindowsUpdateLoginInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetWindowsUpdateRestartStopList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetWindowsUpdateRestartStopListResponse")]
        void SetWindowsUpdateRestartStopList(string loginKey, System.Collections.Generic.Dictionary<int, GalleVio.SoftEnabledInfo> values);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SetWindowsUpdateValidList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SetWindowsUpdateValidListResponse")]
        void SetWindowsUpdateValidList(string loginKey, System.Collections.Generic.Dictionary<bool, string> values, bool isDelete);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/SnoozeNotification", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/SnoozeNotificationResponse")]
        System.DateTime SnoozeNotification(string loginKey, string idfv, string mcid, System.TimeSpan span);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartAiLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartAiLearningResponse")]
        GalleVio.RemoteTaskId StartAiLearning(string loginKey, GalleVio.Ai.StartAiLearningArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartChipFragAutoTune", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartChipFragAutoTuneResponse")]
        GalleVio.ServiceArgses.StartChipFragAutoTuneResult StartChipFragAutoTune(string loginKey, GalleVio.ServiceArgses.StartChipFragAutoTuneArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartDeleteUserInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartDeleteUserInfoResponse")]
        GalleVio.RemoteTaskId StartDeleteUserInfo(string loginKey, System.Collections.Generic.List<string> authKey);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartImageAiLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartImageAiLearningResponse")]
        void StartImageAiLearning(string loginKey, GalleVio.ServiceArgses.StartImageAiLearningArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartMcInspection", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartMcInspectionResponse")]
        GalleVio.TimeBasedMaintenance.McInspectionStartResult StartMcInspection(string loginKey, GalleVio.AzureDb.McInspection inspection);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartObjectAiLearning", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartObjectAiLearningResponse")]
        void StartObjectAiLearning(string loginKey, string projectId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartPerformanceCheck", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartPerformanceCheckResponse")]
        GalleVio.ServiceArgses.StartPerformanceCheckResult StartPerformanceCheck(string loginKey, GalleVio.ServiceArgses.StartPerformanceCheckArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartToolManageLock", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartToolManageLockResponse")]
        void StartToolManageLock(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StartToolManageLock2", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StartToolManageLock2Response")]
        bool StartToolManageLock2(string loginKey, GalleVio.ToolManageLockInfo lockInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StopMailNotification", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StopMailNotificationResponse")]
        void StopMailNotification(string loginKey, GalleVio.MailUnsubscribeConfig config);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StopMailNotificationSnooze", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StopMailNotificationSnoozeResponse")]
        void StopMailNotificationSnooze(string loginKey, System.Guid id);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/StoreOrRetrieveExpendableParts", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/StoreOrRetrieveExpendablePartsResponse")]
        GalleVio.ServiceArgses.StoreOrRetrieveExpendablePartsResult StoreOrRetrieveExpendableParts(string loginKey, GalleVio.ServiceArgses.StoreOrRetrieveExpendablePartsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/TestCommunication", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/TestCommunicationResponse")]
        void TestCommunication();
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ToolLifeResetComplete", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ToolLifeResetCompleteResponse")]
        void ToolLifeResetComplete(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLifeResetInfo> infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ToolLifeResetRequest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ToolLifeResetRequestResponse")]
        void ToolLifeResetRequest(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLifeResetInfo> infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ToolLifeUpdate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ToolLifeUpdateResponse")]
        void ToolLifeUpdate(string loginKey, string mcId, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLife> lifeList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ToolManageLocked", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ToolManageLockedResponse")]
        bool ToolManageLocked(string loginKey, string mcId);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/ToolsUnitedApiTest", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/ToolsUnitedApiTestResponse")]
        void ToolsUnitedApiTest(string loginKey, GalleVio.ServiceArgses.ToolsUnitedApiTestArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateAbnormalChipFragPrgInfoDbs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateAbnormalChipFragPrgInfoDbsResponse")]
        void UpdateAbnormalChipFragPrgInfoDbs(string loginKey, GalleVio.ServiceArgses.UpdateAbnormalChipFragArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateAiAbnormalThreshold", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateAiAbnormalThresholdResponse")]
        void UpdateAiAbnormalThreshold(string loginKey, GalleVio.Ai.LearningResultKey key, double abnormalThreshold);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateAiLearningResult", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateAiLearningResultResponse")]
        void UpdateAiLearningResult(string loginKey, GalleVio.Ai.LearningResult result);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateAlarmNotificationSetting", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateAlarmNotificationSettingResponse")]
        void UpdateAlarmNotificationSetting(string loginKey, GalleVio.NotificationSetting setting);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateChipDetectionConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateChipDetectionConfigsResponse")]
        void UpdateChipDetectionConfigs(string loginKey, GalleVio.ServiceArgses.UpdateChipDetectionConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateChipDischargeExpressionInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateChipDischargeExpressionInfoResponse")]
        void UpdateChipDischargeExpressionInfo(string loginKey, GalleVio.ChipDischargeExpressionInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateCraneInspection", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateCraneInspectionResponse")]
        void UpdateCraneInspection(string loginKey, GalleVio.AzureDb.CraneInspection item);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateCycleTimeAnalysisInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateCycleTimeAnalysisInfosResponse")]
        void UpdateCycleTimeAnalysisInfos(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.CycleTimeAnalysisInfo> infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDevice", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDeviceResponse")]
        void UpdateDevice(string loginKey, string idfv, string token);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDeviceInstallAppList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDeviceInstallAppListResponse")]
        void UpdateDeviceInstallAppList(string loginKey, GalleVio.ServiceArgses.UpdateDeviceInstallAppListArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAggProcessData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAggProcessDataResponse")]
        void UpdateDwhAggProcessData(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.AggProcessData> aggProcessDatas);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAggregate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAggregateResponse")]
        void UpdateDwhAggregate(string loginKey, GalleVio.AzureDb.Aggregate aggregate);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAggregateRange", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAggregateRangeResponse")]
        GalleVio.DbResult UpdateDwhAggregateRange(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.Aggregate> aggregate);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAiAlarms", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAiAlarmsResponse")]
        void UpdateDwhAiAlarms(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.AiAlarm> aiAlarms);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAlarms", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhAlarmsResponse")]
        void UpdateDwhAlarms(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.Alarm> alarms);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhCuttingConditions3", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhCuttingConditions3Response")]
        GalleVio.DbResult UpdateDwhCuttingConditions3(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.CuttingCondition2> list);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhCycleTimeHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhCycleTimeHistoryResponse")]
        void UpdateDwhCycleTimeHistory(string loginKey, GalleVio.ServiceArgses.UpdateDwhCycleTimeHistoryArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhMeasStartEnd", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhMeasStartEndResponse")]
        void UpdateDwhMeasStartEnd(string loginKey, GalleVio.AzureDb.MeasStartEnd measStartEnd);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhMeasStartEnds", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhMeasStartEndsResponse")]
        void UpdateDwhMeasStartEnds(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.MeasStartEnd> measStartEnds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessEnd", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessEndResponse")]
        void UpdateDwhProcessEnd(string loginKey, GalleVio.AzureDb.ProcessEnd processEnd);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessEnds", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessEndsResponse")]
        void UpdateDwhProcessEnds(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessEnd> processEnds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessPauses", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessPausesResponse")]
        void UpdateDwhProcessPauses(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessPause> processPauses);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessRecords", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessRecordsResponse")]
        void UpdateDwhProcessRecords(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessRecord> items);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessStart", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessStartResponse")]
        void UpdateDwhProcessStart(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessStart> start);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessStops", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhProcessStopsResponse")]
        void UpdateDwhProcessStops(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessStop> processStops);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhWeldingConditions", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateDwhWeldingConditionsResponse")]
        GalleVio.DbResult UpdateDwhWeldingConditions(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.WeldingCondition> conditions);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateEdgeDeviceMngInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateEdgeDeviceMngInfoResponse")]
        void UpdateEdgeDeviceMngInfo(string loginKey, GalleVio.RemoteSessionId id, System.Collections.Generic.List<GalleVio.EdgeDeviceMngInfo> mngInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateEnOceanSensor", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateEnOceanSensorResponse")]
        void UpdateEnOceanSensor(string loginKey, GalleVio.ServiceArgses.UpdateEnOceanSensorArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateExpendablePartsInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateExpendablePartsInfoResponse")]
        GalleVio.ServiceArgses.UpdateExpendablePartsInfoResult UpdateExpendablePartsInfo(string loginKey, GalleVio.ServiceArgses.UpdateExpendablePartsInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateFloorPlanInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateFloorPlanInfosResponse")]
        void UpdateFloorPlanInfos(string loginKey, System.Collections.Generic.List<GalleVio.FloorPlanInfo> infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateHighSpeedSamplingSettings", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateHighSpeedSamplingSettingsResponse")]
        void UpdateHighSpeedSamplingSettings(string loginKey, GalleVio.ServiceArgses.UpdateHighSamplingSettingArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateHobExpressionInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateHobExpressionInfosResponse")]
        GalleVio.ServiceArgses.UpdateHobExpressionInfosResult UpdateHobExpressionInfos(string loginKey, GalleVio.ServiceArgses.UpdateHobExpressionInfosArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateImageAiAlarmConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateImageAiAlarmConfigsResponse")]
        void UpdateImageAiAlarmConfigs(string loginKey, GalleVio.ServiceArgses.UpdateImageAiAlarmConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateInHouseAppInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateInHouseAppInfosResponse")]
        void UpdateInHouseAppInfos(string loginKey, System.Collections.Generic.List<GalleVio.InHouseAppInfo> newItemsList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateLatestHobCuttingConditions", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateLatestHobCuttingConditionsResponse")]
        void UpdateLatestHobCuttingConditions(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.LatestHobCuttingCondition> conditions);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateLogoUseCountries", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateLogoUseCountriesResponse")]
        void UpdateLogoUseCountries(string loginKey, System.Collections.Generic.List<GalleVio.LogoUseCountry> newItems);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMachineMakers", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMachineMakersResponse")]
        void UpdateMachineMakers(string loginKey, System.Collections.Generic.List<GalleVio.MachineMaker> data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMachinerySchedule", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMachineryScheduleResponse")]
        void UpdateMachinerySchedule(string loginKey, GalleVio.ServiceArgses.UpdateMachineryScheduleArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMaterialUsageList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMaterialUsageListResponse")]
        void UpdateMaterialUsageList(string loginKey, System.Collections.Generic.List<GalleVio.UserUsageMaterial> usageList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcAccident", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcAccidentResponse")]
        GalleVio.ServiceArgses.UpdateMcAccidentResult UpdateMcAccident(string loginKey, GalleVio.ServiceArgses.UpdateMcAccidentArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcAccident2Info", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcAccident2InfoResponse")]
        GalleVio.ServiceArgses.UpdateMcAccident2InfoResult UpdateMcAccident2Info(string loginKey, GalleVio.ServiceArgses.UpdateMcAccident2InfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcAccident2StaffList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcAccident2StaffListResponse")]
        void UpdateMcAccident2StaffList(string loginKey, GalleVio.ServiceArgses.UpdateMcAccident2StaffListArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcCutPathConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcCutPathConfigResponse")]
        void UpdateMcCutPathConfig(string loginKey, GalleVio.ServiceArgses.UpdateMcCutPathConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcIndicatorData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcIndicatorDataResponse")]
        void UpdateMcIndicatorData(string loginKey, GalleVio.ServiceArgses.UpdateMcIndicatorDataArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcIndicatorInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcIndicatorInfoResponse")]
        GalleVio.ServiceArgses.UpdateMcIndicatorInfoResult UpdateMcIndicatorInfo(string loginKey, GalleVio.ServiceArgses.UpdateMcIndicatorInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcListResponse")]
        void UpdateMcList(string loginKey, System.Collections.Generic.List<GalleVio.MachineInfoKey> mcInfos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcProcessModel", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcProcessModelResponse")]
        void UpdateMcProcessModel(string loginKey, System.Collections.Generic.List<GalleVio.McProcessModelInfo> newItems);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcProgramChangeInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcProgramChangeInfoResponse")]
        void UpdateMcProgramChangeInfo(string loginKey, GalleVio.ServiceArgses.UpdatePrgChangeArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcStrokes", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcStrokesResponse")]
        void UpdateMcStrokes(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.McStrokes> strokes);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcToolWearRate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateMcToolWearRateResponse")]
        void UpdateMcToolWearRate(string loginKey, GalleVio.ServiceArgses.UpdateMcToolWearRateArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateObjectAiLearnImageConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateObjectAiLearnImageConfigsResponse")]
        void UpdateObjectAiLearnImageConfigs(string loginKey, GalleVio.ServiceArgses.UpdateObjectAiLearnImageConfigsArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateObjectAiLearnProject", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateObjectAiLearnProjectResponse")]
        void UpdateObjectAiLearnProject(string loginKey, GalleVio.ServiceArgses.UpdateObjectAiLearnProjectArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateOperationRateThresholds", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateOperationRateThresholdsResponse")]
        void UpdateOperationRateThresholds(string loginKey, System.Collections.Generic.Dictionary<GalleVio.AzureDb.OperationRateValueType, GalleVio.OperationRates.OperationRateThreshold> thresholds);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdatePartsNoFormat", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdatePartsNoFormatResponse")]
        void UpdatePartsNoFormat(string loginKey, System.Collections.Generic.List<GalleVio.PartsNoFormat> data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdatePartsNumInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdatePartsNumInfoResponse")]
        void UpdatePartsNumInfo(string loginKey, System.Collections.Generic.List<GalleVio.ServiceArgses.UpdatePartsNumInfoArgs> args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdatePathWork3dInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdatePathWork3dInfoResponse")]
        void UpdatePathWork3dInfo(string loginKey, GalleVio.SqlServerModel.PathWork3DInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdatePcAuthentication", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdatePcAuthenticationResponse")]
        void UpdatePcAuthentication(string loginKey, GalleVio.PcAuthenticationInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdatePinLocation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdatePinLocationResponse")]
        bool UpdatePinLocation(string loginKey, string mcId, double longitude, double latitude);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateProductionPlans", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateProductionPlansResponse")]
        void UpdateProductionPlans(string loginKey, GalleVio.RemoteSessionId id, GalleVio.ProductionPlans.ProductionPlanList plans);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateProductionScheduleCsvInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateProductionScheduleCsvInfosResponse")]
        void UpdateProductionScheduleCsvInfos(string loginKey, System.Collections.Generic.List<GalleVio.ProductionScheduleCsvInfo> editedItemsList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateProgramEvaluationFeatureConfig", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateProgramEvaluationFeatureConfigResponse")]
        GalleVio.ProgramEvaluationFeatureConfig UpdateProgramEvaluationFeatureConfig(string loginKey, GalleVio.ServiceArgses.UpdateProgramEvaluationFeatureConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateResultCollectionInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateResultCollectionInfoResponse")]
        void UpdateResultCollectionInfo(string loginKey, GalleVio.ResultCollections.ResultCollectionInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateRoughCutTargetInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateRoughCutTargetInfosResponse")]
        GalleVio.ServiceArgses.UpdateRoughCutTargetInfosResult UpdateRoughCutTargetInfos(string loginKey, GalleVio.ServiceArgses.UpdateRoughCutTargetInfosArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateSensingToolSettings", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateSensingToolSettingsResponse")]
        void UpdateSensingToolSettings(string loginKey, GalleVio.ServiceArgses.UpdateSensingToolSettingArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateSpecificCutForceKcInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateSpecificCutForceKcInfosResponse")]
        GalleVio.ServiceArgses.UpdateSpecificCutForceKcInfosResult UpdateSpecificCutForceKcInfos(string loginKey, GalleVio.ServiceArgses.UpdateSpecificCutForceKcInfosArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateStandardCCApplyInfoList", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateStandardCCApplyInfoListResponse")]
        void UpdateStandardCCApplyInfoList(string loginKey, GalleVio.StandardCCApplyInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateStandardCuttingCondition", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateStandardCuttingConditionResponse")]
        void UpdateStandardCuttingCondition(string loginKey, GalleVio.RemoteSessionId id, GalleVio.StandardCuttingConditions.StandardCuttingConditionList conditionList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateTargetCutterTempInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateTargetCutterTempInfosResponse")]
        GalleVio.ServiceArgses.UpdateTargetCutterTempInfosResult UpdateTargetCutterTempInfos(string loginKey, GalleVio.ServiceArgses.UpdateTargetCutterTempInfosArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolCategory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolCategoryResponse")]
        void UpdateToolCategory(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolCategory> list);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolConsultingInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolConsultingInfoResponse")]
        GalleVio.ServiceArgses.UpdateToolConsultingInfoResult UpdateToolConsultingInfo(string loginKey, GalleVio.ServiceArgses.UpdateToolConsultingInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolConsultingRecipientInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolConsultingRecipientInfoResponse")]
        void UpdateToolConsultingRecipientInfo(string loginKey, string id, EvlaTix.KMLib.ToolConsultings.ToolConsultingRecipientInfo info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolManufacture", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolManufactureResponse")]
        void UpdateToolManufacture(string loginKey, System.Collections.Generic.List<GalleVio.ToolManufacture> list);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolSubCategory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolSubCategoryResponse")]
        void UpdateToolSubCategory(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubcategory> list);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolSubstrate", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolSubstrateResponse")]
        void UpdateToolSubstrate(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubstrate> list);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolWearConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolWearConfigsResponse")]
        void UpdateToolWearConfigs(string loginKey, GalleVio.ServiceArgses.UpdateToolWearConfigArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateTools", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateToolsResponse")]
        void UpdateTools(string loginKey, string mcId, System.Collections.Generic.List<GalleVio.AzureDb.LoggerTool> tools);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateTransferLinkInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateTransferLinkInfoResponse")]
        void UpdateTransferLinkInfo(string loginKey, GalleVio.ServiceArgses.UpdateTransferLinkInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateTransferState", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateTransferStateResponse")]
        void UpdateTransferState(string loginKey, GalleVio.ServiceArgses.UpdateTransferStateArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateVenderCodeInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateVenderCodeInfosResponse")]
        void UpdateVenderCodeInfos(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.VenderCodeInfo> newItemsList);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateVibrationAnalysisData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateVibrationAnalysisDataResponse")]
        void UpdateVibrationAnalysisData(string loginKey, GalleVio.ServiceArgses.UpdateVibrationAnalysisDataArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateViewerUsageHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateViewerUsageHistoryResponse")]
        void UpdateViewerUsageHistory(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ViewerUsageHistoryItem> items);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWebApiHistory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWebApiHistoryResponse")]
        void UpdateWebApiHistory(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.WebApiHistoryItem> items);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalAndonConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalAndonConfigsResponse")]
        void UpdateWelderAbnormalAndonConfigs(string loginKey, System.Collections.Generic.List<GalleVio.WelderAbnormalPreDetConfig> configs);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalDetData", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalDetDataResponse")]
        void UpdateWelderAbnormalDetData(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.WelderAbnormalDetData> data);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalDetExpInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalDetExpInfoResponse")]
        void UpdateWelderAbnormalDetExpInfo(string loginKey, GalleVio.WelderAbnormalDetExpInfo expInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalPreDetConfigs", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderAbnormalPreDetConfigsResponse")]
        void UpdateWelderAbnormalPreDetConfigs(string loginKey, System.Collections.Generic.List<GalleVio.WelderAbnormalPreDetConfig> configs);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderFeedLoadPreExpInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderFeedLoadPreExpInfoResponse")]
        void UpdateWelderFeedLoadPreExpInfo(string loginKey, GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo expInfo);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderInfos", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWelderInfosResponse")]
        void UpdateWelderInfos(string loginKey, System.Collections.Generic.List<GalleVio.MachineInfoKey> mcInfos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWorkMaterial", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWorkMaterialResponse")]
        void UpdateWorkMaterial(string loginKey, System.Collections.Generic.List<GalleVio.WorkMaterial> editedValue);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/UpdateWorkMaterialCategory", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/UpdateWorkMaterialCategoryResponse")]
        void UpdateWorkMaterialCategory(string loginKey, System.Collections.Generic.List<GalleVio.WorkMaterialCategory> editedValue);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WakeUpRemoteSupportForMyMc", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WakeUpRemoteSupportForMyMcResponse")]
        void WakeUpRemoteSupportForMyMc(string loginKey, GalleVio.RemoteSupportFunc.WakeUpRemoteSupportForMyMcArgs arg2);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteChipFragAutoTuneProgressInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteChipFragAutoTuneProgressInfoResponse")]
        void WriteChipFragAutoTuneProgressInfo(string loginKey, GalleVio.ServiceArgses.WriteChipFragAutoTuneProgressInfoArgs args);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteDbOperation", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteDbOperationResponse")]
        void WriteDbOperation(string loginKey, string machineId, int operation);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteDbOperationWithPcName", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteDbOperationWithPcNameResponse")]
        void WriteDbOperationWithPcName(string loginKey, string machineId, int operation, string pcName);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteDriverListFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteDriverListFileResponse")]
        void WriteDriverListFile(string loginKey, System.Collections.Generic.List<GalleVio.DriverInfo> infos);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteFilesRedirect", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteFilesRedirectResponse")]
        System.Collections.Generic.ICollection<GalleVio.ServerFileInfo> WriteFilesRedirect(string loginKey, System.Collections.Generic.List<GalleVio.ServerFileWriteData> fileDataList, bool redirect);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteFoaFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteFoaFileResponse")]
        GalleVio.ServerFileInfo WriteFoaFile(string loginKey, GalleVio.ServerFileWriteData writeData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteMachine3DDatas", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteMachine3DDatasResponse")]
        void WriteMachine3DDatas(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.Machine3DData> datas, GalleVio.ServerFileWriteData fileData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteOpcServerInstaller", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteOpcServerInstallerResponse")]
        void WriteOpcServerInstaller(string loginKey, byte[] bytes, string name);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WritePcOsInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WritePcOsInfoResponse")]
        void WritePcOsInfo(string loginKey, GalleVio.SqlServerModel.PcOsInfos info);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteToolManageFile", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteToolManageFileResponse")]
        bool WriteToolManageFile(string loginKey, string mcId, GalleVio.ServerFileWriteData fileData);
        [OperationContract(Action = "http://Ralvero.Valvario.KMS/IMainService/WriteUpdateInfo", ReplyAction = "http://Ralvero.Valvario.KMS/IMainService/WriteUpdateInfoResponse")]
        void WriteUpdateInfo(string loginKey, string softName, string softVer);
    }

    public interface IMainServiceChannel : IMainService, IClientChannel
    {
    }

    /// <summary>
    /// The binding is made in code (basic HTTP, HTTPS when the address asks for it, no message size limit), so no
    /// configuration file has to name the endpoint.
    /// </summary>
    public partial class MainServiceClient : ClientBase<IMainService>, IMainService, IFallbackMethods
    {
        public MainServiceClient(string endpointConfigurationName, string remoteAddress)
            : base(CreateBinding(remoteAddress), new EndpointAddress(remoteAddress))
        {
        }

        public MainServiceClient(Binding binding, EndpointAddress remoteAddress)
            : base(binding, remoteAddress)
        {
        }

        public static Binding CreateBinding(string remoteAddress)
        {
            var https = remoteAddress.StartsWith("https:", StringComparison.OrdinalIgnoreCase);
            var binding = new BasicHttpBinding(https ? BasicHttpSecurityMode.Transport : BasicHttpSecurityMode.None)
            {
                MaxReceivedMessageSize = int.MaxValue,
                MaxBufferSize = int.MaxValue,
                SendTimeout = TimeSpan.FromMinutes(10),
                ReceiveTimeout = TimeSpan.FromMinutes(10),
            };
            binding.ReaderQuotas = System.Xml.XmlDictionaryReaderQuotas.Max;
            return binding;
        }

        public GalleVio.ServiceArgses.AbortChipFragAutoTuneResult AbortChipFragAutoTune(string loginKey, GalleVio.ServiceArgses.AbortChipFragAutoTuneArgs args) => base.Channel.AbortChipFragAutoTune(loginKey, args);
        public void AcceptAdminAllDataShare(string loginKey, int id, string adminKey) => base.Channel.AcceptAdminAllDataShare(loginKey, id, adminKey);
        public void AcceptAdminDataAttribute(string loginKey, int id, string adminKey) => base.Channel.AcceptAdminDataAttribute(loginKey, id, adminKey);
        public void AcceptAllDataShare(string loginKey, int id, int userNo) => base.Channel.AcceptAllDataShare(loginKey, id, userNo);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.DetailDataForMaintenanceRequestData> AcceptAndGetDetailDataForMainte(string loginKey, GalleVio.ServiceArgses.DetailDataAcceptArgs data) => base.Channel.AcceptAndGetDetailDataForMainte(loginKey, data);
        public void AcceptDataAttribute(string loginKey, int id, int userNo) => base.Channel.AcceptDataAttribute(loginKey, id, userNo);
        public void AcceptMachineryShare(string loginKey, int id, int userNo) => base.Channel.AcceptMachineryShare(loginKey, id, userNo);
        public void AddAlarm(string loginKey, System.Collections.Generic.List<string> alarm) => base.Channel.AddAlarm(loginKey, alarm);
        public void AddAllDataShareInfo(string loginKey, string address2) => base.Channel.AddAllDataShareInfo(loginKey, address2);
        public void AddAllDataShareInfo2(string loginKey, string address2, GalleVio.ServiceArgses.DataShareReqInfoArgs addArgs) => base.Channel.AddAllDataShareInfo2(loginKey, address2, addArgs);
        public void AddChatMessage(string loginKey, GalleVio.ServiceArgses.AddChatMessageArgs args) => base.Channel.AddChatMessage(loginKey, args);
        public void AddCraneInspection(string loginKey, GalleVio.AzureDb.CraneInspection item) => base.Channel.AddCraneInspection(loginKey, item);
        public void AddCustomWorkMaterial(string loginKey, GalleVio.WorkMaterial material) => base.Channel.AddCustomWorkMaterial(loginKey, material);
        public void AddCuttingChipsChange(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.CuttingChipsChange> cuttingChipsChanges) => base.Channel.AddCuttingChipsChange(loginKey, cuttingChipsChanges);
        public void AddDataAttribute(string loginKey, GalleVio.SqlServerModel.DataAttributeInfo dataInfo) => base.Channel.AddDataAttribute(loginKey, dataInfo);
        public void AddHumanDetectVideo(string loginKey, GalleVio.ServiceArgses.AddHumanDetectVideoArgs args) => base.Channel.AddHumanDetectVideo(loginKey, args);
        public void AddKaizenConsiderResults(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.KaizenConsiderResult> results) => base.Channel.AddKaizenConsiderResults(loginKey, results);
        public void AddMailGroupInfo(string loginKey, GalleVio.SqlServerModel.MailGroupInfo groupInfo) => base.Channel.AddMailGroupInfo(loginKey, groupInfo);
        public void AddMailNotificationData(string loginKey, GalleVio.MailNotificationData data) => base.Channel.AddMailNotificationData(loginKey, data);
        public void AddMc2(string loginKey, GalleVio.MachineInfoKey mc) => base.Channel.AddMc2(loginKey, mc);
        public void AddMcAccident(string loginKey, GalleVio.AzureDb.McAccident accident) => base.Channel.AddMcAccident(loginKey, accident);
        public void AddMcAccidentDocument(string loginKey, GalleVio.ServiceArgses.AddMcAccidentDocumentArgs args) => base.Channel.AddMcAccidentDocument(loginKey, args);
        public void AddMcDocument(string loginKey, GalleVio.ServiceArgses.AddMcDocumentArgs args) => base.Channel.AddMcDocument(loginKey, args);
        public void AddMcIndicatorInfo(string loginKey, GalleVio.SqlServerModel.McIndicatorInfo indicatorInfo) => base.Channel.AddMcIndicatorInfo(loginKey, indicatorInfo);
        public void AddMcInspectionReport(string loginKey, GalleVio.ServiceArgses.AddMcInspectionReportArgs args) => base.Channel.AddMcInspectionReport(loginKey, args);
        public void AddMcMaintenanceDocument(string loginKey, GalleVio.ServiceArgses.AddMcMaintenanceDocumentArgs args) => base.Channel.AddMcMaintenanceDocument(loginKey, args);
        public void AddMcMaintenanceItem(string loginKey, GalleVio.SqlServerModel.McMaintenanceItem maintenanceItem) => base.Channel.AddMcMaintenanceItem(loginKey, maintenanceItem);
        public void AddMcProcessModelForLogger(string loginKey, System.Collections.Generic.List<GalleVio.McProcessModelInfo> list) => base.Channel.AddMcProcessModelForLogger(loginKey, list);
        public void AddNcPrgTransferData(string loginKey, GalleVio.SqlServerModel.NcPrgTransferInfo data, System.Collections.Generic.List<string> mainPrg, System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> subPrgs) => base.Channel.AddNcPrgTransferData(loginKey, data, mainPrg, subPrgs);
        public void AddObjectAiLearnImages(string loginKey, GalleVio.ServiceArgses.AddObjectAiLearnImagesArgs args) => base.Channel.AddObjectAiLearnImages(loginKey, args);
        public void AddObjectAiLearnProject(string loginKey, GalleVio.ServiceArgses.AddObjectAiLearnProjectArgs args) => base.Channel.AddObjectAiLearnProject(loginKey, args);
        public void AddOperationManual(string loginKey, GalleVio.OperationManual item) => base.Channel.AddOperationManual(loginKey, item);
        public void AddParts3DDatas(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> datas, GalleVio.ServerFileWriteData fileData) => base.Channel.AddParts3DDatas(loginKey, datas, fileData);
        public GalleVio.RemoteTaskId AddProductionScheduleCsv(string loginKey, GalleVio.ServiceArgses.ProductionScheduleCsvArgs args) => base.Channel.AddProductionScheduleCsv(loginKey, args);
        public void AddProductionVolumesForProcessEnd(string loginKey, System.Collections.Generic.List<GalleVio.ProductionVolumeForProcessEnd> productionVolumes) => base.Channel.AddProductionVolumesForProcessEnd(loginKey, productionVolumes);
        public void AddRunningTimeFromStop(string loginKey, System.Collections.Generic.List<GalleVio.RunningTimeFromStopInfo> runningTimes) => base.Channel.AddRunningTimeFromStop(loginKey, runningTimes);
        public void AddToolConsultingFile(string loginKey, GalleVio.ServiceArgses.AddToolConsultingFileArgs args) => base.Channel.AddToolConsultingFile(loginKey, args);
        public void AddUpdateValidList(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.AddUpdateValidList(loginKey, mcIds);
        public void AddUsageInfoAddress(string loginKey, string address) => base.Channel.AddUsageInfoAddress(loginKey, address);
        public void AggregateDailyData(string loginKey, GalleVio.AzureDb.AggregateType type, string mcId, System.DateTime start, System.DateTime end) => base.Channel.AggregateDailyData(loginKey, type, mcId, start, end);
        public void AggregateProcessStopDbs(string loginKey, GalleVio.ServiceArgses.AggProcessStopArgs args) => base.Channel.AggregateProcessStopDbs(loginKey, args);
        public void AgreeHumanDetectTerms(string loginKey, GalleVio.HumanDetectTermsAgreementInfo info) => base.Channel.AgreeHumanDetectTerms(loginKey, info);
        public void AgreeTerms(string loginKey, GalleVio.TermsAgreementInfo info) => base.Channel.AgreeTerms(loginKey, info);
        public void ApproveMailGroupEditRequest(string loginKey, string requestId) => base.Channel.ApproveMailGroupEditRequest(loginKey, requestId);
        public void ApprovePcAuthentication(string loginKey, string encryptedToken) => base.Channel.ApprovePcAuthentication(loginKey, encryptedToken);
        public void ApproveToolConsultingInfo(string loginKey, string token) => base.Channel.ApproveToolConsultingInfo(loginKey, token);
        public string AuthenticateLv1Pc(string loginKey, string pcKey) => base.Channel.AuthenticateLv1Pc(loginKey, pcKey);
        public string AuthenticateLv1PcByEdgeDeviceId(string loginKey, string edgeDeviceId) => base.Channel.AuthenticateLv1PcByEdgeDeviceId(loginKey, edgeDeviceId);
        public string AuthenticatePc(string loginKey, string pcToken, string pcKey) => base.Channel.AuthenticatePc(loginKey, pcToken, pcKey);
        public GalleVio.BeginEditingEdgeDeviceMngResult BeginEditEdgeDeviceMngInfo(string loginKey, GalleVio.ServiceArgses.EdgeDeviceMngBeginEditArgs args) => base.Channel.BeginEditEdgeDeviceMngInfo(loginKey, args);
        public GalleVio.StandardCuttingConditions.BeginEditingStandardCCResult BeginEditingStandardCuttingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.StandardCuttingConditionSearchArgs config) => base.Channel.BeginEditingStandardCuttingCondition(loginKey, config);
        public GalleVio.ServiceArgses.BeginEditingProductionPlanResult BeginProductionPlanEditing(string loginKey, GalleVio.ProductionPlans.ProductionPlanSearchConfig config) => base.Channel.BeginProductionPlanEditing(loginKey, config);
        public void CancelAiLearning(string loginKey, GalleVio.Ai.LearningResultKey key) => base.Channel.CancelAiLearning(loginKey, key);
        public void CancelBatch(string loginKey, GalleVio.RemoteBatchId id) => base.Channel.CancelBatch(loginKey, id);
        public void CancelImageAiLearning(string loginKey, string id) => base.Channel.CancelImageAiLearning(loginKey, id);
        public void CancelObjectAiLearning(string loginKey, string projectId) => base.Channel.CancelObjectAiLearning(loginKey, projectId);
        public void CancelRemoteTask(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.CancelRemoteTask(loginKey, id);
        public GalleVio.ServiceArgses.CheckExpendablePartsInfoEditedDateResult CheckExpendablePartsInfoEditedDate(string loginKey, GalleVio.ServiceArgses.CheckExpendablePartsInfoEditedDateArgs args) => base.Channel.CheckExpendablePartsInfoEditedDate(loginKey, args);
        public GalleVio.ServiceArgses.CheckMailGroupEditRequestSrcStatusResult CheckMailGroupEditRequestSrcStatus(string loginKey, string requestId) => base.Channel.CheckMailGroupEditRequestSrcStatus(loginKey, requestId);
        public bool CheckMcAddable(string loginKey) => base.Channel.CheckMcAddable(loginKey);
        public void ClearUpdateInfo(string loginKey, string softName) => base.Channel.ClearUpdateInfo(loginKey, softName);
        public System.Collections.Generic.List<GalleVio.ServerFileCompareAndReadData> CompareAndReadFiles(string loginKey, System.Collections.Generic.List<GalleVio.ClientFileInfo> fileInfos, bool isRedirect) => base.Channel.CompareAndReadFiles(loginKey, fileInfos, isRedirect);
        public GalleVio.TimeBasedMaintenance.McInspectionCompleteResult CompleteMcInspection(string loginKey, GalleVio.AzureDb.McInspection inspection) => base.Channel.CompleteMcInspection(loginKey, inspection);
        public bool ContainsWindowsUpdateValidList(string loginKey, string mcId) => base.Channel.ContainsWindowsUpdateValidList(loginKey, mcId);
        public bool ContainsWindowsUpdateValidListRedirect(string loginKey, string mcId, bool isInternal) => base.Channel.ContainsWindowsUpdateValidListRedirect(loginKey, mcId, isInternal);
        public void CopyToolFile(string loginKey, string srcMcId, string destMcId) => base.Channel.CopyToolFile(loginKey, srcMcId, destMcId);
        public void CreateAndSendReport(string loginKey, System.Collections.Generic.Dictionary<GalleVio.ReportSendInfoKey, System.Collections.Generic.List<string>> factoryMcids, System.DateTime targetDate, System.Collections.Generic.List<string> addresses) => base.Channel.CreateAndSendReport(loginKey, factoryMcids, targetDate, addresses);
        public string CreateProductionPlanId(string loginKey, GalleVio.RemoteSessionId id, System.DateTime date) => base.Channel.CreateProductionPlanId(loginKey, id, date);
        public void DeapprovePcAuthentication(string loginKey, System.Collections.Generic.List<string> pcAuthenticationKeys) => base.Channel.DeapprovePcAuthentication(loginKey, pcAuthenticationKeys);
        public void DeleteAbnormalChipFragPrgInfoDbs(string loginKey, GalleVio.ServiceArgses.DeleteAbnormalChipFragArgs args) => base.Channel.DeleteAbnormalChipFragPrgInfoDbs(loginKey, args);
        public void DeleteAiChatHistory(string loginKey, System.Collections.Generic.List<string> ids) => base.Channel.DeleteAiChatHistory(loginKey, ids);
        public void DeleteAiLearningResults(string loginKey, System.Collections.Generic.List<GalleVio.Ai.LearningResultKey> keys) => base.Channel.DeleteAiLearningResults(loginKey, keys);
        public void DeleteAiMultiAutoLearning(string loginKey, string id) => base.Channel.DeleteAiMultiAutoLearning(loginKey, id);
        public void DeleteAllDataShareInfo(string loginKey, GalleVio.SqlServerModel.AllDataShareInfo deleteInfo) => base.Channel.DeleteAllDataShareInfo(loginKey, deleteInfo);
        public void DeleteChatThreads(string loginKey, System.Collections.Generic.List<string> threadIds) => base.Channel.DeleteChatThreads(loginKey, threadIds);
        public void DeleteChipDetectionConfigs(string loginKey, GalleVio.ServiceArgses.DeleteChipDetectionConfigArgs args) => base.Channel.DeleteChipDetectionConfigs(loginKey, args);
        public void DeleteCycleTimeData(string loginKey, GalleVio.ServiceArgses.DeleteCycleTimeAnalysisDataArgs args) => base.Channel.DeleteCycleTimeData(loginKey, args);
        public void DeleteDataAttribute(string loginKey, GalleVio.SqlServerModel.DataAttributeInfo dataInfo) => base.Channel.DeleteDataAttribute(loginKey, dataInfo);
        public void DeleteDataShare(string loginKey, int deleteId) => base.Channel.DeleteDataShare(loginKey, deleteId);
        public GalleVio.RemoteTaskId DeleteDuplicateDbData(string loginKey, GalleVio.DuplicateDeleteCondition cond) => base.Channel.DeleteDuplicateDbData(loginKey, cond);
        public void DeleteEdgeDeviceInfo(string loginKey, GalleVio.ServiceArgses.EdgeDeviceDeleteArgs args) => base.Channel.DeleteEdgeDeviceInfo(loginKey, args);
        public void DeleteEdgeDeviceMngInfo(string loginKey, GalleVio.RemoteSessionId id, System.Collections.Generic.List<GalleVio.EdgeDeviceMngInfo> mngInfo) => base.Channel.DeleteEdgeDeviceMngInfo(loginKey, id, mngInfo);
        public GalleVio.ServiceArgses.DeleteExpendablePartsInfoResult DeleteExpendablePartsInfo(string loginKey, GalleVio.ServiceArgses.DeleteExpendablePartsInfoArgs args) => base.Channel.DeleteExpendablePartsInfo(loginKey, args);
        public void DeleteFloorPlanInfos(string loginKey, System.Collections.Generic.List<string> ids) => base.Channel.DeleteFloorPlanInfos(loginKey, ids);
        public void DeleteHighSpeedSamplingSettings(string loginKey, GalleVio.ServiceArgses.DeleteHighSpeedSamplingSettingArgs args) => base.Channel.DeleteHighSpeedSamplingSettings(loginKey, args);
        public void DeleteImageAiAlarmConfigs(string loginKey, GalleVio.ServiceArgses.DeleteImageAiAlarmConfigArgs args) => base.Channel.DeleteImageAiAlarmConfigs(loginKey, args);
        public void DeleteMachine(string loginKey, string mcId) => base.Channel.DeleteMachine(loginKey, mcId);
        public void DeleteMachineryShare(string loginKey, GalleVio.MachineryShareInfo info) => base.Channel.DeleteMachineryShare(loginKey, info);
        public void DeleteMailNotificationData(string loginKey, GalleVio.MailNotificationData data) => base.Channel.DeleteMailNotificationData(loginKey, data);
        public void DeleteMcAccident2StaffList(string loginKey, GalleVio.ServiceArgses.DeleteMcAccident2StaffListArgs args) => base.Channel.DeleteMcAccident2StaffList(loginKey, args);
        public void DeleteMcAccidentDocument(string loginKey, GalleVio.ServiceArgses.DeleteMcAccidentDocumentArgs args) => base.Channel.DeleteMcAccidentDocument(loginKey, args);
        public GalleVio.ServiceArgses.DeleteMcIndicatorInfoResult DeleteMcIndicatorInfo(string loginKey, GalleVio.ServiceArgses.DeleteMcIndicatorInfoArgs args) => base.Channel.DeleteMcIndicatorInfo(loginKey, args);
        public void DeleteMcInspectionReport(string loginKey, string reportId) => base.Channel.DeleteMcInspectionReport(loginKey, reportId);
        public void DeleteMcMaintenanceDocument(string loginKey, string documentId) => base.Channel.DeleteMcMaintenanceDocument(loginKey, documentId);
        public void DeleteMcPosition(string loginKey, string mcId) => base.Channel.DeleteMcPosition(loginKey, mcId);
        public void DeleteMcProcess(string loginKey, GalleVio.DeleteProcessType type, string mcId) => base.Channel.DeleteMcProcess(loginKey, type, mcId);
        public void DeleteMcProcessWithSpan(string loginKey, GalleVio.DeleteProcessType type, string mcId, System.DateTime start, System.DateTime end) => base.Channel.DeleteMcProcessWithSpan(loginKey, type, mcId, start, end);
        public GalleVio.RemoteTaskId DeleteNotExistMcData(string loginKey, GalleVio.AzureDb.MessageType type) => base.Channel.DeleteNotExistMcData(loginKey, type);
        public void DeleteObjectAiLearnImages(string loginKey, GalleVio.ServiceArgses.DeleteObjectAiLearnImagesArgs args) => base.Channel.DeleteObjectAiLearnImages(loginKey, args);
        public void DeleteObjectAiLearnProject(string loginKey, GalleVio.ServiceArgses.DeleteObjectAiLearnProjectArgs args) => base.Channel.DeleteObjectAiLearnProject(loginKey, args);
        public void DeleteOpcServerEditedConfig(string loginKey, string mcId) => base.Channel.DeleteOpcServerEditedConfig(loginKey, mcId);
        public void DeleteOperationManuals(string loginKey, System.Collections.Generic.List<string> itemIds) => base.Channel.DeleteOperationManuals(loginKey, itemIds);
        public void DeleteParts3DData(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> deleteData) => base.Channel.DeleteParts3DData(loginKey, deleteData);
        public void DeletePartsNoFormat(string loginKey, System.Collections.Generic.List<GalleVio.PartsNoFormat> deleteData) => base.Channel.DeletePartsNoFormat(loginKey, deleteData);
        public void DeletePartsNum(string loginKey, string partsNum) => base.Channel.DeletePartsNum(loginKey, partsNum);
        public void DeletePartsNumByUserNames(string loginKey, System.Collections.Generic.List<string> userNames) => base.Channel.DeletePartsNumByUserNames(loginKey, userNames);
        public void DeletePartsNumItem(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> partsNumsList) => base.Channel.DeletePartsNumItem(loginKey, partsNumsList);
        public void DeleteProductionScheduleCsvInfos(string loginKey, System.Collections.Generic.List<GalleVio.ProductionScheduleCsvInfo> deleteItemsList) => base.Channel.DeleteProductionScheduleCsvInfos(loginKey, deleteItemsList);
        public void DeleteSensingToolSettings(string loginKey, GalleVio.ServiceArgses.DeleteSensingToolSettingArgs args) => base.Channel.DeleteSensingToolSettings(loginKey, args);
        public string DeleteSoftUpdateFolder(string loginKey, EvlaTix.KMLib.SoftType type, bool isPre) => base.Channel.DeleteSoftUpdateFolder(loginKey, type, isPre);
        public void DeleteToolConfigChangeInfo(string loginKey, GalleVio.ServiceArgses.DeleteToolConfigChangeInfoArgs args) => base.Channel.DeleteToolConfigChangeInfo(loginKey, args);
        public void DeleteToolConsultingInfo(string loginKey, string id) => base.Channel.DeleteToolConsultingInfo(loginKey, id);
        public void DeleteToolManageFile(string loginKey, string mcId) => base.Channel.DeleteToolManageFile(loginKey, mcId);
        public void DeleteToolWearConfigs(string loginKey, GalleVio.ServiceArgses.DeleteToolWearConfigArgs args) => base.Channel.DeleteToolWearConfigs(loginKey, args);
        public void DeleteTransferLinkInfo(string loginKey, GalleVio.ServiceArgses.DeleteTransferLinkInfoArgs args) => base.Channel.DeleteTransferLinkInfo(loginKey, args);
        public void DeleteUserInfo(string loginKey, System.Collections.Generic.List<string> authKey) => base.Channel.DeleteUserInfo(loginKey, authKey);
        public void DeleteUserInfoViewer(string loginKey) => base.Channel.DeleteUserInfoViewer(loginKey);
        public void DeleteWelderAbnormalDetExpInfo(string loginKey, GalleVio.WelderAbnormalDetExpInfo expInfo) => base.Channel.DeleteWelderAbnormalDetExpInfo(loginKey, expInfo);
        public void DeleteWelderFeedLoadPreExpInfo(string loginKey, GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo expInfo) => base.Channel.DeleteWelderFeedLoadPreExpInfo(loginKey, expInfo);
        public void DeleteWorkerId(string loginKey, System.DateTime begin, System.DateTime end, string workerId) => base.Channel.DeleteWorkerId(loginKey, begin, end, workerId);
        public void DeleteWorkerIdByUserName(string loginKey, System.DateTime begin, System.DateTime end, string workerId, string userName) => base.Channel.DeleteWorkerIdByUserName(loginKey, begin, end, workerId, userName);
        public System.Collections.Generic.List<GalleVio.ServerFileReadData2> Download3DDataFiles(string loginKey, string partsNum, System.Collections.Generic.List<string> fileList) => base.Channel.Download3DDataFiles(loginKey, partsNum, fileList);
        public GalleVio.ServerFileReadData2 DownloadMachine3DFile(string loginKey, GalleVio.SqlServerModel.Machine3DData data) => base.Channel.DownloadMachine3DFile(loginKey, data);
        public void EditAccountAttribute(string loginKey, System.Collections.Generic.List<GalleVio.AdminInfo> infoList) => base.Channel.EditAccountAttribute(loginKey, infoList);
        public void EditDataShareInfo(string loginKey, GalleVio.SqlServerModel.ShareAttributeInfo editInfo) => base.Channel.EditDataShareInfo(loginKey, editInfo);
        public void EditMailNotificationData(string loginKey, GalleVio.MailNotificationData data) => base.Channel.EditMailNotificationData(loginKey, data);
        public void EditNcPrgTransferData(string loginKey, GalleVio.SqlServerModel.NcPrgTransferInfo data) => base.Channel.EditNcPrgTransferData(loginKey, data);
        public void EditOrDeleteMailGroupInfo(string loginKey, GalleVio.SqlServerModel.MailGroupEditRequest request) => base.Channel.EditOrDeleteMailGroupInfo(loginKey, request);
        public void EditParts3DDatas(string loginKey, GalleVio.SqlServerModel.Parts3DData data, GalleVio.ServerFileWriteData fileData) => base.Channel.EditParts3DDatas(loginKey, data, fileData);
        public void EditUsageInfoSendInfo(string loginKey, GalleVio.SqlServerModel.UsageMailSendInfo info) => base.Channel.EditUsageInfoSendInfo(loginKey, info);
        public void EndSession(string loginKey, GalleVio.RemoteSessionId id) => base.Channel.EndSession(loginKey, id);
        public void EndToolManageLock(string loginKey, string mcId) => base.Channel.EndToolManageLock(loginKey, mcId);
        public bool EndToolManageLock2(string loginKey, GalleVio.ToolManageLockInfo lockInfo) => base.Channel.EndToolManageLock2(loginKey, lockInfo);
        public System.Collections.Generic.Dictionary<string, bool> ExistsQualityDatas(string loginKey, System.Collections.Generic.List<string> roots) => base.Channel.ExistsQualityDatas(loginKey, roots);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> Get3DPartsDataListByPartsNums(string loginKey, System.Collections.Generic.List<string> partsNums) => base.Channel.Get3DPartsDataListByPartsNums(loginKey, partsNums);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.Parts3DData> Get3DPartsDataListWithAttribute(string loginKey, System.Collections.Generic.List<string> partsNums, System.Collections.Generic.List<int> attIds) => base.Channel.Get3DPartsDataListWithAttribute(loginKey, partsNums, attIds);
        public System.Collections.Generic.List<GalleVio.AdminInfo> GetAccessibleUsers(string loginKey) => base.Channel.GetAccessibleUsers(loginKey);
        public GalleVio.SearchResult<GalleVio.AggDailyOperationRate> GetAggregatedDailyOperationRate(string loginKey, GalleVio.AzureDb.SearchConditions.AggregateSearchCondition condition) => base.Channel.GetAggregatedDailyOperationRate(loginKey, condition);
        public GalleVio.AiAbnormalityTrendConfig GetAiAbnormalityTrendConfig(string loginKey) => base.Channel.GetAiAbnormalityTrendConfig(loginKey);
        public GalleVio.AutoLearningConfig GetAiAutoLearningConfig(string loginKey, string mcId) => base.Channel.GetAiAutoLearningConfig(loginKey, mcId);
        public GalleVio.AutoLearningInfo GetAiAutoLearningInfo(string loginKey, string mcId) => base.Channel.GetAiAutoLearningInfo(loginKey, mcId);
        public GalleVio.AiAutoRecreateConfig GetAiAutoRecreateConfig(string loginKey) => base.Channel.GetAiAutoRecreateConfig(loginKey);
        public string GetAiComputeName(string loginKey, GalleVio.ServiceArgses.GetAiComputeNameArgs args) => base.Channel.GetAiComputeName(loginKey, args);
        public System.Collections.Generic.List<string> GetAiComputeNames(string loginKey) => base.Channel.GetAiComputeNames(loginKey);
        public GalleVio.LearningModelInfo GetAiLearningModelInfo(string loginKey, GalleVio.Ai.LearningResultKey key) => base.Channel.GetAiLearningModelInfo(loginKey, key);
        public GalleVio.Ai.LearningResult GetAiLearningResult(string loginKey, GalleVio.Ai.LearningResultKey key) => base.Channel.GetAiLearningResult(loginKey, key);
        public System.Collections.Generic.List<GalleVio.Ai.LearningResultInfo> GetAiLearningResultInfos(string loginKey) => base.Channel.GetAiLearningResultInfos(loginKey);
        public System.Collections.Generic.List<Ralvero.Valvario.KMS.LinqToSql.AiMultiAutoLearning> GetAiMultiAutoLearnings(string loginKey) => base.Channel.GetAiMultiAutoLearnings(loginKey);
        public System.Collections.Generic.List<string> GetAiProgramNames(string loginKey) => base.Channel.GetAiProgramNames(loginKey);
        public GalleVio.ServiceArgses.GetAiStatesResult GetAiStates(string loginKey, GalleVio.ServiceArgses.GetAiStatesArgs args) => base.Channel.GetAiStates(loginKey, args);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.Dictionary<string, double>> GetAlarmDuration(string loginKey, System.Collections.Generic.List<string> mcIds, System.DateTime start, System.DateTime end) => base.Channel.GetAlarmDuration(loginKey, mcIds, start, end);
        public System.Collections.Generic.Dictionary<string, double> GetAlarmDurationFor2A(string loginKey, System.Collections.Generic.List<string> mcIds, System.DateTime start, System.DateTime end) => base.Channel.GetAlarmDurationFor2A(loginKey, mcIds, start, end);
        public System.Collections.Generic.List<GalleVio.AlarmInfo> GetAlarmInfoWithLang(string loginKey, string idfv, System.Collections.Generic.List<string> mcids, string langStr) => base.Channel.GetAlarmInfoWithLang(loginKey, idfv, mcids, langStr);
        public GalleVio.NotificationSetting GetAlarmNotificationSetting(string loginKey, string idfv, string mcid) => base.Channel.GetAlarmNotificationSetting(loginKey, idfv, mcid);
        public System.Collections.Generic.List<GalleVio.ChipDischargeExpressionInfo> GetAllChipDischargeExpressionInfos(string loginKey) => base.Channel.GetAllChipDischargeExpressionInfos(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.DataAttributeInfo> GetAllDataAttributeInfos(string loginKey) => base.Channel.GetAllDataAttributeInfos(loginKey);
        public GalleVio.SqlServerModel.AllDataShareInfo GetAllDataShareInfo(string loginKey, int id) => base.Channel.GetAllDataShareInfo(loginKey, id);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.AllDataShareInfo> GetAllDataShareList(string loginKey) => base.Channel.GetAllDataShareList(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.HobExpressionInfo> GetAllHobExpressionInfos(string loginKey) => base.Channel.GetAllHobExpressionInfos(loginKey);
        public System.Collections.Generic.List<GalleVio.LoggerDeviceManagementInfo> GetAllLoggerEdgeDeviceInfo(string loginKey) => base.Channel.GetAllLoggerEdgeDeviceInfo(loginKey);
        public System.Collections.Generic.List<GalleVio.MachineryShareInfo> GetAllMachineryShareInfo(string loginKey) => base.Channel.GetAllMachineryShareInfo(loginKey);
        public System.Collections.Generic.List<GalleVio.MailNotificationData> GetAllMailNotificationDatas(string loginKey) => base.Channel.GetAllMailNotificationDatas(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.McAccident2StaffList> GetAllMcAccident2StaffList(string loginKey) => base.Channel.GetAllMcAccident2StaffList(loginKey);
        public System.Collections.Generic.List<GalleVio.PcAuthenticationInfo> GetAllPcAuthenticationList(string loginKey) => base.Channel.GetAllPcAuthenticationList(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.RoughCutTargetInfo> GetAllRoughCutTargetInfos(string loginKey) => base.Channel.GetAllRoughCutTargetInfos(loginKey);
        public System.Collections.Generic.List<GalleVio.SpecificCutForceKcInfo> GetAllSpecificCutForceKcInfos(string loginKey) => base.Channel.GetAllSpecificCutForceKcInfos(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.TargetCutterTempInfo> GetAllTargetCutterTempInfos(string loginKey) => base.Channel.GetAllTargetCutterTempInfos(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.AllDataShareInfo> GetAllUserAllDataShareList(string loginKey) => base.Channel.GetAllUserAllDataShareList(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ShareAttributeInfo> GetAllUserDataShareList(string loginKey) => base.Channel.GetAllUserDataShareList(loginKey);
        public System.Collections.Generic.List<GalleVio.WorkMaterialCategory> GetAllWorkCategory(string loginKey) => base.Channel.GetAllWorkCategory(loginKey);
        public System.Collections.Generic.List<GalleVio.WorkMaterial> GetAllWorkMaterial(string loginKey) => base.Channel.GetAllWorkMaterial(loginKey);
        public System.Collections.Generic.List<GalleVio.WorkerWorkTimes> GetAllWorkTimes(string loginKey, GalleVio.ServiceArgses.GetAllWorkTimesArgs args) => base.Channel.GetAllWorkTimes(loginKey, args);
        public System.Collections.Generic.List<GalleVio.AppManual> GetAppManuals(string loginKey) => base.Channel.GetAppManuals(loginKey);
        public GalleVio.EventHubInfo GetAtcEventHubInfo(string loginKey) => base.Channel.GetAtcEventHubInfo(loginKey);
        public System.Collections.Generic.List<string> GetAuthorizedDomainList(string loginKey) => base.Channel.GetAuthorizedDomainList(loginKey);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.ServerFileInfo>> GetBackupDataList(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetBackupDataList(loginKey, mcIds);
        public GalleVio.RemoteBatchState GetBatchState(string loginKey, GalleVio.RemoteBatchId id) => base.Channel.GetBatchState(loginKey, id);
        public GalleVio.BbsInfo GetBbsInfo(string loginKey) => base.Channel.GetBbsInfo(loginKey);
        public System.Collections.Generic.List<GalleVio.BbsPost> GetBbsPostHistories(string loginKey, System.DateTimeOffset date) => base.Channel.GetBbsPostHistories(loginKey, date);
        public System.Collections.Generic.List<GalleVio.BudgetInformation> GetBudgetInformation(string loginKey, string mcId) => base.Channel.GetBudgetInformation(loginKey, mcId);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.BudgetInformation>> GetBudgetInformations(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetBudgetInformations(loginKey, mcIds);
        public System.Collections.Generic.List<byte[]> GetCallbackNotifications2(string loginKey, GalleVio.GetCallbackNotificationsArgs args) => base.Channel.GetCallbackNotifications2(loginKey, args);
        public byte[] GetChatAttachment(string loginKey, GalleVio.ServiceArgses.GetChatAttachmentArgs args) => base.Channel.GetChatAttachment(loginKey, args);
        public GalleVio.ServiceArgses.GetChatMessagesResult GetChatMessages(string loginKey, string threadId) => base.Channel.GetChatMessages(loginKey, threadId);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ChatThread> GetChatThreads(string loginKey) => base.Channel.GetChatThreads(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ChipDetectionConfig> GetChipDetectionConfigs(string loginKey, GalleVio.ServiceArgses.GetChipDetectionConfigArgs args) => base.Channel.GetChipDetectionConfigs(loginKey, args);
        public GalleVio.ChipFragAutoTuneProgressInfo GetChipFragAutoTuneProgressInfo(string loginKey, string id) => base.Channel.GetChipFragAutoTuneProgressInfo(loginKey, id);
        public GalleVio.ServiceArgses.GetConsumableResult GetConsumable(string loginKey, GalleVio.ServiceArgses.GetConsumableArgs arg2) => base.Channel.GetConsumable(loginKey, arg2);
        public GalleVio.ServiceArgses.GetConsumableResetImageResult GetConsumableResetImage(string loginKey, GalleVio.ServiceArgses.GetConsumableResetImageArgs args) => base.Channel.GetConsumableResetImage(loginKey, args);
        public System.Collections.Generic.Dictionary<string, int> GetCurrentElapsedTimes(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetCurrentElapsedTimes(loginKey, mcIds);
        public System.Collections.Generic.List<EvlaTix.KMLib.Work.CutResultTrendInfo> GetCutResultTrendInfos(string loginKey, GalleVio.ServiceArgses.GetCutResultTrendInfosArgs args) => base.Channel.GetCutResultTrendInfos(loginKey, args);
        public GalleVio.CuttingToolCatalogInfo GetCuttingToolCatalogInfo(string loginKey) => base.Channel.GetCuttingToolCatalogInfo(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.DataAttributeInfo> GetDataAttributeInfos(string loginKey) => base.Channel.GetDataAttributeInfos(loginKey);
        public GalleVio.DataDisclosureInfosToMaker GetDataDisclosuresToMachineMaker(string loginKey) => base.Channel.GetDataDisclosuresToMachineMaker(loginKey);
        public GalleVio.DataDisclosureInfosToMaker GetDataDisclosuresToToolMaker(string loginKey) => base.Channel.GetDataDisclosuresToToolMaker(loginKey);
        public GalleVio.SqlServerModel.ShareAttributeInfo GetDataShareInfo(string loginKey, int id) => base.Channel.GetDataShareInfo(loginKey, id);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ShareAttributeInfo> GetDataShareList(string loginKey) => base.Channel.GetDataShareList(loginKey);
        public string GetDbMasterId(string loginKey) => base.Channel.GetDbMasterId(loginKey);
        public System.Collections.Generic.List<GalleVio.WorkMaterial> GetDbWorkMaterials(string loginKey) => base.Channel.GetDbWorkMaterials(loginKey);
        public System.IO.Stream GetDebugActionStream(string loginKey, string actionKey, System.Collections.Generic.List<object> args) => base.Channel.GetDebugActionStream(loginKey, actionKey, args);
        public System.Collections.Generic.List<string> GetDirectories(string loginKey, string path, string searchPtn, bool isRedirect) => base.Channel.GetDirectories(loginKey, path, searchPtn, isRedirect);
        public System.Collections.Generic.List<string> GetDisableAppMenuIds2(string loginKey, System.Collections.Generic.List<string> menuIds) => base.Channel.GetDisableAppMenuIds2(loginKey, menuIds);
        public System.Collections.Generic.ICollection<GalleVio.DriveInfo> GetDriveInfo(string loginKey) => base.Channel.GetDriveInfo(loginKey);
        public GalleVio.ServiceArgses.GetEdgeDeviceFirstImagesResult GetEdgeDeviceFirstImages(string loginKey, GalleVio.ServiceArgses.GetEdgeDeviceFirstImagesArgs args) => base.Channel.GetEdgeDeviceFirstImages(loginKey, args);
        public GalleVio.ServiceArgses.GetEdgeDeviceImagesResult GetEdgeDeviceImages(string loginKey, GalleVio.ServiceArgses.GetEdgeDeviceImagesArgs args) => base.Channel.GetEdgeDeviceImages(loginKey, args);
        public System.Collections.Generic.Dictionary<string, Ralvero.Common.UI.LatLng> GetEdgeDeviceLocations(string loginKey, System.Collections.Generic.List<string> ids) => base.Channel.GetEdgeDeviceLocations(loginKey, ids);
        public System.Collections.Generic.List<GalleVio.EdgeDeviceMngInfo> GetEdgeDeviceMngInfoList(string loginKey) => base.Channel.GetEdgeDeviceMngInfoList(loginKey);
        public System.Collections.Generic.List<string> GetEdgeDeviceNameList(string loginKey) => base.Channel.GetEdgeDeviceNameList(loginKey);
        public GalleVio.AdminInfo GetEditAdmin(string loginKey) => base.Channel.GetEditAdmin(loginKey);
        public System.Collections.Generic.List<GalleVio.AdminInfo> GetEditAdminList(string loginKey) => base.Channel.GetEditAdminList(loginKey);
        public System.Collections.Generic.List<GalleVio.AppMenu> GetEditAppMenus2(string loginKey, GalleVio.ServiceArgses.GetEditAppMenusArgs args) => base.Channel.GetEditAppMenus2(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.LoggerOption> GetEditLoggerOptions(string loginKey) => base.Channel.GetEditLoggerOptions(loginKey);
        public System.Collections.Generic.List<GalleVio.MachineMajorTypeSupport> GetEditMachineMajorTypeSupports(string loginKey) => base.Channel.GetEditMachineMajorTypeSupports(loginKey);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> GetEditMcList(string loginKey) => base.Channel.GetEditMcList(loginKey);
        public System.Collections.Generic.Dictionary<int, string> GetEditMcTypeList(string loginKey) => base.Channel.GetEditMcTypeList(loginKey);
        public System.Collections.Generic.List<GalleVio.PcAuthenticationInfo> GetEditPcAuthenticationList(string loginKey) => base.Channel.GetEditPcAuthenticationList(loginKey);
        public System.Collections.Generic.Dictionary<int, string> GetEditToolTypeList(string loginKey) => base.Channel.GetEditToolTypeList(loginKey);
        public System.Collections.Generic.Dictionary<string, int> GetElapsedTimes(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetElapsedTimes(loginKey, mcIds);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.EnOceanSensorInfo> GetEnOceanSensorInfos(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetEnOceanSensorInfos(loginKey, mcIds);
        public System.Collections.Generic.Dictionary<string, Ralvero.Common.UI.LatLng> GetEnOceanSensorLocations(string loginKey, System.Collections.Generic.List<string> ids) => base.Channel.GetEnOceanSensorLocations(loginKey, ids);
        public bool GetEventHubEnabled(string loginKey) => base.Channel.GetEventHubEnabled(loginKey);
        public System.Collections.Generic.List<byte> GetExpendablePartsSpecPdfFile(string loginKey, GalleVio.ServiceArgses.GetExpendablePartsSpecPdfFileArgs args) => base.Channel.GetExpendablePartsSpecPdfFile(loginKey, args);
        public System.Collections.Generic.List<GalleVio.AzureDb.Aggregate> GetFactoryComparisonData(string loginKey, GalleVio.FactoryComparison.SearchCondition cond) => base.Channel.GetFactoryComparisonData(loginKey, cond);
        public System.Collections.Generic.ICollection<GalleVio.ServerFileInfo> GetFileInfos(string loginKey, System.Collections.Generic.List<string> paths, bool isRedirect) => base.Channel.GetFileInfos(loginKey, paths, isRedirect);
        public System.Collections.Generic.List<GalleVio.FloorPlanInfo> GetFloorPlanInfos(string loginKey, bool withAccessableUser, System.Collections.Generic.List<Ralvero.Common.UI.LatLng> latlngs) => base.Channel.GetFloorPlanInfos(loginKey, withAccessableUser, latlngs);
        public System.Collections.Generic.List<System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.ProcessTrend>>> GetHighSamplingTrends(string loginKey, GalleVio.ServiceArgses.GetHighSamplingTrendsArgs args) => base.Channel.GetHighSamplingTrends(loginKey, args);
        public GalleVio.ServiceArgses.GetHumanDetectVideoResult GetHumanDetectVideo(string loginKey, GalleVio.ServiceArgses.GetHumanDetectVideoArgs args) => base.Channel.GetHumanDetectVideo(loginKey, args);
        public GalleVio.ServiceArgses.GetIImageJudgeConfigsResult GetIImageJudgeConfigs(string loginKey, GalleVio.ServiceArgses.GetIImageJudgeConfigsArgs args) => base.Channel.GetIImageJudgeConfigs(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ImageAiAlarmConfig> GetImageAiAlarmConfigs(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmConfigArgs args) => base.Channel.GetImageAiAlarmConfigs(loginKey, args);
        public GalleVio.ServiceArgses.GetImageAiAlarmModelsResult GetImageAiAlarmModels(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmModelsArgs args) => base.Channel.GetImageAiAlarmModels(loginKey, args);
        public System.Collections.Generic.List<GalleVio.ImageAiAlarmResultItemData> GetImageAiAlarmResultItemData(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmResultItemDataArgs args) => base.Channel.GetImageAiAlarmResultItemData(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ImageAiAlarmResult> GetImageAiAlarmResults(string loginKey, GalleVio.ServiceArgses.GetImageAiAlarmResultsArgs args) => base.Channel.GetImageAiAlarmResults(loginKey, args);
        public GalleVio.ServiceArgses.GetImageJudgeFilesResult GetImageJudgeFiles(string loginKey, GalleVio.ServiceArgses.GetImageJudgeFilesArgs args) => base.Channel.GetImageJudgeFiles(loginKey, args);
        public System.Collections.Generic.List<GalleVio.InHouseAppInfo> GetInHouseAppInfos(string loginKey) => base.Channel.GetInHouseAppInfos(loginKey);
        public GalleVio.ServiceArgses.GetInferenceInfoResult GetInferenceInfo(string loginKey, GalleVio.ServiceArgses.GetInferenceInfoArgs args) => base.Channel.GetInferenceInfo(loginKey, args);
        public bool GetIsInternalConnection(string loginKey) => base.Channel.GetIsInternalConnection(loginKey);
        public GalleVio.KomMicsOption GetKomMicsOption(string loginKey, string mcId) => base.Channel.GetKomMicsOption(loginKey, mcId);
        public GalleVio.AzureDb.CraneInspection GetLastCraneInspection(string loginKey, string mcId) => base.Channel.GetLastCraneInspection(loginKey, mcId);
        public GalleVio.LoadViewData GetLoadViewData(string loginKey, GalleVio.LoadViewsArgs args) => base.Channel.GetLoadViewData(loginKey, args);
        public System.Collections.Generic.List<string> GetLoggerConfigUrlBase(string loginKey) => base.Channel.GetLoggerConfigUrlBase(loginKey);
        public byte[] GetLoggerConfigWithLogin(string loginKey, GalleVio.EdgeDevices.GetLoggerConfigArgs configInfo) => base.Channel.GetLoggerConfigWithLogin(loginKey, configInfo);
        public GalleVio.LoggerDeviceManagementInfo GetLoggerEdgeDeviceWithLogin(string loginKey, string deviceId) => base.Channel.GetLoggerEdgeDeviceWithLogin(loginKey, deviceId);
        public System.Collections.Generic.Dictionary<GalleVio.SqlServerModel.LoggerOptionType, bool> GetLoggerOptionEnabledList(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.LoggerOptionType> types, string mcId) => base.Channel.GetLoggerOptionEnabledList(loginKey, types, mcId);
        public GalleVio.PublicLoginInfo GetLoginInfo(string loginKey) => base.Channel.GetLoginInfo(loginKey);
        public System.Collections.Generic.List<GalleVio.LogoUseCountry> GetLogoUseCountries(string loginKey) => base.Channel.GetLogoUseCountries(loginKey);
        public GalleVio.Enums.MachineryAttributeType GetMachineAttribute(string loginKey, string mcId) => base.Channel.GetMachineAttribute(loginKey, mcId);
        public GalleVio.MachineMaker GetMachineMaker(string loginKey, string makerCode) => base.Channel.GetMachineMaker(loginKey, makerCode);
        public System.Collections.Generic.List<GalleVio.MachineMaker> GetMachineMakerList(string loginKey) => base.Channel.GetMachineMakerList(loginKey);
        public GalleVio.SqlServerModel.MachineryShareRequest GetMachineryRequestInfo(string loginKey, int id) => base.Channel.GetMachineryRequestInfo(loginKey, id);
        public GalleVio.SqlServerModel.MailGroupEditRequest GetMailGroupEditRequest(string loginKey, string token) => base.Channel.GetMailGroupEditRequest(loginKey, token);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.MailGroupInfo> GetMailGroupInfos(string loginKey) => base.Channel.GetMailGroupInfos(loginKey);
        public System.Collections.Generic.List<GalleVio.MailNotificationData> GetMailNotificationDatas(string loginKey) => base.Channel.GetMailNotificationDatas(loginKey);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> GetManyDirectories(string loginKey, System.Collections.Generic.List<string> paths, string searchPtn, bool isRedirect) => base.Channel.GetManyDirectories(loginKey, paths, searchPtn, isRedirect);
        public System.Collections.Generic.List<GalleVio.UserUsageMaterial> GetMaterialUsageList(string loginKey) => base.Channel.GetMaterialUsageList(loginKey);
        public GalleVio.McAccidentStatus2.McAccident2FileInfo GetMcAccident2Document(string loginKey, GalleVio.ServiceArgses.GetMcAccident2DocumentArgs args) => base.Channel.GetMcAccident2Document(loginKey, args);
        public GalleVio.SqlServerModel.McAccident2Info GetMcAccident2Info(string loginKey, string accidentId) => base.Channel.GetMcAccident2Info(loginKey, accidentId);
        public System.Collections.Generic.List<byte> GetMcAccidentDocument(string loginKey, GalleVio.ServiceArgses.GetMcAccidentDocumentArgs args) => base.Channel.GetMcAccidentDocument(loginKey, args);
        public GalleVio.ServiceArgses.GetMcAccidentDocumentResult GetMcAccidentDocument2(string loginKey, GalleVio.ServiceArgses.GetMcAccidentDocumentArgs args) => base.Channel.GetMcAccidentDocument2(loginKey, args);
        public System.Collections.Generic.List<byte> GetMcDocument(string loginKey, string documentId) => base.Channel.GetMcDocument(loginKey, documentId);
        public System.Collections.Generic.List<GalleVio.McDocumentInfo> GetMcDocumentInfos(string loginKey, string mcId) => base.Channel.GetMcDocumentInfos(loginKey, mcId);
        public System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMcDuplication(string loginKey, GalleVio.MachineInfoKey key) => base.Channel.GetMcDuplication(loginKey, key);
        public System.Collections.Generic.List<GalleVio.MachineInfoLite> GetMcInfoLites(string loginKey, GalleVio.GetMcLiteArgs args) => base.Channel.GetMcInfoLites(loginKey, args);
        public System.Collections.Generic.List<byte> GetMcInspectionReport(string loginKey, string reportId) => base.Channel.GetMcInspectionReport(loginKey, reportId);
        public System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMcKeyListForToolMaker(string loginKey, GalleVio.GetMcArgs args) => base.Channel.GetMcKeyListForToolMaker(loginKey, args);
        public System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMcKeyListWithMcArgs(string loginKey, GalleVio.GetMcArgs args) => base.Channel.GetMcKeyListWithMcArgs(loginKey, args);
        public System.Collections.Generic.List<byte> GetMcMaintenanceDocument(string loginKey, string documentId) => base.Channel.GetMcMaintenanceDocument(loginKey, documentId);
        public System.Collections.Generic.List<GalleVio.McProcessModelInfo> GetMcProcessModelInfos(string loginKey, GalleVio.ServiceArgses.SearchMcProcessModelInfoArgs args) => base.Channel.GetMcProcessModelInfos(loginKey, args);
        public System.Collections.Generic.List<GalleVio.Mobile.McStateDetail> GetMcStateDetailList(string loginKey, System.Collections.Generic.List<string> mcIdList) => base.Channel.GetMcStateDetailList(loginKey, mcIdList);
        public GalleVio.Mobile.McStateDetail GetMcStateDetails(string loginKey, string mcId) => base.Channel.GetMcStateDetails(loginKey, mcId);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.SqlServerModel.McStrokes>> GetMcStrokes(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetMcStrokes(loginKey, mcIds);
        public double GetMcTargetOperationRate(string loginKey, string mcId) => base.Channel.GetMcTargetOperationRate(loginKey, mcId);
        public System.Collections.Generic.Dictionary<string, double> GetMcTargetOperationRates(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetMcTargetOperationRates(loginKey, mcIds);
        public System.Collections.Generic.List<GalleVio.McTypeInfo> GetMcTypeInfoList(string loginKey) => base.Channel.GetMcTypeInfoList(loginKey);
        public System.Collections.Generic.List<GalleVio.MachineInfoKey> GetMyCompanyMcInfoList(string loginKey) => base.Channel.GetMyCompanyMcInfoList(loginKey);
        public System.Collections.Generic.List<GalleVio.MachineryShareInfo> GetMyMachineryShareInfo(string loginKey) => base.Channel.GetMyMachineryShareInfo(loginKey);
        public System.Collections.Generic.List<GalleVio.PartsNoFormat> GetMyPartsNoFormat(string loginKey) => base.Channel.GetMyPartsNoFormat(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.NcPrgTransferInfo> GetNcPrgTransferDatas(string loginKey, string mcid) => base.Channel.GetNcPrgTransferDatas(loginKey, mcid);
        public System.Collections.Generic.List<GalleVio.NotificationHistory> GetNotificationHistories(string loginKey, string idfv) => base.Channel.GetNotificationHistories(loginKey, idfv);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ObjectAiLearnImageConfig> GetObjectAiLearnImageConfigs(string loginKey, GalleVio.ServiceArgses.GetObjectAiLearnImageConfigsArgs args) => base.Channel.GetObjectAiLearnImageConfigs(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ObjectAiLearnProjectConfig> GetObjectAiLearnProjcets(string loginKey, GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs args) => base.Channel.GetObjectAiLearnProjcets(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ObjectAiLearnResult> GetObjectAiLearnResults(string loginKey, GalleVio.ServiceArgses.GetObjectAiLearnResultsArgs args) => base.Channel.GetObjectAiLearnResults(loginKey, args);
        public GalleVio.ServerFileInfo GetOpcServerInstallerInfo(string loginKey) => base.Channel.GetOpcServerInstallerInfo(loginKey);
        public GalleVio.OperationManual GetOperationManual(string loginKey, string itemId) => base.Channel.GetOperationManual(loginKey, itemId);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.OperationManualInfo> GetOperationManualInfos(string loginKey, GalleVio.ServiceArgses.GetOperationManualInfoArgs args) => base.Channel.GetOperationManualInfos(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.OperationManualInfo> GetOperationManualInfosByMcId(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetOperationManualInfosByMcId(loginKey, mcIds);
        public System.Collections.Generic.Dictionary<GalleVio.AzureDb.OperationRateValueType, GalleVio.OperationRates.OperationRateThreshold> GetOperationRateThresholds(string loginKey) => base.Channel.GetOperationRateThresholds(loginKey);
        public System.Collections.Generic.List<GalleVio.OperationTimes> GetOperationTimes(string loginKey, GalleVio.GetOperationTimesArgs args) => base.Channel.GetOperationTimes(loginKey, args);
        public System.Collections.Generic.Dictionary<string, int> GetOperations(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetOperations(loginKey, mcIds);
        public System.Collections.Generic.List<GalleVio.PartsNumInfoForLogger> GetPartsNumInfoForLogger(string loginKey) => base.Channel.GetPartsNumInfoForLogger(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> GetPartsNumList(string loginKey) => base.Channel.GetPartsNumList(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> GetPartsNumList2(string loginKey, System.DateTime beginDate) => base.Channel.GetPartsNumList2(loginKey, beginDate);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.PartsNums> GetPartsNumListOfDuplicatesAllowed(string loginKey) => base.Channel.GetPartsNumListOfDuplicatesAllowed(loginKey);
        public System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.PauseReasonTimes>> GetPauseReasonTimes(string loginKey, GalleVio.ServiceArgses.GetReasonTimeArgs args) => base.Channel.GetPauseReasonTimes(loginKey, args);
        public System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.PauseToolTimes>> GetPauseToolTimes(string loginKey, GalleVio.ServiceArgses.GetReasonTimeArgs args) => base.Channel.GetPauseToolTimes(loginKey, args);
        public GalleVio.PcAuthenticationInfo GetPcAuthentication(string loginKey) => base.Channel.GetPcAuthentication(loginKey);
        public GalleVio.PersonalInfo GetPersonalInfo(string loginKey) => base.Channel.GetPersonalInfo(loginKey);
        public System.Collections.Generic.List<GalleVio.PersonalInfo> GetPersonalInfos(string loginKey) => base.Channel.GetPersonalInfos(loginKey);
        public GalleVio.ServiceArgses.GetPhotoFileResult GetPhotoFile(string loginKey, GalleVio.ServiceArgses.GetPhotoFileArgs args) => base.Channel.GetPhotoFile(loginKey, args);
        public System.Collections.Generic.List<GalleVio.PinState> GetPinLocation(string loginKey, string country, string company, string factory, string building, string lineName) => base.Channel.GetPinLocation(loginKey, country, company, factory, building, lineName);
        public System.Collections.Generic.List<GalleVio.PinState> GetPinLocationByMcId(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetPinLocationByMcId(loginKey, mcIds);
        public System.Collections.Generic.List<GalleVio.PowerMeterInfo> GetPowerMeterInfos(string loginKey) => base.Channel.GetPowerMeterInfos(loginKey);
        public System.Collections.Generic.Dictionary<GalleVio.Enums.PrgCodeInfoType, System.Collections.Generic.List<string>> GetPrgCodeInfos(string loginKey, System.Collections.Generic.List<string> mcids) => base.Channel.GetPrgCodeInfos(loginKey, mcids);
        public GalleVio.ServiceArgses.GetProcessEndCountResult GetProcessEndCount(string loginKey, GalleVio.ServiceArgses.GetProcessEndCountArgs args) => base.Channel.GetProcessEndCount(loginKey, args);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.ProcessToolInfo>> GetProcessToolList(string loginKey, GalleVio.ServiceArgses.GetProcessToolInfoArgs args) => base.Channel.GetProcessToolList(loginKey, args);
        public System.Collections.Generic.List<System.Collections.Generic.Dictionary<EvlaTix.KMLib.Work.CutResultTrendInfo, System.Collections.Generic.List<GalleVio.ProcessTrend>>> GetProcessTrends3(string loginKey, GalleVio.GetProcessTrendsArgs args) => base.Channel.GetProcessTrends3(loginKey, args);
        public GalleVio.ScheduleDataList GetProducedQuantity(string loginKey, GalleVio.ServiceArgses.GetProducedQuantityArgs args) => base.Channel.GetProducedQuantity(loginKey, args);
        public System.Collections.Generic.List<GalleVio.ProductionScheduleCsvInfo> GetProductionScheduleCsvInfos(string loginKey) => base.Channel.GetProductionScheduleCsvInfos(loginKey);
        public GalleVio.ProgramEvaluationFeatureConfig GetProgramEvaluationFeatureConfig(string loginKey, GalleVio.ServiceArgses.GetProgramEvaluationFeatureConfigArgs args) => base.Channel.GetProgramEvaluationFeatureConfig(loginKey, args);
        public System.Collections.Generic.Dictionary<GalleVio.PipeProcessInfo, GalleVio.ProgramEvaluationFeatureConfig> GetProgramEvaluationFeatureConfigs(string loginKey, GalleVio.ServiceArgses.GetProgramEvaluationFeatureConfigsArgs args) => base.Channel.GetProgramEvaluationFeatureConfigs(loginKey, args);
        public System.Collections.Generic.List<GalleVio.PartsNoFormat> GetRelationPartsNoFormatList(string loginKey) => base.Channel.GetRelationPartsNoFormatList(loginKey);
        public System.Collections.Generic.Dictionary<string, System.TimeSpan> GetRemainingTimeToStop(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetRemainingTimeToStop(loginKey, mcIds);
        public GalleVio.RemoteConfig GetRemoteConfig(string loginKey, string targetMcId) => base.Channel.GetRemoteConfig(loginKey, targetMcId);
        public GalleVio.RemoteDesktopConfig GetRemoteDesktopConfig(string loginKey) => base.Channel.GetRemoteDesktopConfig(loginKey);
        public GalleVio.RemoteDesktopInfo GetRemoteDesktopInfo(string loginKey, string mcId) => base.Channel.GetRemoteDesktopInfo(loginKey, mcId);
        public GalleVio.RemoteState GetRemoteState(string loginKey, string remoteMcId) => base.Channel.GetRemoteState(loginKey, remoteMcId);
        public System.Collections.Generic.List<GalleVio.ReportSendInfo> GetReportAddreses(string loginKey) => base.Channel.GetReportAddreses(loginKey);
        public GalleVio.ResultCollections.ResultCollectionInfo GetResultCollectionInfo(string loginKey, string mcId) => base.Channel.GetResultCollectionInfo(loginKey, mcId);
        public System.Collections.Generic.List<GalleVio.RingSensorInfo> GetRingSensorInfos(string loginKey) => base.Channel.GetRingSensorInfos(loginKey);
        public GalleVio.ServiceArgses.GetSensorImagesResult GetSensorImages(string loginKey, GalleVio.ServiceArgses.GetSensorImagesArgs args) => base.Channel.GetSensorImages(loginKey, args);
        public GalleVio.ServerConfigForEditing GetServerConfig(string loginKey) => base.Channel.GetServerConfig(loginKey);
        public GalleVio.ServerInfo GetServerInfo(string loginKey) => base.Channel.GetServerInfo(loginKey);
        public GalleVio.ServiceArgses.GetSoftUpdateInfoResult GetSoftUpdateInfos(string loginKey, GalleVio.ServiceArgses.GetSoftUpdateInfoArgs args) => base.Channel.GetSoftUpdateInfos(loginKey, args);
        public GalleVio.ServiceArgses.GetSoftUpdateNeedResult GetSoftUpdateNeed(string loginKey, GalleVio.ServiceArgses.GetSoftUpdateNeedArgs args) => base.Channel.GetSoftUpdateNeed(loginKey, args);
        public System.Collections.Generic.List<GalleVio.StandardCCApplyInfo> GetStandardCCApplyInfoList(string loginKey) => base.Channel.GetStandardCCApplyInfoList(loginKey);
        public System.Collections.Generic.List<GalleVio.StandardCCUpdateInfo> GetStandardCCUpdateInfo(string loginKey, System.Collections.Generic.List<GalleVio.ServiceArgses.GetStandardCCUpdateInfoArgs> targetUsers) => base.Channel.GetStandardCCUpdateInfo(loginKey, targetUsers);
        public System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.SubProcessTimes>> GetSubProcessTimes(string loginKey, GalleVio.ServiceArgses.GetSubProcessTimesArgs args) => base.Channel.GetSubProcessTimes(loginKey, args);
        public System.Collections.Generic.List<GalleVio.MachineMajorType> GetSupportMachineMajorTypes(string loginKey, System.Collections.Generic.List<GalleVio.MachineMajorType> machineMajorTypeMixIn) => base.Channel.GetSupportMachineMajorTypes(loginKey, machineMajorTypeMixIn);
        public GalleVio.RemoteTaskState<object> GetTaskStateForAddProductionScheduleCsv(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.GetTaskStateForAddProductionScheduleCsv(loginKey, id);
        public GalleVio.RemoteTaskState<object> GetTaskStateForDeleteUserInfo(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.GetTaskStateForDeleteUserInfo(loginKey, id);
        public GalleVio.RemoteTaskState<object> GetTaskStateForDuplicationDelete(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.GetTaskStateForDuplicationDelete(loginKey, id);
        public GalleVio.RemoteTaskState<object> GetTaskStateForMcInitialDateSetting(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.GetTaskStateForMcInitialDateSetting(loginKey, id);
        public GalleVio.RemoteTaskState<object> GetTaskStateForReplicationMngAction(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.GetTaskStateForReplicationMngAction(loginKey, id);
        public GalleVio.RemoteTaskState<GalleVio.ScheduleDataList> GetTaskStateForSearchScheduleData(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.GetTaskStateForSearchScheduleData(loginKey, id);
        public GalleVio.RemoteTaskState<GalleVio.Ai.LearningResultKey> GetTaskStateForStartAiLearning(string loginKey, GalleVio.RemoteTaskId id) => base.Channel.GetTaskStateForStartAiLearning(loginKey, id);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ToolCategory> GetToolCategory(string loginKey) => base.Channel.GetToolCategory(loginKey);
        public byte[] GetToolConsultingFile(string loginKey, GalleVio.ServiceArgses.GetToolConsultingFileArgs args) => base.Channel.GetToolConsultingFile(loginKey, args);
        public EvlaTix.KMLib.ToolConsultings.ToolConsultingInfo GetToolConsultingInfo(string loginKey, string id) => base.Channel.GetToolConsultingInfo(loginKey, id);
        public System.Collections.Generic.List<EvlaTix.KMLib.ToolConsultings.ToolConsultingInfo> GetToolConsultingInfos(string loginKey) => base.Channel.GetToolConsultingInfos(loginKey);
        public GalleVio.ServiceArgses.GetToolConsultingMakersResult GetToolConsultingMakers(string loginKey) => base.Channel.GetToolConsultingMakers(loginKey);
        public EvlaTix.KMLib.ToolConsultings.ToolConsultingRecipientInfo GetToolConsultingRecipientInfo(string loginKey, string id) => base.Channel.GetToolConsultingRecipientInfo(loginKey, id);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLife> GetToolLifeList(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetToolLifeList(loginKey, mcIds);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLifeResetInfo> GetToolLifeResetList(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.GetToolLifeResetList(loginKey, mcIds);
        public bool GetToolMakerDisclosureAllOff(string loginKey) => base.Channel.GetToolMakerDisclosureAllOff(loginKey);
        public System.Collections.Generic.List<GalleVio.ToolManufacture> GetToolManufacture(string loginKey) => base.Channel.GetToolManufacture(loginKey);
        public System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.KaizenApps.Graph2Bs.ToolingProcessTimes>> GetToolPotentialTimes(string loginKey, GalleVio.KaizenApps.GetToolPotentialTimeArgs args) => base.Channel.GetToolPotentialTimes(loginKey, args);
        public System.Collections.Generic.Dictionary<int, System.Collections.Generic.List<GalleVio.KaizenApps.Graph2Bs.ToolingProcessTimes>> GetToolProcessTimes(string loginKey, GalleVio.GetToolProcessTimesArgs args) => base.Channel.GetToolProcessTimes(loginKey, args);
        public System.Collections.Generic.List<GalleVio.ToolBase> GetToolSpecList(string loginKey, Ralvero.Valvario.KMS.ToolUniteds.GetToolSpecListArgs args) => base.Channel.GetToolSpecList(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubcategory> GetToolSubcategory(string loginKey) => base.Channel.GetToolSubcategory(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubstrate> GetToolSubstrate(string loginKey) => base.Channel.GetToolSubstrate(loginKey);
        public System.Collections.Generic.List<string> GetToolTypeList(string loginKey) => base.Channel.GetToolTypeList(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.ToolWearConfig> GetToolWearConfigs(string loginKey, GalleVio.ServiceArgses.GetToolWearConfigArgs args) => base.Channel.GetToolWearConfigs(loginKey, args);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> GetTransferPrograms(string loginKey, GalleVio.SqlServerModel.NcPrgTransferInfo data) => base.Channel.GetTransferPrograms(loginKey, data);
        public GalleVio.TransferRobots.TransferRobotMcIoTestResultInfo GetTransferRobotMcIoTestResult(string loginKey, GalleVio.ServiceArgses.GetTransferRobotMcIoTestResultArgs args) => base.Channel.GetTransferRobotMcIoTestResult(loginKey, args);
        public GalleVio.TransferRobots.TransferRobotScheduleInfos GetTransferRobotScheduleInfos(string loginKey, GalleVio.ServiceArgses.GetTransferRobotScheduleInfosArgs args) => base.Channel.GetTransferRobotScheduleInfos(loginKey, args);
        public string GetUpdateHistoryUrl2(string loginKey, string softName, string language) => base.Channel.GetUpdateHistoryUrl2(loginKey, softName, language);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.UsageMailSendInfo> GetUsageInfoSendInfo(string loginKey) => base.Channel.GetUsageInfoSendInfo(loginKey);
        public GalleVio.AdminInfo GetUserLocation(string loginKey) => base.Channel.GetUserLocation(loginKey);
        public System.Collections.Generic.List<GalleVio.MachineInfoKey> GetUserMcForMaintenance(string loginKey, GalleVio.ServiceArgses.GetMcForMaintenanceArgs args) => base.Channel.GetUserMcForMaintenance(loginKey, args);
        public System.Collections.Generic.List<GalleVio.RemoteSupportInfo> GetValidRemoteSupportInfo(string loginKey, GalleVio.RemoteSupportFunc.GetValidRemoteSupportInfoArgs args) => base.Channel.GetValidRemoteSupportInfo(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.VenderCodeInfo> GetVenderCodeInfos(string loginKey) => base.Channel.GetVenderCodeInfos(loginKey);
        public GalleVio.SearchResult<GalleVio.ViewerLoginSummary> GetViewerLoginHistory(string loginKey, System.DateTime fromDate, System.DateTime toDate) => base.Channel.GetViewerLoginHistory(loginKey, fromDate, toDate);
        public GalleVio.SearchResult<GalleVio.ViewerLoginSummaryDaily> GetViewerLoginHistoryDaily(string loginKey, System.DateTime fromDate, System.DateTime toDate) => base.Channel.GetViewerLoginHistoryDaily(loginKey, fromDate, toDate);
        public GalleVio.SearchResult<GalleVio.ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc(string loginKey, System.DateTime fromDate, System.DateTime toDate, System.TimeZoneInfo timeZone) => base.Channel.GetViewerLoginHistoryDailyUtc(loginKey, fromDate, toDate, timeZone);
        public GalleVio.SearchResult<GalleVio.ViewerLoginSummaryDaily> GetViewerLoginHistoryDailyUtc2(string loginKey, System.DateTime fromDate, System.DateTime toDate, string timeZoneStr) => base.Channel.GetViewerLoginHistoryDailyUtc2(loginKey, fromDate, toDate, timeZoneStr);
        public System.Collections.Generic.List<GalleVio.VolumeWarnings.VolumeWarning> GetVolumeWarning(string loginKey, System.Collections.Generic.List<GalleVio.VolumeWarnings.VolumeWarning> warningCond) => base.Channel.GetVolumeWarning(loginKey, warningCond);
        public string GetWebAppUrlBase(string loginKey) => base.Channel.GetWebAppUrlBase(loginKey);
        public System.Collections.Generic.List<GalleVio.WelderAbnormalDetExpInfo> GetWelderAbnormalDetExpInfoList(string loginKey) => base.Channel.GetWelderAbnormalDetExpInfoList(loginKey);
        public System.Collections.Generic.List<GalleVio.WelderAbnormalPreDetConfig> GetWelderAbnormalPreDetConfigs(string loginKey, GalleVio.ServiceArgses.GetWelderAbnormalPreDetConfigsArgs args) => base.Channel.GetWelderAbnormalPreDetConfigs(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo> GetWelderFeedLoadExpInfoList(string loginKey) => base.Channel.GetWelderFeedLoadExpInfoList(loginKey);
        public GalleVio.WeldingCoefficient GetWeldingCoefficient(string loginKey, GalleVio.MachineInfoKey mcInfo) => base.Channel.GetWeldingCoefficient(loginKey, mcInfo);
        public GalleVio.WeldingCoefficient GetWeldingCoefficientByKey(string loginKey, GalleVio.WeldingCoefficientKey key) => base.Channel.GetWeldingCoefficientByKey(loginKey, key);
        public GalleVio.WindowsUpdateLoginInfo GetWindowsUpdateLoginInfo(string loginKey) => base.Channel.GetWindowsUpdateLoginInfo(loginKey);
        public System.Collections.Generic.Dictionary<int, GalleVio.SoftEnabledInfo> GetWindowsUpdateRestartStopList(string loginKey) => base.Channel.GetWindowsUpdateRestartStopList(loginKey);
        public System.Collections.Generic.Dictionary<bool, string> GetWindowsUpdateValidList(string loginKey) => base.Channel.GetWindowsUpdateValidList(loginKey);
        public GalleVio.ServiceArgses.InferImageAiAlarmResult InferImageAiAlarm(string loginKey, GalleVio.ServiceArgses.InferImageAiAlarmArgs args) => base.Channel.InferImageAiAlarm(loginKey, args);
        public void InsertWelderAbnormalDetExpInfo(string loginKey, GalleVio.WelderAbnormalDetExpInfo expInfo) => base.Channel.InsertWelderAbnormalDetExpInfo(loginKey, expInfo);
        public void InsertWelderFeedLoadPreExpInfo(string loginKey, GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo expInfo) => base.Channel.InsertWelderFeedLoadPreExpInfo(loginKey, expInfo);
        public bool IsPushNotification(string loginKey) => base.Channel.IsPushNotification(loginKey);
        public string Login(GalleVio.LoginArgs loginArgs) => base.Channel.Login(loginArgs);
        public string LoginWithPassword(GalleVio.LoginArgs loginArgs, string password) => base.Channel.LoginWithPassword(loginArgs, password);
        public void Logout(string loginKey) => base.Channel.Logout(loginKey);
        public GalleVio.RemoteTaskId McInitialDateSetting(string loginKey, GalleVio.ServiceArgses.McInitialDateSettingArgs args) => base.Channel.McInitialDateSetting(loginKey, args);
        public void NotifyAppRestart(string loginKey, GalleVio.ServiceArgses.NotifyAppRestartArgs args) => base.Channel.NotifyAppRestart(loginKey, args);
        public void NotifyCompletedOperationFileSent(string loginKey, GalleVio.ServiceArgses.NotifyCompletedOperationFileSentArgs args) => base.Channel.NotifyCompletedOperationFileSent(loginKey, args);
        public void NotifyPriorStop(string loginKey, GalleVio.RunningTimeFromStopInfo runningTime, bool stopFlag, bool notifyStop) => base.Channel.NotifyPriorStop(loginKey, runningTime, stopFlag, notifyStop);
        public void NotifyRemoteCameraCapture(string loginKey, GalleVio.ServiceArgses.NotifyRemoteCameraCaptureArgs args) => base.Channel.NotifyRemoteCameraCapture(loginKey, args);
        public void NotifyRemoteCameraComplete(string loginKey, GalleVio.ServiceArgses.NotifyRemoteCameraCompleteArgs args) => base.Channel.NotifyRemoteCameraComplete(loginKey, args);
        public void NotifySetOpcServerConfig(string loginKey, string mcId) => base.Channel.NotifySetOpcServerConfig(loginKey, mcId);
        public void NotifyTamperingDetected(string loginKey, GalleVio.ServiceArgses.NotifyTamperingDetectedArgs args) => base.Channel.NotifyTamperingDetected(loginKey, args);
        public void PotentialDataAggregate(string loginKey, GalleVio.ServiceArgses.PotentialMonthAggArgs args) => base.Channel.PotentialDataAggregate(loginKey, args);
        public void PreResetConsumable(string loginKey, GalleVio.ServiceArgses.PreResetConsumableArgs args) => base.Channel.PreResetConsumable(loginKey, args);
        public void PressRemoteSwitch(string loginKey, string mcId, int switchIndex) => base.Channel.PressRemoteSwitch(loginKey, mcId, switchIndex);
        public GalleVio.RemoteTaskId ReCalcDayAggregate(string loginKey, GalleVio.ServiceArgses.ReCalcDayAggregateArgs args) => base.Channel.ReCalcDayAggregate(loginKey, args);
        public void ReCalcWeekMonthAggregate(string loginKey, GalleVio.ServiceArgses.ReCalcWeekMonthAggregateArgs args) => base.Channel.ReCalcWeekMonthAggregate(loginKey, args);
        public System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadBackupFiles(string loginKey, string mcId, System.Collections.Generic.List<string> paths) => base.Channel.ReadBackupFiles(loginKey, mcId, paths);
        public System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadDriverFolder(string loginKey, string targetFolder) => base.Channel.ReadDriverFolder(loginKey, targetFolder);
        public System.Collections.Generic.List<GalleVio.DriverInfo> ReadDriverListFile(string loginKey) => base.Channel.ReadDriverListFile(loginKey);
        public System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadKelgenSdmFiles(string loginKey, GalleVio.ServiceArgses.ReadKelgenSdmFilesArgs arg2) => base.Channel.ReadKelgenSdmFiles(loginKey, arg2);
        public GalleVio.ServerFileReadData2 ReadLatestToolFile(string loginKey, string mcId) => base.Channel.ReadLatestToolFile(loginKey, mcId);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.Machine3DData> ReadMachine3DDatas(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.ReadMachine3DDatas(loginKey, mcIds);
        public GalleVio.ServerFileReadData2 ReadMazakXmlFile(string loginKey, string mcId) => base.Channel.ReadMazakXmlFile(loginKey, mcId);
        public System.Collections.Generic.List<GalleVio.ServiceArgses.McAdditionalFile> ReadMcAdditionalFiles(string loginKey, GalleVio.ServiceArgses.ReadMcAdditionalFilesArgs args) => base.Channel.ReadMcAdditionalFiles(loginKey, args);
        public System.Collections.Generic.List<GalleVio.ServiceArgses.ReadObjectAiLearnImageFileResult> ReadObjectAiLearnImageFiles(string loginKey, GalleVio.ServiceArgses.ReadObjectAiLearnImageFilesArgs args) => base.Channel.ReadObjectAiLearnImageFiles(loginKey, args);
        public GalleVio.ServiceArgses.ReadObjectAiLearnModelFileResult ReadObjectAiLearnModelFile(string loginKey, GalleVio.ServiceArgses.ReadObjectAiLearnModelFileArgs args) => base.Channel.ReadObjectAiLearnModelFile(loginKey, args);
        public byte[] ReadOpcServerInstaller(string loginKey) => base.Channel.ReadOpcServerInstaller(loginKey);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.PcOsInfos> ReadPcOsInfo(string loginKey, System.DateTime startDate) => base.Channel.ReadPcOsInfo(loginKey, startDate);
        public System.Collections.Generic.List<GalleVio.ServerFileReadData2> ReadServoViewerFiles(string loginKey, GalleVio.ServiceArgses.ReadServoViewerFilesArgs arg2) => base.Channel.ReadServoViewerFiles(loginKey, arg2);
        public GalleVio.ServerFileReadData2 ReadToolManageFile(string loginKey, string mcId) => base.Channel.ReadToolManageFile(loginKey, mcId);
        public System.Collections.Generic.List<System.Version> ReadUpdateInfo(string loginKey, string softName) => base.Channel.ReadUpdateInfo(loginKey, softName);
        public System.Collections.Generic.List<GalleVio.MachineInfoKey> ReadUpdateValidKeyList(string loginKey) => base.Channel.ReadUpdateValidKeyList(loginKey);
        public System.Collections.Generic.List<System.Collections.Generic.List<string>> ReadUpdateValidList(string loginKey) => base.Channel.ReadUpdateValidList(loginKey);
        public void RecoverLoginLife(GalleVio.LoginKey arg1) => base.Channel.RecoverLoginLife(arg1);
        public void RecoverSessionLife(string loginKey, GalleVio.RemoteSessionId id) => base.Channel.RecoverSessionLife(loginKey, id);
        public void RemoteSupportApproval(string loginKey, GalleVio.RemoteSupportFunc.RemoteSupportApprovalArgs args) => base.Channel.RemoteSupportApproval(loginKey, args);
        public void RemoteSupportStopRequest(string loginKey, GalleVio.RemoteSupportFunc.RemoteSupportStopArgs args) => base.Channel.RemoteSupportStopRequest(loginKey, args);
        public void RemoveMcDocument(string loginKey, string documentId) => base.Channel.RemoveMcDocument(loginKey, documentId);
        public void RemoveMcList(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.RemoveMcList(loginKey, mcIds);
        public void RemoveToolConsultingFile(string loginKey, GalleVio.ServiceArgses.RemoveToolConsultingFileArgs args) => base.Channel.RemoveToolConsultingFile(loginKey, args);
        public void RemoveUpdateInfo(string loginKey, string softName, System.Version version) => base.Channel.RemoveUpdateInfo(loginKey, softName, version);
        public void RemoveUpdateValidList(string loginKey, System.Collections.Generic.List<string> mcIds) => base.Channel.RemoveUpdateValidList(loginKey, mcIds);
        public void RemoveUsageInfoSendInfo(string loginKey, GalleVio.SqlServerModel.UsageMailSendInfo info) => base.Channel.RemoveUsageInfoSendInfo(loginKey, info);
        public void ReplicationDbConnectionTest(string loginKey, GalleVio.ServiceArgses.ReplicationDbConnectionTestArgs args) => base.Channel.ReplicationDbConnectionTest(loginKey, args);
        public GalleVio.RemoteTaskId ReplicationMngAction(string loginKey, GalleVio.ServiceArgses.ReplicationDbMngFuncArgs cond) => base.Channel.ReplicationMngAction(loginKey, cond);
        public void RequestDataShare(string loginKey, GalleVio.SqlServerModel.ShareAttributeInfo attInfo) => base.Channel.RequestDataShare(loginKey, attInfo);
        public void RequestDataShare2(string loginKey, GalleVio.SqlServerModel.ShareAttributeInfo attInfo, GalleVio.ServiceArgses.DataShareReqInfoArgs args) => base.Channel.RequestDataShare2(loginKey, attInfo, args);
        public void RequestDetailDataForMainte(string loginKey, GalleVio.SqlServerModel.DetailDataForMaintenanceRequestData data) => base.Channel.RequestDetailDataForMainte(loginKey, data);
        public void RequestKomMicsOption(string loginKey, GalleVio.ServiceArgses.RequestKomMicsOptionArgs args) => base.Channel.RequestKomMicsOption(loginKey, args);
        public void RequestMachineryShare(string loginKey, string address, System.Collections.Generic.List<string> mcIds) => base.Channel.RequestMachineryShare(loginKey, address, mcIds);
        public void RequestPcToken(string loginKey, GalleVio.PcAuthenticationRequestInfo info) => base.Channel.RequestPcToken(loginKey, info);
        public void RequestRemoteDesktop(string loginKey, string mcId) => base.Channel.RequestRemoteDesktop(loginKey, mcId);
        public void ResetConsumable(string loginKey, GalleVio.ServiceArgses.ResetConsumableArgs arg2) => base.Channel.ResetConsumable(loginKey, arg2);
        public void ResetPcAuthenticationEditFlag(string loginKey) => base.Channel.ResetPcAuthenticationEditFlag(loginKey);
        public void ResetProcessModelFixedTime(string loginKey, GalleVio.ServiceArgses.ResetProcessModelFixedTimeArgs args) => base.Channel.ResetProcessModelFixedTime(loginKey, args);
        public GalleVio.ServiceArgses.RetryChipFragAutoTuneResult RetryChipFragAutoTune(string loginKey, GalleVio.ServiceArgses.RetryChipFragAutoTuneArgs args) => base.Channel.RetryChipFragAutoTune(loginKey, args);
        public void RunTransferRobotMcIoTest(string loginKey, GalleVio.ServiceArgses.RunTransferRobotMcIoTestArgs args) => base.Channel.RunTransferRobotMcIoTest(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.AbnormalChipFragPrgInfo> SearchAbnormalChipFragPrgInfoDbs(string loginKey, GalleVio.ServiceArgses.SearchAbnormalChipFragArgs args) => base.Channel.SearchAbnormalChipFragPrgInfoDbs(loginKey, args);
        public System.Collections.Generic.List<GalleVio.AzureDb.AggregateProcessStop> SearchAggregateProcessStop(string loginKey, GalleVio.ServiceArgses.SearchAggProcessStopArgs args) => base.Channel.SearchAggregateProcessStop(loginKey, args);
        public System.Collections.Generic.List<GalleVio.AiChatHistory> SearchAiChatHistory(string loginKey, GalleVio.AzureDb.SearchConditions.AiChatHistorySearchCondition condition) => base.Channel.SearchAiChatHistory(loginKey, condition);
        public GalleVio.SearchResult<GalleVio.AzureDb.AppRestart> SearchAppRestartHistory(string loginKey, GalleVio.ServiceArgses.AppRestartSearchCondition condition) => base.Channel.SearchAppRestartHistory(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.ChipFragAutoTuneProgressInfo> SearchChipFragAutoTuneProgressInfos(string loginKey, GalleVio.ServiceArgses.SearchChipFragAutoTuneProgressInfoArgs args) => base.Channel.SearchChipFragAutoTuneProgressInfos(loginKey, args);
        public GalleVio.SearchResult<GalleVio.AzureDb.CraneInspection> SearchCraneInspection(string loginKey, GalleVio.AzureDb.CraneInspectionSearchCondition condition, int limit, int offset) => base.Channel.SearchCraneInspection(loginKey, condition, limit, offset);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.CycleTimeAnalysisInfo> SearchCycleTimeAnalysisInfos(string loginKey, GalleVio.AzureDb.SearchConditions.CycleTimeAnalysisSearchCondition condition) => base.Channel.SearchCycleTimeAnalysisInfos(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.AzureDb.CycleTimeAnalysisHistoryData> SearchCycleTimeHistory(string loginKey, GalleVio.ServiceArgses.SearchCycleTimeHistoryArgs args) => base.Channel.SearchCycleTimeHistory(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.EdgeDeviceInstalledApp> SearchDeviceInstallAppList(string loginKey, GalleVio.ServiceArgses.SearchDeviceInstallAppListArgs args) => base.Channel.SearchDeviceInstallAppList(loginKey, args);
        public GalleVio.SearchResult<GalleVio.AzureDb.Aggregate> SearchDwhAggregate2(string loginKey, GalleVio.AzureDb.SearchConditions.AggregateSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhAggregate2(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.AiAlarm> SearchDwhAiAlarm(string loginKey, GalleVio.AzureDb.SearchConditions.AiAlarmSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhAiAlarm(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.Alarm> SearchDwhAlarm2(string loginKey, GalleVio.AzureDb.SearchConditions.AlarmSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhAlarm2(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.LatestCuttingCondition2> SearchDwhAnonymousCuttingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.AnonymousCuttingConditionSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhAnonymousCuttingCondition(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ConsumableChange> SearchDwhConsumableChange(string loginKey, GalleVio.AzureDb.ConsumableChangeSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhConsumableChange(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.CuttingChipsChange> SearchDwhCuttingChipsChange(string loginKey, GalleVio.AzureDb.SearchConditions.CuttingChipsChangeSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhCuttingChipsChange(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.CuttingCondition2> SearchDwhCuttingCondition3(string loginKey, GalleVio.AzureDb.SearchConditions.CuttingConditionSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhCuttingCondition3(loginKey, condition, limit, offset);
        public System.Collections.Generic.List<GalleVio.AzureDb.ExpendablePartsInfo> SearchDwhExpendablePartsInfos(string loginKey, GalleVio.AzureDb.SearchConditions.ExpendablePartsInfoSearchCondition condition) => base.Channel.SearchDwhExpendablePartsInfos(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.AzureDb.KaizenConsiderResult> SearchDwhKaizenConsiderResults(string loginKey, GalleVio.AzureDb.SearchConditions.KaizenConsiderResultSearchCondition condition) => base.Channel.SearchDwhKaizenConsiderResults(loginKey, condition);
        public GalleVio.SearchResult<GalleVio.AzureDb.LatestCuttingCondition2> SearchDwhLatestCuttingCondition3(string loginKey, GalleVio.AzureDb.SearchConditions.CuttingConditionSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhLatestCuttingCondition3(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.LatestWeldingCondition> SearchDwhLatestWeldingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.WeldingConditionSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhLatestWeldingCondition(loginKey, condition, limit, offset);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.AzureDb.McAccidentDocumentInfo>> SearchDwhMcAccidentDocumentInfos(string loginKey, GalleVio.ServiceArgses.SearchMcAccidentDocumentInfoArgs args) => base.Channel.SearchDwhMcAccidentDocumentInfos(loginKey, args);
        public System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<GalleVio.AzureDb.McAccident>> SearchDwhMcAccidents(string loginKey, GalleVio.AzureDb.SearchConditions.McAccidentSearchCondition condition) => base.Channel.SearchDwhMcAccidents(loginKey, condition);
        public GalleVio.SearchResult<GalleVio.AzureDb.McIndicatorData> SearchDwhMcIndicatorData(string loginKey, GalleVio.AzureDb.SearchConditions.McIndicatorDataSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhMcIndicatorData(loginKey, condition, limit, offset);
        public GalleVio.McMaintenanceItemSearchResult SearchDwhMcMaintenanceItem(string loginKey, GalleVio.AzureDb.SearchConditions.McMaintenanceItemSearchCondition condition) => base.Channel.SearchDwhMcMaintenanceItem(loginKey, condition);
        public GalleVio.ServiceArgses.SearchDwhMcPrgChangeResult SearchDwhMcPrgChangeHistory(string loginKey, GalleVio.ServiceArgses.SearchDwhMcPrgChangeArgs args) => base.Channel.SearchDwhMcPrgChangeHistory(loginKey, args);
        public GalleVio.SearchResult<GalleVio.AzureDb.MeasStartEnd> SearchDwhMeasStartEnd2(string loginKey, GalleVio.AzureDb.SearchConditions.MeasStartEndSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhMeasStartEnd2(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.Photo> SearchDwhPhoto(string loginKey, GalleVio.AzureDb.SearchConditions.PhotoSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhPhoto(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ImageJudge> SearchDwhImageJudge(string loginKey, GalleVio.AzureDb.SearchConditions.ImageJudgeSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhImageJudge(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessEnd> SearchDwhProcessEnd2(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhProcessEnd2(loginKey, condition, limit, offset);
        public System.Collections.Generic.List<GalleVio.AzureDb.ProcessEnd> SearchDwhProcessEndTimes(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition, GalleVio.PipeProcessInfo processInfo) => base.Channel.SearchDwhProcessEndTimes(loginKey, condition, processInfo);
        public System.Collections.Generic.List<GalleVio.PipeProcessInfo> SearchDwhProcessInfoList(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition) => base.Channel.SearchDwhProcessInfoList(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.PipeProcessInfo> SearchDwhProcessList(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition) => base.Channel.SearchDwhProcessList(loginKey, condition);
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessPause> SearchDwhProcessPause2(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessPauseSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhProcessPause2(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessRecord> SearchDwhProcessRecord(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessRecordSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhProcessRecord(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessStart> SearchDwhProcessStart(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessStartSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhProcessStart(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ProcessStop> SearchDwhProcessStop(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessStopSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhProcessStop(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ProductionVolume> SearchDwhProductionVolume(string loginKey, GalleVio.AzureDb.SearchConditions.ProductionVolumeSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhProductionVolume(loginKey, condition, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.ToolingList> SearchDwhToolingList(string loginKey, GalleVio.AzureDb.SearchConditions.ToolingListSearchCondition cond, int limit, int offset) => base.Channel.SearchDwhToolingList(loginKey, cond, limit, offset);
        public GalleVio.SearchResult<GalleVio.AzureDb.WeldingCondition> SearchDwhWeldingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.WeldingConditionSearchCondition condition, int limit, int offset) => base.Channel.SearchDwhWeldingCondition(loginKey, condition, limit, offset);
        public System.Collections.Generic.List<GalleVio.AzureDb.ProcessEnd> SearchEndTimesNonProcessFilter(string loginKey, GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition condition) => base.Channel.SearchEndTimesNonProcessFilter(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.ServerFileInfo> SearchFileInfos(string loginKey, string path, bool isRedirect, bool recursive) => base.Channel.SearchFileInfos(loginKey, path, isRedirect, recursive);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.HighSpeedSamplingSetting> SearchHighSpeedSamplingSettings(string loginKey, GalleVio.ServiceArgses.SearchHighSpeedSamplingSettingArgs args) => base.Channel.SearchHighSpeedSamplingSettings(loginKey, args);
        public System.Collections.Generic.List<GalleVio.KaizenApps.KaizenAlarmInfo> SearchKaizenAlarmInfos(string loginKey, GalleVio.ServiceArgses.SearchKaizenAlarmInfoArgs args) => base.Channel.SearchKaizenAlarmInfos(loginKey, args);
        public System.Collections.Generic.List<GalleVio.AzureDb.KaizenConsiderResult> SearchKaizenConsiderResultsForLogger(string loginKey, GalleVio.AzureDb.SearchConditions.KaizenConsiderResultSearchCondition condition) => base.Channel.SearchKaizenConsiderResultsForLogger(loginKey, condition);
        public System.Collections.Generic.List<object> SearchKaizenPotentialDataSet(string loginKey, GalleVio.ServiceArgses.Search2BPotentialArgs args) => base.Channel.SearchKaizenPotentialDataSet(loginKey, args);
        public System.Collections.Generic.List<GalleVio.AzureDb.Alarm> SearchKindsOfAlarms(string loginKey, GalleVio.AzureDb.SearchConditions.AlarmSearchCondition condition) => base.Channel.SearchKindsOfAlarms(loginKey, condition);
        public GalleVio.SearchResult<GalleVio.SqlServerModel.LatestHobCuttingCondition> SearchLatestHobCuttingConditions(string loginKey, GalleVio.AzureDb.SearchConditions.HobSearchCondition condition, int limit, int offset) => base.Channel.SearchLatestHobCuttingConditions(loginKey, condition, limit, offset);
        public GalleVio.SqlServerModel.LoggerConfigInfo SearchLoggerConfigInfo(string loginKey, GalleVio.EdgeDevices.SearchConfigInfoArgs baseInfo) => base.Channel.SearchLoggerConfigInfo(loginKey, baseInfo);
        public System.Collections.Generic.List<GalleVio.AzureDb.LoggerTool> SearchLoggerTools(string loginKey, GalleVio.ServiceArgses.ToolShareSearchArgs args) => base.Channel.SearchLoggerTools(loginKey, args);
        public GalleVio.SearchResult<GalleVio.AzureDb.LoginError> SearchLoginErrors(string loginKey, GalleVio.ServiceArgses.LoginErrorSearchCondition condition) => base.Channel.SearchLoginErrors(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.MachinerySchedule> SearchMachinerySchedule(string loginKey, GalleVio.ServiceArgses.SearchMachineryScheduleArgs args) => base.Channel.SearchMachinerySchedule(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.McAccident2Info> SearchMcAccident2Infos(string loginKey, GalleVio.ServiceArgses.SearchMcAccident2InfoArgs args) => base.Channel.SearchMcAccident2Infos(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.McIndicatorInfo> SearchMcIndicatorInfos(string loginKey, GalleVio.AzureDb.SearchConditions.McIndicatorInfoSearchCondition condition) => base.Channel.SearchMcIndicatorInfos(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.McToolWearRate> SearchMcToolWearRate(string loginKey, GalleVio.ServiceArgses.SearchMcToolWearRateArgs args) => base.Channel.SearchMcToolWearRate(loginKey, args);
        public GalleVio.SqlServerModel.PathWork3DInfo SearchPathWork3dInfo(string loginKey, string mcId, string partsNum) => base.Channel.SearchPathWork3dInfo(loginKey, mcId, partsNum);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.PathWork3DInfo> SearchPathWork3dInfoList(string loginKey, GalleVio.ServiceArgses.SearchPathWork3dInfoArgs args) => base.Channel.SearchPathWork3dInfoList(loginKey, args);
        public System.Collections.Generic.List<GalleVio.AzureDb.PotentialAggregate> SearchPotentialAggregates(string loginKey, GalleVio.ServiceArgses.PotentialAggregateSearchArgs args) => base.Channel.SearchPotentialAggregates(loginKey, args);
        public GalleVio.ProductionPlans.ProductionPlanList SearchProductionPlan(string loginKey, GalleVio.ProductionPlans.ProductionPlanSearchConfig config) => base.Channel.SearchProductionPlan(loginKey, config);
        public GalleVio.SearchResult<GalleVio.RemoteDesktopHistory> SearchRemoteDesktopHistory(string loginKey, GalleVio.AzureDb.SearchConditions.RemoteDesktopHistorySearchCondition condition) => base.Channel.SearchRemoteDesktopHistory(loginKey, condition);
        public GalleVio.RemoteTaskId SearchScheduleData(string loginKey, GalleVio.ServiceArgses.GetAutomaticProductionDataArgs args) => base.Channel.SearchScheduleData(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.SensingToolSetting> SearchSensingToolSettings(string loginKey, GalleVio.ServiceArgses.SearchSensingToolSettingArgs args) => base.Channel.SearchSensingToolSettings(loginKey, args);
        public GalleVio.ServiceArgses.SearchShareOperationInfosResult SearchShareOperationInfos(string loginKey, GalleVio.ServiceArgses.SearchShareOperationInfosArgs args) => base.Channel.SearchShareOperationInfos(loginKey, args);
        public GalleVio.StandardCuttingConditions.StandardCuttingConditionList SearchStandardCuttingCondition(string loginKey, GalleVio.AzureDb.SearchConditions.StandardCuttingConditionSearchArgs config) => base.Channel.SearchStandardCuttingCondition(loginKey, config);
        public System.Collections.Generic.List<GalleVio.AzureDb.StandardCuttingCondition> SearchStandardCuttingConditionForLogger(string loginKey, System.Collections.Generic.List<GalleVio.ServiceArgses.SearchLoggerStandardCCArgs> args) => base.Channel.SearchStandardCuttingConditionForLogger(loginKey, args);
        public GalleVio.LoggerToolConfigChangeInfo SearchToolConfigChangeInfo(string loginKey, GalleVio.ServiceArgses.SearchToolConfigChangeInfoArgs args) => base.Channel.SearchToolConfigChangeInfo(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.TransferLinkInfo> SearchTransferLinkInfo(string loginKey, GalleVio.ServiceArgses.SearchTransferLinkInfoArgs args) => base.Channel.SearchTransferLinkInfo(loginKey, args);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.TransferRobotArmStateInfo> SearchTransferState(string loginKey, GalleVio.ServiceArgses.SearchTransferStateArgs args) => base.Channel.SearchTransferState(loginKey, args);
        public GalleVio.SearchResult<GalleVio.AzureDb.UnusualPcOff> SearchUnusualPcOffHistory(string loginKey, GalleVio.ServiceArgses.UnusualPcOffSearchCondition condition) => base.Channel.SearchUnusualPcOffHistory(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.UsageInfo> SearchUsageInfos(string loginKey, System.DateTime start, System.DateTime end) => base.Channel.SearchUsageInfos(loginKey, start, end);
        public System.Collections.Generic.List<GalleVio.SqlServerModel.VibrationAnalysisData> SearchVibrationAnalysisData(string loginKey, GalleVio.AzureDb.SearchConditions.VibrationAnalysisDataSearchCondition condition) => base.Channel.SearchVibrationAnalysisData(loginKey, condition);
        public GalleVio.SearchResult<GalleVio.AzureDb.ViewerUsageHistoryItem> SearchViewerUsageHistory(string loginKey, GalleVio.ServiceArgses.ViewerUsageHistorySearchCondition condition) => base.Channel.SearchViewerUsageHistory(loginKey, condition);
        public GalleVio.SearchResult<GalleVio.AzureDb.WebApiHistoryItem> SearchWebApiHistory(string loginKey, GalleVio.ServiceArgses.WebApiHistorySearchCondition condition) => base.Channel.SearchWebApiHistory(loginKey, condition);
        public System.Collections.Generic.List<GalleVio.AzureDb.WelderAbnormalDetData> SearchWelderAbnormalDetData(string loginKey, GalleVio.ServiceArgses.SearchWelderAbnormalDetDataArgs args) => base.Channel.SearchWelderAbnormalDetData(loginKey, args);
        public void SendBulkNotificationMail(string loginKey, GalleVio.BulkNotificationMails.BulkNotificationMailCondition condition) => base.Channel.SendBulkNotificationMail(loginKey, condition);
        public void SendCraneInspectionMail(string loginKey, System.Collections.Generic.List<string> inspectionIds) => base.Channel.SendCraneInspectionMail(loginKey, inspectionIds);
        public void SendDeleteRequest(string loginKey, string mcId) => base.Channel.SendDeleteRequest(loginKey, mcId);
        public void SendDetailDataFromLogger(string loginKey, GalleVio.ServiceArgses.SendDetailDataFromLoggerArgs args) => base.Channel.SendDetailDataFromLogger(loginKey, args);
        public void SendEventHubsWithTime(string loginKey, System.Collections.Generic.List<string> messages, System.DateTimeOffset offsetDt) => base.Channel.SendEventHubsWithTime(loginKey, messages, offsetDt);
        public void SendMail(string loginKey, GalleVio.ServiceArgses.SendMailArgs args) => base.Channel.SendMail(loginKey, args);
        public void SendNotificationMail(string loginKey, GalleVio.MailNotificationSendData sendData) => base.Channel.SendNotificationMail(loginKey, sendData);
        public void SendRemoteSupportConfirmation(string loginKey, GalleVio.RemoteSupportFunc.SendConfirmationArgs args) => base.Channel.SendRemoteSupportConfirmation(loginKey, args);
        public void SendRemoteSupportIdPass(string loginKey, GalleVio.RemoteSupportFunc.SendIdPassArgs args) => base.Channel.SendRemoteSupportIdPass(loginKey, args);
        public void SendToOtherMachineryMail2(string loginKey, GalleVio.ServiceArgses.SendToOtherMachineryMailArgs args) => base.Channel.SendToOtherMachineryMail2(loginKey, args);
        public void SendToolChangeConfig(string loginKey, GalleVio.ServiceArgses.SendToolChangeConfigArgs args) => base.Channel.SendToolChangeConfig(loginKey, args);
        public void SendTransferRobotAction(string loginKey, GalleVio.ServiceArgses.SendTransferRobotActionArgs args) => base.Channel.SendTransferRobotAction(loginKey, args);
        public void SetAccessLevel(string loginKey, GalleVio.AccessLevelSetInfo accessLevelSetInfo) => base.Channel.SetAccessLevel(loginKey, accessLevelSetInfo);
        public void SetAiAutoLearningConfig(string loginKey, GalleVio.AutoLearningConfig config) => base.Channel.SetAiAutoLearningConfig(loginKey, config);
        public void SetAiAutoRecreateConfig(string loginKey, GalleVio.AiAutoRecreateConfig config) => base.Channel.SetAiAutoRecreateConfig(loginKey, config);
        public void SetAiMultiAutoLearningConfig(string loginKey, GalleVio.Ai.MultiAutoLearningConfig config, System.Collections.Generic.List<string> reLearningMcIds) => base.Channel.SetAiMultiAutoLearningConfig(loginKey, config, reLearningMcIds);
        public void SetAppManuals(string loginKey, System.Collections.Generic.List<GalleVio.AppManual> manuals) => base.Channel.SetAppManuals(loginKey, manuals);
        public void SetConsumable(string loginKey, GalleVio.ServiceArgses.SetConsumableArgs arg2) => base.Channel.SetConsumable(loginKey, arg2);
        public void SetDataDisclosuresToMachineMaker(string loginKey, GalleVio.DataDisclosureInfosToMaker infos) => base.Channel.SetDataDisclosuresToMachineMaker(loginKey, infos);
        public void SetDataDisclosuresToToolMaker(string loginKey, GalleVio.DataDisclosureInfosToMaker infos) => base.Channel.SetDataDisclosuresToToolMaker(loginKey, infos);
        public void SetDeviceDisposal(string loginKey, GalleVio.ServiceArgses.SetDeviceDisposalArgs args) => base.Channel.SetDeviceDisposal(loginKey, args);
        public void SetEdgeDeviceImage(string loginKey, GalleVio.ServiceArgses.SetEdgeDeviceImageArgs args) => base.Channel.SetEdgeDeviceImage(loginKey, args);
        public void SetEdgeDeviceLocation(string loginKey, GalleVio.ServiceArgses.SetEdgeDeviceLocationArgs args) => base.Channel.SetEdgeDeviceLocation(loginKey, args);
        public void SetEditAdmin(string loginKey, GalleVio.AdminInfo adminInfo) => base.Channel.SetEditAdmin(loginKey, adminInfo);
        public void SetEditAdminList(string loginKey, System.Collections.Generic.List<GalleVio.AdminInfo> admins, System.Collections.Generic.List<string> removedOperationUsers) => base.Channel.SetEditAdminList(loginKey, admins, removedOperationUsers);
        public void SetEditAppMenus(string loginKey, System.Collections.Generic.List<GalleVio.AppMenu> menus) => base.Channel.SetEditAppMenus(loginKey, menus);
        public void SetEditLoggerOptions(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.LoggerOption> items) => base.Channel.SetEditLoggerOptions(loginKey, items);
        public void SetEditMachineMajorTypeSupports(string loginKey, System.Collections.Generic.List<GalleVio.MachineMajorTypeSupport> items) => base.Channel.SetEditMachineMajorTypeSupports(loginKey, items);
        public void SetEditMcList(string loginKey, System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>> values) => base.Channel.SetEditMcList(loginKey, values);
        public void SetEditMcTypeList(string loginKey, System.Collections.Generic.Dictionary<int, string> values) => base.Channel.SetEditMcTypeList(loginKey, values);
        public void SetEditToolTypeList(string loginKey, System.Collections.Generic.Dictionary<int, string> values) => base.Channel.SetEditToolTypeList(loginKey, values);
        public void SetLoggerConfig(string loginKey, GalleVio.EdgeDevices.SetLoggerConfigArgs args) => base.Channel.SetLoggerConfig(loginKey, args);
        public void SetMacroValue(string loginKey, GalleVio.ServiceArgses.SetMacroValueArgs args) => base.Channel.SetMacroValue(loginKey, args);
        public void SetMcDuplicationChecked(string loginKey, GalleVio.MachineInfoKey key, bool checkedP) => base.Channel.SetMcDuplicationChecked(loginKey, key, checkedP);
        public void SetMcRealtimeState(string loginKey, GalleVio.McReaitimeState state) => base.Channel.SetMcRealtimeState(loginKey, state);
        public void SetMcStateDetails(string loginKey, GalleVio.Mobile.McStateDetail det) => base.Channel.SetMcStateDetails(loginKey, det);
        public void SetMcTargetOperationRate(string loginKey, string mcId, double targetOperationRate) => base.Channel.SetMcTargetOperationRate(loginKey, mcId, targetOperationRate);
        public void SetPhotoFile(string loginKey, GalleVio.ServiceArgses.SetPhotoFileArgs args) => base.Channel.SetPhotoFile(loginKey, args);
        public void SetPowerMeterInfos(string loginKey, System.Collections.Generic.List<GalleVio.PowerMeterInfo> infos) => base.Channel.SetPowerMeterInfos(loginKey, infos);
        public void SetRemoteConfig(string loginKey, GalleVio.RemoteConfig config) => base.Channel.SetRemoteConfig(loginKey, config);
        public void SetRemoteDesktopInfo(string loginKey, GalleVio.RemoteDesktopInfo info) => base.Channel.SetRemoteDesktopInfo(loginKey, info);
        public void SetRemoteState(string loginKey, GalleVio.RemoteState state) => base.Channel.SetRemoteState(loginKey, state);
        public void SetReportAddreses(string loginKey, System.Collections.Generic.List<GalleVio.ReportSendInfo> values) => base.Channel.SetReportAddreses(loginKey, values);
        public void SetRingSensorInfos(string loginKey, System.Collections.Generic.List<GalleVio.RingSensorInfo> infos) => base.Channel.SetRingSensorInfos(loginKey, infos);
        public void SetSensorImage(string loginKey, GalleVio.ServiceArgses.SetSensorImageArgs args) => base.Channel.SetSensorImage(loginKey, args);
        public void SetSensorLocation(string loginKey, GalleVio.ServiceArgses.SetSensorLocationArgs args) => base.Channel.SetSensorLocation(loginKey, args);
        public void SetServerConfig(string loginKey, GalleVio.ServerConfigForEditing config) => base.Channel.SetServerConfig(loginKey, config);
        public void SetToolMakerDisclosureAllOff(string loginKey, bool value) => base.Channel.SetToolMakerDisclosureAllOff(loginKey, value);
        public void SetTransferRobotAlarmInfo(string loginKey, GalleVio.ServiceArgses.SetTransferRobotAlarmInfoArgs args) => base.Channel.SetTransferRobotAlarmInfo(loginKey, args);
        public void SetTransferRobotMcIoTestResult(string loginKey, GalleVio.ServiceArgses.SetTransferRobotMcIoTestResultArgs args) => base.Channel.SetTransferRobotMcIoTestResult(loginKey, args);
        public void SetWindowsUpdateLoginInfo(string loginKey, GalleVio.WindowsUpdateLoginInfo info) => base.Channel.SetWindowsUpdateLoginInfo(loginKey, info);
        public void SetWindowsUpdateRestartStopList(string loginKey, System.Collections.Generic.Dictionary<int, GalleVio.SoftEnabledInfo> values) => base.Channel.SetWindowsUpdateRestartStopList(loginKey, values);
        public void SetWindowsUpdateValidList(string loginKey, System.Collections.Generic.Dictionary<bool, string> values, bool isDelete) => base.Channel.SetWindowsUpdateValidList(loginKey, values, isDelete);
        public System.DateTime SnoozeNotification(string loginKey, string idfv, string mcid, System.TimeSpan span) => base.Channel.SnoozeNotification(loginKey, idfv, mcid, span);
        public GalleVio.RemoteTaskId StartAiLearning(string loginKey, GalleVio.Ai.StartAiLearningArgs args) => base.Channel.StartAiLearning(loginKey, args);
        public GalleVio.ServiceArgses.StartChipFragAutoTuneResult StartChipFragAutoTune(string loginKey, GalleVio.ServiceArgses.StartChipFragAutoTuneArgs args) => base.Channel.StartChipFragAutoTune(loginKey, args);
        public GalleVio.RemoteTaskId StartDeleteUserInfo(string loginKey, System.Collections.Generic.List<string> authKey) => base.Channel.StartDeleteUserInfo(loginKey, authKey);
        public void StartImageAiLearning(string loginKey, GalleVio.ServiceArgses.StartImageAiLearningArgs args) => base.Channel.StartImageAiLearning(loginKey, args);
        public GalleVio.TimeBasedMaintenance.McInspectionStartResult StartMcInspection(string loginKey, GalleVio.AzureDb.McInspection inspection) => base.Channel.StartMcInspection(loginKey, inspection);
        public void StartObjectAiLearning(string loginKey, string projectId) => base.Channel.StartObjectAiLearning(loginKey, projectId);
        public GalleVio.ServiceArgses.StartPerformanceCheckResult StartPerformanceCheck(string loginKey, GalleVio.ServiceArgses.StartPerformanceCheckArgs args) => base.Channel.StartPerformanceCheck(loginKey, args);
        public void StartToolManageLock(string loginKey, string mcId) => base.Channel.StartToolManageLock(loginKey, mcId);
        public bool StartToolManageLock2(string loginKey, GalleVio.ToolManageLockInfo lockInfo) => base.Channel.StartToolManageLock2(loginKey, lockInfo);
        public void StopMailNotification(string loginKey, GalleVio.MailUnsubscribeConfig config) => base.Channel.StopMailNotification(loginKey, config);
        public void StopMailNotificationSnooze(string loginKey, System.Guid id) => base.Channel.StopMailNotificationSnooze(loginKey, id);
        public GalleVio.ServiceArgses.StoreOrRetrieveExpendablePartsResult StoreOrRetrieveExpendableParts(string loginKey, GalleVio.ServiceArgses.StoreOrRetrieveExpendablePartsArgs args) => base.Channel.StoreOrRetrieveExpendableParts(loginKey, args);
        public void TestCommunication() => base.Channel.TestCommunication();
        public void ToolLifeResetComplete(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLifeResetInfo> infos) => base.Channel.ToolLifeResetComplete(loginKey, infos);
        public void ToolLifeResetRequest(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLifeResetInfo> infos) => base.Channel.ToolLifeResetRequest(loginKey, infos);
        public void ToolLifeUpdate(string loginKey, string mcId, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolLife> lifeList) => base.Channel.ToolLifeUpdate(loginKey, mcId, lifeList);
        public bool ToolManageLocked(string loginKey, string mcId) => base.Channel.ToolManageLocked(loginKey, mcId);
        public void ToolsUnitedApiTest(string loginKey, GalleVio.ServiceArgses.ToolsUnitedApiTestArgs args) => base.Channel.ToolsUnitedApiTest(loginKey, args);
        public void UpdateAbnormalChipFragPrgInfoDbs(string loginKey, GalleVio.ServiceArgses.UpdateAbnormalChipFragArgs args) => base.Channel.UpdateAbnormalChipFragPrgInfoDbs(loginKey, args);
        public void UpdateAiAbnormalThreshold(string loginKey, GalleVio.Ai.LearningResultKey key, double abnormalThreshold) => base.Channel.UpdateAiAbnormalThreshold(loginKey, key, abnormalThreshold);
        public void UpdateAiLearningResult(string loginKey, GalleVio.Ai.LearningResult result) => base.Channel.UpdateAiLearningResult(loginKey, result);
        public void UpdateAlarmNotificationSetting(string loginKey, GalleVio.NotificationSetting setting) => base.Channel.UpdateAlarmNotificationSetting(loginKey, setting);
        public void UpdateChipDetectionConfigs(string loginKey, GalleVio.ServiceArgses.UpdateChipDetectionConfigArgs args) => base.Channel.UpdateChipDetectionConfigs(loginKey, args);
        public void UpdateChipDischargeExpressionInfo(string loginKey, GalleVio.ChipDischargeExpressionInfo info) => base.Channel.UpdateChipDischargeExpressionInfo(loginKey, info);
        public void UpdateCraneInspection(string loginKey, GalleVio.AzureDb.CraneInspection item) => base.Channel.UpdateCraneInspection(loginKey, item);
        public void UpdateCycleTimeAnalysisInfos(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.CycleTimeAnalysisInfo> infos) => base.Channel.UpdateCycleTimeAnalysisInfos(loginKey, infos);
        public void UpdateDevice(string loginKey, string idfv, string token) => base.Channel.UpdateDevice(loginKey, idfv, token);
        public void UpdateDeviceInstallAppList(string loginKey, GalleVio.ServiceArgses.UpdateDeviceInstallAppListArgs args) => base.Channel.UpdateDeviceInstallAppList(loginKey, args);
        public void UpdateDwhAggProcessData(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.AggProcessData> aggProcessDatas) => base.Channel.UpdateDwhAggProcessData(loginKey, aggProcessDatas);
        public void UpdateDwhAggregate(string loginKey, GalleVio.AzureDb.Aggregate aggregate) => base.Channel.UpdateDwhAggregate(loginKey, aggregate);
        public GalleVio.DbResult UpdateDwhAggregateRange(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.Aggregate> aggregate) => base.Channel.UpdateDwhAggregateRange(loginKey, aggregate);
        public void UpdateDwhAiAlarms(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.AiAlarm> aiAlarms) => base.Channel.UpdateDwhAiAlarms(loginKey, aiAlarms);
        public void UpdateDwhAlarms(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.Alarm> alarms) => base.Channel.UpdateDwhAlarms(loginKey, alarms);
        public GalleVio.DbResult UpdateDwhCuttingConditions3(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.CuttingCondition2> list) => base.Channel.UpdateDwhCuttingConditions3(loginKey, list);
        public void UpdateDwhCycleTimeHistory(string loginKey, GalleVio.ServiceArgses.UpdateDwhCycleTimeHistoryArgs args) => base.Channel.UpdateDwhCycleTimeHistory(loginKey, args);
        public void UpdateDwhMeasStartEnd(string loginKey, GalleVio.AzureDb.MeasStartEnd measStartEnd) => base.Channel.UpdateDwhMeasStartEnd(loginKey, measStartEnd);
        public void UpdateDwhMeasStartEnds(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.MeasStartEnd> measStartEnds) => base.Channel.UpdateDwhMeasStartEnds(loginKey, measStartEnds);
        public void UpdateDwhProcessEnd(string loginKey, GalleVio.AzureDb.ProcessEnd processEnd) => base.Channel.UpdateDwhProcessEnd(loginKey, processEnd);
        public void UpdateDwhProcessEnds(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessEnd> processEnds) => base.Channel.UpdateDwhProcessEnds(loginKey, processEnds);
        public void UpdateDwhProcessPauses(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessPause> processPauses) => base.Channel.UpdateDwhProcessPauses(loginKey, processPauses);
        public void UpdateDwhProcessRecords(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessRecord> items) => base.Channel.UpdateDwhProcessRecords(loginKey, items);
        public void UpdateDwhProcessStart(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessStart> start) => base.Channel.UpdateDwhProcessStart(loginKey, start);
        public void UpdateDwhProcessStops(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ProcessStop> processStops) => base.Channel.UpdateDwhProcessStops(loginKey, processStops);
        public GalleVio.DbResult UpdateDwhWeldingConditions(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.WeldingCondition> conditions) => base.Channel.UpdateDwhWeldingConditions(loginKey, conditions);
        public void UpdateEdgeDeviceMngInfo(string loginKey, GalleVio.RemoteSessionId id, System.Collections.Generic.List<GalleVio.EdgeDeviceMngInfo> mngInfo) => base.Channel.UpdateEdgeDeviceMngInfo(loginKey, id, mngInfo);
        public void UpdateEnOceanSensor(string loginKey, GalleVio.ServiceArgses.UpdateEnOceanSensorArgs args) => base.Channel.UpdateEnOceanSensor(loginKey, args);
        public GalleVio.ServiceArgses.UpdateExpendablePartsInfoResult UpdateExpendablePartsInfo(string loginKey, GalleVio.ServiceArgses.UpdateExpendablePartsInfoArgs args) => base.Channel.UpdateExpendablePartsInfo(loginKey, args);
        public void UpdateFloorPlanInfos(string loginKey, System.Collections.Generic.List<GalleVio.FloorPlanInfo> infos) => base.Channel.UpdateFloorPlanInfos(loginKey, infos);
        public void UpdateHighSpeedSamplingSettings(string loginKey, GalleVio.ServiceArgses.UpdateHighSamplingSettingArgs args) => base.Channel.UpdateHighSpeedSamplingSettings(loginKey, args);
        public GalleVio.ServiceArgses.UpdateHobExpressionInfosResult UpdateHobExpressionInfos(string loginKey, GalleVio.ServiceArgses.UpdateHobExpressionInfosArgs args) => base.Channel.UpdateHobExpressionInfos(loginKey, args);
        public void UpdateImageAiAlarmConfigs(string loginKey, GalleVio.ServiceArgses.UpdateImageAiAlarmConfigArgs args) => base.Channel.UpdateImageAiAlarmConfigs(loginKey, args);
        public void UpdateInHouseAppInfos(string loginKey, System.Collections.Generic.List<GalleVio.InHouseAppInfo> newItemsList) => base.Channel.UpdateInHouseAppInfos(loginKey, newItemsList);
        public void UpdateLatestHobCuttingConditions(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.LatestHobCuttingCondition> conditions) => base.Channel.UpdateLatestHobCuttingConditions(loginKey, conditions);
        public void UpdateLogoUseCountries(string loginKey, System.Collections.Generic.List<GalleVio.LogoUseCountry> newItems) => base.Channel.UpdateLogoUseCountries(loginKey, newItems);
        public void UpdateMachineMakers(string loginKey, System.Collections.Generic.List<GalleVio.MachineMaker> data) => base.Channel.UpdateMachineMakers(loginKey, data);
        public void UpdateMachinerySchedule(string loginKey, GalleVio.ServiceArgses.UpdateMachineryScheduleArgs args) => base.Channel.UpdateMachinerySchedule(loginKey, args);
        public void UpdateMaterialUsageList(string loginKey, System.Collections.Generic.List<GalleVio.UserUsageMaterial> usageList) => base.Channel.UpdateMaterialUsageList(loginKey, usageList);
        public GalleVio.ServiceArgses.UpdateMcAccidentResult UpdateMcAccident(string loginKey, GalleVio.ServiceArgses.UpdateMcAccidentArgs args) => base.Channel.UpdateMcAccident(loginKey, args);
        public GalleVio.ServiceArgses.UpdateMcAccident2InfoResult UpdateMcAccident2Info(string loginKey, GalleVio.ServiceArgses.UpdateMcAccident2InfoArgs args) => base.Channel.UpdateMcAccident2Info(loginKey, args);
        public void UpdateMcAccident2StaffList(string loginKey, GalleVio.ServiceArgses.UpdateMcAccident2StaffListArgs args) => base.Channel.UpdateMcAccident2StaffList(loginKey, args);
        public void UpdateMcCutPathConfig(string loginKey, GalleVio.ServiceArgses.UpdateMcCutPathConfigArgs args) => base.Channel.UpdateMcCutPathConfig(loginKey, args);
        public void UpdateMcIndicatorData(string loginKey, GalleVio.ServiceArgses.UpdateMcIndicatorDataArgs args) => base.Channel.UpdateMcIndicatorData(loginKey, args);
        public GalleVio.ServiceArgses.UpdateMcIndicatorInfoResult UpdateMcIndicatorInfo(string loginKey, GalleVio.ServiceArgses.UpdateMcIndicatorInfoArgs args) => base.Channel.UpdateMcIndicatorInfo(loginKey, args);
        public void UpdateMcList(string loginKey, System.Collections.Generic.List<GalleVio.MachineInfoKey> mcInfos) => base.Channel.UpdateMcList(loginKey, mcInfos);
        public void UpdateMcProcessModel(string loginKey, System.Collections.Generic.List<GalleVio.McProcessModelInfo> newItems) => base.Channel.UpdateMcProcessModel(loginKey, newItems);
        public void UpdateMcProgramChangeInfo(string loginKey, GalleVio.ServiceArgses.UpdatePrgChangeArgs args) => base.Channel.UpdateMcProgramChangeInfo(loginKey, args);
        public void UpdateMcStrokes(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.McStrokes> strokes) => base.Channel.UpdateMcStrokes(loginKey, strokes);
        public void UpdateMcToolWearRate(string loginKey, GalleVio.ServiceArgses.UpdateMcToolWearRateArgs args) => base.Channel.UpdateMcToolWearRate(loginKey, args);
        public void UpdateObjectAiLearnImageConfigs(string loginKey, GalleVio.ServiceArgses.UpdateObjectAiLearnImageConfigsArgs args) => base.Channel.UpdateObjectAiLearnImageConfigs(loginKey, args);
        public void UpdateObjectAiLearnProject(string loginKey, GalleVio.ServiceArgses.UpdateObjectAiLearnProjectArgs args) => base.Channel.UpdateObjectAiLearnProject(loginKey, args);
        public void UpdateOperationRateThresholds(string loginKey, System.Collections.Generic.Dictionary<GalleVio.AzureDb.OperationRateValueType, GalleVio.OperationRates.OperationRateThreshold> thresholds) => base.Channel.UpdateOperationRateThresholds(loginKey, thresholds);
        public void UpdatePartsNoFormat(string loginKey, System.Collections.Generic.List<GalleVio.PartsNoFormat> data) => base.Channel.UpdatePartsNoFormat(loginKey, data);
        public void UpdatePartsNumInfo(string loginKey, System.Collections.Generic.List<GalleVio.ServiceArgses.UpdatePartsNumInfoArgs> args) => base.Channel.UpdatePartsNumInfo(loginKey, args);
        public void UpdatePathWork3dInfo(string loginKey, GalleVio.SqlServerModel.PathWork3DInfo info) => base.Channel.UpdatePathWork3dInfo(loginKey, info);
        public void UpdatePcAuthentication(string loginKey, GalleVio.PcAuthenticationInfo info) => base.Channel.UpdatePcAuthentication(loginKey, info);
        public bool UpdatePinLocation(string loginKey, string mcId, double longitude, double latitude) => base.Channel.UpdatePinLocation(loginKey, mcId, longitude, latitude);
        public void UpdateProductionPlans(string loginKey, GalleVio.RemoteSessionId id, GalleVio.ProductionPlans.ProductionPlanList plans) => base.Channel.UpdateProductionPlans(loginKey, id, plans);
        public void UpdateProductionScheduleCsvInfos(string loginKey, System.Collections.Generic.List<GalleVio.ProductionScheduleCsvInfo> editedItemsList) => base.Channel.UpdateProductionScheduleCsvInfos(loginKey, editedItemsList);
        public GalleVio.ProgramEvaluationFeatureConfig UpdateProgramEvaluationFeatureConfig(string loginKey, GalleVio.ServiceArgses.UpdateProgramEvaluationFeatureConfigArgs args) => base.Channel.UpdateProgramEvaluationFeatureConfig(loginKey, args);
        public void UpdateResultCollectionInfo(string loginKey, GalleVio.ResultCollections.ResultCollectionInfo info) => base.Channel.UpdateResultCollectionInfo(loginKey, info);
        public GalleVio.ServiceArgses.UpdateRoughCutTargetInfosResult UpdateRoughCutTargetInfos(string loginKey, GalleVio.ServiceArgses.UpdateRoughCutTargetInfosArgs args) => base.Channel.UpdateRoughCutTargetInfos(loginKey, args);
        public void UpdateSensingToolSettings(string loginKey, GalleVio.ServiceArgses.UpdateSensingToolSettingArgs args) => base.Channel.UpdateSensingToolSettings(loginKey, args);
        public GalleVio.ServiceArgses.UpdateSpecificCutForceKcInfosResult UpdateSpecificCutForceKcInfos(string loginKey, GalleVio.ServiceArgses.UpdateSpecificCutForceKcInfosArgs args) => base.Channel.UpdateSpecificCutForceKcInfos(loginKey, args);
        public void UpdateStandardCCApplyInfoList(string loginKey, GalleVio.StandardCCApplyInfo info) => base.Channel.UpdateStandardCCApplyInfoList(loginKey, info);
        public void UpdateStandardCuttingCondition(string loginKey, GalleVio.RemoteSessionId id, GalleVio.StandardCuttingConditions.StandardCuttingConditionList conditionList) => base.Channel.UpdateStandardCuttingCondition(loginKey, id, conditionList);
        public GalleVio.ServiceArgses.UpdateTargetCutterTempInfosResult UpdateTargetCutterTempInfos(string loginKey, GalleVio.ServiceArgses.UpdateTargetCutterTempInfosArgs args) => base.Channel.UpdateTargetCutterTempInfos(loginKey, args);
        public void UpdateToolCategory(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolCategory> list) => base.Channel.UpdateToolCategory(loginKey, list);
        public GalleVio.ServiceArgses.UpdateToolConsultingInfoResult UpdateToolConsultingInfo(string loginKey, GalleVio.ServiceArgses.UpdateToolConsultingInfoArgs args) => base.Channel.UpdateToolConsultingInfo(loginKey, args);
        public void UpdateToolConsultingRecipientInfo(string loginKey, string id, EvlaTix.KMLib.ToolConsultings.ToolConsultingRecipientInfo info) => base.Channel.UpdateToolConsultingRecipientInfo(loginKey, id, info);
        public void UpdateToolManufacture(string loginKey, System.Collections.Generic.List<GalleVio.ToolManufacture> list) => base.Channel.UpdateToolManufacture(loginKey, list);
        public void UpdateToolSubCategory(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubcategory> list) => base.Channel.UpdateToolSubCategory(loginKey, list);
        public void UpdateToolSubstrate(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.ToolSubstrate> list) => base.Channel.UpdateToolSubstrate(loginKey, list);
        public void UpdateToolWearConfigs(string loginKey, GalleVio.ServiceArgses.UpdateToolWearConfigArgs args) => base.Channel.UpdateToolWearConfigs(loginKey, args);
        public void UpdateTools(string loginKey, string mcId, System.Collections.Generic.List<GalleVio.AzureDb.LoggerTool> tools) => base.Channel.UpdateTools(loginKey, mcId, tools);
        public void UpdateTransferLinkInfo(string loginKey, GalleVio.ServiceArgses.UpdateTransferLinkInfoArgs args) => base.Channel.UpdateTransferLinkInfo(loginKey, args);
        public void UpdateTransferState(string loginKey, GalleVio.ServiceArgses.UpdateTransferStateArgs args) => base.Channel.UpdateTransferState(loginKey, args);
        public void UpdateVenderCodeInfos(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.VenderCodeInfo> newItemsList) => base.Channel.UpdateVenderCodeInfos(loginKey, newItemsList);
        public void UpdateVibrationAnalysisData(string loginKey, GalleVio.ServiceArgses.UpdateVibrationAnalysisDataArgs args) => base.Channel.UpdateVibrationAnalysisData(loginKey, args);
        public void UpdateViewerUsageHistory(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.ViewerUsageHistoryItem> items) => base.Channel.UpdateViewerUsageHistory(loginKey, items);
        public void UpdateWebApiHistory(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.WebApiHistoryItem> items) => base.Channel.UpdateWebApiHistory(loginKey, items);
        public void UpdateWelderAbnormalAndonConfigs(string loginKey, System.Collections.Generic.List<GalleVio.WelderAbnormalPreDetConfig> configs) => base.Channel.UpdateWelderAbnormalAndonConfigs(loginKey, configs);
        public void UpdateWelderAbnormalDetData(string loginKey, System.Collections.Generic.List<GalleVio.AzureDb.WelderAbnormalDetData> data) => base.Channel.UpdateWelderAbnormalDetData(loginKey, data);
        public void UpdateWelderAbnormalDetExpInfo(string loginKey, GalleVio.WelderAbnormalDetExpInfo expInfo) => base.Channel.UpdateWelderAbnormalDetExpInfo(loginKey, expInfo);
        public void UpdateWelderAbnormalPreDetConfigs(string loginKey, System.Collections.Generic.List<GalleVio.WelderAbnormalPreDetConfig> configs) => base.Channel.UpdateWelderAbnormalPreDetConfigs(loginKey, configs);
        public void UpdateWelderFeedLoadPreExpInfo(string loginKey, GalleVio.SqlServerModel.WelderFeedLoadPreExpInfo expInfo) => base.Channel.UpdateWelderFeedLoadPreExpInfo(loginKey, expInfo);
        public void UpdateWelderInfos(string loginKey, System.Collections.Generic.List<GalleVio.MachineInfoKey> mcInfos) => base.Channel.UpdateWelderInfos(loginKey, mcInfos);
        public void UpdateWorkMaterial(string loginKey, System.Collections.Generic.List<GalleVio.WorkMaterial> editedValue) => base.Channel.UpdateWorkMaterial(loginKey, editedValue);
        public void UpdateWorkMaterialCategory(string loginKey, System.Collections.Generic.List<GalleVio.WorkMaterialCategory> editedValue) => base.Channel.UpdateWorkMaterialCategory(loginKey, editedValue);
        public void WakeUpRemoteSupportForMyMc(string loginKey, GalleVio.RemoteSupportFunc.WakeUpRemoteSupportForMyMcArgs arg2) => base.Channel.WakeUpRemoteSupportForMyMc(loginKey, arg2);
        public void WriteChipFragAutoTuneProgressInfo(string loginKey, GalleVio.ServiceArgses.WriteChipFragAutoTuneProgressInfoArgs args) => base.Channel.WriteChipFragAutoTuneProgressInfo(loginKey, args);
        public void WriteDbOperation(string loginKey, string machineId, int operation) => base.Channel.WriteDbOperation(loginKey, machineId, operation);
        public void WriteDbOperationWithPcName(string loginKey, string machineId, int operation, string pcName) => base.Channel.WriteDbOperationWithPcName(loginKey, machineId, operation, pcName);
        public void WriteDriverListFile(string loginKey, System.Collections.Generic.List<GalleVio.DriverInfo> infos) => base.Channel.WriteDriverListFile(loginKey, infos);
        public System.Collections.Generic.ICollection<GalleVio.ServerFileInfo> WriteFilesRedirect(string loginKey, System.Collections.Generic.List<GalleVio.ServerFileWriteData> fileDataList, bool redirect) => base.Channel.WriteFilesRedirect(loginKey, fileDataList, redirect);
        public GalleVio.ServerFileInfo WriteFoaFile(string loginKey, GalleVio.ServerFileWriteData writeData) => base.Channel.WriteFoaFile(loginKey, writeData);
        public void WriteMachine3DDatas(string loginKey, System.Collections.Generic.List<GalleVio.SqlServerModel.Machine3DData> datas, GalleVio.ServerFileWriteData fileData) => base.Channel.WriteMachine3DDatas(loginKey, datas, fileData);
        public void WriteOpcServerInstaller(string loginKey, byte[] bytes, string name) => base.Channel.WriteOpcServerInstaller(loginKey, bytes, name);
        public void WritePcOsInfo(string loginKey, GalleVio.SqlServerModel.PcOsInfos info) => base.Channel.WritePcOsInfo(loginKey, info);
        public bool WriteToolManageFile(string loginKey, string mcId, GalleVio.ServerFileWriteData fileData) => base.Channel.WriteToolManageFile(loginKey, mcId, fileData);
        public void WriteUpdateInfo(string loginKey, string softName, string softVer) => base.Channel.WriteUpdateInfo(loginKey, softName, softVer);
    }
}
