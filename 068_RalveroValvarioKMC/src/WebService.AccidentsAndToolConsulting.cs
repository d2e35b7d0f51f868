/*
 * Exposes machine-accident, maintenance-staff, expendable-parts, tool-consulting,
 * program-evaluation, chip-fragmentation tuning, process-model, AI-chat history, cutting-data,
 * kaizen and remote-desktop operations on the partial WebService class, each forwarding to the
 * same-named MainService method with LoginKey as the first argument. Every value-returning method
 * hands Execute a WebServiceExecuteArgs built from a label, usually an anonymous object of
 * selected inputs, and for machine-scoped calls a machine id as a third argument. Every void
 * method passes Execute only the delegate. Because each MainService call sits inside a lambda,
 * both it and the read of LoginKey happen only when Execute invokes that delegate. Inputs and
 * results pass through unchanged except in three places: a List conversion, a PotentialDataSet
 * wrapper around a search result, and an args object assembled from a bare machine id.
 */
using Ralvero.Common;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.ProgramEvaluations;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib.ToolConsultings;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Configuration;

#pragma warning disable CS1591
namespace Ralvero.Valvario.KMC
{
    public partial class WebService : Plugin.IWebService
    {
        //-------------------------------------------------------------------
        public List<McAccident2Info> SearchMcAccident2Infos(SearchMcAccident2InfoArgs args)
        {
            // The label and the whole args object, under the name Args, make up this call's
            // WebServiceExecuteArgs, while the search itself receives the same args untouched.
            var wexArgs = new WebServiceExecuteArgs("||故障修理状況を検索||", new { Args = args });
            // The lambda defers the MainService call, so LoginKey is read and the search runs only
            // when Execute invokes it; the list it yields is returned without filtering or copying
            // here.
            return Execute(wexArgs, () => MainService.SearchMcAccident2Infos(LoginKey, args));
        }//SearchMcAccident2Infos

        //-------------------------------------------------------------------
        public GalleVio.SqlServerModel.McAccident2Info GetMcAccident2Info(string accidentId)
        {
            // The bare id is wrapped in an anonymous object under the name AccidentId, so it
            // reaches Execute as a named value rather than as a raw string.
            var wexArgs = new WebServiceExecuteArgs("||故障修理状況を取得||", new { AccidentId = accidentId });
            // No null or empty check on accidentId happens in this method; the value reaches
            // MainService.GetMcAccident2Info exactly as received.
            return Execute(wexArgs, () => MainService.GetMcAccident2Info(LoginKey, accidentId));
        }//GetMcAccident2Info

        //-------------------------------------------------------------------
        public UpdateMcAccident2InfoResult UpdateMcAccident2Info(UpdateMcAccident2InfoArgs args)
        {
            // Only ForceOverwrite and the accident's Id go into the anonymous object, not the full
            // args; both are read when this line runs, before Execute, so a null args or a null
            // args.Accident throws NullReferenceException here rather than inside the delegate.
            var wexArgs = new WebServiceExecuteArgs("||故障修理状況を更新||", new { args.ForceOverwrite, args.Accident.Id });
            // The complete args, including every member left out of the execute arguments above,
            // is what MainService.UpdateMcAccident2Info receives; its result object is returned as
            // is.
            return Execute(wexArgs, () => MainService.UpdateMcAccident2Info(LoginKey, args));
        }//UpdateMcAccident2Info

        //-------------------------------------------------------------------
        public GalleVio.McAccidentStatus2.McAccident2FileInfo GetMcAccident2Document(GetMcAccident2DocumentArgs args)
        {
            // Unlike the accident update, the full args object is placed in the execute arguments
            // under the name Args.
            var wexArgs = new WebServiceExecuteArgs("||故障修理資料を取得||", new { Args = args });
            // The returned file info comes straight from MainService; its type is written with its
            // full namespace because GalleVio.McAccidentStatus2 is not among the imports.
            return Execute(wexArgs, () => MainService.GetMcAccident2Document(LoginKey, args));
        }//GetMcAccident2Document

        //-------------------------------------------------------------------
        public List<McAccident2StaffList> GetAllMcAccident2StaffList()
        {
            // The constructor gets only the label, since this lookup takes no inputs that could be
            // attached.
            var wexArgs = new WebServiceExecuteArgs("||保全担当者リストを取得||");
            // Returns whatever list MainService.GetAllMcAccident2StaffList yields for LoginKey,
            // with no further selection in this method.
            return Execute(wexArgs, () => MainService.GetAllMcAccident2StaffList(LoginKey));
        }//GetAllMcAccident2StaffList

