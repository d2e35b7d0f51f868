using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using GalleVio;
using GalleVio.ServiceArgses;
using Ralvero.Valvario.KMC.Plugin;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// The IWebService members the other parts of WebService do not hold yet, in the same Execute pattern, and the
    /// forms of Execute that they call.
    /// </summary>
    public partial class WebService : IWebService
    {
        internal void Execute(Ralvero.Common.Action func, MethodBase method, string log = "") => Execute(func, method.Name, log);
        internal void Execute(bool forRelogin, bool canRetry, Ralvero.Common.Action func, MethodBase method) => Execute(forRelogin, canRetry, func, method.Name);

        public Dictionary<string, EvlaTix.KMLib.OperationType> GetOperationTypes(List<string> mcIds, bool addWebApiHistory = true) =>
            GetMcStateDetailList(mcIds).ToDictionary(x => x.McId, x => x.OperationType());
        public void AddObjectAiLearnProject(AddObjectAiLearnProjectArgs args) => Execute(() => MainService.AddObjectAiLearnProject(LoginKey, args), nameof(AddObjectAiLearnProject));
        public void UpdateObjectAiLearnProject(UpdateObjectAiLearnProjectArgs args) => Execute(() => MainService.UpdateObjectAiLearnProject(LoginKey, args), nameof(UpdateObjectAiLearnProject));
        public void DeleteObjectAiLearnProject(DeleteObjectAiLearnProjectArgs args) => Execute(() => MainService.DeleteObjectAiLearnProject(LoginKey, args), nameof(DeleteObjectAiLearnProject));
        public List<GalleVio.SqlServerModel.ObjectAiLearnProjectConfig> GetObjectAiLearnProjcets(GetObjectAiLearnProjectsArgs args) => Execute(new WebServiceExecuteArgs("||物体検知AI学習プロジェクト取得||", new { args }, funcName: nameof(GetObjectAiLearnProjcets)), () => MainService.GetObjectAiLearnProjcets(LoginKey, args));
        public void AddObjectAiLearnImages(AddObjectAiLearnImagesArgs args) => Execute(() => MainService.AddObjectAiLearnImages(LoginKey, args), nameof(AddObjectAiLearnImages));
        public void DeleteObjectAiLearnImages(DeleteObjectAiLearnImagesArgs args) => Execute(() => MainService.DeleteObjectAiLearnImages(LoginKey, args), nameof(DeleteObjectAiLearnImages));
        public List<ReadObjectAiLearnImageFileResult> ReadObjectAiLearnImageFiles(ReadObjectAiLearnImageFilesArgs args) => Execute(new WebServiceExecuteArgs(nameof(ReadObjectAiLearnImageFiles)) { AddHistory = false }, () => MainService.ReadObjectAiLearnImageFiles(LoginKey, args));
        public List<GalleVio.SqlServerModel.ObjectAiLearnImageConfig> GetObjectAiLearnImageConfigs(GetObjectAiLearnImageConfigsArgs args) => Execute(new WebServiceExecuteArgs("||物体検知AI学習画像設定取得||", new { args }, funcName: nameof(GetObjectAiLearnImageConfigs)), () => MainService.GetObjectAiLearnImageConfigs(LoginKey, args));
        public void UpdateObjectAiLearnImageConfigs(UpdateObjectAiLearnImageConfigsArgs args) => Execute(() => MainService.UpdateObjectAiLearnImageConfigs(LoginKey, args), nameof(UpdateObjectAiLearnImageConfigs));
        public void StartObjectAiLearning(string projectId) => Execute(() => MainService.StartObjectAiLearning(LoginKey, projectId), nameof(StartObjectAiLearning));
        public void CancelObjectAiLearning(string projectId) => Execute(() => MainService.CancelObjectAiLearning(LoginKey, projectId), nameof(CancelObjectAiLearning));
        public List<GalleVio.SqlServerModel.ObjectAiLearnResult> GetObjectAiLearnResults(GetObjectAiLearnResultsArgs args) => Execute(new WebServiceExecuteArgs("||物体検知AI学習結果取得||", new { args }, funcName: nameof(GetObjectAiLearnResults)), () => MainService.GetObjectAiLearnResults(LoginKey, args));
        public ReadObjectAiLearnModelFileResult ReadObjectAiLearnModelFile(ReadObjectAiLearnModelFileArgs args) => Execute(new WebServiceExecuteArgs(nameof(ReadObjectAiLearnModelFile)) { AddHistory = false }, () => MainService.ReadObjectAiLearnModelFile(LoginKey, args));
        public GetIImageJudgeConfigsResult GetIImageJudgeConfigs(GetIImageJudgeConfigsArgs args) => Execute(new WebServiceExecuteArgs("||画像判定設定取得||", new { args }, funcName: nameof(GetIImageJudgeConfigs)), () => MainService.GetIImageJudgeConfigs(LoginKey, args));
        public void ResetProcessModelFixedTime(ResetProcessModelFixedTimeArgs args) => Execute(() => MainService.ResetProcessModelFixedTime(LoginKey, args), nameof(ResetProcessModelFixedTime));
        public GetImageAiAlarmModelsResult GetImageAiAlarmModels(GetImageAiAlarmModelsArgs args) => Execute(new WebServiceExecuteArgs("||画像異常検知AIモデル取得||", new { args }, funcName: nameof(GetImageAiAlarmModels)), () => MainService.GetImageAiAlarmModels(LoginKey, args));
        public StartPerformanceCheckResult StartPerformanceCheck(StartPerformanceCheckArgs args) => Execute(new WebServiceExecuteArgs("||性能チェック開始||", new { args }, funcName: nameof(StartPerformanceCheck)), () => MainService.StartPerformanceCheck(LoginKey, args));
    }

    /// <summary>
    /// ExecuteWithFallback as the parts that see WebService through IWebServiceCommon call it.
    /// </summary>
    internal static class WebServiceCommonMixIn
    {
        internal static TResult ExecuteWithFallback<TResult>(this IWebServiceCommon service, WebServiceExecuteArgs args, System.Func<IFallbackMethods, TResult> func) =>
            ((WebService)service).ExecuteWithFallback(args, func);
    }
}
