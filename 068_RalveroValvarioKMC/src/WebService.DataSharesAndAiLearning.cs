/*
 * Forwards client requests to MainService, passing the session's LoginKey on every call and
 * routing each one through the shared Execute wrapper. Value-returning calls also pass a
 * WebServiceExecuteArgs holding a label, an anonymous object of the call's arguments and, where
 * relevant, the machine ids involved. Most members are single pass-throughs.
 * GetOperationRateThresholds fills in defaults for missing entries, and StartAiLearning uploads
 * its items in size-bounded batches. Long-running server jobs are identified by a RemoteTaskId and
 * polled through WaitRemoteTask until they finish; user-info deletion needs StartDeleteUserInfo
 * followed by WaitDeleteUserInfo, while StartAiLearning starts and waits in one call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;
using Ralvero.Valvario.KMC.MainServiceReference;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.LoadViews;
using GalleVio.OperationRates;
using GalleVio.Ai;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib.Work;

namespace Ralvero.Valvario.KMC
{
    public partial class WebService : Plugin.IWebService
    {
        /// <summary>
        /// The null-conditional lets a null condition reach the server while still building the
        /// execute args, with no machine id list attached.
        /// </summary>
        public List<ProcessEnd> SearchEndTimesNonProcessFilter(ProcessEndSearchCondition condition) => Execute(
          new WebServiceExecuteArgs("工程終了時間取得", new { condition }, condition?.SelectedMcIdList),
          () => MainService.SearchEndTimesNonProcessFilter(LoginKey, condition)
         );

        public List<MachineInfoKey> GetMcDuplication(MachineInfoKey key) => Execute(
          new WebServiceExecuteArgs("設備重複取得"),
          () => MainService.GetMcDuplication(LoginKey, key)
         );

        public void SetMcDuplicationChecked(MachineInfoKey key, bool checkedP) => Execute(
          () =>
          {
              MainService.SetMcDuplicationChecked(LoginKey, key, checkedP);
          });

        public List<PartsNums> GetPartsNumList2(DateTime beginDate)
        {
            return Execute(new WebServiceExecuteArgs("部品リスト取得", new { beginDate }),
                        () => MainService.GetPartsNumList2(LoginKey, beginDate)
                    );
        }

        public void WritePcOsInfo(PcOsInfos info) => Execute(() =>
        {
            MainService.WritePcOsInfo(LoginKey, info);
        });

        public List<PcOsInfos> ReadPcOsInfo(DateTime startDate) => Execute(new WebServiceExecuteArgs("PcOs情報取得", new { startDate }),
            () => MainService.ReadPcOsInfo(LoginKey, startDate)
        );

        public List<string> GetAuthorizedDomainList()
        {
            return Execute(new WebServiceExecuteArgs("許可ドメイン情報取得"),
                        () => MainService.GetAuthorizedDomainList(LoginKey)
                    );
        }

        public void DeleteMcProcess(DeleteProcessType type, string mcId) => Execute(() =>
          {
              MainService.DeleteMcProcess(LoginKey, type, mcId);
          });

        public void SendDeleteRequest(string mcId) => Execute(() =>
          {
              MainService.SendDeleteRequest(LoginKey, mcId);
          });

        public void DeleteMachine(string mcId) => Execute(() =>
          {
              MainService.DeleteMachine(LoginKey, mcId);
          });

        /// <summary>
        /// Uses the null-conditional on args for the machine id, so a null args object is still
        /// forwarded as is.
        /// </summary>
        public LoadViewData GetLoadViewData(LoadViewsArgs args) => Execute(new WebServiceExecuteArgs("負荷状況取得", new { args }, args?.McId),
        () => MainService.GetLoadViewData(LoginKey, args)
    );

        public void DeleteUserInfo(List<string> authKey) => Execute(() =>
        {
            MainService.DeleteUserInfo(LoginKey, authKey);
        });

        /// <summary>
        /// This parameterless overload calls a different server method, DeleteUserInfoViewer, not
        /// the keyed DeleteUserInfo, so the two overloads are not interchangeable.
        /// </summary>
        public void DeleteUserInfo() => Execute(() =>
        {
            MainService.DeleteUserInfoViewer(LoginKey);
        });

        public void DeleteWorkerId(DateTime begin, DateTime end, string workerId) => Execute(() =>
          {
              MainService.DeleteWorkerId(LoginKey, begin, end, workerId);
          });

        public void DeleteWorkerIdByUserName(DateTime begin, DateTime end, string workerId, string userName) => Execute(() =>
        {
            MainService.DeleteWorkerIdByUserName(LoginKey, begin, end, workerId, userName);
        });

        public void DeleteMcProcessWithSpan(DeleteProcessType type, string mcId, DateTime start, DateTime end) => Execute(() =>
        {
            MainService.DeleteMcProcessWithSpan(LoginKey, type, mcId, start, end);
        });

        public MachineryAttributeType GetMachineAttribute(string mcId) => Execute(new WebServiceExecuteArgs("属性取得", new { mcId }, mcId),
         () => MainService.GetMachineAttribute(LoginKey, mcId)
        );

        /// <summary>
        /// AddHistory is switched off for this call, as it is for several other lightweight queries
        /// below.
        /// </summary>
        public bool GetEventHubEnabled() => Execute(
                new WebServiceExecuteArgs("GetEventHubEnabled") { AddHistory = false },
                () => MainService.GetEventHubEnabled(LoginKey)
        );

        /// <summary>
        /// Uses the current session's LoginKey; the overload below accepts an explicit key and
        /// sends that one to the server instead.
        /// </summary>
        public bool CheckMcAddable() => CheckMcAddable(LoginKey);

        public bool CheckMcAddable(string loginKey) => Execute(
            new WebServiceExecuteArgs("CheckMcAddable") { AddHistory = false },
            () => MainService.CheckMcAddable(loginKey)
        );

        public void AcceptDataAttribute(int id, int userNo) => Execute(
            () => MainService.AcceptDataAttribute(LoginKey, id, userNo)
        );

        public void AcceptAdminDataAttribute(int id, string adminKey) => Execute(
            () => MainService.AcceptAdminDataAttribute(LoginKey, id, adminKey)
        );

        public void AddDataAttribute(DataAttributeInfo dataInfo) => Execute(() =>
        {
            MainService.AddDataAttribute(LoginKey, dataInfo);
        });

        public void DeleteDataAttribute(DataAttributeInfo dataInfo) => Execute(() =>
        {
            MainService.DeleteDataAttribute(LoginKey, dataInfo);
        });

        public void DeleteDataShare(int deleteId) => Execute(() =>
        {
            MainService.DeleteDataShare(LoginKey, deleteId);
        });

        public List<DataAttributeInfo> GetDataAttributeInfos() => Execute(
            new WebServiceExecuteArgs("GetDataAttributeInfos") { AddHistory = false },
            () => MainService.GetDataAttributeInfos(LoginKey)
        );

        public List<DataAttributeInfo> GetAllDataAttributeInfos() => Execute(
            new WebServiceExecuteArgs("GetAllDataAttributeInfos") { AddHistory = false },
            () => MainService.GetAllDataAttributeInfos(LoginKey)
        );

        public List<ShareAttributeInfo> GetDataShareList() => Execute(new WebServiceExecuteArgs("データ共有リスト取得"),
                    () => MainService.GetDataShareList(LoginKey)
                );

        public void RequestDataShare(ShareAttributeInfo attInfo) => Execute(() =>
        {
            MainService.RequestDataShare(LoginKey, attInfo);
        });

        public ShareAttributeInfo GetDataShareInfo(int id) => Execute(new WebServiceExecuteArgs("データ共有設定取得", new { id }),
                    () => MainService.GetDataShareInfo(LoginKey, id)
                 );

        public void EditAccountAttribute(List<AdminInfo> infoList) => Execute(() =>
        {
            MainService.EditAccountAttribute(LoginKey, infoList);
        });

        public Dictionary<OperationRateValueType, OperationRateThreshold> GetOperationRateThresholds()
        {
            // The server may return only some value types; the next step completes the map.
            var ret = Execute(new WebServiceExecuteArgs("稼働率閾値取得"),
                            () => MainService.GetOperationRateThresholds(LoginKey));
            // Rebuilds the dictionary over every value from OperationRateValueTypeMixIn.GetAll(),
            // so the caller always gets one entry per type. A server-supplied threshold is used
            // when present, otherwise that type's DefaultThreshold(). For example, if the server
            // returns only type A, the result holds A's stored value plus defaults for all the
            // other types.
            ret = OperationRateValueTypeMixIn.GetAll().ToDictionary(x => x, x => ret.ValueOrDefault(x, x.DefaultThreshold()));
            return ret;
        }

        public void UpdateOperationRateThresholds(Dictionary<OperationRateValueType, OperationRateThreshold> thresholds) =>
            Execute(() => MainService.UpdateOperationRateThresholds(LoginKey, thresholds)
        );

        public List<Parts3DData> Get3DPartsDataListByPartsNums(List<string> partsNums) => Execute(
            new WebServiceExecuteArgs("部品3Dデータ取得", new { partsNums }),
            () => MainService.Get3DPartsDataListByPartsNums(LoginKey, partsNums)
        );
        
        public List<Parts3DData> Get3DPartsDataListWithAttribute(List<string> partsNums, List<int> attIds) => Execute(
            new WebServiceExecuteArgs("部品3Dデータ取得", new { partsNums, attIds }),
            () => MainService.Get3DPartsDataListWithAttribute(LoginKey, partsNums, attIds)
        );

        /// <summary>
        /// Wraps a single part number in a one-element list and delegates to the list overload, so
        /// both paths share the same log label and server call.
        /// </summary>
        public List<Parts3DData> Get3DPartsDataListWithAttribute(string partsNums, List<int> attIds)
        => Get3DPartsDataListWithAttribute(new List<string> { partsNums }, attIds);

        public Dictionary<string, Dictionary<string, double>> GetAlarmDuration(List<string> mcIds, DateTime start, DateTime end) => Execute(
          new WebServiceExecuteArgs("アラーム時間取得", new { mcIds, start, end }, mcIds),
          () => MainService.GetAlarmDuration(LoginKey, mcIds, start, end)
        );

        public Dictionary<string, double> GetAlarmDurationFor2A(List<string> mcIds, DateTime start, DateTime end) => Execute(
          new WebServiceExecuteArgs("アラーム時間取得", new { mcIds, start, end }, mcIds),
          () => MainService.GetAlarmDurationFor2A(LoginKey, mcIds, start, end)
        );

        public Dictionary<int, List<ToolingProcessTimes>> GetToolProcessTimes(GetToolProcessTimesArgs args) => Execute(
           new WebServiceExecuteArgs("工具、工程別集計取得", new { args }, args?.McId),
           () => MainService.GetToolProcessTimes(LoginKey, args)
       );

        #region GetMachineryShareInfo
        /// <summary>
        /// 自分に設定された設備共有情報を全て取得（他ユーザーへの設定は取得できない）
        /// </summary>
        public List<MachineryShareInfo> GetMyMachineryShareInfo() => Execute(
            new WebServiceExecuteArgs("設備共有情報取得"),
            () => MainService.GetMyMachineryShareInfo(LoginKey)
        );

        public List<MachineryShareInfo> GetAllMachineryShareInfo() => Execute(
            new WebServiceExecuteArgs("全設備共有情報取得"),
            () => MainService.GetAllMachineryShareInfo(LoginKey)
        );
        #endregion

        public void RequestMachineryShare(string address, List<string> mcIds) => Execute(()
            => MainService.RequestMachineryShare(LoginKey, address, mcIds)
        );

        public void DeleteMachineryShare(MachineryShareInfo info) => Execute(()
            => MainService.DeleteMachineryShare(LoginKey, info)
        );

        public MachineryShareRequest GetMachineryRequestInfo(int id) => Execute(
            new WebServiceExecuteArgs("設備共有情報取得", new { id }),
            () => MainService.GetMachineryRequestInfo(LoginKey, id)
        );

        public void AcceptMachineryShare(int id, int userNo) => Execute(()
            => MainService.AcceptMachineryShare(LoginKey, id, userNo)
        );

        /// <summary>
        /// The machine ids and the logged item count are read directly from args.Items, so args and
        /// its Items must be non-null here.
        /// </summary>
        public List<Dictionary<CutResultTrendInfo, List<ProcessTrend>>> GetProcessTrends3(GetProcessTrendsArgs args) => Execute(
            new WebServiceExecuteArgs("工程トレンド値取得", new { args }, args.Items.ToList(x => x.McId)) { Log = $"Items.Count={args.Items.Count}" },
            () => MainService.GetProcessTrends3(LoginKey, args)
        );

        /// <summary>
        /// Mirrors GetProcessTrends3, but targets the high-sampling server method and uses the args
        /// type from GalleVio.ServiceArgses.
        /// </summary>
        public List<Dictionary<int, List<ProcessTrend>>> GetHighSamplingTrends(GalleVio.ServiceArgses.GetHighSamplingTrendsArgs args) => Execute(
            new WebServiceExecuteArgs("高サンプリングトレンド値取得", new { args }, args.Items.ToList(x => x.McId)) { Log = $"Items.Count={args.Items.Count}" },
            () => MainService.GetHighSamplingTrends(LoginKey, args)
        );

        #region StartAiLearning
        public LearningResultKey StartAiLearning(StartAiLearningArgs args)
        {
            // One execute-args instance is reused for every batch upload; retry and relogin are
            // disabled for these calls.
            var executeArgs = new WebServiceExecuteArgs(nameof(StartAiLearning)) { AddHistory = false, ForRelogin = false, CanRetry = false };
           
            // Copies the items first, because args.Items is cleared and refilled as the batch
            // buffer. After return, the caller's args.Items holds only the last batch sent.
            var buf = args.Items.ToList(); 
            args.Items.Clear();
            var size = 0;
            foreach (var item in buf)
            {
                args.Items.Add(item);
                // Size counts CsvText characters, not bytes; items with a null CsvText add zero.
                size += item.CsvText?.Length ?? 0;
                // The check runs after the item is added, so a batch may exceed the threshold by
                // up to one item. For example, with items of sizes 60, 50 and 30 against a
                // threshold of 100, the first two are sent together and 30 goes in the final call.
                if (size >= 100.Mega())
                {
                    // IsContinue=true marks an intermediate batch. The TaskId returned by each
                    // call is stored on args, so the next call sends it back to the server.
                    args.IsContinue = true;
                    args.TaskId = Execute(executeArgs, () => MainService.StartAiLearning(LoginKey, args));
                    size = 0;
                    // Resets the buffer and the running size so the next batch starts empty.
                    args.Items.Clear();
                }
            }
            // The final call always happens with IsContinue=false, even with an empty Items list
            // when the last item triggered a flush. This closes the sequence.
            args.IsContinue = false;
            args.TaskId = Execute(executeArgs, () => MainService.StartAiLearning(LoginKey, args));
            // Only the TaskId from the final call is polled, every 5.Sec(), until the server
            // reports completion, failure or cancellation.
            return WaitRemoteTask<LearningResultKey>(nameof(StartAiLearning), args.TaskId, 5.Sec(), MainService.GetTaskStateForStartAiLearning);
        }
        public void CancelAiLearning(LearningResultKey key) => Execute(
            () => MainService.CancelAiLearning(LoginKey, key)
        );
        #endregion

        #region GetTaskState系
        /// <summary>
        /// The task's result is discarded; the method only blocks until the duplicate-deletion job
        /// ends or throws.
        /// </summary>
        public void WaitDeleteDuplicateTask(RemoteTaskId id) => WaitRemoteTask<object>(nameof(WaitDeleteDuplicateTask), id, 5.Sec(), MainService.GetTaskStateForDuplicationDelete);

        public void WaitDeleteUserInfo(RemoteTaskId id) => WaitRemoteTask<object>(nameof(WaitDeleteUserInfo), id, 5.Sec(), MainService.GetTaskStateForDeleteUserInfo);
        
        /// <summary>
        /// Returns the RemoteTaskId that WaitDeleteUserInfo expects, so callers start the job here
        /// and then wait on it.
        /// </summary>
        public RemoteTaskId StartDeleteUserInfo(List<string> authKey) => Execute(
            new WebServiceExecuteArgs(nameof(StartDeleteUserInfo)) { AddHistory = false },
            () => MainService.StartDeleteUserInfo(LoginKey, authKey)
        );

        /// <summary>
        /// Polls a server task until it reaches an end state. The getStateFunc chooses which server
        /// state query is used, and name is written to the log.
        /// </summary>
        private TResult WaitRemoteTask<TResult>(string name, RemoteTaskId id, TimeSpan interval,
          Func<string, RemoteTaskId, RemoteTaskState<TResult>> getStateFunc)
        {
            // The loop has no iteration limit or timeout; it ends only through return or a thrown
            // exception.
            while (true)
            {
                // A new args object is built on each poll, with history, relogin and retry
                // disabled; Log carries the caller's name.
                var executeArgs = new WebServiceExecuteArgs(nameof(WaitRemoteTask)) { AddHistory = false, ForRelogin = false, CanRetry = false, Log = name };
                var state = Execute(executeArgs, () => getStateFunc(LoginKey, id));
                // Fault is checked before cancel and completion, so a faulted task throws with the
                // server's message even if other flags are set.
                if (state.IsFaulted) Ralvero.Common.Data.Err.Common.ThrowException(state.ExceptionMessage);
                // On cancellation the shared cancel flag is set before throwing, so handlers can
                // tell a cancel apart from an error.
                if (state.IsCanceled)
                {
                    Ralvero.Common.Data.Err.Common.SetCancel();
                    Ralvero.Common.Data.Err.Common.ThrowException();
                }
                // Returns the server's result only once IsCompleted holds. With TResult object,
                // the callers above ignore it.
                if (state.IsCompleted) return state.Result;
                // Sleeps for the given interval between polls.
                interval.Sleep();
            }
        }
        #endregion

        #region AI学習関連情報取得
        public List<string> GetAiProgramNames() => Execute(
            new WebServiceExecuteArgs("AI学習プログラム名取得"),
            () => MainService.GetAiProgramNames(LoginKey)
        );
        public List<string> GetAiComputeNames() => Execute(
            new WebServiceExecuteArgs("AI計算リソース名取得"),
            () => MainService.GetAiComputeNames(LoginKey)
        );
        public List<LearningResultInfo> GetAiLearningResultInfos() => Execute(
            new WebServiceExecuteArgs("AI学習結果情報取得"),
            () => MainService.GetAiLearningResultInfos(LoginKey)
        );
        /// <summary>
        /// Retry is disabled for fetching a learning result, unlike the other AI info queries in
        /// this region.
        /// </summary>
        public LearningResult GetAiLearningResult(LearningResultKey key) => Execute(
            new WebServiceExecuteArgs("AI学習結果取得", new { key }) { CanRetry = false },
            () => MainService.GetAiLearningResult(LoginKey, key)
        );
        public LearningModelInfo GetAiLearningModelInfo(LearningResultKey key) => Execute(
            new WebServiceExecuteArgs("AI学習モデル情報取得", new { key }),
            () => MainService.GetAiLearningModelInfo(LoginKey, key)
        );
        #endregion

        /// <summary>
        /// Sends only the threshold for one result key; UpdateAiLearningResult below sends the
        /// whole result object.
        /// </summary>
        public void UpdateAiAbnormalThreshold(LearningResultKey key, double abnormalThreshold) => Execute(
            () => MainService.UpdateAiAbnormalThreshold(LoginKey, key, abnormalThreshold)
        );
        public void UpdateAiLearningResult(LearningResult result) => Execute(
            () => MainService.UpdateAiLearningResult(LoginKey, result)
        );
    }
}