        //-------------------------------------------------------------------
        public void UpdateMcAccident2StaffList(UpdateMcAccident2StaffListArgs args)
        {
            // As in every void method of this class, the Execute overload taking only a delegate
            // is used, so neither a label nor the args accompany the call.
            Execute(() => { MainService.UpdateMcAccident2StaffList(LoginKey, args); });
        }//UpdateMcAccident2StaffList

        //-------------------------------------------------------------------
        public void DeleteMcAccident2StaffList(DeleteMcAccident2StaffListArgs args)
        {
            // The delete request goes straight to MainService with args unchanged, and nothing is
            // reported back to the caller on success.
            Execute(() => { MainService.DeleteMcAccident2StaffList(LoginKey, args); });
        }//DeleteMcAccident2StaffList

        //-------------------------------------------------------------------
        public List<ExpendablePartsInfo> SearchDwhExpendablePartsInfos(ExpendablePartsInfoSearchCondition condition)
        {
            // The search condition is attached under the name Condition rather than Args, the
            // naming used by every condition-based search in this class.
            var wexArgs = new WebServiceExecuteArgs("||消耗品情報を検索||", new { Condition = condition });
            // The list from MainService.SearchDwhExpendablePartsInfos is returned directly; an
            // empty result stays an empty list here.
            return Execute(wexArgs, () => MainService.SearchDwhExpendablePartsInfos(LoginKey, condition));
        }//SearchDwhExpendablePartsInfos

        //-------------------------------------------------------------------
        public StoreOrRetrieveExpendablePartsResult StoreOrRetrieveExpendableParts(StoreOrRetrieveExpendablePartsArgs args)
        {
            // The whole args is attached under Args; the same object is then handed to
            // MainService.StoreOrRetrieveExpendableParts on the next line.
            var wexArgs = new WebServiceExecuteArgs("||消耗品を入出庫||", new { Args = args });
            // The result object from MainService is returned unchanged, with no inspection of its
            // contents in this method.
            return Execute(wexArgs, () => MainService.StoreOrRetrieveExpendableParts(LoginKey, args));
        }//StoreOrRetrieveExpendableParts

        //-------------------------------------------------------------------
        public DeleteExpendablePartsInfoResult DeleteExpendablePartsInfo(DeleteExpendablePartsInfoArgs args)
        {
            // The delete arguments are attached as a whole, unlike the staff-list delete, which
            // goes through the delegate-only Execute overload.
            var wexArgs = new WebServiceExecuteArgs("||消耗品を削除||", new { Args = args });
            // Returns the DeleteExpendablePartsInfoResult produced by MainService; no extra checks
            // happen before or after the call.
            return Execute(wexArgs, () => MainService.DeleteExpendablePartsInfo(LoginKey, args));
        }//DeleteExpendablePartsInfo

        //-------------------------------------------------------------------
        public CheckExpendablePartsInfoEditedDateResult CheckExpendablePartsInfoEditedDate(CheckExpendablePartsInfoEditedDateArgs args)
        {
            // This method itself compares no dates; it only records args and forwards them.
            var wexArgs = new WebServiceExecuteArgs("||消耗品の編集日時をチェック||", new { Args = args });
            // The CheckExpendablePartsInfoEditedDateResult from MainService is returned to the
            // caller unchanged.
            return Execute(wexArgs, () => MainService.CheckExpendablePartsInfoEditedDate(LoginKey, args));
        }//CheckExpendablePartsInfoEditedDate

        //-------------------------------------------------------------------
        public UpdateExpendablePartsInfoResult UpdateExpendablePartsInfo(UpdateExpendablePartsInfoArgs args)
        {
            // Picks three members, Info, IsNewInfo and HasSpecFileBinary, instead of the whole
            // args; they are read immediately, so a null args throws before Execute is reached.
            var wexArgs = new WebServiceExecuteArgs("||消耗品を更新||", new { args.Info, args.IsNewInfo, args.HasSpecFileBinary });
            // MainService.UpdateExpendablePartsInfo still receives the full args, not just the
            // three members recorded above.
            return Execute(wexArgs, () => MainService.UpdateExpendablePartsInfo(LoginKey, args));
        }//UpdateExpendablePartsInfo

        //-------------------------------------------------------------------
        public List<byte> GetExpendablePartsSpecPdfFile(GetExpendablePartsSpecPdfFileArgs args)
        {
            // The PDF request arguments are attached whole under Args.
            var wexArgs = new WebServiceExecuteArgs("||消耗品仕様書PDFファイルを取得||", new { Args = args });
            // The file content is returned as the List<byte> MainService produces, with no
            // conversion to an array here, unlike GetToolConsultingFile, which returns byte[].
            return Execute(wexArgs, () => MainService.GetExpendablePartsSpecPdfFile(LoginKey, args));
        }//GetExpendablePartsSpecPdfFile

