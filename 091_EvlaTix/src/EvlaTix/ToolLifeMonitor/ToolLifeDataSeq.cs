/*
 * Keeps the tool-life data for a monitor window and the objects that build and show that window.
 * ToolLifeDataSeq reads tool life, machine state, reset history and process-end records from
 * Program.Viewer.Service for the machines in Config.SelectedMcs. It keeps them in properties that
 * the form and charts read, and groups tool life into rows per machine and path. ToolMonitorSeq
 * adds setup: it loads configuration through a dashboard sequence, creates the charts and form,
 * and writes the configuration back when the form closes. It also keeps a switch for tool-life
 * reset that can turn itself off after a fixed number of minutes.
 */
namespace EvlaTix.ToolLifeMonitor
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.ToolRelated;
    using EvlaTix.ViewerPluginBase;
    using GalleVio;
    using GalleVio.AutomaticProductionLoads;
    using GalleVio.AzureDb;
    using GalleVio.AzureDb.Plugin;
    using GalleVio.AzureDb.SearchConditions;
    using GalleVio.AzureDb.SearchConditions.Plugin;
    using GalleVio.Mobile;
    using GalleVio.ServiceArgses;
    using GalleVio.SqlServerModel;

    /// <summary>
    /// Shared data store. RefreshToolLifeList fills the current lists. The other public methods
    /// only read, filter or regroup them, so they return empty results until a refresh has run.
    /// </summary>
    internal class ToolLifeDataSeq
    {
        #region Public polymorphic constructors

        #endregion

        #region Public properties

        /// <summary>
        /// Search settings; the selected machine ids here drive every service query in this class.
        /// </summary>
        public SearchConfig Config { get; set; } = new SearchConfig();

        /// <summary>
        /// Last ProcessTool query datetime
        /// </summary>
        public DateTime ProcessToolUpdateDate { get; set; }
        #endregion

        #region Protected properties

        /// <summary>
        /// Replaced as a whole on each refresh, never edited in place: filtered, then trimmed per
        /// machine by ResizeToolLifeList.
        /// </summary>
        protected List<ToolLife> CurrentToolLifeList { get; set; } = new List<ToolLife>();

        /// <summary>
        /// Reset history for the selected machines, replaced on each refresh.
        /// </summary>
        protected List<ToolLifeResetInfo> CurrentToolLifeResetList { get; set; } = new List<ToolLifeResetInfo>();
        #endregion

        #region Public methods

        /// <summary>
        /// With no argument, loads all machines from the viewer and keeps only those whose major
        /// type supports tools.
        /// </summary>
        public void InitMcs(List<MachineInfo> mcs = null)
        {
            if (mcs != null)
            {
                Mcs = mcs;
            }
            else
            {
                // Passes true to GetMachineInfos and then filters, so Mcs holds only tool-capable
                // machines; selection lookups elsewhere are made against this list.
                Mcs = Program.Viewer.GetMachineInfos(true).Where(x => x.MajorType.ToolSupport()).ToList();
            }
        }

        /// <summary>
        /// 装着ツールの更新間隔(フレームワーク側で実装されているため、一時的な対策)
        /// </summary>
        public TimeSpan ProcessToolUpdateSpan => IntMixIn.Hour(1);

        /// <summary>
        /// 選択されたMC情報リスト
        /// </summary>
        public List<MachineInfo> SelectedMcInfos
        {
            get
            {
                // An empty selection gives an empty list rather than every machine.
                if (this.Config.SelectedMcs.Count > 0)
                {
                    // Keeps the order of Mcs, not the order of the selected ids; ids that are not
                    // in Mcs are silently dropped.
                    return this.Mcs.Where((x) => this.Config.SelectedMcs.Contains(x.McId)).ToList();
                }
                else
                {
                    return new List<MachineInfo>();
                }
            }
        }

        /// <summary>
        /// 指定したMCの工具寿命リストを取得する
        /// </summary>
        /// <param name="mcId">機器ID</param>
        /// <returns>対象の工具寿命リスト</returns>
        public List<ToolLife> GetTargetToolLife(string mcId)
        {
            // Only entries with PathNo 0 are returned, so entries for other paths of the same
            // machine are left out.
            return this.CurrentToolLifeList.Where((x) => x.McId == mcId && x.PathNo == 0).ToList();
        }

        /// <summary>
        /// 工具寿命一覧を作成する
        /// </summary>
        /// <param name="selectedMcs">選択されたMC一覧</param>
        /// <returns>行追加用データ</returns>
        public Dictionary<ToolLifeRowKey, List<ToolLife>> CreateDgvDatas(List<MachineInfo> selectedMcs)
        {
            // Each key pairs a machine with a path number, and its value holds that machine's
            // tool-life entries for that path.
            var result = new Dictionary<ToolLifeRowKey, List<ToolLife>>();

            // MC単位に表示する
            selectedMcs.Sort(MachineInfo.CompareMachineInfo);
            // The Sort call just before this loop reorders the caller's list in place, so the
            // caller sees the sorted order afterwards.
            foreach (var info in selectedMcs)
            {
                // Keeps the order of the current list, so after a refresh, machines that were
                // trimmed keep their highest-life-percent entries first.
                var orderItem = this.CurrentToolLifeList.Where(x => x.McId == info.McId).ToList();

                // Used only for the empty row of a machine with no data; the rows of machines with
                // data take their path from each item.
                int pathNo = 0;

                // PATH毎設定ONの場合
                if (info.DataPathNoEnabled)
                {
                    pathNo = info.DataPathNo;
                }

                // 対象データがない場合は空行を追加
                if (orderItem.Count <= 0)
                {
                    // A machine with no entries still gets one row, with an empty list, so it
                    // stays visible.
                    result.Add(new ToolLifeRowKey { McInfo = info, PathNo = pathNo }, new List<ToolLife>());
                    continue;
                }

                foreach (var item in orderItem)
                {
                    // Example: without per-path setting, items with PathNo 0 and 1 produce two
                    // keys for one machine; with it enabled and DataPathNo 2, every item goes
                    // under the single key with path 2.
                    int currentpathNo = item.PathNo;
                    if (info.DataPathNoEnabled)
                    {
                        currentpathNo = info.DataPathNo;
                    }

                    var key = new ToolLifeRowKey { McInfo = info, PathNo = currentpathNo };

                    // 未データ対応
                    if (result.ContainsKey(key).Not())
                    {
                        result.Add(key, new List<ToolLife>());
                    }

                    // Items are added in the order of the current list.
                    result[key].Add(item);
                }
            }

            return result;
        }

        /// <summary>
        /// Refreshes the per-machine process history, at most once per ProcessToolUpdateSpan unless
        /// forced.
        /// </summary>
        public void GetProcessToolInfo(bool forceUpdate)
        {
            // Example: if the last update was at 10:00 and it is now 10:40, the call returns with
            // the old data; at 11:01, or when forced, it queries again.
            if (forceUpdate.Not() && DateTime.Now - ProcessToolUpdateDate <= ProcessToolUpdateSpan)
            {
                return;
            }

            // Covers the last month, newest start dates first, limited to the selected machines.
            var condition = new ProcessEndSearchCondition
            {
                Acending = false,
                FromDate = DateTime.Now.AddMonths(-1),
                ToDate = DateTime.Now,
                SortColumn = "StartDate",
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string>(this.Config.SelectedMcs),
            };
            // int.MaxValue as the limit and 0 as the offset fetch all matches in one page.
            var data = Program.Viewer.Service.SearchDwhProcessEnd(condition, int.MaxValue, 0);

            var dict = new Dictionary<string, List<ProcessToolInfo>>();
            // Pre-creates an empty list for each selected machine, so a machine without records
            // still has an entry.
            dict.Initialize(this.Config.SelectedMcs, x => new List<ProcessToolInfo>());
            foreach (var item in data.ResultList)
            {
                // 実際には ProcessToolInfo の型にしなければならない
                var toolInfo = item.Clone<ProcessToolInfo>();
                // Duplicates by EqualsInfo are dropped, and the first one is kept; because the
                // results are newest first, the newest copy survives.
                if (dict[toolInfo.McId].Any(x => x.EqualsInfo(toolInfo)).Not())
                {
                    dict[toolInfo.McId].Add(toolInfo);
                }
            }

            // Swapped in as a whole, so readers never see a half-filled dictionary.
            this.ProcessToolInfo = dict;

            // Stamped only after a successful query, so if the query throws, the next call tries
            // again.
            this.ProcessToolUpdateDate = DateTime.Now;
        }

        /// <summary>Runs act unless another thread is inside it or RefreshToolLifeList</summary>
        public void TryLock(System.Action act) => Skin.TryLock(this, () => act());

        /// <summary>
        /// Returns a new list, so callers can change it without touching the stored list.
        /// </summary>
        public List<ToolLifeResetInfo> GetToolLifeResetInfos()
        {
            return this.CurrentToolLifeResetList.ToList();
        }

        /// <summary>
        /// 工具寿命情報を再取得する
        /// </summary>
        public void RefreshToolLifeList()
        {
            // Runs under the same lock as TryLock, so actions passed to TryLock cannot see the
            // lists halfway through the update.
            Skin.TryLock(this, () =>
            {
                this.CurrentMcState = Program.Viewer.Service.GetMcStateDetailList(this.Config.SelectedMcs);
                this.CurrentToolLifeList = Program.Viewer.Service.GetToolLifeList(this.Config.SelectedMcs);
                // Entries with a configured life value of zero or less are not shown.
                this.CurrentToolLifeList = this.CurrentToolLifeList.Where(x => x.DisplayConfigLifeValue > 0).ToList();

                // Trimming happens after the filter above, so machines over the limit are cut by
                // LifePercent among the shown entries only.
                this.ResizeToolLifeList();
                // Fetched after trimming, and not filtered; it keeps the full reset history.
                this.CurrentToolLifeResetList = Program.Viewer.Service.GetToolLifeResetList(this.Config.SelectedMcs);

                // Runs last because it reads the machine state fetched at the start of this block.
                this.UpdateBefoProcessInfo();
            });
        }

        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        public Dictionary<string, List<ProcessToolInfo>> ProcessToolInfo { get; private set; } = new Dictionary<string, List<ProcessToolInfo>>();

        public List<McStateDetail> CurrentMcState { get; private set; } = new List<McStateDetail>();
        public Dictionary<string, ProcessToolInfo> BefoProcessInfos { get; private set; } = new Dictionary<string, ProcessToolInfo>();

        #endregion

        #region Private methods

        /// <summary>
        /// 稼働状態から前工程の情報を更新する
        /// </summary>
        private void UpdateBefoProcessInfo()
        {
            // Only running machines update their entry. Entries for machines that have stopped are
            // kept from earlier refreshes, because the dictionary is never cleared.
            foreach (var info in this.CurrentMcState)
            {
                // プログラム稼働時は工程情報を設定する
                if (info.OperationType().IsPrgExec(true))
                {
                    var toolInfo = new ProcessToolInfo
                    {
                        WorkPartsNo = info.PartsNum,
                        ProcessName = info.ProcessName,
                        MainPrgNo = info.MainProgramNo
                    };
                    this.BefoProcessInfos[info.McId] = toolInfo;
                }
            }
        }
        #endregion

        #region ToolLifeのリサイズ

        /// <summary>
        /// MC毎の工具寿命が上限件数を超える場合は上限件数にする
        /// </summary>
        private void ResizeToolLifeList()
        {
            // Example: if the limit were 3 and a machine had 5 entries with life percents 10, 90,
            // 40, 70, 20, the entries kept would be 90, 70 and 40.
            var allItem = this.CurrentToolLifeList.GroupBy(x => x.McId).ToDictionary(x => x.Key, x => x.ToList());
            var resultItem = new List<ToolLife>();
            foreach (var mcId in allItem.Keys.ToList())
            {
                // At or under the limit, the machine's entries keep their order; over it, they are
                // reordered by descending life percent.
                if (allItem[mcId].Count <= Tools.PageToolLimit)
                {
                    resultItem.AddRange(allItem[mcId]);
                }
                else
                {
                    var currentItem = allItem[mcId];
                    resultItem.AddRange(currentItem.OrderByDescending(x => x.LifePercent).Take(Tools.PageToolLimit));
                }
            }

            this.CurrentToolLifeList = resultItem;
        }
        #endregion
    }

    /// <summary>
    /// Creating an instance also creates its form; Show, ShowWithShareConfig or ShowSelectMcId then
    /// opens that form.
    /// </summary>
    internal class ToolMonitorSeq : ToolLifeDataSeq, KMVL.CalcSchedules.IScheduleCalcSeq
    {
        #region Public polymorphic constructors

        /// <summary>
        /// Order matters: the configuration is created and loaded and the machines are listed
        /// before Config is copied, and the charts and form receive Config only after that.
        /// </summary>
        public ToolMonitorSeq(KMLib.AppDashBoards.AppDashboardSeq appDashboardSeq = null)
        {
            this.ScheduleDbData = new KMVL.CalcSchedules.ScheduleDbData(this);
            this.IsDashboardApp = appDashboardSeq != null;
            this.DashboardSeq = appDashboardSeq ?? this.CreateDefaultSeq();
            this.DashboardSeq.CreateConfig(() => new SearchConfig());
            this.DashboardSeq.LoadConfigAct();
            this.InitMcs();
            this.Config.CopyFrom(this.DashboardSeq.GetAppConfig());

            this.ChartsSeq = new LifeCharts.ChartsSeq(this, this.Config);
            this.Form = new Forms.MonitorForm(this);
            this.Form.FormClosed += this.FormClosed;
            // The first handler copies Config back. The second detaches the first after it has
            // run, so the copy happens only once.
            this.Form.FormClosed += (_, _) => this.Form.FormClosed -= this.FormClosed;
        }

        #endregion

        #region Public properties

        /// <summary>
        /// Launched from a dashboard, the values come from this instance's config; otherwise they
        /// come from the shared application values.
        /// </summary>
        public AppValuesConfig AppValues => this.IsDashboardApp ? this.Config.AppValues : App.AppValues;

        public KMLib.AppDashBoards.AppDashboardSeq DashboardSeq { get; }

        /// <summary>
        /// ダッシュボードからの起動か
        /// </summary>
        public bool IsDashboardApp { get; set; }

        /// <summary>
        /// 選択されたMC情報リスト
        /// </summary>
        public List<MachineInfo> SelectedMcs => this.SelectedMcInfos;
        #endregion

        #region Private properties

        private Forms.MonitorForm Form { get; }
        internal KMVL.CalcSchedules.ScheduleDbData ScheduleDbData { get; }
        #endregion

        #region Public methods

        /// <summary>
        /// 集計休止情報取得
        /// </summary>
        /// <param name="args">引数</param>
        /// <returns>集計休止リスト</returns>
        public List<AggregateProcessStop> SearchAggregateProcessStop(SearchAggProcessStopArgs args)
        {
            return Program.Viewer.Service.SearchAggregateProcessStop(args);
        }

        /// <summary>
        /// 工程終了情報を取得する
        /// </summary>
        /// <param name="condition">条件</param>
        /// <param name="limit">取得上限数</param>
        /// <param name="offset">取得開始位置</param>
        /// <returns>工程終了情報</returns>
        public SearchResult<IProcessEnd> SearchDwhProcessEnd(IProcessEndSearchCondition condition, int limit, int offset)
        {
            return Program.Viewer.Service.SearchDwhProcessEnd(condition, limit, offset);
        }

        /// <summary>
        /// チャートの状態リスト
        /// </summary>
        public LifeCharts.ChartsSeq ChartsSeq { get; }

        public double ChartMinHour => this.Config.ChartConfig.ChartMinHour;

        public double ChartMaxHour => this.Config.ChartConfig.ChartMaxHour;

        /// <summary>
        /// カウント対象のMCを取得する
        /// </summary>
        /// <returns>選択済みMCリスト</returns>
        public List<MachineInfo> GetTargetMcs()
        {
            // A machine counts if it is in the same work process or has at least one schedule; a
            // machine with no schedule entry is treated as having none.
            var results = new List<MachineInfo>();

            foreach (var mc in this.SelectedMcs)
            {
                // 予定情報を取得する
                var schedules = this.ChartsSeq.Schedules.ValueOrDefault(mc.McId) ?? new List<MachinerySchedule>();

                // 同一作業工程MC、または予定があるMCを対象とする
                if (mc.SameWorkProcessMc || schedules.Count > 0)
                {
                    results.Add(mc);
                }
            }

            return results;
        }

        /// <summary>
        /// Writes the edited settings back into the dashboard's config object, so the next load
        /// starts from them.
        /// </summary>
        private void FormClosed(object sender, EventArgs e)
        {
            this.DashboardSeq.GetAppConfig().CopyFrom(this.Config);
        }

        /// <summary>
        /// Passes the flag to ScheduleDbData, which was created with this instance in the
        /// constructor.
        /// </summary>
        public void RefreshScheduleProcessData(bool doForceUpdate)
        {
            this.ScheduleDbData.UpdateData(doForceUpdate);
        }

        public void Show()
        {
            Program.Viewer.AddChildForm(this.Form);
        }

        public static System.Func<KMLib.AppDashBoards.AppDashboardSeq, System.Windows.Forms.Form> GetFormFunc()
        {
            // Each call of the returned function builds a new sequence around the given dashboard
            // and hands back only its form.
            return seq => new ToolMonitorSeq(seq).Form;
        }

        public void ShowWithShareConfig(KMLib.ShareConfigs.ToolLifeMonitorShareConfig shareConfig)
        {
            // Access check against the machines this viewer knows; if it fails, an error box is
            // shown, the form is not opened and the config is left unchanged.
            var mcIds = shareConfig.McIds;
            var mcIdList = this.Mcs.Select(x => x.McId).ToList();
            try
            {
                KMLib.ShareConfigs.ShareFileMngLib.McAccessCheck(mcIds, mcIdList, true);
            }
            catch (Exception e)
            {
                Program.ShowErrMsgBox(e.Message);
                return;
            }

            // The selection and sort order are applied before the form is added.
            this.Config.SelectedMcs = mcIds;
            this.Form.ToolSortItem = shareConfig.ToolSortItem;
            this.Form.ToolSortOrder = shareConfig.ToolSortOrderItem;

            Program.Viewer.AddChildForm(this.Form);
        }

        public void ShowSelectMcId(List<string> mcIds)
        {
            // Same check as in ShowWithShareConfig, but no sort settings are applied.
            var mcIdList = this.Mcs.Select(x => x.McId).ToList();
            try
            {
                KMLib.ShareConfigs.ShareFileMngLib.McAccessCheck(mcIds, mcIdList, true);
            }
            catch (Exception e)
            {
                Program.ShowErrMsgBox(e.Message);
                return;
            }

            this.Config.SelectedMcs = mcIds;

            Program.Viewer.AddChildForm(this.Form);
        }
        #endregion

        #region private methods
        private KMLib.AppDashBoards.AppDashboardSeq CreateDefaultSeq()
        {
            // Used when no dashboard is given: the app config comes from the plugin-wide config.
            return new KMLib.AppDashBoards.AppDashboardSeq
            {
                GetAppConfig = () => ViewerPlugin.Config
            };
        }
        #endregion

        #region 工具再切換
        /// <summary>
        /// Enabling asks for confirmation first; turning it on and off is logged through
        /// Program.AddLog only when the timed disable runs.
        /// </summary>
        public void SetToolLifeResetEnabled(bool enabled)
        {
            // Setting the current value again does nothing, even with a pending timer.
            if (this.ToolLifeResetEnabled == enabled)
            {
                return;
            }

            // Any pending automatic disable is cancelled before the new state is applied, whether
            // enabling or disabling.
            if (this.ToolLifeResetDisableWork is not null)
            {
                this.ToolLifeResetDisableWork.Cancel();
                this.ToolLifeResetDisableWork = null;
            }

            // If the dialog is not confirmed, the method returns and the flag stays false.
            if (this.ToolLifeResetEnabled.Not() && enabled)
            {
                var form = new Forms.ToolLifeResetEnabledForm();
                if (form.ShowDialogAndDispose().IsNotOk())
                {
                    return;
                }

                if (form.IsTimeLimitEnabled)
                {
                    // The work is captured locally because the property can be cancelled and
                    // set to null or replaced by another call before or while this thread runs.
                    var work = new AsyncWork();
                    // Kept in the property only so a later call can cancel it.
                    this.ToolLifeResetDisableWork = work;
                    work.Start(() =>
                    {
                        Program.AddLog(MethodInfoLiteMixIn.Method(this, nameof(this.SetToolLifeResetEnabled)), "ToolLifeResetDisableWork START");

                        // Example: with 3 minutes, the reset switch turns itself off 3 minutes
                        // after enabling, unless cancelled first.
                        work.CancelableSleep(IntMixIn.Minute(ToolLifeResetEnabledMinutes));
                        if (work.CancellationPending)
                        {
                            Program.AddLog(MethodInfoLiteMixIn.Method(this, nameof(this.SetToolLifeResetEnabled)), "ToolLifeResetDisableWork CANCEL");
                            return;
                        }

                        Program.AddLog(MethodInfoLiteMixIn.Method(this, nameof(this.SetToolLifeResetEnabled)), "ToolLifeResetDisableWork END");

                        // Runs on the background thread, after the timed wait.
                        this.ToolLifeResetEnabled = false;
                        this.Form?.UpdateCtrl(false);
                    });
                }
            }

            // Reached when disabling, or when enabling after the dialog was confirmed, with or
            // without a time limit.
            this.ToolLifeResetEnabled = enabled;
        }

        public bool ToolLifeResetEnabled { get; private set; }
        /// <summary>
        /// Minutes the reset switch stays on when the time limit is chosen.
        /// </summary>
        public static int ToolLifeResetEnabledMinutes { get; } = 3;
        private AsyncWork ToolLifeResetDisableWork { get; set; }
        #endregion
    }

    /// <summary>
    /// Row key for CreateDgvDatas, compared by the struct's field values: the machine object and
    /// the path number.
    /// </summary>
    internal struct ToolLifeRowKey
    {
        public MachineInfo McInfo { get; set; }

        public int PathNo { get; set; }
    }
}
