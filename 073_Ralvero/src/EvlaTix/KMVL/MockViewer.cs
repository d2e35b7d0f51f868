/*
 * Implements IViewer with no window, database or web service behind it. Its members fall into five
 * kinds: get-only properties that are never assigned and so read as null or false; properties
 * fixed at false; methods that throw NotImplementedException; methods with empty bodies; and
 * queries that return fixed results such as empty lists, an empty string, null, true or
 * DialogResult.OK. Only AppDataAllDeleteFlag holds state, so calls may come in any order. Whether
 * a call succeeds depends only on which kind its member is.
 */
using Ralvero.Common.Ini;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC.Plugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using GalleVio;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Ai;
using GalleVio.KaizenApps;
using GalleVio.LoadViews;
using GalleVio.OperationRates;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows.Forms;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMVL
{
    public class MockViewer : IViewer
    {
        /// <summary>
        /// Get-only with no constructor to set it, so it always reads null, as do the other path
        /// properties below.
        /// </summary>
        public string AppDataPath { get; }

        public string DocPath { get; }

        public string TempPath { get; }

        public string ExePath { get; }

        /// <summary>
        /// Config and Service are likewise never assigned and read null.
        /// </summary>
        public IViewerConfig Config { get; }

        /// <summary>
        /// Throws NotImplementedException for any form, including null.
        /// </summary>
        public void AddChildForm(Form tabForm)
        {
            throw new NotImplementedException();
        }

        public IWebService Service { get; }

        public Form MainForm { get; }

        public IViewerMainForm IMainForm { get; }

        public List<Form> ActiveMdiChildren { get; }

        /// <summary>
        /// Never assigned, so it always reads false.
        /// </summary>
        public bool IsDesignMode { get; }

        public IViewerDbManager DbManager { get; }

        public IMachineInfos EmptyMachineInfos { get; }

        /// <summary>
        /// Both machine collections read null, and the lookup methods below throw rather than fall
        /// back to them.
        /// </summary>
        public IMachineInfos MachineInfos { get; }

        public IMachineInfos GetMachineInfos(bool myCompanyOnly)
        {
            throw new NotImplementedException();
        }

        public MachineInfo GetMachineInfo(string mcId)
        {
            throw new NotImplementedException();
        }

        public List<MachineInfo> GetMachineInfosAndRefresh()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// All three ShowLoadResultForm overloads throw, whatever dates or aggregate type are
        /// passed.
        /// </summary>
        public void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType)
        {
            throw new NotImplementedException();
        }

        public void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType, DateTime beginDate, DateTime endDate)
        {
            throw new NotImplementedException();
        }

        public void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType, DateTime beginDate, DateTime endDate, LoadAggregateType loadAggregateType)
        {
            throw new NotImplementedException();
        }

        public void ShowMcPositionEditForm(IWin32Window owner, MachineInfo mc, double zoom, MapType mapType)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// toolNo defaults to -1 here and in OpenCutResultForm; the method throws regardless.
        /// </summary>
        public void ShowCutResultForm(MachineInfo mc, DateTime beginDate, int toolNo = -1)
        {
            throw new NotImplementedException();
        }

        public IMachineInfos GetMachineInfos(bool myCompanyOnly, bool forToolMaker, bool enableOnly, bool strokesRefresh, bool addDataDisclosureToMaker)
        {
            throw new NotImplementedException();
        }

        public FileCache Cache { get; }

        public string LoginId { get; }

        /// <summary>
        /// The only settable property: it starts false and returns whatever was last assigned, with
        /// nothing else in the class reading it.
        /// </summary>
        public bool AppDataAllDeleteFlag { get; set; }

        public void ShowAlarmHistoryForm(AlarmSearchCondition condition)
        {
            throw new NotImplementedException();
        }

        public void ShowCuttingConditionDbForm(LatestCuttingConditionSearchCondition condition, bool doSearch)
        {
            throw new NotImplementedException();
        }

        public void OutputDwhAlarmData(List<MachineInfo> mcs, List<IAlarm> alarms, List<IAggregate> aggregates, string savePath, KaizenAlarmInfos alarmInfos, AlarmSearchCondition cond)
        {
            throw new NotImplementedException();
        }

        public void OpenLoadEqualizeForm(int pathIndex, MachineInfo mcInfo, DateTime cutBeginDate, int toolNo)
        {
            throw new NotImplementedException();
        }

        public void OpenCutResultForm(int pathIndex, MachineInfo mcInfo, DateTime cutBeginDate, int toolNo = -1)
        {
            throw new NotImplementedException();
        }

        public void OpenTimeChart(MachineInfo mainMc, List<MachineInfo> addMc, DateTime beginDt, DateTime endDt)
        {
            throw new NotImplementedException();
        }

        public void ShowMedcToolForm()
        {
            throw new NotImplementedException();
        }

        public void ShowExampleUrl()
        {
            throw new NotImplementedException();
        }

        public void ShowBbs(string url)
        {
            throw new NotImplementedException();
        }

        public void ShowWebWithFindFirstUrlByGoogleSearch(List<List<string>> keywords, string title)
        {
            throw new NotImplementedException();
        }

        public void ShowCutResultOverlay(KMV.CutResultOverlayConfig config)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Reports the overlay as unsupported, while ShowCutResultOverlay above throws if called
        /// anyway.
        /// </summary>
        public bool CutResultOverlaySupport => false;
        /// <summary>
        /// Unlike most Show methods, this one returns without doing anything, so calling it raises
        /// no exception.
        /// </summary>
        public void ShowEnOceanSensorData(MachineInfo mcInfo, DateTime dateOnly)
        {
        }

        /// <summary>
        /// Returns false for any list, including null or empty, because ops is never read.
        /// </summary>
        public bool GetEnOceanSensorDataEnable(List<Operation> ops)
        {
            return false;
        }

        public void ShowSearchAlternativeMcForm(string mcId)
        {
            throw new NotImplementedException();
        }

        public void ShowProductionPlanForm(MachineInfo targetMc)
        {
            throw new NotImplementedException();
        }

        public void ShowProcessEndHistoryForm(ProcessEndSearchCondition condition)
        {
            throw new NotImplementedException();
        }

        public void ShowProcessStartHistoryForm(ProcessStartSearchCondition condition)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws instead of returning the success flag and tools pair.
        /// </summary>
        public (bool, Tools) ReadToolData(string mcId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// IsMaster, ServerInfo and DisableAppMenuIds are never assigned, so they read false, null
        /// and null.
        /// </summary>
        public bool IsMaster { get; }

        public void AddBackendWebLoadingUrl(string url)
        {
            throw new NotImplementedException();
        }

        public ServerInfo ServerInfo { get; }

        public ReadOnlyCollection<string> DisableAppMenuIds { get; }

        public void ShowAbnormalDetectionAiResultForm(LearningResultKey key)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Creates a new empty list on each call, so callers may add to it without affecting later
        /// calls.
        /// </summary>
        public List<CutResultGraphDisplayItem> ConfigGraphItem()
        {
            return new List<CutResultGraphDisplayItem>();
        }

        public void ShowChipFragmentForm(ChipFragmentationPrgs.ChipFragmentCondition config)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// False, matching ShowChipFragmentForm, which throws.
        /// </summary>
        public bool ChipFragmentPrgMenuEnabled => false;

        /// <summary>
        /// False, and ShowLoggerConfigManage throws for any machine id.
        /// </summary>
        public bool LoggerConfigManageSupport => false;
        public void ShowLoggerConfigManage(string mcId)
        {
            throw new NotImplementedException();
        }

        public void OpenKaizenForm(KaizenApps.KaizenCondition cond)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Ignores type and returns a freshly constructed threshold with its default values each
        /// time.
        /// </summary>
        public OperationRateThreshold GetOperationRateThreshold(GalleVio.AzureDb.OperationRateValueType type)
        {
            return new OperationRateThreshold();

        }

        /// <summary>
        /// Returns true at once without showing or changing anything.
        /// </summary>
        public bool EditOperationRateThreshold()
        {
            return true;
        }

        /// <summary>
        /// Pairs a false flag with a new, non-null config, so a caller gets an object even when the
        /// read reports failure; mcid is not used.
        /// </summary>
        public (bool, KML.Config) ReadLoggerConfig(string mcid)
        {
            return (false, new KML.Config());
        }

        /// <summary>
        /// Returns DialogResult.OK without showing a form or touching axisCharas, whichever flags
        /// are passed.
        /// </summary>
        public DialogResult ShowAxisTorqueCharaForm(List<AxisTorqueChara> axisCharas, bool isEditMode = false, bool saveImageFuncEnabled = true)
        {
            return DialogResult.OK;
        }

        /// <summary>
        /// 切削データグラフを初期化する　今回は実装なし
        /// </summary>
        /// <param name="graph">切削データグラフ</param>
        public void InitCutGraph(CutGraph graph)
        {

        }

        /// <summary>
        /// Both ShowManageEdgeDeviceForm overloads throw, with or without a filter.
        /// </summary>
        public void ShowManageEdgeDeviceForm()
        {
            throw new NotImplementedException();
        }

        public void ShowManageEdgeDeviceForm(string filterStr)
        {
            throw new NotImplementedException();
        }

        public void ShowChipFragAutoTuneForm(ChipFragmentationPrgs.ChipFragmentCondition config)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// This flag and the two after it are fixed at false.
        /// </summary>
        public bool ChipFragAutoTuneMenuEnabled => false;

        public void ShowKaizenConsiderHistoryForm(KaizenConsiderResultSearchCondition cond)
        {
            throw new NotImplementedException();
        }

        public bool KaizenConsiderHistoryMenuEnabled => false;

        public bool MenuFormIsActive => false;

        /// <summary>
        /// Returns an empty string for every form.
        /// </summary>
        public string GetManualUrlByForm(Form form)
        {
            return "";
        }
        public void ShowWeb(string url, string title)
        {
        }

        /// <summary>
        /// Returns an empty menu list, newly created per call; ShowByMenuId ignores any id.
        /// </summary>
        public List<KMLib.MenuItem> GetMenuItems() { return new List<KMLib.MenuItem>(); }

        public void ShowByMenuId(string menuId) { }

        /// <summary>
        /// Returns null for every search type, so callers must check before use.
        /// </summary>
        public IDataSearchSeq NewDataSearchSeq(DataSearchType type) { return null; }

        public void AddDashboardApp(AppDashboards.DashboardAppType appType)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// ShowCalcHobCondition and ShowChatterSuppressionForm throw for any config, including
        /// null.
        /// </summary>
        public void ShowCalcHobCondition(CalcHobConditionOpenConfig config)
        {
            throw new NotImplementedException();
        }

        public void ShowChatterSuppressionForm(ChatterSuppressionOpenConfig openConfig)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Never assigned, so it reads false, while ShowChatterSuppressionForm throws.
        /// </summary>
        public bool ChatterSuppressionMenuEnabled { get; }
        public void ShowMcIndicatorDataHistoryForm(McIndicatorDataSearchCondition condition)
        {
            throw new NotImplementedException();
        }

        public bool PinnedFormLoading => false;
        public void ShowMcInfoForm(string mcId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// mcId defaults to null. The body is empty, as are the floor-plan, edge-device and sensor
        /// editors below, which return nothing to the owner form.
        /// </summary>
        public void ShowRemoteView(string mcId = null)
        {
        }

        public void EditFloorPlan(IWin32Window owner, LatLng pos, double zoom)
        {
        }

        public void EditEdgeDevicePosition(Form owner, EdgeDeviceMngInfo info, double zoom, MapType mapType)
        {
        }

        public void ShowEdgeDeviceAndonForm(List<string> edgeDeviceIds)
        {
        }

        public void EditEnOceanSensorPosition(Form owner, EnOceanSensorInfo info, double zoom, MapType mapType)
        {
        }
    }
}