        //-------------------------------------------------------------------
        public PotentialDataSet SearchKaizenPotentialDataSet(Search2BPotentialArgs args)
        {
            // Search2BPotentialArgs is attached whole under Args before the search is run.
            var wexArgs = new WebServiceExecuteArgs("||改善ポテンシャルデータ検索||", new { Args = args });
            // Execute's result is passed to a PotentialDataSet constructor after Execute returns,
            // the only place in this class where a service result is turned into a new object
            // before being returned.
            return new PotentialDataSet(Execute(wexArgs, () => MainService.SearchKaizenPotentialDataSet(LoginKey, args)));
        }//SearchKaizenPotentialDataSet

        //-------------------------------------------------------------------
        public void UpdateDwhCycleTimeHistory(UpdateDwhCycleTimeHistoryArgs args)
        {
            // The cycle-time history update runs through the delegate-only Execute overload and
            // returns nothing.
            Execute(() => { MainService.UpdateDwhCycleTimeHistory(LoginKey, args); });
        }//UpdateDwhCycleTimeHistory

        //-------------------------------------------------------------------
        public UpdateToolConsultingInfoResult UpdateToolConsultingInfo(UpdateToolConsultingInfoArgs args)
            => Execute(new WebServiceExecuteArgs("||工具改善コンサル情報更新||", new { Args = args }, args.Info.Mc.McId), () => MainService.UpdateToolConsultingInfo(LoginKey, args));

        //-------------------------------------------------------------------
        public List<ToolConsultingInfo> GetToolConsultingInfos()
            => Execute(new WebServiceExecuteArgs("||工具改善コンサル情報列挙||"), () => MainService.GetToolConsultingInfos(LoginKey));

        //-------------------------------------------------------------------
        public GetToolConsultingMakersResult GetToolConsultingMakers()
            => Execute(new WebServiceExecuteArgs("||工具改善コンサルメーカー列挙||"), () => MainService.GetToolConsultingMakers(LoginKey));

        //-------------------------------------------------------------------
        public ToolConsultingInfo GetToolConsultingInfo(string id)
            => Execute(new WebServiceExecuteArgs("||工具改善コンサル情報取得||", new { Id = id }), () => MainService.GetToolConsultingInfo(LoginKey, id));

        //-------------------------------------------------------------------
        public void DeleteToolConsultingInfo(string id)
            => Execute(() => { MainService.DeleteToolConsultingInfo(LoginKey, id); });

        //-------------------------------------------------------------------
        public void ApproveToolConsultingInfo(string token)
            => Execute(() => { MainService.ApproveToolConsultingInfo(LoginKey, token); });

        //-------------------------------------------------------------------
        public void AddToolConsultingFile(AddToolConsultingFileArgs args)
            => Execute(() => { MainService.AddToolConsultingFile(LoginKey, args); });

        //-------------------------------------------------------------------
        public void RemoveToolConsultingFile(RemoveToolConsultingFileArgs args)
            => Execute(() => { MainService.RemoveToolConsultingFile(LoginKey, args); });

        //-------------------------------------------------------------------
        public byte[] GetToolConsultingFile(GetToolConsultingFileArgs args)
            => Execute(new WebServiceExecuteArgs("||工具改善コンサルファイル取得||", new { args.McId, args.FileId }, args.McId), () => MainService.GetToolConsultingFile(LoginKey, args));

        //-------------------------------------------------------------------
        public ToolConsultingRecipientInfo GetToolConsultingRecipientInfo(string id)
            => Execute(new WebServiceExecuteArgs("||工具改善コンサル同報者情報取得||", new { Id = id }), () => MainService.GetToolConsultingRecipientInfo(LoginKey, id));

        //-------------------------------------------------------------------
        public void UpdateToolConsultingRecipientInfo(string id, ToolConsultingRecipientInfo info)
            => Execute(() => { MainService.UpdateToolConsultingRecipientInfo(LoginKey, id, info); });

        //-------------------------------------------------------------------
        public ProgramEvaluationFeatureConfig UpdateProgramEvaluationFeatureConfig(UpdateProgramEvaluationFeatureConfigArgs args)
            => Execute(new WebServiceExecuteArgs("||プログラム評価の機能条件を更新||", new { args.McId, ProcessKey = args.ProcessInfo.ProcessKey }, args.McId), () => MainService.UpdateProgramEvaluationFeatureConfig(LoginKey, args));

