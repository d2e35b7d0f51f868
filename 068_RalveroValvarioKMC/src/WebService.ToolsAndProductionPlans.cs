/*
 * Forwards client requests to MainService, adding a login key to each call. Calls with no result
 * go through Execute with a delegate, the method name and an empty string. Calls that return a
 * value build a WebServiceExecuteArgs and hand Execute a lambda rather than calling the service
 * directly. Most wrappers read this.LoginKey when the call runs. The logger config and edge device
 * calls can take a key from the caller, and callback notifications may go to FallbackService
 * instead of MainService.
 */
using System;
using System.Collections.Generic;
using System.ServiceModel;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.MainServiceReference;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace Ralvero.Valvario.KMC
{
	public partial class WebService : IWebService, IWebServiceCommon, IDisposable
	{
		/// <summary>
		/// The key list goes to MainService exactly as given. This wrapper does no check for a null
		/// or empty list, or for duplicate keys, before sending it.
		/// </summary>
		public void DeleteAiLearningResults(List<LearningResultKey> keys)
		{
			this.Execute(delegate()
			{
				this.MainService.DeleteAiLearningResults(this.LoginKey, keys);
			}, "DeleteAiLearningResults", "");
		}

		/// <summary>
		/// The args carry only the method name, with AddHistory set to false. No parameter object
		/// or mcId is supplied, and Execute's result is returned as it stands.
		/// </summary>
		public EventHubInfo GetAtcEventHubInfo()
		{
			return Execute<EventHubInfo>(new WebServiceExecuteArgs("GetAtcEventHubInfo")
			{
				AddHistory = false
			}, () => this.MainService.GetAtcEventHubInfo(this.LoginKey));
		}

		/// <summary>
		/// Three delete variants follow. This one takes a single part number string, the next a
		/// list of PartsNums items, and the third a list of user names.
		/// </summary>
		public void DeletePartsNum(string partsNum)
		{
			this.Execute(delegate()
			{
				this.MainService.DeletePartsNum(this.LoginKey, partsNum);
			}, "DeletePartsNum", "");
		}

		public void DeletePartsNumItem(List<PartsNums> partsNumsList)
		{
			this.Execute(delegate()
			{
				this.MainService.DeletePartsNumItem(this.LoginKey, partsNumsList);
			}, "DeletePartsNumItem", "");
		}

		public void DeletePartsNumByUserNames(List<string> userNames)
		{
			this.Execute(delegate()
			{
				this.MainService.DeletePartsNumByUserNames(this.LoginKey, userNames);
			}, "DeletePartsNumByUserNames", "");
		}

		/// <summary>
		/// Returns the RemoteTaskId that MainService gives back, instead of a deletion result. The
		/// cond object is forwarded untouched.
		/// </summary>
		public RemoteTaskId DeleteDuplicateDbData(DuplicateDeleteCondition cond)
		{
			return Execute<RemoteTaskId>(new WebServiceExecuteArgs("DeleteDuplicateDbData")
			{
				AddHistory = false
			}, () => this.MainService.DeleteDuplicateDbData(this.LoginKey, cond));
		}

		public void UpdatePathWork3dInfo(PathWork3DInfo info)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdatePathWork3dInfo(this.LoginKey, info);
			}, "UpdatePathWork3dInfo", "");
		}

		/// <summary>
		/// The anonymous object carries both arguments under their own names, and mcId goes
		/// separately in the third slot. The last argument repeats the method name as a string
		/// literal, so renaming the method does not change it.
		/// </summary>
		public PathWork3DInfo SearchPathWork3dInfo(string mcId, string partsNum)
		{
			return Execute<PathWork3DInfo>(new WebServiceExecuteArgs("||切削パス用3D情報検索||", new
			{
				mcId,
				partsNum
			}, mcId, "SearchPathWork3dInfo"), () => this.MainService.SearchPathWork3dInfo(this.LoginKey, mcId, partsNum));
		}

		/// <summary>
		/// With args?.McId, a null args gives null in the mcId slot instead of throwing, and the
		/// lambda still passes the null args itself on to the service.
		/// </summary>
		public List<PathWork3DInfo> SearchPathWork3dInfoList(SearchPathWork3dInfoArgs args)
		{
			return Execute<List<PathWork3DInfo>>(new WebServiceExecuteArgs("||切削パス用3D情報検索||", new
			{
				args = args
			}, args?.McId, "SearchPathWork3dInfoList"), () => this.MainService.SearchPathWork3dInfoList(this.LoginKey, args));
		}

		/// <summary>
		/// This lookup has no inputs, so a null parameter object and an empty string fill the slots
		/// that other wrappers use for their parameters and mcId.
		/// </summary>
		public List<AllDataShareInfo> GetAllDataShareList()
		{
			return Execute<List<AllDataShareInfo>>(new WebServiceExecuteArgs("||全データ共有リスト取得||", null, "", "GetAllDataShareList"), () => this.MainService.GetAllDataShareList(this.LoginKey));
		}

		/// <summary>
		/// This accept variant sends the share id with a user number. AcceptAdminAllDataShare below
		/// sends an admin key string in that place.
		/// </summary>
		public void AcceptAllDataShare(int id, int userNo)
		{
			this.Execute(delegate()
			{
				this.MainService.AcceptAllDataShare(this.LoginKey, id, userNo);
			}, "AcceptAllDataShare", "");
		}

		public void AcceptAdminAllDataShare(int id, string adminKey)
		{
			this.Execute(delegate()
			{
				this.MainService.AcceptAdminAllDataShare(this.LoginKey, id, adminKey);
			}, "AcceptAdminAllDataShare", "");
		}

		/// <summary>
		/// The address2 string is forwarded unchanged, and nothing here checks it for null or
		/// empty.
		/// </summary>
		public void AddAllDataShareInfo(string address2)
		{
			this.Execute(delegate()
			{
				this.MainService.AddAllDataShareInfo(this.LoginKey, address2);
			}, "AddAllDataShareInfo", "");
		}

		public void DeleteAllDataShareInfo(AllDataShareInfo deleteInfo)
		{
			this.Execute(delegate()
			{
				this.MainService.DeleteAllDataShareInfo(this.LoginKey, deleteInfo);
			}, "DeleteAllDataShareInfo", "");
		}

		public AllDataShareInfo GetAllDataShareInfo(int id)
		{
			return Execute<AllDataShareInfo>(new WebServiceExecuteArgs("GetAllDataShareInfo")
			{
				AddHistory = false
			}, () => this.MainService.GetAllDataShareInfo(this.LoginKey, id));
		}

		/// <summary>
		/// The RemoteSessionId is whatever the caller holds and is passed through unchanged with
		/// the plan list. The same id type is also taken by RecoverSessionLife, EndSession and
		/// CreateProductionPlanId.
		/// </summary>
		public void UpdateProductionPlans(RemoteSessionId id, GalleVio.ProductionPlans.ProductionPlanList plans)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateProductionPlans(this.LoginKey, id, plans);
			}, "UpdateProductionPlans", "");
		}

		/// <summary>
		/// The four tool master lookups take no arguments and write no type argument on Execute.
		/// The compiler infers the result type from the lambda's return type.
		/// </summary>
		public List<ToolCategory> GetToolCategory()
		{
			return Execute(new WebServiceExecuteArgs("||工具カテゴリ大分類取得||", null, "", "GetToolCategory"), () => this.MainService.GetToolCategory(this.LoginKey));
		}

		public List<ToolSubcategory> GetToolSubcategory()
		{
			return Execute(new WebServiceExecuteArgs("||工具カテゴリ小分類取得||", null, "", "GetToolSubcategory"), () => this.MainService.GetToolSubcategory(this.LoginKey));
		}

		public List<ToolSubstrate> GetToolSubstrate()
		{
			return Execute(new WebServiceExecuteArgs("||工具材質取得||", null, "", "GetToolSubstrate"), () => this.MainService.GetToolSubstrate(this.LoginKey));
		}

		public List<ToolManufacture> GetToolManufacture()
		{
			return Execute(new WebServiceExecuteArgs("||工具メーカー取得||", null, "", "GetToolManufacture"), () => this.MainService.GetToolManufacture(this.LoginKey));
		}

		/// <summary>
		/// As with the other config-based calls, config?.McId fills the mcId slot, so a null config
		/// yields null there and is still forwarded to the service.
		/// </summary>
		public BeginEditingProductionPlanResult BeginProductionPlanEditing(GalleVio.ProductionPlans.ProductionPlanSearchConfig config)
		{
			return this.Execute(new WebServiceExecuteArgs("||生産計画編集開始||", new
			{
				config
			}, config?.McId, "BeginProductionPlanEditing"), () => this.MainService.BeginProductionPlanEditing(this.LoginKey, config));
		}

		/// <summary>
		/// Builds a default one-week query for one machine. DateMin is what DateTimeMixIn.ToSunday
		/// returns for the current local time, cut to midnight by .Date. DateMax is DateMin plus
		/// IntMixIn.Day(6).
		/// </summary>
		public GalleVio.ProductionPlans.ProductionPlanList SearchProductionPlan(string mcId)
		{
			var config = new GalleVio.ProductionPlans.ProductionPlanSearchConfig
			{
				McId = mcId,
				DateMin = DateTimeMixIn.ToSunday(DateTime.Now).Date
			};
			// DateMax is set after the initializer because it reads config.DateMin, and an object
			// initializer cannot refer to the object it is building.
			config.DateMax = config.DateMin + IntMixIn.Day(6);
			// Reuses the config overload, so both search entry points share one Execute call and
			// one args name.
			return this.SearchProductionPlan(config);
		}

		public GalleVio.ProductionPlans.ProductionPlanList SearchProductionPlan(GalleVio.ProductionPlans.ProductionPlanSearchConfig config)
		{
			return this.Execute(new WebServiceExecuteArgs("||生産計画検索||", new
			{
				config
			}, config?.McId, "SearchProductionPlan"), () => this.MainService.SearchProductionPlan(this.LoginKey, config));
		}

		/// <summary>
		/// This call and EndSession forward only the session id and return nothing, leaving any
		/// effect on the session to MainService.
		/// </summary>
		public void RecoverSessionLife(RemoteSessionId id)
		{
			this.Execute(delegate()
			{
				this.MainService.RecoverSessionLife(this.LoginKey, id);
			}, "RecoverSessionLife", "");
		}

		public void EndSession(RemoteSessionId id)
		{
			this.Execute(delegate()
			{
				this.MainService.EndSession(this.LoginKey, id);
			}, "EndSession", "");
		}

		/// <summary>
		/// The date goes through as a full DateTime, time of day included. AddHistory is off for
		/// this call.
		/// </summary>
		public string CreateProductionPlanId(RemoteSessionId id, DateTime date)
		{
			return Execute<string>(new WebServiceExecuteArgs("CreateProductionPlanId")
			{
				AddHistory = false
			}, () => this.MainService.CreateProductionPlanId(this.LoginKey, id, date));
		}

		public List<byte[]> GetCallbackNotifications(bool forFallback, GetCallbackNotificationsArgs args)
		{
			// When forFallback is true, the request skips Execute and goes straight to
			// FallbackService, with no wrapper around it.
			if (forFallback)
			{
				// A null FallbackService and a null reply from it both become a new empty list, so
				// this branch never returns null.
				return this.FallbackService?.GetCallbackNotifications2(this.LoginKey, args) ?? new List<byte[]>();
			}
			// Otherwise ExecuteWithFallback gets a lambda over IFallbackMethods. The same
			// GetCallbackNotifications2 call then runs against whatever service instance it
			// supplies.
			return ExecuteWithFallback(new WebServiceExecuteArgs("GetCallbackNotifications")
			{
				AddHistory = false
			}, (IFallbackMethods service) => service.GetCallbackNotifications2(this.LoginKey, args));
		}

		/// <summary>
		/// The mcId and the tool list are forwarded unchanged, with no check that the tools belong
		/// to that machine.
		/// </summary>
		public void UpdateTools(string mcId, List<LoggerTool> tools)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateTools(this.LoginKey, mcId, tools);
			}, "UpdateTools", "");
		}

		public void UpdateToolCategory(List<ToolCategory> list)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateToolCategory(this.LoginKey, list);
			}, "UpdateToolCategory", "");
		}

		/// <summary>
		/// The wrapper spells Subcategory, but the service method is UpdateToolSubCategory with a
		/// capital C. A text search for one spelling misses the other.
		/// </summary>
		public void UpdateToolSubcategory(List<ToolSubcategory> list)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateToolSubCategory(this.LoginKey, list);
			}, "UpdateToolSubcategory", "");
		}

		public void UpdateToolManufacture(List<ToolManufacture> list)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateToolManufacture(this.LoginKey, list);
			}, "UpdateToolManufacture", "");
		}

		public void UpdateToolSubstrate(List<ToolSubstrate> list)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateToolSubstrate(this.LoginKey, list);
			}, "UpdateToolSubstrate", "");
		}

		/// <summary>
		/// The public name is UpdateCuttingCondition3, but the call goes to
		/// MainService.UpdateDwhCuttingConditions3, and its DbResult is returned. The args name
		/// string keeps the wrapper's own name.
		/// </summary>
		public DbResult UpdateCuttingCondition3(List<CuttingCondition2> list)
		{
			return this.Execute<DbResult>(new WebServiceExecuteArgs("UpdateCuttingCondition3")
			{
				AddHistory = false
			}, () => this.MainService.UpdateDwhCuttingConditions3(this.LoginKey, list));
		}

		/// <summary>
		/// The defaults are int.MaxValue (2147483647) for limit and 0 for offset, so a caller that
		/// omits both sends the largest possible limit from the first row.
		/// condition?.SelectedMcIdList puts a list, not a single id, in the mcId slot, or null when
		/// condition is null.
		/// </summary>
		public SearchResult<CuttingCondition2> SearchDwhCuttingCondition3(GalleVio.AzureDb.SearchConditions.CuttingConditionSearchCondition condition, int limit = 2147483647, int offset = 0)
		{
			return this.Execute(new WebServiceExecuteArgs("||加工条件履歴検索||", new
			{
				condition,
				limit,
				offset
			}, condition?.SelectedMcIdList, "SearchDwhCuttingCondition3"), () => this.MainService.SearchDwhCuttingCondition3(this.LoginKey, condition, limit, offset));
		}

		/// <summary>
		/// Same shape and defaults as the history search above. The call goes to
		/// SearchDwhLatestCuttingCondition3 and the result is typed as LatestCuttingCondition2.
		/// </summary>
		public SearchResult<LatestCuttingCondition2> SearchDwhLatestCuttingCondition3(GalleVio.AzureDb.SearchConditions.CuttingConditionSearchCondition condition, int limit = 2147483647, int offset = 0)
		{
			return this.Execute(new WebServiceExecuteArgs("||加工条件DB検索||", new
			{
				condition,
				limit,
				offset
			}, condition?.SelectedMcIdList, "SearchDwhLatestCuttingCondition3"), () => this.MainService.SearchDwhLatestCuttingCondition3(this.LoginKey, condition, limit, offset));
		}

		/// <summary>
		/// The mcId and the life list are forwarded as a pair, and this wrapper does not compare
		/// them.
		/// </summary>
		public void ToolLifeUpdate(string mcId, List<ToolLife> lifeList)
		{
			this.Execute(delegate()
			{
				this.MainService.ToolLifeUpdate(this.LoginKey, mcId, lifeList);
			}, "ToolLifeUpdate", "");
		}

		/// <summary>
		/// The mcIds list appears twice: inside the parameter object and again in the mcId slot.
		/// </summary>
		public List<ToolLife> GetToolLifeList(List<string> mcIds)
		{
			return Execute<List<ToolLife>>(new WebServiceExecuteArgs("||工具寿命リスト取得||", new
			{
				mcIds
			}, mcIds, "GetToolLifeList"), () => this.MainService.GetToolLifeList(this.LoginKey, mcIds));
		}

		public void ToolLifeResetRequest(List<ToolLifeResetInfo> infos)
		{
			this.Execute(delegate()
			{
				this.MainService.ToolLifeResetRequest(this.LoginKey, infos);
			}, "ToolLifeResetRequest", "");
		}

		public void ToolLifeResetComplete(List<ToolLifeResetInfo> infos)
		{
			this.Execute(delegate()
			{
				this.MainService.ToolLifeResetComplete(this.LoginKey, infos);
			}, "ToolLifeResetComplete", "");
		}

		/// <summary>
		/// Unlike GetToolLifeList, mcIds goes only to the service here. The args carry just the
		/// name, with AddHistory off.
		/// </summary>
		public List<ToolLifeResetInfo> GetToolLifeResetList(List<string> mcIds)
		{
			return Execute<List<ToolLifeResetInfo>>(new WebServiceExecuteArgs("GetToolLifeResetList")
			{
				AddHistory = false
			}, () => this.MainService.GetToolLifeResetList(this.LoginKey, mcIds));
		}

		/// <summary>
		/// ResString.Language is read inside the lambda, so GetUpdateHistoryUrl2 gets its value at
		/// the moment the call runs, not when the args are built.
		/// </summary>
		public string GetUpdateHistoryUrl(string softName)
		{
			return Execute(new WebServiceExecuteArgs("||ソフト更新履歴取得||", new
			{
				softName
			}, "", "GetUpdateHistoryUrl"), () => this.MainService.GetUpdateHistoryUrl2(this.LoginKey, softName, ResString.Language));
		}

		/// <summary>
		/// Log is set with string.Format to "type=" followed by the text form of type. AddHistory
		/// is off, and the service returns a RemoteTaskId.
		/// </summary>
		public RemoteTaskId DeleteNotExistMcData(MessageType type)
		{
			return Execute<RemoteTaskId>(new WebServiceExecuteArgs("DeleteNotExistMcData")
			{
				AddHistory = false,
				Log = string.Format("type={0}", type)
			}, () => this.MainService.DeleteNotExistMcData(this.LoginKey, type));
		}

		public List<BbsPost> GetBbsPostHistories(DateTimeOffset date)
		{
			return Execute<List<BbsPost>>(new WebServiceExecuteArgs("||投稿履歴取得||", new
			{
				date
			}, "", "GetBbsPostHistories"), () => this.MainService.GetBbsPostHistories(this.LoginKey, date));
		}

		/// <summary>
		/// All five arguments are packed into one SendToOtherMachineryMailArgs before Execute runs.
		/// That single object is sent to SendToOtherMachineryMail2.
		/// </summary>
		public void SendToOtherMachineryMail(string mcId, DateTimeOffset date, string pcName, bool isMachineDisposal, bool isMailDisable)
		{
			SendToOtherMachineryMailArgs args = new SendToOtherMachineryMailArgs(mcId, date, pcName, isMachineDisposal, isMailDisable);
			this.Execute(delegate()
			{
				this.MainService.SendToOtherMachineryMail2(this.LoginKey, args);
			}, "SendToOtherMachineryMail", "");
		}

		/// <summary>
		/// loginKey is replaced by the result of ToNotEmpty, with this.LoginKey as the alternative,
		/// before the lambda is built. The lambda captures the variable, so
		/// GetLoggerConfigWithLogin receives the replaced value.
		/// </summary>
		public byte[] GetLoggerConfig(GalleVio.EdgeDevices.GetLoggerConfigArgs configInfo, string loginKey = "")
		{
			loginKey = loginKey.ToNotEmpty(this.LoginKey);
			return Execute<byte[]>(new WebServiceExecuteArgs("||Logger設定取得||", new
			{
				configInfo
			}, configInfo?.McId, "GetLoggerConfig"), () => this.MainService.GetLoggerConfigWithLogin(loginKey, configInfo));
		}

		/// <summary>
		/// The wrapper is named SearchConfigInfo, but it calls MainService.SearchLoggerConfigInfo.
		/// </summary>
		public LoggerConfigInfo SearchConfigInfo(GalleVio.EdgeDevices.SearchConfigInfoArgs baseInfo)
		{
			return Execute<LoggerConfigInfo>(new WebServiceExecuteArgs("SearchConfigInfo")
			{
				AddHistory = false
			}, () => this.MainService.SearchLoggerConfigInfo(this.LoginKey, baseInfo));
		}

		/// <summary>
		/// Uses the same key handling as GetLoggerConfig. deviceId is recorded only in the
		/// parameter object, and the mcId slot is an empty string.
		/// </summary>
		public LoggerDeviceManagementInfo GetLoggerEdgeDevice(string deviceId, string loginKey = "")
		{
			loginKey = loginKey.ToNotEmpty(this.LoginKey);
			return Execute<LoggerDeviceManagementInfo>(new WebServiceExecuteArgs("||デバイス情報取得||", new
			{
				deviceId
			}, "", "GetLoggerEdgeDevice"), () => this.MainService.GetLoggerEdgeDeviceWithLogin(loginKey, deviceId));
		}

		public List<string> GetLoggerConfigUrlBase()
		{
			return Execute(new WebServiceExecuteArgs("||Logger設定URL取得||", null, "", "GetLoggerConfigUrlBase"), () => this.MainService.GetLoggerConfigUrlBase(this.LoginKey));
		}

		/// <summary>
		/// This overload supplies this.LoginKey and reuses the keyed overload, so both go through
		/// one Execute call.
		/// </summary>
		public void SetLoggerConfig(GalleVio.EdgeDevices.SetLoggerConfigArgs args)
		{
			this.SetLoggerConfig(this.LoginKey, args);
		}

		/// <summary>
		/// Unlike the two getters above, this overload forwards loginKey as given, without passing
		/// it through ToNotEmpty.
		/// </summary>
		public void SetLoggerConfig(string loginKey, GalleVio.EdgeDevices.SetLoggerConfigArgs args)
		{
			this.Execute(delegate()
			{
				this.MainService.SetLoggerConfig(loginKey, args);
			}, "SetLoggerConfig", "");
		}

		public List<LoggerDeviceManagementInfo> GetAllLoggerEdgeDeviceInfo()
		{
			return Execute<List<LoggerDeviceManagementInfo>>(new WebServiceExecuteArgs("||ロガーエッジデバイス情報取得||", null, "", "GetAllLoggerEdgeDeviceInfo"), () => this.MainService.GetAllLoggerEdgeDeviceInfo(this.LoginKey));
		}

		/// <summary>
		/// The args object is forwarded unchanged, and nothing is returned to confirm the deletion.
		/// </summary>
		public void DeleteEdgeDeviceInfo(EdgeDeviceDeleteArgs args)
		{
			this.Execute(delegate()
			{
				this.MainService.DeleteEdgeDeviceInfo(this.LoginKey, args);
			}, "DeleteEdgeDeviceInfo", "");
		}

		/// <summary>
		/// The config is recorded in the parameter object, but the mcId slot gets an empty string
		/// rather than any value from config.
		/// </summary>
		public GalleVio.StandardCuttingConditions.StandardCuttingConditionList SearchStandardCuttingCondition(GalleVio.AzureDb.SearchConditions.StandardCuttingConditionSearchArgs config)
		{
			return this.Execute(new WebServiceExecuteArgs("||標準加工条件検索||", new
			{
				config
			}, "", "SearchStandardCuttingCondition"), () => this.MainService.SearchStandardCuttingCondition(this.LoginKey, config));
		}

		/// <summary>
		/// Takes a RemoteSessionId like UpdateProductionPlans and sends it with the whole condition
		/// list.
		/// </summary>
		public void UpdateStandardCuttingCondition(RemoteSessionId id, GalleVio.StandardCuttingConditions.StandardCuttingConditionList conditionList)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateStandardCuttingCondition(this.LoginKey, id, conditionList);
			}, "UpdateStandardCuttingCondition", "");
		}

		/// <summary>
		/// Returns the BeginEditingStandardCCResult from the service as it stands. The id slot is
		/// empty, as in the standard condition search.
		/// </summary>
		public GalleVio.StandardCuttingConditions.BeginEditingStandardCCResult BeginEditingStandardCuttingCondition(GalleVio.AzureDb.SearchConditions.StandardCuttingConditionSearchArgs config)
		{
			return this.Execute(new WebServiceExecuteArgs("||標準加工条件編集||", new
			{
				config
			}, "", "BeginEditingStandardCuttingCondition"), () => this.MainService.BeginEditingStandardCuttingCondition(this.LoginKey, config));
		}

		/// <summary>
		/// The Obsolete attribute makes the compiler warn code that calls this method. The body
		/// still forwards normally.
		/// </summary>
		[Obsolete]
		public List<WorkMaterial> GetAllWorkMaterial()
		{
			return Execute(new WebServiceExecuteArgs("||全材質情報取得||", null, "", "GetAllWorkMaterial"), () => this.MainService.GetAllWorkMaterial(this.LoginKey));
		}

		public List<StandardCCApplyInfo> GetStandardCCApplyInfoList()
		{
			return Execute(new WebServiceExecuteArgs("||加工条件適応先取得||", null, "", "GetStandardCCApplyInfoList"), () => this.MainService.GetStandardCCApplyInfoList(this.LoginKey));
		}

		/// <summary>
		/// A single StandardCCApplyInfo is sent, even though the service method name ends in List.
		/// </summary>
		public void UpdateStandardCCApplyInfoList(StandardCCApplyInfo info)
		{
			this.Execute(delegate()
			{
				this.MainService.UpdateStandardCCApplyInfoList(this.LoginKey, info);
			}, "UpdateStandardCCApplyInfoList", "");
		}

		/// <summary>
		/// The targetUsers list is recorded in the parameter object and forwarded unchanged.
		/// </summary>
		public List<StandardCCUpdateInfo> GetStandardCCUpdateInfo(List<GetStandardCCUpdateInfoArgs> targetUsers)
		{
			return Execute(new WebServiceExecuteArgs("||標準加工条件更新情報取得||", new
			{
				targetUsers
			}, "", "GetStandardCCUpdateInfo"), () => this.MainService.GetStandardCCUpdateInfo(this.LoginKey, targetUsers));
		}

		/// <summary>
		/// The args name string is the same as the one used by SearchStandardCuttingCondition. Only
		/// the last argument, the method name, tells the two apart.
		/// </summary>
		public List<GalleVio.AzureDb.StandardCuttingCondition> SearchStandardCuttingConditionForLogger(List<SearchLoggerStandardCCArgs> args)
		{
			return Execute(new WebServiceExecuteArgs("||標準加工条件検索||", new
			{
				args
			}, "", "SearchStandardCuttingConditionForLogger"), () => this.MainService.SearchStandardCuttingConditionForLogger(this.LoginKey, args));
		}

		/// <summary>
		/// Returns the int-keyed dictionary from MainService as it stands. args?.McId fills the
		/// mcId slot, or null when args is null.
		/// </summary>
		public Dictionary<int, List<GalleVio.KaizenApps.Graph2Bs.ToolingProcessTimes>> GetToolPotentialTimes(GalleVio.KaizenApps.GetToolPotentialTimeArgs args)
		{
			return Execute(new WebServiceExecuteArgs("||工具\u3000ポテンシャル値集計取得||", new
			{
				args
			}, args?.McId, "GetToolPotentialTimes"), () => this.MainService.GetToolPotentialTimes(this.LoginKey, args));
		}

		public void SendRemoteSupportConfirmation(GalleVio.RemoteSupportFunc.SendConfirmationArgs args)
		{
			this.Execute(delegate()
			{
				this.MainService.SendRemoteSupportConfirmation(this.LoginKey, args);
			}, "SendRemoteSupportConfirmation", "");
		}

		public void SendRemoteSupportIdPass(GalleVio.RemoteSupportFunc.SendIdPassArgs args)
		{
			this.Execute(delegate()
			{
				this.MainService.SendRemoteSupportIdPass(this.LoginKey, args);
			}, "SendRemoteSupportIdPass", "");
		}

		/// <summary>
		/// This wrapper and SendRemoteSupportApproval call MainService methods with different
		/// names, RemoteSupportStopRequest and RemoteSupportApproval. The name strings passed to
		/// Execute keep the wrapper names.
		/// </summary>
		public void RemoteSupportStop(GalleVio.RemoteSupportFunc.RemoteSupportStopArgs args)
		{
			this.Execute(delegate()
			{
				this.MainService.RemoteSupportStopRequest(this.LoginKey, args);
			}, "RemoteSupportStop", "");
		}

		public void SendRemoteSupportApproval(GalleVio.RemoteSupportFunc.RemoteSupportApprovalArgs args)
		{
			this.Execute(delegate()
			{
				this.MainService.RemoteSupportApproval(this.LoginKey, args);
			}, "SendRemoteSupportApproval", "");
		}

		/// <summary>
		/// AddHistory is off for this lookup. The args object goes to the service untouched.
		/// </summary>
		public List<RemoteSupportInfo> GetValidRemoteSupportInfo(GalleVio.RemoteSupportFunc.GetValidRemoteSupportInfoArgs args)
		{
			return Execute<List<RemoteSupportInfo>>(new WebServiceExecuteArgs("GetValidRemoteSupportInfo")
			{
				AddHistory = false
			}, () => this.MainService.GetValidRemoteSupportInfo(this.LoginKey, args));
		}
	}
}
