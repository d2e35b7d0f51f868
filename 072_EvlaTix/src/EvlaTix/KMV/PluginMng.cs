/*
 * Exposes one facade over the viewer plugins loaded by a shared plugin manager, so the rest of the
 * viewer calls one object instead of each plugin. Init must run before the other members, because
 * it registers the viewer host and loads the plugins and their settings; Term saves the settings
 * and then unloads the plugins. Most members send the same call to every plugin in load order.
 * Feature flags are true when any plugin reports the feature, and guarded Show methods throw a
 * localized exception when none does. Factory-style members return the first non-null result a
 * plugin gives.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Forms.Integration;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.ViewerPluginBase;
using EvlaTix.ViewerPluginBase.FuncArgses;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Ai;
using OfficeOpenXml;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.KMV
{
    internal class PluginMng
    {
        /// <summary>
        /// The underlying loader that holds every loaded plugin; this class only reads its Plugins
        /// list and drives its Init and Term.
        /// </summary>
        private Ralvero.Common.Data.PluginMng Mng { get; } = new Ralvero.Common.Data.PluginMng();

        /// <summary>
        /// Sets the viewer host before loading so plugins can reach it while they initialize, then
        /// loads plugins of the "Viewer" kind from the executable path using the hint file. Plugin
        /// settings are read last, after the plugins that own them exist.
        /// </summary>
        public void Init()
        {
            KMVL.Program.Viewer = new ViewerForPlugin();
            Mng.Init(Program.ExePath, "Viewer", Program.PluginHintDir.GetFile("ViewerPlugin.hint"));
            Program.Config.ReadPlugin();
        }

        /// <summary>
        /// Writes plugin settings while the plugins are still loaded, then unloads them; reversing
        /// these two steps would save settings after their owners are gone.
        /// </summary>
        public void Term()
        {
            Program.Config.WritePlugin();
            Mng.Term();
        }

        /// <summary>
        /// Lets every viewer plugin set up its device handling; plugins that are not viewer plugins
        /// are skipped by the Plugins filter.
        /// </summary>
        public void InitDevice()
        {
            foreach (var plugin in Plugins)
            {
                plugin.InitDevice();
            }
        }

        /// <summary>
        /// Rebuilt on every access: the loader's list is filtered to viewer plugins and copied into
        /// a new list, so each feature flag and broadcast reads the plugin set as it is at that
        /// moment.
        /// </summary>
        private IList<ViewerPluginBase.ViewerPluginBase> Plugins
        {
            get =>
                Mng.Plugins
                    .Where(x => x is ViewerPluginBase.ViewerPluginBase)
                    .Cast<ViewerPluginBase.ViewerPluginBase>()
                    .ToList();
        }

        /// <summary>
        /// プラグイン名と、<see cref="ViewerPluginBase"/>のペアの列挙を返します。
        /// </summary>
        public IEnumerable<Nameable<object>> GetPluginsForDebug() =>
            Plugins.ToList(x => Nameable.New(x.Name, (object)x));

        /// <summary>
        /// プラグイン名と、<see cref="ConfigBase"/>のペアの辞書を返します。
        /// </summary>
        public IDictionary<string, ConfigBase> Configs =>
            Plugins.Select(x => new KeyValuePair<string, ConfigBase>(x.Name, x.GetConfig()))
                .Where(x => x.Value != null)
                .ToDictionary();

        /// <summary>
        /// Hands the shared config to every plugin. If one plugin throws, the plugins after it are
        /// not called, and the error goes to Program.SetErr instead of reaching the caller.
        /// </summary>
        public void OpenFromShareConfig(DataShareConfigBase config)
        {
            try
            {
                foreach (var plugin in Plugins)
                {
                    plugin.OpenFronShareConfig(config);
                }
            }
            catch (Exception e)
            {
                Program.SetErr(e);
            }
        }

        /// <summary>
        /// Asks the plugins in order to read the config identified by the GUID and file path. The
        /// first plugin that returns a non-null config opens it, and no later plugin is asked.
        /// </summary>
        public void ReadAndOpenFromShareConfig(string configGuid, string filePath)
        {
            try
            {
                foreach (var plugin in Plugins)
                {
                    var conf = plugin.ReadShareConfig(configGuid, filePath);
                    // A null config means this plugin does not handle that GUID or file, so the
                    // loop moves to the next plugin.
                    if (conf != null)
                    {
                        plugin.OpenFronShareConfig(conf);
                        return;
                    }
                }
            }
            catch (Exception e)
            {
                // A read or open error is reported and the method returns here, so the
                // not-supported exception below is not raised on top of it.
                Program.SetErr(e);
                return;
            }
            // Reached only when every plugin returned null; the throw is outside the try, so it
            // reaches the caller.
            ThrowNotSupport();
        }

        /// <summary>
        /// A plugin that returns null menu items adds nothing, so the combined list never fails on
        /// a missing plugin menu.
        /// </summary>
        public IList<MenuItem> GetMenuItems() =>
            Plugins.SelectMany(x => x.GetMenuItems() ?? new List<MenuItem>()).ToList();

        public IList<MenuItem> GetCutResultMenuItems(MachineMajorType type, ICutResult result) => Plugins
            .SelectMany(x => x.GetProcessResultMenuItem(type, result)).ToList();

        public IList<MenuItem> GetExperimentalMenuItems() => Plugins.SelectMany(x => x.GetExperimentalMenuItems()).ToList();

        public virtual IList<MenuItem> GetDefaultFavoriteMenuItems() =>
            Plugins.SelectMany(x => x.GetDefaultFavoriteMenuItems() ?? new List<MenuItem>()).ToList();
        

        /// <summary>
        /// Returns one delegate per plugin, each bound to its own plugin's DownloadMc3DData, so
        /// calling all of them runs the download on every plugin.
        /// </summary>
        public IList<Action<string>> GetDownloadMc3DActions() =>
            Plugins.Select(p => (Action<string>)(p.DownloadMc3DData)).ToList();

        #region ウェルダー生産性

        /// <summary>
        /// Throws a plain Exception whose message is resource string 1 of this class; every guarded
        /// Show method below uses it when no plugin supports the feature.
        /// </summary>
        private void ThrowNotSupport()
        {
            throw new Exception(ResStr(1));
        }

        /// <summary>
        /// The support check only ensures that at least one plugin has the feature; the call still
        /// goes to every plugin, and each plugin decides whether to act.
        /// </summary>
        public void ShowWelderProductivityForm(string mcId, DateTime fromDate, DateTime toDate)
        {
            if (WelderProductivitySupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowWelderProductivityForm(mcId, fromDate, toDate);
            }
        }

        /// <summary>
        /// True when at least one plugin reports support; the same any-plugin rule applies to every
        /// other support flag in this class.
        /// </summary>
        public bool WelderProductivitySupport => Plugins.Any(x => x.WelderProductivitySupport);

        #endregion

        #region BBS

        public bool BbsSupport => Plugins.Any(x => x.BbsSupport);

        /// <summary>
        /// Guarded by the BBS flag, like ShowBbs and ShowExampleUrl below, and then sent to every
        /// plugin.
        /// </summary>
        public void ShowMedcToolForm()
        {
            if (BbsSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowMedcToolForm();
            }
        }

        public void ShowBbs(string url)
        {
            if (BbsSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowBbs(url);
            }
        }
        #endregion

        #region Web
        /// <summary>
        /// Posts the work to the main form's UI thread and returns without waiting; if there is no
        /// main form, no plugin is called.
        /// </summary>
        public virtual void ShowWeb(string url, string title)
        {
            Program.MainForm?.BeginInvoke(
                    () =>
                    {
                        foreach (var plugin in Plugins)
                        {
                            plugin.ShowWeb(url, title);
                        }
                    }
                );
        }

        /// <summary>
        /// Runs on the UI thread and waits for the result. The first plugin that returns a form
        /// wins; the result is null when there is no main form or no plugin opens a form.
        /// </summary>
        public virtual IWebBrowserFormSeq ShowWeb(ShowWebArgs args) =>
            Program.MainForm?.Invoke<IWebBrowserFormSeq>(() =>
            {
                foreach (var plugin in Plugins)
                {
                    var form = plugin.ShowWeb(args);
                    if (form != null) return form;
                }

                return null;
            });

        /// <summary>
        /// The keyword lists are passed unchanged to every plugin, each of which decides how to
        /// search and what page to show.
        /// </summary>
        public void ShowWebWithFindFirstUrlByGoogleSearch(List<List<string>> keywords, string title)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowWebWithFindFirstUrlByGoogleSearch(keywords, title);
            }
        }

        public void ShowExampleUrl()
        {
            if (BbsSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowExampleUrl();
            }
        }
        #endregion
        
        #region 生産計画

        /// <summary>
        /// Guarded by the production plan flag and then sent to every plugin.
        /// </summary>
        public void ShowProductionPlanForm(string mcId)
        {
            if (ProductionPlanSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowProductionPlanForm(mcId);
            }
        }

        public bool ProductionPlanSupport => Plugins.Any(x => x.ProductionPlanSupport);
        #endregion

        #region 代替機探索
        /// <summary>
        /// Guarded by the alternative machine search flag and then sent to every plugin.
        /// </summary>
        public void ShowSearchAlternativeMcForm(string mcId)
        {
            if (SearchAlternativeMcSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowSearchAlternativeMcForm(mcId);
            }
        }

        public bool SearchAlternativeMcSupport => Plugins.Any(x => x.SearchAlternativeMcSupport);
        #endregion

        #region AI異常検知
        /// <summary>
        /// Guarded by the anomaly detection flag, the same flag used by the learning form further
        /// down.
        /// </summary>
        public void ShowAbnormalDetectionAiResultForm(LearningResultKey key)
        {
            if (AbnormalDetectionAiSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowAbnormalDetectionAiResultForm(key);
            }
        }

        public bool AbnormalDetectionAiSupport =>  Plugins.Any(x => x.AbnormalDetectionAiSupport);
        #endregion

        #region 加工結果オーバーレイ表示
        /// <summary>
        /// enableLoadDraw defaults to true and is passed to every plugin unchanged.
        /// </summary>
        public void ShowCutResultOverlayForm(CutResultOverlayConfig config, bool enableLoadDraw = true)
        {
            if (CutResultOverlaySupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowCutResultOverlay(config, enableLoadDraw);
            }
        }
        #endregion

        #region 工具寿命モニタリング
        /// <summary>
        /// All machine IDs are sent to every plugin in one call.
        /// </summary>
        public void OpenToolLifeMonitorFromMcId(List<string> mcIds)
        {
            if (ToolLifeMonitorSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.OpenToolLifeMonitorFromMcId(mcIds);
            }
        }
        #endregion
        
        public bool CutResultOverlaySupport => Plugins.Any(x => x.CutResultOverlaySupport);
        public bool ToolLifeMonitorSupport => Plugins.Any(x => x.ToolLifeMonitorSupport);
        
        public bool WeldingAmountCalcSupport => Plugins.Any(x => x.WeldingAmountCalcSupport);
        /// <summary>
        /// Throws unless some plugin reports welding amount calculation, then gives the condition
        /// to every plugin.
        /// </summary>
        public void ShowWeldingAmountCalc(WeldingCondition condition)
        {
            if (WeldingAmountCalcSupport == false) ThrowNotSupport();

            foreach (var plugin in Plugins)
            {
                plugin.ShowWeldingAmountCalc(condition);
            }
        }

        
        public bool EnOceanSensorDataSupport => Plugins.Any(x => x.EnOceanSensorDataSupport);
        /// <summary>
        /// Throws unless some plugin reports sensor data support, then passes the machine and date
        /// to every plugin.
        /// </summary>
        public void ShowEnOceanSensorData(MachineInfo mcInfo, DateTime dateOnly)
        {
            if (EnOceanSensorDataSupport == false) ThrowNotSupport();

            foreach (var plugin in Plugins)
            {
                plugin.ShowEnOceanSensorData(mcInfo, dateOnly);
            }
        }

        /// <summary>
        /// The target list goes whole to every plugin, so each plugin writes its own workbooks for
        /// all machine and time pairs.
        /// </summary>
        public void WriteEnOceanSensorDataExcels(List<(MachineInfo mcInfo, DateTime dateTime)> targets)
        {
            if (EnOceanSensorDataSupport == false) ThrowNotSupport();

            foreach (var plugin in Plugins)
            {
                plugin.WriteEnOceanSensorDataExcels(targets);
            }
        }

        /// <summary>
        /// True as soon as any plugin reports sensor data for these operations; later plugins are
        /// not asked.
        /// </summary>
        public bool GetEnOceanSensorDataEnable(List<KMLib.Operation.Operation> ops)
        {
            return Plugins.Any(x => x.GetEnOceanSensorDataEnable(ops));
        }
        /// <summary>
        /// True as soon as any plugin reports worker link data for the operations on that date.
        /// </summary>
        public bool GetWorkerLinkDataEnable(Operations ops, DateTime date)
        {
            return Plugins.Any(x => x.GetWorkerLinkDataEnable(ops, date));
        }

        public bool LoggerConfigManageSupport => Plugins.Any(x => x.LoggerConfigManageSupport);
        /// <summary>
        /// Throws unless some plugin reports logger config management, then opens it on every
        /// plugin for the machine.
        /// </summary>
        public void ShowLoggerConfigManage(string mcId)
        {
            if (LoggerConfigManageSupport == false) ThrowNotSupport();

            foreach (var plugin in Plugins)
            {
                plugin.ShowLoggerConfigManage(mcId);
            }
        }

        /// <summary>
        /// 作業者連携チャートを表示する
        /// </summary>
        public void ShowWorkerLinkData(ShowWorkerLinkDataCondition condition)
        {
            // Not guarded by a support flag, so when no plugin handles the condition, nothing
            // happens and no error is raised.
            foreach (var plugin in Plugins)
            {
                plugin.ShowWorkerLinkData(condition);
            }
        }

        public void ShowChipFragmentFormWithConfig(ChipFragmentCondition config)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowChipFragmentFormWithConfig(config);
            }
        }

        /// <summary>
        /// A method rather than a property, but it applies the same any-plugin rule.
        /// </summary>
        public bool ChipFragmentMenuEnabled() => Plugins.Any(x => x.ChipFragmentMenuEnabled);

        /// <summary>
        /// Looks up a localized string by this class's name and a number.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(PluginMng), no);

        #region 更新情報
        /// <summary>
        /// Each plugin shows its own update information; welderVisible is passed through unchanged.
        /// </summary>
        public void ShowUpdateInfoTerms(bool welderVisible)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowUpdateInfoForm(welderVisible);
            }
        }

        /// <summary>
        /// プログラム評価を開く
        /// </summary>
        /// <param name="mcInfo">状態集計で表示するマシンId</param>
        /// <param name="process">状態集計の工程</param>
        /// <param name="processBeginDate">状態集計で表示する日付</param>
        public void ShowProgramEvaluation(MachineInfo mcInfo, PipeProcessInfo process, DateTime processBeginDate)
        {
            // Every plugin receives the same machine, process and start date.
            foreach (var plugin in Plugins)
            {
                plugin.ShowProgramEvaluation(mcInfo, process, processBeginDate);
            }
        }
        #endregion

        /// <summary>
        /// Every plugin receives the same proxy settings.
        /// </summary>
        public void SetProxyConfig(ProxyConfig proxyConfig)
        {
            foreach (var plugin in Plugins)
            {
                plugin.SetProxyConfig(proxyConfig);
            }
        }

        /// <summary>
        /// Each plugin returns a pair of whether it handled the terms form and the dialog result.
        /// The first plugin that handled it decides the result; for example, if the first plugin
        /// returns (false, OK) and the second (true, Yes), the answer is Yes. With no handling
        /// plugin the result is Cancel, so callers treat that as terms not accepted.
        /// </summary>
        public DialogResult ShowTermsForm(string msg = "")
        {
            foreach (var plugin in Plugins)
            {
                var tuple = plugin.ShowTermsForm(msg);
                var used = tuple.Item1;
                var dlgRes = tuple.Item2;
                if (used) return dlgRes;
            }
            return DialogResult.Cancel;
        }

        /// <summary>
        /// Every plugin is called, with no support check.
        /// </summary>
        public void ShowNonAcceptTerms()
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowNonAcceptTerms();
            }
        }

        public void OpenKaizenForm(KMVL.KaizenApps.KaizenCondition cond)
        {
            foreach (var plugin in Plugins)
            {
                plugin.OpenKaizenForm(cond);
            }
        }

        /// <summary>
        /// Collects the sheets every plugin adds to the same workbook, in plugin order, so callers
        /// receive all new sheets in one list.
        /// </summary>
        public List<ExcelWorksheet> AddCutResultExcelSheet(ICutResult cutResult, ExcelWorkbook book)
        {
            var sheets = new List<ExcelWorksheet>();
            foreach (var plugin in Plugins)
            {
                sheets.AddRange(plugin.AddCutResultExcelSheet(cutResult, book));
            }
            return sheets;
        }

        /// <summary>
        /// An empty filter string is passed on to every plugin.
        /// </summary>
        public void ShowManageEdgeDeviceForm() => ShowManageEdgeDeviceForm("");

        public void ShowManageEdgeDeviceForm(string filterStr)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowManageEdgeDeviceForm(filterStr);
            }
        }

        #region チップ断片化解析

        /// <summary>
        /// Sends the auto-tune condition to every plugin; the menu flag below is not checked here.
        /// </summary>
        public void ShowChipFragAutoTuneFormWithConfig(ChipFragmentCondition config)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowChipFragAutoTuneFormWithConfig(config);
            }
        }

        public bool ChipFragAutoTuneMenuEnabled() => Plugins.Any(x => x.ChipFragAutoTuneMenuEnabled);
        #endregion

        /// <summary>
        /// Returns the first chat control that a plugin creates, or null when no plugin supplies
        /// one, so callers must handle null.
        /// </summary>
        public System.Windows.Forms.UserControl NewAiChatControl()
        {
            foreach (var plugin in Plugins)
            {
                var ctr = plugin.NewAiChatControl();
                if (ctr != null) return ctr;
            }

            return null;
        }

        #region 改善検討パターン検索

        /// <summary>
        /// The search condition is passed to every plugin, with no support check.
        /// </summary>
        public virtual void ShowKaizenConsiderHistoryForm(KaizenConsiderResultSearchCondition cond)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowKaizenConsiderHistoryForm(cond);
            }
        }

        /// <summary>
        /// Every plugin gets the dashboard app type and decides whether to add it.
        /// </summary>
        public virtual void AddDashboardApp(DashboardAppType type)
        {
            foreach (var plugin in Plugins)
            {
                plugin.AddDashboardApp(type);
            }
        }
        #endregion

        public bool KaizenConsiderHistoryMenuEnabled => Plugins.Any(x => x.KaizenConsiderHistoryMenuEnabled);

        #region データ検索

        /// <summary>
        /// Returns the first non-null search sequence for the type, or null when no plugin handles
        /// that type.
        /// </summary>
        public KMLib.DataSearchs.IDataSearchSeq NewDataSearchSeq(KMLib.DataSearchs.DataSearchType type)
        {
            foreach (var plugin in Plugins)
            {
                var seq = plugin.NewDataSearchSeq(type);
                if (seq != null) return seq;
            }
            return null;
        }

        #endregion

        /// <summary>
        /// 最適HOB回転数計算を表示する
        /// </summary>
        public void ShowCalcHobCondition(CalcHobConditionOpenConfig cond)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowCalcHobCondition(cond);
            }
        }

        #region 高周波測定

        /// <summary>
        /// Every plugin gets the same measurement config, with no support check.
        /// </summary>
        public void ShowHighSamplingConfigForm(OpenHighSamplingMeasConfig config)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowHighSamplingConfigForm(config);
            }
        }

        /// <summary>
        /// Guarded by the anomaly detection flag, as the result form above is, and then sent to
        /// every plugin.
        /// </summary>
        public void ShowAbnormalDetectionAiLearningForm(SearchConfig searchConfig)
        {
            if (AbnormalDetectionAiSupport.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowAbnormalDetectionAiLearningForm(searchConfig);
            }
        }

        /// <summary>
        /// Uses the chatter suppression menu flag as its guard, so it throws when no plugin enables
        /// that menu.
        /// </summary>
        public void ShowChatterSuppressionForm(ChatterSuppressionOpenConfig openConfig)
        {
            if (ChatterSuppressionMenuEnabled.Not()) ThrowNotSupport();
            foreach (var plugin in Plugins)
            {
                plugin.ShowChatterSuppressionForm(openConfig);
            }
        }

        public bool ChatterSuppressionMenuEnabled => Plugins.Any(x => x.ChatterSuppressionMenuEnabled);
        #endregion

        /// <summary>
        /// Every plugin gets the same output path and machine list; customInfos stays null when not
        /// given.
        /// </summary>
        public void ExportEnOceanSensorInfoExcel(string excelFilePath, List<string> mcIds, List<KMV.DataSources.GridDisplayInfo> customInfos = null)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ExportEnOceanSensorInfoExcel(
                    excelFilePath,
                    mcIds,
                    customInfos
                );
            }
        }
        /// <summary>
        /// Runs the debug schedule CSV step on every plugin.
        /// </summary>
        public void CreateDebugScheduleCsv()
        {
            foreach (var plugin in Plugins)
            {
                plugin.CreateDebugScheduleCsv();
            }
        }

        /// <summary>
        /// Keys the result by plugin name; Dictionary.Add throws if two loaded plugins share a
        /// name.
        /// </summary>
        public Dictionary<string, List<DataSources.GridDisplayInfo>> GetGridDisplayInfosForHistoryExport()
        {
            var dic = new Dictionary<string, List<DataSources.GridDisplayInfo>>();
            foreach (var plugin in Plugins)
            {
                dic.Add(plugin.Name, plugin.GetGridDisplayInfosForHistoryExport());
            }
            return dic;
        }

        /// <summary>
        /// The same edge device ID list goes to every plugin.
        /// </summary>
        public void ShowEdgeDeviceAndonForm(List<string> edgeDeviceIds)
        {
            foreach (var plugin in Plugins)
            {
                plugin.ShowEdgeDeviceAndonForm(edgeDeviceIds);
            }
        }

        /// <summary>
        /// Each plugin gets the owner window, the map position and the zoom level as given.
        /// </summary>
        public void EditFloorPlan(IWin32Window owner, LatLng pos, double zoom)
        {
            foreach (var plugin in Plugins)
            {
                plugin.EditFloorPlan(owner, pos, zoom);
            }
        }
    }
}