        //-------------------------------------------------------------------
        public ProgramEvaluationFeatureConfig GetProgramEvaluationFeatureConfig(GetProgramEvaluationFeatureConfigArgs args)
            => Execute(new WebServiceExecuteArgs("||プログラム評価の機能条件を取得||", new { args.McId, ProcessKey = args.ProcessInfo.ProcessKey }, args.McId), () => MainService.GetProgramEvaluationFeatureConfig(LoginKey, args));

        //-------------------------------------------------------------------
        public Dictionary<PipeProcessInfo, ProgramEvaluationFeatureConfig> GetProgramEvaluationFeatureConfigs(string mcId)
        {
            // The public signature takes only a machine id, so this line builds the
            // GetProgramEvaluationFeatureConfigsArgs passed to MainService, with just McId set.
            var args = new GetProgramEvaluationFeatureConfigsArgs() { McId = mcId };
            // McId is given twice, inside the anonymous object and as the third
            // WebServiceExecuteArgs argument, as in the other machine-scoped methods; the
            // dictionary keyed by PipeProcessInfo is returned unchanged.
            return Execute(new WebServiceExecuteArgs("||プログラム評価の機能条件を列挙||", new { args.McId }, args.McId), () => MainService.GetProgramEvaluationFeatureConfigs(LoginKey, args));
        }//GetProgramEvaluationFeatureConfigs

        //-------------------------------------------------------------------
        public ChipFragAutoTuneProgressInfo GetChipFragAutoTuneProgressInfo(string id)
            => Execute(new WebServiceExecuteArgs("||切屑分断パラメータ自動調整進行情報を取得||", new { Id = id }), () => MainService.GetChipFragAutoTuneProgressInfo(LoginKey, id));

        //-------------------------------------------------------------------
        public List<ChipFragAutoTuneProgressInfo> SearchChipFragAutoTuneProgressInfos(SearchChipFragAutoTuneProgressInfoArgs args)
            => Execute(new WebServiceExecuteArgs("||切屑分断パラメータ自動調整進行情報を検索||", new { Args = args }, args.McId), () => MainService.SearchChipFragAutoTuneProgressInfos(LoginKey, args));

        //-------------------------------------------------------------------
        public StartChipFragAutoTuneResult StartChipFragAutoTune(StartChipFragAutoTuneArgs args)
            => Execute(new WebServiceExecuteArgs("||切屑分断パラメータ自動調整進行情報を開始||", new { Args = args }, args.Info.McId), () => MainService.StartChipFragAutoTune(LoginKey, args));

        //-------------------------------------------------------------------
        public AbortChipFragAutoTuneResult AbortChipFragAutoTune(AbortChipFragAutoTuneArgs args)
            => Execute(new WebServiceExecuteArgs("||切屑分断パラメータ自動調整進行情報を中止||", new { Args = args }), () => MainService.AbortChipFragAutoTune(LoginKey, args));

        //-------------------------------------------------------------------
        public RetryChipFragAutoTuneResult RetryChipFragAutoTune(RetryChipFragAutoTuneArgs args)
            => Execute(new WebServiceExecuteArgs("||切屑分断パラメータ自動調整進行情報をリトライ||", new { Args = args }), () => MainService.RetryChipFragAutoTune(LoginKey, args));

        //-------------------------------------------------------------------
        public void WriteChipFragAutoTuneProgressInfo(WriteChipFragAutoTuneProgressInfoArgs args)
            => Execute(() => MainService.WriteChipFragAutoTuneProgressInfo(LoginKey, args));
        

        //-------------------------------------------------------------------
        public List<McProcessModelInfo> GetMcProcessModelInfos(SearchMcProcessModelInfoArgs args)
            => Execute(new WebServiceExecuteArgs("||設備加工モデル情報を取得||", new { Args = args }), () => MainService.GetMcProcessModelInfos(LoginKey, args));

        //-------------------------------------------------------------------
        public void UpdateMcProcessModel(IList<McProcessModelInfo> newItems)
        {
            // ToList turns the received IList into a new List before it reaches
            // MainService.UpdateMcProcessModel; being inside the lambda, the conversion runs only
            // when Execute calls the delegate, and a null newItems makes ToList throw
            // ArgumentNullException at that point.
            Execute(() => { MainService.UpdateMcProcessModel(LoginKey, newItems.ToList()); });
        }//UpdateMcProcessModel

        //-------------------------------------------------------------------
        public void AddMcProcessModelForLogger(List<McProcessModelInfo> list)
        {
            // Unlike UpdateMcProcessModel, the caller's own List instance is passed to MainService
            // without being converted.
            Execute(() => { MainService.AddMcProcessModelForLogger(LoginKey, list); });
        }//AddMcProcessModelForLogger

