using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMVL;
using EvlaTix.KMV;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase.FuncArgses;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using OfficeOpenXml;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.ViewerPluginBase
{
    /// <summary>
    /// Base of the viewer's plug-ins: the viewer's plug-in manager loads every public subclass whose
    /// key is "Viewer" from the exe's folder and calls these members on each. A plug-in overrides
    /// what it offers; every default does nothing, answers false (not supported), null (not this
    /// plug-in's), or an empty list where the viewer adds up the answers of all plug-ins.
    /// </summary>
    public abstract class ViewerPluginBase : PluginBase
    {
        public override string AuthenticationKey => "Viewer";

        /// <summary>The plug-in's settings, read and written by the viewer with its own; null when none</summary>
        public virtual ConfigBase GetConfig() => null;

        /// <summary>Opens the device the plug-in works with; called once after every plug-in's Init</summary>
        public virtual void InitDevice() { }

        /// <summary>The plug-in's menu items; null adds none</summary>
        public virtual IList<MenuItem> GetMenuItems() => null;
        public virtual IList<MenuItem> GetExperimentalMenuItems() => new List<MenuItem>();
        public virtual IList<MenuItem> GetDefaultFavoriteMenuItems() => null;
        /// <summary>Items for the context menu of a process's cutting result</summary>
        public virtual List<MenuItem> GetProcessResultMenuItem(MachineMajorType majorType, ICutResult result) => new List<MenuItem>();

        #region shared files
        /// <summary>Reads a shared settings file; null when the GUID is not this plug-in's</summary>
        public virtual DataShareConfigBase ReadShareConfig(string configGuid, string filePath) => null;
        /// <summary>Opens the plug-in's screen from shared settings; others' settings are ignored</summary>
        public virtual void OpenFronShareConfig(DataShareConfigBase config) { }
        #endregion

        #region terms of use
        /// <summary>used: the plug-in showed the terms; result: the user's answer</summary>
        public virtual (bool used, DialogResult result) ShowTermsForm(string msg) => (false, DialogResult.None);
        public virtual void ShowNonAcceptTerms() { }
        public virtual void ShowUpdateInfoForm(bool welderVisible) { }
        #endregion

        #region web
        public virtual bool BbsSupport => false;
        public virtual void ShowMedcToolForm() { }
        public virtual void ShowBbs(string url) { }
        public virtual void ShowExampleUrl() { }
        public virtual void ShowWeb(string url, string title) { }
        /// <summary>The browser screen the plug-in opened; null when it opens none</summary>
        public virtual IWebBrowserFormSeq ShowWeb(ShowWebArgs args) => null;
        public virtual void ShowWebWithFindFirstUrlByGoogleSearch(List<List<string>> keywords, string title) { }
        public virtual void SetProxyConfig(ProxyConfig proxyConfig) { }
        public virtual UserControl NewAiChatControl() => null;
        #endregion

        #region screens the viewer opens through a plug-in
        public virtual bool WelderProductivitySupport => false;
        public virtual void ShowWelderProductivityForm(string mcId, DateTime fromDate, DateTime toDate) { }

        public virtual bool ProductionPlanSupport => false;
        public virtual void ShowProductionPlanForm(string mcId) { }

        public virtual bool SearchAlternativeMcSupport => false;
        public virtual void ShowSearchAlternativeMcForm(string mcId) { }

        public virtual bool AbnormalDetectionAiSupport => false;
        public virtual void ShowAbnormalDetectionAiResultForm(LearningResultKey key) { }
        public virtual void ShowAbnormalDetectionAiLearningForm(SearchConfig searchConfig) { }

        public virtual bool CutResultOverlaySupport => false;
        public virtual void ShowCutResultOverlay(CutResultOverlayConfig config, bool enableLoadDraw = true) { }

        public virtual bool ToolLifeMonitorSupport => false;
        public virtual void OpenToolLifeMonitorFromMcId(List<string> mcIds) { }

        public virtual bool WeldingAmountCalcSupport => false;
        public virtual void ShowWeldingAmountCalc(WeldingCondition condition) { }

        public virtual bool EnOceanSensorDataSupport => false;
        public virtual void ShowEnOceanSensorData(MachineInfo mcInfo, DateTime dateOnly) { }
        public virtual void WriteEnOceanSensorDataExcels(List<(MachineInfo mcInfo, DateTime dateOnly)> targets) { }
        public virtual bool GetEnOceanSensorDataEnable(List<Operation> ops) => false;
        public virtual void ExportEnOceanSensorInfoExcel(string excelFilePath, List<string> mcIds, List<GridDisplayInfo> customInfos = null) { }

        public virtual bool GetWorkerLinkDataEnable(Operations ops, DateTime date) => false;
        public virtual void ShowWorkerLinkData(ShowWorkerLinkDataCondition condition) { }

        public virtual bool LoggerConfigManageSupport => false;
        public virtual void ShowLoggerConfigManage(string mcId) { }

        public virtual bool ChipFragmentMenuEnabled => false;
        public virtual bool ChipFragAutoTuneMenuEnabled => false;
        public virtual void ShowChipFragmentFormWithConfig(ChipFragmentCondition config) { }
        public virtual void ShowChipFragAutoTuneFormWithConfig(ChipFragmentCondition config) { }

        public virtual bool ChatterSuppressionMenuEnabled => false;
        public virtual void ShowChatterSuppressionForm(ChatterSuppressionOpenConfig openConfig) { }

        public virtual bool KaizenConsiderHistoryMenuEnabled => false;
        public virtual void ShowKaizenConsiderHistoryForm(KaizenConsiderResultSearchCondition cond) { }
        public virtual void OpenKaizenForm(KaizenCondition cond) { }

        public virtual void ShowProgramEvaluation(MachineInfo mcInfo, PipeProcessInfo process, DateTime processBeginDate) { }
        public virtual void ShowCalcHobCondition(CalcHobConditionOpenConfig config) { }
        public virtual void ShowHighSamplingConfigForm(OpenHighSamplingMeasConfig config) { }
        public virtual void ShowManageEdgeDeviceForm(string filterStr) { }
        public virtual void ShowEdgeDeviceAndonForm(List<string> edgeDeviceIds) { }
        public virtual void EditFloorPlan(IWin32Window owner, LatLng pos, double zoom) { }
        public virtual void AddDashboardApp(DashboardAppType appType) { }
        public virtual void DownloadMc3DData(string mcId) { }
        public virtual void CreateDebugScheduleCsv() { }
        #endregion

        #region data for the viewer's own screens
        /// <summary>The data search of this type; null when the plug-in has none</summary>
        public virtual IDataSearchSeq NewDataSearchSeq(DataSearchType type) => null;
        /// <summary>Sheets the plug-in adds to the cutting result's Excel book</summary>
        public virtual List<ExcelWorksheet> AddCutResultExcelSheet(ICutResult cutResult, ExcelWorkbook book) => new List<ExcelWorksheet>();
        /// <summary>Columns the plug-in offers to the history export; null when none</summary>
        public virtual List<GridDisplayInfo> GetGridDisplayInfosForHistoryExport() => null;
        #endregion
    }
}
