/*
 * Client-side wrappers that forward each request to MainService, passing the session's LoginKey
 * and routing the call through one of two Execute forms. The first form takes a
 * WebServiceExecuteArgs (a label, an object holding the arguments, and machine ids or an empty
 * string) plus a function whose result is returned. The second form takes an action, the method
 * name and a detail string. Remote searches return a RemoteTaskId that a matching Wait method
 * passes to WaitRemoteTask together with that task's state method. Cancelable runs work through
 * Skin.Async and polls every millisecond until the work completes or the user cancels.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.MainServiceReference;
using static Ralvero.Valvario.KMC.AppRes;
using EvlaTix.KMLib.ToolRelated;
using Ralvero.Valvario.KMS;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using GalleVio.AzureDb;
using System.Threading.Tasks;
using GalleVio.BulkNotificationMails;
using Ralvero.Valvario.KMS.ToolUniteds;
using GalleVio.AutomaticProductionLoads;
using Ralvero.Common;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.KaizenApps;

namespace Ralvero.Valvario.KMC
{
    public partial class WebService : IWebService
    {

        /// <summary>
        /// The null-conditional args?.SelectedMcIdList keeps a null args from throwing while the
        /// execute arguments are built. The args object itself is still forwarded unchanged to
        /// MainService.
        /// </summary>
        public ScheduleDataList GetProducedQuantity(GetProducedQuantityArgs args)
        {
            // The anonymous object wraps args under the name args, and the machine id list is
            // passed as the third value; most searches below follow the same pattern.
            return Execute(
                new WebServiceExecuteArgs(
                    "||生産実績数量取得||",
                    new { args },
                    args?.SelectedMcIdList), 
                () =>
            {
                return MainService.GetProducedQuantity(LoginKey, args);
            });
        }

        /// <summary>
        /// Starts the schedule search and returns only a RemoteTaskId. The caller then hands that
        /// id to WaitSearchScheduleData to get the ScheduleDataList, so the two are called in that
        /// order.
        /// </summary>
        public RemoteTaskId SearchScheduleData(GetAutomaticProductionDataArgs args)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||生産計画数量取得||",
                    new { args },
                    args?.TargetMcId), 
                () =>
                {
                    return MainService.SearchScheduleData(LoginKey, args);
                });
        }

        /// <summary>
        /// The type parameter of WaitRemoteTask is inferred as ScheduleDataList from
        /// GetTaskStateForSearchScheduleData, so whatever the task-state method yields for this id
        /// is returned here.
        /// </summary>
        public ScheduleDataList WaitSearchScheduleData(RemoteTaskId id)
        {
            // Passes the method name as the label, the id from SearchScheduleData, 5.Sec() and the
            // state method as a method group.
            return WaitRemoteTask(
                nameof(WaitSearchScheduleData),
                id,
                5.Sec(),
                MainService.GetTaskStateForSearchScheduleData);
        }

        /// <summary>
        /// Uses the action form of Execute, whose detail string records the item count. For
        /// example, 3 items give "Count=3", and a null list gives "Count=" because items?.Count is
        /// null.
        /// </summary>
        public void UpdateWebApiHistory(List<WebApiHistoryItem> items)
        {
            // The list is sent to MainService as given; nothing here checks it for null or empty.
            Execute(
                () =>
                {
                    MainService.UpdateWebApiHistory(LoginKey, items);
                },
                nameof(UpdateWebApiHistory),
                $"Count={items?.Count}");
        }

        /// <summary>
        /// The machine ids come from condition?.McIds, so a null condition passes null as the id
        /// value instead of throwing here.
        /// </summary>
        public SearchResult<WebApiHistoryItem> SearchWebApiHistory(WebApiHistorySearchCondition condition)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||WebApi履歴検索||",
                    new { condition },
                    condition?.McIds),
                () =>
                {
                    return MainService.SearchWebApiHistory(LoginKey, condition);
                });

        }

        /// <summary>
        /// Same pattern as UpdateWebApiHistory: a null list gives the detail "Count=".
        /// </summary>
        public void UpdateViewerUsageHistory(List<ViewerUsageHistoryItem> items)
        {
            Execute(
                () =>
                {
                    MainService.UpdateViewerUsageHistory(LoginKey, items);
                },
                nameof(UpdateViewerUsageHistory),
                $"Count={items?.Count}");
        }

        /// <summary>
        /// Unlike the WebApi and restart history searches, an empty string is passed as the machine
        /// id value even though the condition is logged.
        /// </summary>
        public SearchResult<ViewerUsageHistoryItem> SearchViewerUsageHistory(
            ViewerUsageHistorySearchCondition condition)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||Viewer使用履歴検索||",
                    new { condition },
                    ""),
                () =>
                {
                    return MainService.SearchViewerUsageHistory(LoginKey, condition);
                });

        }

        /// <summary>
        /// No machine ids are attached; only the condition is recorded in the execute arguments.
        /// </summary>
        public SearchResult<LoginError> SearchLoginErrors(LoginErrorSearchCondition condition)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||ログイン失敗履歴検索||",
                    new { condition },
                    ""),
                () =>
                {
                    return MainService.SearchLoginErrors(LoginKey, condition);
                });

        }

        /// <summary>
        /// Uses the loginKey parameter instead of the session's LoginKey. The parameter order also
        /// differs: the caller gives source, destination, then key, while MainService takes the key
        /// first.
        /// </summary>
        public void CopyToolFile(string srcMcId, string destMcId, string loginKey)
        {
            Execute(
                () =>
                {
                    MainService.CopyToolFile(loginKey, srcMcId, destMcId);

                },
                nameof(CopyToolFile), "");
        }

        public Dictionary<string, List<ProcessToolInfo>> GetProcessToolList(GetProcessToolInfoArgs args)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||工程工具情報検索||",
                    new { args },
                    ""),
                () =>
                {
                    return MainService.GetProcessToolList(LoginKey, args);
                });
        }

        /// <summary>
        /// Passes null as the argument object because the call has no parameters beyond the login
        /// key.
        /// </summary>
        public List<LogoUseCountry> GetLogoUseCountries()
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||ロゴ使用国を取得||",
                    null,
                    ""),
                () =>
                {
                    return MainService.GetLogoUseCountries(LoginKey);
                });
        }

        /// <summary>
        /// The whole replacement list goes to the service in one call, with an empty detail string.
        /// </summary>
        public void UpdateLogoUseCountries(List<LogoUseCountry> newItems)
        {
            Execute(
                () =>
                {
                    MainService.UpdateLogoUseCountries(LoginKey, newItems);
                },
                nameof(UpdateLogoUseCountries), "");
        }

        /// <summary>
        /// Adapts an action to the generic Cancelable by wrapping it in a function that returns
        /// true. That value is discarded, so only completion, cancellation or an exception matters.
        /// </summary>
        void Cancelable(ICancellationPending cancel, System.Action action)
        {
            Cancelable<bool>(
                cancel,
                () =>
                {
                    action();
                    return true;
                });
        }
        /// <summary>
        /// Starts func through Skin.Async and then loops on the calling thread. Each pass first
        /// checks whether the task has completed, then whether cancellation is pending, then sleeps
        /// 1 ms. Because completion is checked first, a task that finishes just as cancel becomes
        /// pending still returns its result.
        /// </summary>
        TResult Cancelable<TResult>(ICancellationPending cancel, System.Func<TResult> func)
        {
            Task<TResult> task = Skin.Async(
                () =>
                {
                    return func();
                });

            // The loop has no exit condition of its own; it ends only through the return or the
            // thrown exception.
            for (; ; )
            {
                if (task.IsCompleted)
                {
                    // Task.Result rethrows a faulted task's error wrapped in an
                    // AggregateException, so a failure inside func surfaces here.
                    return task.Result;
                }
                //ユーザがキャンセルしたらここからキャンセル例外を投げる
                if (cancel != null && cancel.CancellationPending)
                {
                    // Nothing here signals the task, so func may still be running after the
                    // cancellation message is thrown.
                    ClientApp.ThrowException(ResStr(AppRes.MessageId.W1000004));
                }

                // A 1 ms sleep keeps the poll from spinning; a func taking about 20 ms passes
                // through roughly 20 iterations.
                1.MSec().Sleep();
            }
        }

        /// <summary>
        /// Shows Skin's cancelable progress with msg and passes its callback argument to Cancelable
        /// as the ICancellationPending source, so the dialog's cancel flag ends the wait.
        /// </summary>
        public void CancelableProgress(string msg, System.Action action)
        {
            Skin.CancelableProgress(
                msg,
                (args) =>
                {
                    Cancelable(args, action);
                });
        }
        /// <summary>
        /// Generic twin of the action overload; the result of func passes through Cancelable and
        /// Skin.CancelableProgress to the caller.
        /// </summary>
        public TResult CancelableProgress<TResult>(string msg, System.Func<TResult> func)
        {
            return Skin.CancelableProgress(
                msg,
                (args) =>
                {
                    return Cancelable<TResult>(args, func);
                });
        }

        /// <summary>
        /// Calls the service's GetEditAppMenus2 variant, and passes null as the logged argument
        /// object even though args is sent.
        /// </summary>
        public List<AppMenu> GetEditAppMenus(GetEditAppMenusArgs args)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||編集用アプリメニュー取得||",
                    null,
                    ""),
                () =>
                {
                    return MainService.GetEditAppMenus2(LoginKey, args);
                });
        }

        /// <summary>
        /// Sends the edited menu list as a whole to SetEditAppMenus, with an empty detail string.
        /// </summary>
        public void SetEditAppMenus(List<AppMenu> menus)
        {
            Execute(
                () =>
                {
                    MainService.SetEditAppMenus(LoginKey, menus);
                },
                nameof(SetEditAppMenus),
                "");
        }

        public List<AppManual> GetAppManuals()
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||アプリマニュアル取得||",
                    null,
                    ""),
                () =>
                {
                    return MainService.GetAppManuals(LoginKey);
                });
        }

        public void SetAppManuals(List<AppManual> manuals)
        {
            Execute(
                () =>
                {
                    MainService.SetAppManuals(LoginKey, manuals);
                },
                nameof(SetAppManuals),
                "");
        }


        /// <summary>
        /// Uses the name-only WebServiceExecuteArgs constructor with AddHistory set to false. The
        /// same form recurs for several list lookups below.
        /// </summary>
        public List<ShareAttributeInfo> GetAllUserDataShareList()
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetAllUserDataShareList)) { AddHistory = false }, () =>
            {
                return MainService.GetAllUserDataShareList(LoginKey);
            });
        }

        public List<AllDataShareInfo> GetAllUserAllDataShareList()
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetAllUserAllDataShareList)) { AddHistory = false }, () =>
             {
                 return MainService.GetAllUserAllDataShareList(LoginKey);
             });

        }

        /// <summary>
        /// Uses the name-only constructor but leaves AddHistory at its default, unlike the
        /// neighbouring list lookups.
        /// </summary>
        public List<CycleTimeAnalysisHistoryData> SearchCycleTimeHistory(SearchCycleTimeHistoryArgs args)
        {
            return Execute(new WebServiceExecuteArgs(nameof(SearchCycleTimeHistory)), () =>
            {
                return MainService.SearchCycleTimeHistory(LoginKey, args);
            });

        }

        /// <summary>
        /// Forwards menuIds to the service's GetDisableAppMenuIds2 variant. The ids are not
        /// included in the logged arguments, which are null.
        /// </summary>
        public List<string> GetDisableAppMenuIds(List<string> menuIds)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||無効アプリメニューID取得||",
                    null,
                    ""),
                () =>
                {
                    return MainService.GetDisableAppMenuIds2(LoginKey, menuIds);
                });
        }

        /// <summary>
        /// Packs the five parameters into a NotifyAppRestartArgs before executing, so the service
        /// receives a single argument object. The mcId is not passed as a machine id to Execute
        /// here.
        /// </summary>
        public void NotifyAppRestart(
          string mcId,
          DateTimeOffset restartDate,
          string restartAppName,
          AppRestartReason reason,
          string restartAppVersion
        )
        {
            NotifyAppRestartArgs args = new NotifyAppRestartArgs
            {
                McId = mcId,
                RestartDate = restartDate,
                RestartAppName = restartAppName,
                Reason = reason,
                RestartAppVersion = restartAppVersion
            };

            Execute(
                () =>
                {
                    MainService.NotifyAppRestart(LoginKey, args);
                },
                nameof(NotifyAppRestart),
                "");
        }

        /// <summary>
        /// Records condition?.McIds as the machine ids, as the WebApi history search does.
        /// </summary>
        public SearchResult<AppRestart> SearchAppRestartHistory(AppRestartSearchCondition condition)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||アプリ再起動履歴検索||",
                    new { condition },
                    condition?.McIds),
                () =>
                {
                    return MainService.SearchAppRestartHistory(LoginKey, condition);
                });

        }

        public List<LoggerOption> GetEditLoggerOptions()
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||編集用Loggerオプション取得||",
                    null,
                    ""),
                () =>
                {
                    return MainService.GetEditLoggerOptions(LoginKey);
                });
        }

        /// <summary>
        /// Sends the whole edited option list to the service, with an empty detail string.
        /// </summary>
        public void SetEditLoggerOptions(List<LoggerOption> items)
        {
            Execute(
                () =>
                {
                    MainService.SetEditLoggerOptions(LoginKey, items);
                },
                nameof(SetEditLoggerOptions),
                "");
        }

        /// <summary>
        /// Convenience overload that supplies the session's LoginKey to the overload that takes an
        /// explicit key.
        /// </summary>
        public Dictionary<LoggerOptionType, bool> GetLoggerOptionEnabledList(List<LoggerOptionType> types, string mcId)
        {
            return GetLoggerOptionEnabledList(LoginKey, types, mcId);
        }

        /// <summary>
        /// Uses the loginKey given by the caller, not LoginKey. Both types and mcId are logged, and
        /// mcId is also passed as the machine id.
        /// </summary>
        public Dictionary<LoggerOptionType, bool> GetLoggerOptionEnabledList(
            string loginKey,
            List<LoggerOptionType> types,
            string mcId)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||Loggerオプション取得||",
                    new { types, mcId },
                    mcId),
                () =>
                {
                    return MainService.GetLoggerOptionEnabledList(loginKey, types, mcId);
                });
        }

        public List<EdgeDeviceMngInfo> GetEdgeDeviceMngInfoList()
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetEdgeDeviceMngInfoList)) { AddHistory = false }, () =>
            {
                return MainService.GetEdgeDeviceMngInfoList(LoginKey);
            });
        }

        /// <summary>
        /// Returns the server's BeginEditingEdgeDeviceMngResult for the editing session; args
        /// itself is not logged, since the argument object is null.
        /// </summary>
        public BeginEditingEdgeDeviceMngResult BeginEditEdgeDeviceMngInfo(EdgeDeviceMngBeginEditArgs args)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||エッジデバイス情報の編集開始||",
                    null,
                    ""),
                () =>
                {
                    return MainService.BeginEditEdgeDeviceMngInfo(LoginKey, args);
                });
        }

        /// <summary>
        /// Looks up by MachineInfoKey; GetWeldingCoefficientByKey below uses the same label but a
        /// WeldingCoefficientKey.
        /// </summary>
        public WeldingCoefficient GetWeldingCoefficient(MachineInfoKey mcInfo)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||溶接係数取得||",
                    new { mcInfo },
                    ""),
                () =>
                {
                    return MainService.GetWeldingCoefficient(LoginKey, mcInfo);
                });
        }
        public WeldingCoefficient GetWeldingCoefficientByKey(WeldingCoefficientKey key)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||溶接係数取得||",
                    new { key },
                    ""),
                () =>
                {
                    return MainService.GetWeldingCoefficientByKey(LoginKey, key);
                });
        }

        /// <summary>
        /// Passes the caller's RemoteSessionId along with the list. DeleteEdgeDeviceMngInfo below
        /// has the same shape and calls the delete operation.
        /// </summary>
        public void UpdateEdgeDeviceMngInfo(RemoteSessionId id, List<EdgeDeviceMngInfo> mngInfo)
        {
            Execute(
                () =>
                {
                    MainService.UpdateEdgeDeviceMngInfo(LoginKey, id, mngInfo);
                },
                nameof(UpdateEdgeDeviceMngInfo),
                "");
        }

        public void DeleteEdgeDeviceMngInfo(RemoteSessionId id, List<EdgeDeviceMngInfo> mngInfo)
        {
            Execute(
                () =>
                {
                    MainService.DeleteEdgeDeviceMngInfo(LoginKey, id, mngInfo);
                },
                nameof(DeleteEdgeDeviceMngInfo),
                "");
        }

        public List<string> GetEdgeDeviceNameList()
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||エッジデバイス名一覧の取得||",
                    null,
                    ""),
                () =>
                {
                    return MainService.GetEdgeDeviceNameList(LoginKey);
                });
        }

        /// <summary>
        /// Sends the update args to the service as given, with an empty detail string.
        /// </summary>
        public void UpdateEnOceanSensor(UpdateEnOceanSensorArgs args)
        {
            Execute(
                () =>
                {
                    MainService.UpdateEnOceanSensor(LoginKey, args);

                },
                nameof(UpdateEnOceanSensor),
                "");
        }

        /// <summary>
        /// The mcIds list is used both as the logged argument and as the machine id value.
        /// </summary>
        public List<EnOceanSensorInfo> GetEnOceanSensorInfos(List<string> mcIds)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||EnOceanセンサ情報取得||",
                    new { mcIds },
                    mcIds),
                () =>
                {
                    return MainService.GetEnOceanSensorInfos(LoginKey, mcIds);
                });
        }

        /// <summary>
        /// The idfv value is logged as an argument and forwarded as given; no machine ids are
        /// attached.
        /// </summary>
        public List<NotificationHistory> GetNotificationHistories(string idfv)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||通知履歴取得||",
                    new { idfv },
                    ""),
                () =>
                {
                    return MainService.GetNotificationHistories(LoginKey, idfv);
                });
        }

        /// <summary>
        /// Uses the action form with an empty detail string, so args is not recorded in the detail.
        /// </summary>
        public void SetMacroValue(SetMacroValueArgs args)
        {
            Execute(
                () =>
                {
                    MainService.SetMacroValue(
                        LoginKey,
                        args);
                },
                nameof(SetMacroValue),
                "");
        }


        /// <summary>
        /// Returns a dictionary from the service, logging mcIds both as the argument and as the
        /// machine ids.
        /// </summary>
        public Dictionary<string, TimeSpan> GetRemainingTimeToStop(List<string> mcIds)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||設備停止までの残り時間取得||",
                    new { mcIds },
                    mcIds),
                () =>
                {
                    return MainService.GetRemainingTimeToStop(LoginKey, mcIds);
                });
        }

        /// <summary>
        /// Sends the edited category list as a whole; GetAllWorkCategory reads the categories with
        /// history turned off.
        /// </summary>
        public void UpdateWorkMaterialCategory(List<WorkMaterialCategory> editedValue)
        {
            Execute(
                () =>
                {
                    MainService.UpdateWorkMaterialCategory(LoginKey, editedValue);
                },
                nameof(UpdateWorkMaterialCategory), "");
        }

        public List<WorkMaterialCategory> GetAllWorkCategory()
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetAllWorkCategory)) { AddHistory = false }, () =>
            {
                return MainService.GetAllWorkCategory(LoginKey);
            });

        }

        /// <summary>
        /// Sends the edited material list as a whole; GetDbWorkMaterials reads the materials back.
        /// </summary>
        public void UpdateWorkMaterial(List<WorkMaterial> editedValue)
        {
            Execute(
                () =>
                {
                    MainService.UpdateWorkMaterial(LoginKey, editedValue);
                },
                nameof(UpdateWorkMaterial), "");
        }

        public List<WorkMaterial> GetDbWorkMaterials()
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetDbWorkMaterials)) { AddHistory = false }, () =>
            {
                return MainService.GetDbWorkMaterials(LoginKey);
            });
        }

        public List<UserUsageMaterial> GetMaterialUsageList()
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetMaterialUsageList)) { AddHistory = false }, () =>
            {
                return MainService.GetMaterialUsageList(LoginKey);
            });
        }
        /// <summary>
        /// Returns nothing; an outcome can reach the caller only through an exception passed on by
        /// Execute.
        /// </summary>
        public void ReplicationDbConnectionTest(ReplicationDbConnectionTestArgs args)
        {
            Execute(
                () =>
                {
                    MainService.ReplicationDbConnectionTest(LoginKey, args);
                },
                nameof(ReplicationDbConnectionTest),
                "");
        }

        /// <summary>
        /// Counterpart of GetMaterialUsageList; the whole usage list is sent in one call.
        /// </summary>
        public void UpdateMaterialUsageList(List<UserUsageMaterial> usageList)
        {
            Execute(
                () =>
                {
                    MainService.UpdateMaterialUsageList(
                        LoginKey,
                        usageList);
                },
                nameof(UpdateMaterialUsageList),
                "");
        }
        public void SendBulkNotificationMail(BulkNotificationMailCondition condition)
        {
            Execute(
                () =>
                {
                    MainService.SendBulkNotificationMail(LoginKey, condition);

                },
                nameof(SendBulkNotificationMail),
                "");
        }

        /// <summary>
        /// Machine ids come from condition?.McIds, so a null condition yields null ids rather than
        /// an exception here.
        /// </summary>
        public SearchResult<UnusualPcOff> SearchUnusualPcOffHistory(UnusualPcOffSearchCondition condition)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||異常なPC電源断履歴検索||",
                    new { condition },
                    condition?.McIds),
                () =>
                {
                    return MainService.SearchUnusualPcOffHistory(
                           LoginKey,
                           condition);
                });
        }

        public List<ToolBase> GetToolSpecList(GetToolSpecListArgs args)
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetToolSpecList)) { AddHistory = false }, () =>
            {
                return MainService.GetToolSpecList(LoginKey, args);
            });
        }

        public List<MachineInfoKey> GetUserMcForMaintenance(GetMcForMaintenanceArgs args)
        {
            return Execute(new WebServiceExecuteArgs(nameof(GetUserMcForMaintenance)) { AddHistory = false }, () =>
            {
                return MainService.GetUserMcForMaintenance(LoginKey, args);
            });
        }
        /// <summary>
        /// Starts a replication management action and returns a RemoteTaskId for
        /// WaitReplicationMngAction, with history turned off.
        /// </summary>
        public RemoteTaskId ReplicationMngAction(ReplicationDbMngFuncArgs cond)
        {
            return Execute(new WebServiceExecuteArgs(nameof(ReplicationMngAction)) { AddHistory = false }, () =>
            {
                return MainService.ReplicationMngAction(LoginKey, cond);
            });
        }

        /// <summary>
        /// Calls WaitRemoteTask with object as its type parameter and discards the result, so this
        /// wait returns only when the task is done or Execute raises.
        /// </summary>
        public void WaitReplicationMngAction(RemoteTaskId id)
        {
            WaitRemoteTask<object>(
                nameof(WaitReplicationMngAction),
                id,
                5.Sec(),
                MainService.GetTaskStateForReplicationMngAction);
        }

        /// <summary>
        /// Runs the API test through the action form; any failure reaches the caller only as an
        /// exception.
        /// </summary>
        public void ToolsUnitedApiTest(ToolsUnitedApiTestArgs args)
        {
            Execute(
                () =>
                {
                    MainService.ToolsUnitedApiTest(LoginKey, args);
                },
                nameof(ToolsUnitedApiTest),
                "");
        }

        /// <summary>
        /// Reads the boolean setting; SetToolMakerDisclosureAllOff below writes it.
        /// </summary>
        public bool GetToolMakerDisclosureAllOff()
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||「工具メーカへの匿名データ共有を全て非共有」を取得||",
                    null,
                    ""),
                () =>
                {
                    return MainService.GetToolMakerDisclosureAllOff(LoginKey);
                });
        }

        public void SetToolMakerDisclosureAllOff(bool value)
        {
            Execute(
                () =>
                {
                    MainService.SetToolMakerDisclosureAllOff(LoginKey, value);
                },
                nameof(SetToolMakerDisclosureAllOff),
                "");
        }

        /// <summary>
        /// Adds one material per call, unlike UpdateWorkMaterial, which sends a whole list.
        /// </summary>
        public void AddCustomWorkMaterial(WorkMaterial material)
        {
            Execute(
                () =>
                {
                    MainService.AddCustomWorkMaterial(LoginKey, material);
                },
                nameof(AddCustomWorkMaterial),
                "");

        }

        public void UpdateWelderAbnormalDetData(List<WelderAbnormalDetData> data)
        {
            Execute(
                () =>
                {
                    MainService.UpdateWelderAbnormalDetData(LoginKey, data);
                },
                nameof(UpdateWelderAbnormalDetData), "");
        }

        /// <summary>
        /// Wraps the service result in a new KaizenAlarmInfos, so callers get that type rather than
        /// the raw service result.
        /// </summary>
        public KaizenAlarmInfos SearchKaizenAlarmInfos(SearchKaizenAlarmInfoArgs args)
        {
            return new KaizenAlarmInfos(Execute(new WebServiceExecuteArgs(nameof(SearchKaizenAlarmInfos)) { AddHistory = false }, () =>
            {
                return MainService.SearchKaizenAlarmInfos(LoginKey, args);
            }));
        }

        /// <summary>
        /// Passes args directly as the logged argument object instead of wrapping it in an
        /// anonymous object as the other searches do.
        /// </summary>
        public List<WelderAbnormalPreDetConfig> GetWelderAbnormalPreDetConfigs(GetWelderAbnormalPreDetConfigsArgs args)
        {
            return Execute(
                new WebServiceExecuteArgs(
                    "||溶接予知保全 異常判定設定の取得||",
                    args,
                    ""),
                () =>
                {
                    return MainService.GetWelderAbnormalPreDetConfigs(LoginKey, args);
                });
        }
    }
}
