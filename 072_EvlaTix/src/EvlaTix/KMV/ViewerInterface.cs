/*
 * Exposes the viewer's global state and screens to plugins through one adapter object,
 * ViewerForPlugin, which implements IViewer and IChipFragmentViewer. Most members forward straight
 * to static Program members (paths, configuration, DbManager, Service, MainForm, PluginMng), so
 * plugins reach the application without touching Program themselves. The open-screen methods build
 * a LoadResult or CutResult from a copied LoadResultConfig, override the machine, dates and graph
 * type, then hand it to the form sequence that shows it. Some of them wrap that work in
 * Program.MainForm.Invoke so it runs on the main form's UI thread. QualityDataKey pairs a machine
 * ID with a start date and resolves them to a cut result root directory.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV.CutResultForms;
using EvlaTix.KMV.DataSources;
// using EvlaTix.KMV.DataSources.Plugin; (left out with its screens)
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.HistoryDataSearches;
// using EvlaTix.KMV.LoadResultForms; (left out with its screens)
using EvlaTix.KMV.McInfoViews;
// using EvlaTix.KMV.OperationRates; (left out with its screens)
using EvlaTix.KMV.Remotes;
using EvlaTix.KMVL;
using EvlaTix.KMVL.ChipFragmentationPrgs;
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
using OfficeOpenXml;
using Action = System.Action;

namespace EvlaTix.KMV
{
    /// <summary>
    /// Value type, so copies are independent; a default instance has a null McId and
    /// DateTime.MinValue as StartDate, and both go unchanged to CutResultFile.GetRootDir.
    /// </summary>
    public struct QualityDataKey
    {
        public string McId { get; set; }
        public DateTime StartDate { get; set; }

        public QualityDataKey(string mcId, DateTime startDate)
        {
            McId = mcId;
            StartDate = startDate;
        }

        /// <summary>
        /// The path comes wholly from CutResultFile.GetRootDir with the two fields.
        /// </summary>
        public string ToResultRootPath()
        {
            return CutResultFile.GetRootDir(McId, StartDate);
        }
    }
    
    /// <summary>
    /// プラグイン呼出用オブジェクト
    /// </summary>
    internal class ViewerForPlugin : IViewer, IChipFragmentViewer
    {
        #region IViewer メンバ

        /// <summary>
        /// Each property reads the Program member at call time, so a plugin sees the current value
        /// rather than a snapshot taken when this object was built.
        /// </summary>
        public string AppDataPath { get { return Program.AppDataPath; } }
        public string DocPath { get { return Program.DocPath; } }
        public string TempPath { get { return Program.TempDir; } }
        public string ExePath { get { return Program.ExePath; } }
        public IViewerConfig Config { get { return Program.Config; } }
        public void AddChildForm(Form tabForm) { Program.AddChildForm(tabForm); }
        public Ralvero.Valvario.KMC.Plugin.IWebService Service { get { return Program.Service; } }
        public Form MainForm { get { return Program.MainForm; } }
        public EvlaTix.KMLib.IViewerMainForm IMainForm { get { return Program.MainForm; } }
        public List<Form> ActiveMdiChildren { get { return Program.MainForm.ActiveMdiChildren; } }
        public bool IsDesignMode { get { return Program.IsDesignMode; } }
        public IViewerDbManager DbManager { get { return Program.DbManager; } }
        /// <summary>
        /// Returns a fresh MachineInfos with no Refresh call, unlike MachineInfos below, which
        /// refreshes.
        /// </summary>
        public IMachineInfos EmptyMachineInfos { get { return new MachineInfos(); } }
        /// <summary>
        /// Every read builds and refreshes a new collection through GetMachineInfos(false), so a
        /// caller that needs it more than once should keep the result instead of reading the
        /// property again.
        /// </summary>
        public IMachineInfos MachineInfos { get { return GetMachineInfos(false); } }
        public IMachineInfos GetMachineInfos(bool myCompanyOnly)
        {
            var mcInfos = new MachineInfos();
            mcInfos.Refresh(myCompanyOnly);
            return mcInfos;
        }

        /// <summary>
        /// Same as the overload above, but passes all five flags to the matching Refresh overload.
        /// </summary>
        public IMachineInfos GetMachineInfos(bool myCompanyOnly, bool forToolMaker, bool enableOnly, bool strokesRefresh, bool addDataDisclosureToMaker)
        {
            var mcInfos = new MachineInfos();
            mcInfos.Refresh(myCompanyOnly, forToolMaker, enableOnly, strokesRefresh, addDataDisclosureToMaker);
            return mcInfos;
        }

        /// <summary>
        /// Queries the web service on each call and converts the returned info key with
        /// MachineInfo.FromInfoKey.
        /// </summary>
        public MachineInfo GetMachineInfo(string mcId)
        {
            return MachineInfo.FromInfoKey(Program.Service.GetMcInfo(mcId));
        }
        
        public List<MachineInfo> GetMachineInfosAndRefresh()
        {
            // The four positional flags are passed as given to Service.GetMcInfos; their meaning
            // is set by that method.
            return MachineInfoMixIn.ToMachineInfos(Program.Service.GetMcInfos(
                false
                , true
                , true
                , false
                ));
        }

        public void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType)
        {
            // Default range is the last seven calendar days including today, with both bounds at
            // midnight: called on the 10th at 15:00, begin is the 4th 00:00 and end is the 10th
            // 00:00.
            ShowLoadResultForm(mc, graphType, 
                DateTime.Now.AddDays(-6).Date,
                DateTime.Now.Date);
        }

        public void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType, DateTime beginDate, DateTime endDate)
        {
            // Aggregates by day unless the caller picks another LoadAggregateType.
            ShowLoadResultForm(mc, graphType, beginDate, endDate, LoadAggregateType.Day);
        }

        public void ShowLoadResultForm(MachineInfo mc, LoadGraphType graphType, DateTime beginDate, DateTime endDate,
            LoadAggregateType loadAggregateType)
        {
            var result = new LoadResult();
            // The user's edited settings are copied first so that the fields set below override
            // them; doing the copy afterwards would discard the caller's machine, dates and graph
            // type.
            result.Config.CopyFrom(Program.EditedConfig.LoadResultConfig);

            result.Config.TargetMc = mc;
            result.Config.BeginDate = beginDate;
            result.Config.EndDate = endDate;
            result.Config.GraphType = graphType;
            result.Config.AggregateType = loadAggregateType;

            LoadResultForms.LoadResultFormSeq.ShowAndDraw(result, true);
        }

        public void ShowMcPositionEditForm(IWin32Window owner, MachineInfo mc, double zoom, MapType mapType)
        {
            new McPositionEditSeq(mc, zoom, mapType).Show(owner);
        }

        public void ShowCutResultForm(MachineInfo mc, DateTime beginDate, int toolNo = -1)
        {
            var config = new LoadResult();

            // Unlike the load result methods, this starts from Program.Config rather than
            // Program.EditedConfig, and copies mc into the existing TargetMc instead of replacing
            // the reference.
            config.Config.CopyFrom(Program.Config.LoadResultConfig);
            config.Config.TargetMc.CopyFrom(mc);

            // toolNo of -1 is passed through unchanged to CutResultMixin.Show.
            CutResultMixin.Show(new CutResult(config), beginDate, toolNo, mc.McId);
        }
        
        public FileCache Cache { get { return Program.Cache; } }

        public string LoginId { get { return Program.Config.App.LastLoginId; } }

        /// <summary>
        /// Plain pass-through to Program.AppDataAllDelete in both directions.
        /// </summary>
        public bool AppDataAllDeleteFlag
        {
            get { return Program.AppDataAllDelete; }
            set { Program.AppDataAllDelete = value; }
        }


        public void ShowAlarmHistoryForm(AlarmSearchCondition condition)
        {
            HistoryDataSearchForm.Show(condition);
        }


        public void ShowMcIndicatorDataHistoryForm(McIndicatorDataSearchCondition condition)
        {
            // Same form as the alarm history, but the second argument true is passed along with
            // the condition.
            HistoryDataSearchForm.Show(condition, true);
        }

        public void ShowCuttingConditionDbForm(LatestCuttingConditionSearchCondition condition, bool doSearch)
        {
            HistoryDataSearchForm.Show(condition, doSearch);
        }

        /// <summary>
        /// Builds the alarm report in two stages: the raw alarm rows go into a temporary workbook
        /// at savePath plus ".tmp", then that sheet is copied into a copy of the bundled template,
        /// the report writer fills the rest, and the result is saved to savePath.
        /// </summary>
        public void OutputDwhAlarmData(List<MachineInfo> mcs, List<IAlarm> alarms, List<IAggregate> aggregates, string savePath, KaizenAlarmInfos alarmInfos, AlarmSearchCondition cond)
        {
            string resPath = savePath + ".tmp";

            // Each alarm is turned into its column form; Cast throws InvalidCastException if any
            // ToColumns result is not a ColumnsBase.
            List<ColumnsBase> data = alarms.Select(x => x.ToColumns()).Cast<ColumnsBase>().ToList();
            HistoryDataSearchForm.WriteExcel(resPath, data);

            //CSV → Excel 化
            using (var templete = new ExcelPackage(ExePath.ToDir().GetFile("Resources\\AlarmReportTemplate.xlsx")))
            {
                var wb = templete.Workbook;
                // The temporary package is opened only long enough to copy its sheet at index 1
                // into the template as "AlarmHistory", then it is disposed.
                using(var pack = new ExcelPackage(new FileInfo(resPath)))
                {
                    wb.Worksheets.Add("AlarmHistory", pack.Workbook.Worksheets[1]);
                }

                // The report writer receives the template workbook after the AlarmHistory sheet is
                // added, so it can use that sheet.
                ViewerPlugins.KaizenAppExcel.WriteAlarmReport(mcs, data, alarmInfos, aggregates, wb, cond);

                // Selecting the sheet at index 1 before saving makes it the active sheet when the
                // file is opened.
                wb.Worksheets[1].Select();
                templete.SaveAs(new FileInfo(savePath));
            }

            // Reached only after the save succeeds; an exception earlier in the method leaves the
            // .tmp file on disk.
            File.Delete(resPath);
        }
        

        public void OpenLoadEqualizeForm(int pathIndex, MachineInfo mcInfo, DateTime cutBeginDate, int toolNo)
        {
            LoadEqualizeForm.OpenLoadEqualizeForm(pathIndex, mcInfo, cutBeginDate, toolNo);
        }

        public void OpenCutResultForm(int pathIndex, MachineInfo mcInfo, DateTime cutBeginDate, int toolNo = -1)
        {
            // Invoke blocks the caller until the delegate has run on the main form's thread.
            Program.MainForm.Invoke(new Action(() =>
            {
                var config = new LoadResult();

                config.Config.CopyFrom(Program.Config.LoadResultConfig);
                // Here the config's TargetMc is replaced by the caller's object rather than copied
                // into, unlike ShowCutResultForm.
                config.Config.TargetMc = mcInfo;

                CutResultMixin.Show(new CutResult(config), cutBeginDate, toolNo, mcInfo.McId);
            }));
        }

        public void OpenTimeChart(MachineInfo mainMc, List<MachineInfo> addMc, DateTime beginDt, DateTime endDt)
        {
            Program.MainForm.Invoke(new Action(() =>
            {
                LoadResult obj = new LoadResult();
                obj.Config.CopyFrom(Program.EditedConfig.LoadResultConfig);

                obj.Config.TargetMc = mainMc;
                obj.Config.BeginDate = beginDt;
                obj.Config.EndDate = endDt;
                // The extra machines are drawn together with mainMc because the graph type is
                // forced to TimeChart.
                obj.Config.AddMcList = addMc;
                obj.Config.GraphType = LoadGraphType.TimeChart;

                LoadResultForms.LoadResultFormSeq.ShowAndDraw(obj, true);
            }));
        }

        public void ShowMedcToolForm()
        {
            Program.PluginMng.ShowMedcToolForm();
        }

        public void ShowExampleUrl()
        {
            Program.PluginMng.ShowExampleUrl();
        }

        public void ShowBbs(string url)
        {
            Program.PluginMng.ShowBbs(url);
        }

        public void ShowWebWithFindFirstUrlByGoogleSearch(List<List<string>> keywords, string title)
        {
            Program.PluginMng.ShowWebWithFindFirstUrlByGoogleSearch(keywords, title);
        }

        public void ShowCutResultOverlay(CutResultOverlayConfig config)
        {
            Program.PluginMng.ShowCutResultOverlayForm(config, true);
        }

        public bool CutResultOverlaySupport => Program.PluginMng.CutResultOverlaySupport;

        public void ShowEnOceanSensorData(MachineInfo mcInfo, DateTime dateOnly)
        {
            Program.PluginMng.ShowEnOceanSensorData(mcInfo, dateOnly);
        }

        public bool GetEnOceanSensorDataEnable(List<Operation> ops)
        {
            return Program.PluginMng.GetEnOceanSensorDataEnable(ops);
        }

        public void ShowSearchAlternativeMcForm(string mcId)
        {
            Program.PluginMng.ShowSearchAlternativeMcForm(mcId);
        }

        public void ShowProductionPlanForm(MachineInfo targetMc)
        {
            // Only the machine ID is passed on, so targetMc must not be null.
            Program.PluginMng.ShowProductionPlanForm(targetMc.McId);
        }

        public void ShowProcessEndHistoryForm(ProcessEndSearchCondition condition)
        {
            HistoryDataSearchForm.Show(condition);
        }

        public void ShowProcessStartHistoryForm(ProcessStartSearchCondition condition)
        {
            HistoryDataSearchForm.Show(condition);
        }

        public (bool success, Tools tools) ReadToolData(string mcId)
        {
            // Two steps must both succeed: DbManager.ReadTools for the machine, then reading the
            // edited tools file from DbManager.EditedToolsPath into a new Tools.
            try
            {
                Tools tools = new Tools();

                if (Program.DbManager.ReadTools(mcId).Not())
                {
                    // A false result from either step goes through Program.ThrowException, and any
                    // exception that results lands in the catch below.
                    Program.ThrowException();
                }

                if (tools.Read(Program.DbManager.EditedToolsPath(mcId)).Not())
                {
                    Program.ThrowException();
                }

                return (true, tools);
            }
            catch (Exception error)
            {
                // Any exception is recorded with Program.SetErr and reported as (false, null), so
                // callers must check success before using tools.
                Program.SetErr(error);
                return (false, null);
            }
        }

        public bool IsMaster => Program.IsMaster;

        public void AddBackendWebLoadingUrl(string url)
        {
            Program.BackendWebLoading.Add(url);
        }

        public GalleVio.ServerInfo ServerInfo => Program.Service.ServerInfo;
        public ReadOnlyCollection<string> DisableAppMenuIds => Program.DisableAppMenuIds;

        public void ShowAbnormalDetectionAiResultForm(LearningResultKey key)
        {
            Program.PluginMng.ShowAbnormalDetectionAiResultForm(key);
        }


        /// <summary>
        /// Builds a new list on each call, one display item per configured entry; an empty
        /// ConfigItems yields an empty list, never null.
        /// </summary>
        public List<KMLib.ShareConfigs.CutResultGraphDisplayItem> ConfigGraphItem()
        {
            var list = new List<KMLib.ShareConfigs.CutResultGraphDisplayItem>();

            foreach (CutResultGraphDisplayItemConfig config in Program.EditedConfig.CutResultGraphLoadConfig.ConfigItems)
            {
                KMLib.ShareConfigs.CutResultGraphDisplayItem item = new KMLib.ShareConfigs.CutResultGraphDisplayItem();
                // TrendInfo is created from the entry's TrendType before the remaining fields are
                // copied from the config entry.
                item.TrendInfo = new CutResultTrendInfo(config.TrendType);
                item.CopyFromConfigItem(config);
                list.Add(item);
            }

            return list;
        }
        

        public void ShowChipFragmentForm(ChipFragmentCondition config)
        {
            Program.PluginMng.ShowChipFragmentFormWithConfig(config);
        }

        public bool ChipFragmentPrgMenuEnabled => Program.PluginMng.ChipFragmentMenuEnabled();

        public bool LoggerConfigManageSupport => Program.PluginMng.LoggerConfigManageSupport;

        public void ShowLoggerConfigManage(string mcId)
        {
            Program.PluginMng.ShowLoggerConfigManage(mcId);
        }


        public void OpenKaizenForm(KaizenCondition cond)
        {
            Program.PluginMng.OpenKaizenForm(cond);
        }

        public OperationRateThreshold GetOperationRateThreshold(OperationRateValueType type)
        {
            return OperationRates.OperationRateThresholdMixIn.GetThreshold(type);
        }

        public bool EditOperationRateThreshold()
        {
            return OperationRates.OperationRateThresholdForm.ShowDialog();
        }

        // Not a member of IViewer: KML.Config is in EvlaTix.KML, which references KMLib
        public(bool success, KML.Config config) ReadLoggerConfig(string mcid)
        {
            return Program.DbManager.ReadLoggerConfig(mcid);
        }

        /// <summary>
        /// Shows the dialog modally with the main form as owner and disposes it afterwards,
        /// returning only the DialogResult.
        /// </summary>
        public DialogResult ShowAxisTorqueCharaForm(List<AxisTorqueChara> axisCharas, bool isEditMode = false, bool saveImageFuncEnabled=true)
        {
            var form = new AxisTorqueCharaForm(axisCharas, isEditMode, saveImageFuncEnabled);
            return form.ShowDialogAndDispose(Program.MainForm);
        }

        public void InitCutGraph(CutGraph graph)
        {
            CutResultForms.CutGraphViewer.Init(graph);
        }
        public void ShowManageEdgeDeviceForm()
        {
            Program.PluginMng.ShowManageEdgeDeviceForm();
        }

        public void ShowManageEdgeDeviceForm(string filterStr)
        {
            Program.PluginMng.ShowManageEdgeDeviceForm(filterStr);
        }

        public void ShowChipFragAutoTuneForm(ChipFragmentCondition config)
        {
            Program.PluginMng.ShowChipFragAutoTuneFormWithConfig(config);
        }

        public bool ChipFragAutoTuneMenuEnabled => Program.PluginMng.ChipFragAutoTuneMenuEnabled();
        /// <summary>
        /// False when there is no main form or when its active MDI child is some other form.
        /// </summary>
        public bool MenuFormIsActive => Program.MainForm?.ActiveMdiChild is MenuForm;

        public string GetManualUrlByForm(Form form) => Program.Manual.GetUrlByForm(form);

        public void ShowWeb(string url, string title) => Program.PluginMng.ShowWeb(url, title);

        /// <summary>
        /// Returns an empty list when the main form has no MenuForm, so callers never receive null
        /// from the menu form's absence.
        /// </summary>
        public List<KMLib.MenuItem> GetMenuItems() => Program.MainForm.MenuForm?.GetMenuItems() ?? new List<KMLib.MenuItem>();

        /// <summary>
        /// Does nothing when the main form has no MenuForm.
        /// </summary>
        public void ShowByMenuId(string menuId) => Program.MainForm.MenuForm?.BeginShowByMenuId(menuId);

        public void ShowKaizenConsiderHistoryForm(KaizenConsiderResultSearchCondition cond)
            => Program.PluginMng.ShowKaizenConsiderHistoryForm(cond);

        public bool KaizenConsiderHistoryMenuEnabled => Program.PluginMng.KaizenConsiderHistoryMenuEnabled;

        /// <summary>
        /// Built-in search types are created here. Any other type is handed to the plugin manager,
        /// so a plugin may define its own search types.
        /// </summary>
        // The history searches HistoryDataSearchSeq runs are its message type kinds (its New throws for the others)
        public IDataSearchSeq NewDataSearchSeq(DataSearchType type) => type.Switch()
            .Case<IDataSearchSeq>(DataSearchType.McAssignNotInvolvedRate, () => new McInfoDataSearchSeq())
            // The load result searches, left out with their screen (LoadResultDataSearchSeq is out of the build):
            // .Case(DataSearchType.EquipmentOperationRateDay,         () => LoadResultDataSearchSeq.New(type))
            // .Case(DataSearchType.EquipmentOperationRateWeek,        () => LoadResultDataSearchSeq.New(type))
            .Case<IDataSearchSeq>(x => x.EqualsAny(DataSearchType.MessageTypeAlarm, DataSearchType.MessageTypeProcessEnd, DataSearchType.MessageTypeProcessPause,
                DataSearchType.MessageTypeProcessStop, DataSearchType.MessageTypeAggregate), () => HistoryDataSearchSeq.New(type))
            .Default(() => Program.PluginMng.NewDataSearchSeq(type))
            ;

        public void AddDashboardApp(DashboardAppType appType) => Program.PluginMng.AddDashboardApp(appType);

        public void ShowCalcHobCondition(CalcHobConditionOpenConfig config)
            => Program.PluginMng.ShowCalcHobCondition(config);

        public void ShowChatterSuppressionForm(ChatterSuppressionOpenConfig config)
            => Program.PluginMng.ShowChatterSuppressionForm(config);

        public bool ChatterSuppressionMenuEnabled => Program.PluginMng.ChatterSuppressionMenuEnabled;

        /// <summary>
        /// False when there is no main form.
        /// </summary>
        public bool PinnedFormLoading => Program.MainForm?.PinnedFormLoading ?? false;

        /// <summary>
        /// Reuses a single McInfoViewForm: if one can be activated it is redrawn for just this
        /// machine; otherwise a new one is created, given the list and added as a child form.
        /// </summary>
        public void ShowMcInfoForm(string mcId)
        {
            // The list is built outside the delegate and captured by it, so both branches work on
            // the same one-element list.
            List<string> mcIdList = new List<string> { mcId };
            Program.MainForm.Invoke(new Action(() =>
            {
                if (Program.MainForm.ActivateMdiChild<McInfoViewForm>())
                {
                    Program.MainForm.GetMdiChild<McInfoViewForm>().Draw(mcIdList);
                }
                else
                {
                    var result = new McInfoViewForm();

                    result.SetMcIdList(mcIdList);

                    Program.AddChildForm(result);
                }
            }));
        }

        /// <summary>
        /// mcId defaults to null, which is passed through unchanged to RemoteView.Show.
        /// </summary>
        public void ShowRemoteView(string mcId = null) => RemoteView.Show(mcId);
        

        public void EditFloorPlan(IWin32Window owner, LatLng pos, double zoom)
            => Program.PluginMng.EditFloorPlan(owner, pos, zoom);

        /// <summary>
        /// A new edit sequence is built on every call and shown with the given owner.
        /// </summary>
        public void EditEdgeDevicePosition(Form owner, EdgeDeviceMngInfo info, double zoom, MapType mapType)
            => new EdgeDevicePositionEditSeq(info, zoom, mapType).Show(owner);

        public void ShowEdgeDeviceAndonForm(List<string> edgeDeviceIds)
            => Program.PluginMng.ShowEdgeDeviceAndonForm(edgeDeviceIds);

        public void EditEnOceanSensorPosition(Form owner, EnOceanSensorInfo info, double zoom, MapType mapType)
            => new EnOceanSensorPositionEditSeq(info, zoom, mapType).Show(owner);


        #endregion
    }

}
