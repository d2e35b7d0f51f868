using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows.Forms;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC.Plugin;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMVL;
using EvlaTix.KMVL.KaizenApps;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.LoadViews;
using GalleVio.OperationRates;
using GalleVio.SqlServerModel;
using OperationItem = EvlaTix.KMLib.Operation.Operation;

namespace EvlaTix.KMLib.Plugin
{
    /// <summary>
    /// What the viewer offers its plug-ins (they reach it as Program.Viewer): its folders, settings,
    /// server client, machine lists, and the views it opens. The viewer implements it (ViewerForPlugin).
    /// </summary>
    public interface IViewer
    {
        string AppDataPath { get; }
        string DocPath { get; }
        string TempPath { get; }
        string ExePath { get; }
        IViewerConfig Config { get; }
        void AddChildForm(Form tabForm);
        IWebService Service { get; }
        Form MainForm { get; }
        IViewerMainForm IMainForm { get; }
        List<Form> ActiveMdiChildren { get; }
        bool IsDesignMode { get; }
        IViewerDbManager DbManager { get; }
        IMachineInfos EmptyMachineInfos { get; }
        IMachineInfos MachineInfos { get; }
        IMachineInfos GetMachineInfos(bool myCompanyOnly);
        IMachineInfos GetMachineInfos(bool myCompanyOnly, bool forToolMaker, bool enableOnly, bool strokesRefresh, bool addDataDisclosureToMaker);
        MachineInfo GetMachineInfo(string mcId);
        List<MachineInfo> GetMachineInfosAndRefresh();
        void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType);
        void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType, DateTime beginDate, DateTime endDate);
        void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType, DateTime beginDate, DateTime endDate, LoadAggregateType loadAggregateType);
        void ShowMcPositionEditForm(IWin32Window owner, MachineInfo mc, double zoom, MapType mapType);
        void ShowCutResultForm(MachineInfo mc, DateTime beginDate, int toolNo = -1);
        FileCache Cache { get; }
        string LoginId { get; }
        bool AppDataAllDeleteFlag { get; set; }
        void ShowAlarmHistoryForm(AlarmSearchCondition condition);
        void ShowMcIndicatorDataHistoryForm(McIndicatorDataSearchCondition condition);
        void ShowCuttingConditionDbForm(LatestCuttingConditionSearchCondition condition, bool doSearch);
        void OutputDwhAlarmData(List<MachineInfo> mcs, List<IAlarm> alarms, List<IAggregate> aggregates, string savePath, KaizenAlarmInfos alarmInfos, AlarmSearchCondition cond);
        void OpenLoadEqualizeForm(int pathIndex, MachineInfo mcInfo, DateTime cutBeginDate, int toolNo);
        void OpenCutResultForm(int pathIndex, MachineInfo mcInfo, DateTime cutBeginDate, int toolNo = -1);
        void OpenTimeChart(MachineInfo mainMc, List<MachineInfo> addMc, DateTime beginDt, DateTime endDt);
        void ShowMedcToolForm();
        void ShowExampleUrl();
        void ShowBbs(string url);
        void ShowWebWithFindFirstUrlByGoogleSearch(List<List<string>> keywords, string title);
        void ShowCutResultOverlay(EvlaTix.KMV.CutResultOverlayConfig config);
        bool CutResultOverlaySupport { get; }
        void ShowEnOceanSensorData(MachineInfo mcInfo, DateTime dateOnly);
        bool GetEnOceanSensorDataEnable(List<OperationItem> ops);
        void ShowSearchAlternativeMcForm(string mcId);
        void ShowProductionPlanForm(MachineInfo targetMc);
        void ShowProcessEndHistoryForm(ProcessEndSearchCondition condition);
        void ShowProcessStartHistoryForm(ProcessStartSearchCondition condition);
        (bool success, Tools tools) ReadToolData(string mcId);
        bool IsMaster { get; }
        void AddBackendWebLoadingUrl(string url);
        ServerInfo ServerInfo { get; }
        ReadOnlyCollection<string> DisableAppMenuIds { get; }
        void ShowAbnormalDetectionAiResultForm(LearningResultKey key);
        List<CutResultGraphDisplayItem> ConfigGraphItem();
        // ChipFragmentCondition (EvlaTix.KMVL) needs KMVL's PrgCondition and Program: it moves down
        // into this assembly with them, then these come in:
        // void ShowChipFragmentForm(ChipFragmentCondition config);
        // void ShowChipFragAutoTuneForm(ChipFragmentCondition config);
        bool ChipFragmentPrgMenuEnabled { get; }
        bool LoggerConfigManageSupport { get; }
        void ShowLoggerConfigManage(string mcId);
        void OpenKaizenForm(KaizenCondition cond);
        OperationRateThreshold GetOperationRateThreshold(OperationRateValueType type);
        bool EditOperationRateThreshold();
        // KML.Config is in EvlaTix.KML, which references this assembly:
        // (bool success, KML.Config config) ReadLoggerConfig(string mcid);
        DialogResult ShowAxisTorqueCharaForm(List<AxisTorqueChara> axisCharas, bool isEditMode = false, bool saveImageFuncEnabled = true);
        void InitCutGraph(CutResults.CutGraph graph);
        void ShowManageEdgeDeviceForm();
        void ShowManageEdgeDeviceForm(string filterStr);
        bool ChipFragAutoTuneMenuEnabled { get; }
        bool MenuFormIsActive { get; }
        string GetManualUrlByForm(Form form);
        void ShowWeb(string url, string title);
        List<MenuItem> GetMenuItems();
        void ShowByMenuId(string menuId);
        void ShowKaizenConsiderHistoryForm(KaizenConsiderResultSearchCondition cond);
        bool KaizenConsiderHistoryMenuEnabled { get; }
        IDataSearchSeq NewDataSearchSeq(DataSearchType type);
        void AddDashboardApp(DashboardAppType appType);
        void ShowCalcHobCondition(CalcHobConditionOpenConfig config);
        void ShowChatterSuppressionForm(ChatterSuppressionOpenConfig config);
        bool ChatterSuppressionMenuEnabled { get; }
        bool PinnedFormLoading { get; }
        void ShowMcInfoForm(string mcId);
        void ShowRemoteView(string mcId = null);
        void EditFloorPlan(IWin32Window owner, LatLng pos, double zoom);
        void EditEdgeDevicePosition(Form owner, EdgeDeviceMngInfo info, double zoom, MapType mapType);
        void ShowEdgeDeviceAndonForm(List<string> edgeDeviceIds);
        void EditEnOceanSensorPosition(Form owner, EnOceanSensorInfo info, double zoom, MapType mapType);
    }

    /// <summary>
    /// The viewer as the library sees it: the viewer sets these at its start, so that library code
    /// that its callers hand no viewer (MachineInfos.Refresh, CutResultFileReader…) reaches the server.
    /// </summary>
    public static class PluginHost
    {
        static IWebService service;
        static FileCache cache;

        public static IViewer Viewer { get; set; }

        /// <summary>The server client; the viewer's unless one is set</summary>
        public static IWebService Service
        {
            get => service ?? Viewer?.Service;
            set => service = value;
        }

        /// <summary>The local copy of the server's files; the viewer's unless one is set</summary>
        public static FileCache Cache
        {
            get => cache ?? Viewer?.Cache;
            set => cache = value;
        }
    }
}