        //-------------------------------------------------------------------
        public string GetWebAppUrlBase()
            => Execute(new WebServiceExecuteArgs("||WebAppURLのベースを取得||"), () => MainService.GetWebAppUrlBase(LoginKey));

        //-------------------------------------------------------------------
        public List<AiChatHistory> SearchAiChatHistory(AiChatHistorySearchCondition condition)
            => Execute(new WebServiceExecuteArgs("||AIチャット履歴を検索||", new { Condition = condition }), () => MainService.SearchAiChatHistory(LoginKey, condition));

        //-------------------------------------------------------------------
        public void DeleteAiChatHistory(List<string> ids)
            => Execute(() => { MainService.DeleteAiChatHistory(LoginKey, ids); });

        //-------------------------------------------------------------------
        public List<ChipDischargeExpressionInfo> GetAllChipDischargeExpressionInfos()
            => Execute(new WebServiceExecuteArgs("||切屑排出量計算式情報を全て取得||"), () => MainService.GetAllChipDischargeExpressionInfos(LoginKey));

        //-------------------------------------------------------------------
        public void UpdateChipDischargeExpressionInfo(ChipDischargeExpressionInfo info)
        {
            // The single ChipDischargeExpressionInfo is forwarded as received, and nothing comes
            // back to the caller.
            Execute(() => { MainService.UpdateChipDischargeExpressionInfo(LoginKey, info); });
        }//UpdateChipDischargeExpressionInfo

        //-------------------------------------------------------------------
        public List<SpecificCutForceKcInfo> GetAllSpecificCutForceKcInfos()
            => Execute(new WebServiceExecuteArgs("||比切削抵抗Kc情報を全て取得||"), () => MainService.GetAllSpecificCutForceKcInfos(LoginKey));

        //-------------------------------------------------------------------
        public UpdateSpecificCutForceKcInfosResult UpdateSpecificCutForceKcInfos(UpdateSpecificCutForceKcInfosArgs args)
            => Execute(new WebServiceExecuteArgs("||比切削抵抗Kc情報を更新||", new { Args = args }), () => MainService.UpdateSpecificCutForceKcInfos(LoginKey, args));

        //-------------------------------------------------------------------
        public void AddKaizenConsiderResults(List<KaizenConsiderResult> results)
        {
            // The results list goes to MainService.AddKaizenConsiderResults unchanged; an empty
            // list is forwarded rather than skipped.
            Execute(() => { MainService.AddKaizenConsiderResults(LoginKey, results); });
        }//AddKaizenConsiderResults

        //-------------------------------------------------------------------
        public List<KaizenConsiderResult> SearchDwhKaizenConsiderResults(KaizenConsiderResultSearchCondition condition)
            => Execute(new WebServiceExecuteArgs("||改善検討結果を検索||", new { Condition = condition }), () => MainService.SearchDwhKaizenConsiderResults(LoginKey, condition));

        //-------------------------------------------------------------------
        public List<KaizenConsiderResult> SearchKaizenConsiderResultsForLogger(KaizenConsiderResultSearchCondition condition)
            => Execute(new WebServiceExecuteArgs("||改善検討結果を検索 Logger||", new { Condition = condition }), () => MainService.SearchKaizenConsiderResultsForLogger(LoginKey, condition));

        //-------------------------------------------------------------------
        public void PotentialDataAggregate(PotentialMonthAggArgs args)
            => Execute(() => { MainService.PotentialDataAggregate(LoginKey, args); });

        //-------------------------------------------------------------------
        public List<PotentialAggregate> SearchPotentialAggregates(PotentialAggregateSearchArgs args)
            => Execute(new WebServiceExecuteArgs("||改善ポテンシャルの集計結果を検索||", new { Args = args }), () => MainService.SearchPotentialAggregates(LoginKey, args));

        //-------------------------------------------------------------------
        public void RequestRemoteDesktop(string mcId)
            => Execute(() => MainService.RequestRemoteDesktop(LoginKey, mcId));

        //-------------------------------------------------------------------
        public void SetRemoteDesktopInfo(RemoteDesktopInfo info)
            => Execute(() => MainService.SetRemoteDesktopInfo(LoginKey, info));

        //-------------------------------------------------------------------
        public RemoteDesktopInfo GetRemoteDesktopInfo(string mcId)
            => Execute(new WebServiceExecuteArgs("||遠隔操作情報を取得||", new { McId = mcId }, mcId), () => MainService.GetRemoteDesktopInfo(LoginKey, mcId));
    }//class
}//namespace
