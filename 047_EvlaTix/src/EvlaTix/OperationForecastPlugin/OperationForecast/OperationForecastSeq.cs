using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.KMVL.CalcSchedules;
using EvlaTix.OperationForecastPlugin.Schedules;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Threading.Tasks;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    /// <summary>
    /// Operation forecast sequence.
    /// </summary>
    /// <seealso cref="EvlaTix.KMVL.CalcSchedules.IScheduleCalcSeq" />
    public class OperationForecastSeq : IScheduleCalcSeq
    {
        /// <summary>
        /// Gets a value indicating whether this instance is initialized.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is initialized; otherwise, <c>false</c>.
        /// </value>
        internal bool Initialized { get; private set; }

        /// <summary>
        /// Gets the schedule database data.
        /// </summary>
        /// <value>
        /// The schedule database data.
        /// </value>
        internal ScheduleDbData ScheduleDbData { get; }

        /// <summary>
        /// Gets or sets a value indicating whether [refresh request].
        /// </summary>
        /// <value>
        /// <c>true</c> if [refresh request]; otherwise, <c>false</c>.
        /// </value>
        public bool RefreshRequest
        {
            get;
            set;
        }

        private DateTime ScheduleSearchDate { get; set; }

        /// <summary>
        /// Gets or sets the calc date maximum.
        /// </summary>
        /// <value>
        /// The calc date maximum.
        /// </value>
        public DateTime CalcDateMax { get; set; }

        /// <summary>
        /// Gets or sets the calc date minimum.
        /// </summary>
        /// <value>
        /// The calc date minimum.
        /// </value>
        public DateTime CalcDateMin { get; set; }

        /// <summary>
        /// Gets a value indicating whether this instance is dashboard app.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is dashboard app; otherwise, <c>false</c>.
        /// </value>
        public bool IsDashboardApp { get; }

        /// <summary>
        /// Gets the dashboard seq.
        /// </summary>
        /// <value>
        /// The dashboard seq.
        /// </value>
        public AppDashboardSeq DashboardSeq { get; }

        /// <summary>
        /// Gets a value indicating whether this instance is background.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is background; otherwise, <c>false</c>.
        /// </value>
        private bool IsBackground { get; set; }

        /// <summary>
        /// The default mc images
        /// </summary>
        private readonly Dictionary<MachineMajorType, Bitmap> _defaultMcImages = new Dictionary<MachineMajorType, Bitmap>();
        /// <summary>
        /// The mc images
        /// </summary>
        private readonly Dictionary<string, Bitmap> _mcImages = new Dictionary<string, Bitmap>();
        /// <summary>
        /// The manual infos
        /// </summary>
        private List<OperationManualInfo> _manualInfos = new List<OperationManualInfo>();
        /// <summary>
        /// The mc state details
        /// </summary>
        private List<McStateDetail> _mcStateDetails = new List<McStateDetail>();
        /// <summary>
        /// The model collection
        /// </summary>
        private McProcessModelCollection _modelCollection = new McProcessModelCollection();
        /// <summary>
        /// The selected mcs
        /// </summary>
        private List<MachineInfo> _selectedMcs = new List<MachineInfo>();

        /// <summary>
        /// An empty handler is attached at start, so raising the event needs no null check.
        /// </summary>
        internal event EventHandler Refreshing = new EventHandler((c, e) => { });

        /// <summary>
        /// Gets or sets the schedules.
        /// </summary>
        /// <value>
        /// The schedules.
        /// </value>
        public Dictionary<string, List<MachinerySchedule>> Schedules { get; set; } = new Dictionary<string, List<MachinerySchedule>>();
        /// <summary>
        /// Gets or sets the mc identifier schedule pair.
        /// </summary>
        /// <value>
        /// The mc identifier schedule pair.
        /// </value>
        internal Dictionary<McIdInfo, List<ScheduleInfo>> McIdSchedulePair { get; set; } = new Dictionary<McIdInfo, List<ScheduleInfo>>();
        /// <summary>
        /// Gets the configuration.
        /// </summary>
        /// <value>
        /// The configuration.
        /// </value>
        internal OperationForecastConfig Config { get; } = new OperationForecastConfig();

        /// <summary>
        /// Gets or sets the mc state list.
        /// </summary>
        /// <value>
        /// The mc state list.
        /// </value>
        internal List<McState> McStateList { get; private set; } = new List<McState>();
        /// <summary>
        /// Gets or sets the work schedules.
        /// </summary>
        /// <value>
        /// The work schedules.
        /// </value>
        internal List<WorkScheduleInfo> WorkSchedules { get; set; } = new List<WorkScheduleInfo>();

        /// <summary>
        /// Gets the lock object.
        /// </summary>
        /// <value>
        /// The lock object.
        /// </value>
        private object LockObj { get; } = new object();

        /// <summary>
        /// Initializes a new instance of the <see cref="OperationForecastSeq"/> class.
        /// </summary>
        /// <param name="form">The form.</param>
        /// <param name="dashboardSeq">The dashboard seq.</param>
        public OperationForecastSeq(OperationForecastForm form, AppDashboardSeq dashboardSeq = null)
        {
            // Without a dashboard a default sequence is used, backed by the plugin's own stored
            // config.
            IsDashboardApp = dashboardSeq != null;
            DashboardSeq = dashboardSeq ?? CreateDefaultSeq();
            DashboardSeq.CreateConfig(() => new OperationForecastConfig());
            DashboardSeq.LoadConfigAct();
            _form = form;
            // Only machines whose major type can have a process model are offered.
            _allMcs = Lazy.New(() => Program.Viewer.MachineInfos.Where(x => x.MajorType.CanCreateProcessModel()).ToList());
            ScheduleDbData = new ScheduleDbData(this);
        }

        /// <summary>
        /// Creates the default seq.
        /// </summary>
        /// <returns></returns>
        private AppDashboardSeq CreateDefaultSeq() => new AppDashboardSeq
        {
            GetAppConfig = () => ViewerPlugin.Config.OperationForecast
        };

        /// <summary>
        /// Gets the selected mcs.
        /// </summary>
        /// <value>
        /// The selected mcs.
        /// </value>
        internal List<MachineInfo> SelectedMcs => _selectedMcs;
        /// <summary>
        /// Gets the current mc state.
        /// </summary>
        /// <value>
        /// The current mc state.
        /// </value>
        public List<McStateDetail> CurrentMcState => _mcStateDetails;

        /// <summary>
        /// Searches the aggregate process stop.
        /// </summary>
        /// <param name="args">The arguments.</param>
        /// <returns></returns>
        public List<AggregateProcessStop> SearchAggregateProcessStop(SearchAggProcessStopArgs args)
        {
            return Program.Viewer.Service.SearchAggregateProcessStop(args);
        }

        /// <summary>
        /// Searches the dwh process end.
        /// </summary>
        /// <param name="condition">The condition.</param>
        /// <param name="limit">The limit.</param>
        /// <param name="offset">The offset.</param>
        /// <returns></returns>
        public SearchResult<IProcessEnd> SearchDwhProcessEnd(IProcessEndSearchCondition condition, int limit, int offset)
        {
            return Program.Viewer.Service.SearchDwhProcessEnd(condition, limit, offset);
        }

        /// <summary>
        /// Gets the minimum hour of the chart time.
        /// </summary>
        /// <value>
        /// The minimum hour of the chart time.
        /// </value>
        public double ChartMinHour => Config.ChartTimeMin;

        /// <summary>
        /// Gets the maximum hour of the chart time.
        /// </summary>
        /// <value>
        /// The maximum hour of the chart time.
        /// </value>
        public double ChartMaxHour => Config.ChartTimeMax;

        /// <summary>
        /// Gets the target mcs.
        /// </summary>
        /// <returns></returns>
        public List<MachineInfo> GetTargetMcs()
        {
            List<MachineInfo> result = new List<MachineInfo>();
            foreach (MachineInfo item in SelectedMcs)
            {
                // A machine without a schedule still counts if it is a same-work-process machine,
                // because its schedules come from database data.
                List<MachinerySchedule> list = Schedules.ValueOrDefault(item.McId) ?? new List<MachinerySchedule>();
                if (item.SameWorkProcessMc || list.Count > 0)
                {
                    result.Add(item);
                }
            }
            return result;
        }

        /// <summary>
        /// Gets the download directory.
        /// </summary>
        /// <value>
        /// The download directory.
        /// </value>
        private static DirectoryInfo DownloadDir
        {
            get
            {
                DirectoryInfo directory = Program.Viewer.DocPath.ToDir().GetDirectory("OperationManuals");
                // Creating the folder each time it is accessed means callers never find it
                // missing.
                directory.Create();
                return directory;
            }
        }

        /// <summary>
        /// Inits this instance.
        /// </summary>
        public void Init()
        {
            Config.CopyFrom(DashboardSeq.GetAppConfig());
            UpdateVM();
            Initialized = true;
        }

        /// <summary>
        /// Terms this instance.
        /// </summary>
        public void Term()
        {
            // Writes the working config back before the timers stop.
            DashboardSeq.GetAppConfig().CopyFrom(Config);
            _stateUpdateTimer?.Cancel();
            _modelUpdateTimer?.Cancel();
            Skin.ExceptionIgnore(() =>
            {
                // The downloaded manuals are deleted on exit, and any error is ignored so shutdown
                // continues.
                DownloadDir.Clear();
            });
        }

        /// <summary>
        /// Selects the mcs.
        /// </summary>
        /// <returns></returns>
        public bool SelectMcs()
        {
            List<MachineInfo> selectItems = _allMcs.Value.SelectItems(_form, Config.McIds.ToList(ToMachineInfo));
            if (selectItems.IsNullOrEmpty())
            {
                return false;
            }
            Config.McIds.Initialize(selectItems.Select(x => x.McId));
            return true;
        }

        /// <summary>
        /// Selects the mcs.
        /// </summary>
        /// <param name="mcIds">The mc ids.</param>
        public void SelectMcs(IEnumerable<string> mcIds)
        {
            List<string> list = _allMcs.Value.ToList(x => x.McId);
            // Ids not among the offered machines are dropped.
            Config.McIds.Initialize(mcIds.Where(list.Contains));
        }

        /// <summary>
        /// Refreshes this instance.
        /// </summary>
        public void Refresh()
        {
            RefreshRequest = true;
            DateTime timeStamp = DateTime.Now;
            _lastRefreshedTime = timeStamp;
            // Ids that no longer match a machine are removed.
            _selectedMcs = Config.McIds.ToList(ToMachineInfo).RemoveNull().ToList();
            OnRefreshing();
            _stateUpdateTimer?.Cancel();
            // The timestamp is captured once, so each timer's updates are tied to this refresh.
            _stateUpdateTimer = new TimerWork(30.Sec(), false, () =>
            {
                Update(timeStamp, false);
            });
            _modelUpdateTimer?.Cancel();
            _modelUpdateTimer = new TimerWork(1.Hour(), true, () =>
            {
                Update(timeStamp, true);
            });
        }

        /// <summary>
        /// The state update timer
        /// </summary>
        private TimerWork _stateUpdateTimer;
        /// <summary>
        /// The model update timer
        /// </summary>
        private TimerWork _modelUpdateTimer;
        /// <summary>
        /// The last refreshed time
        /// </summary>
        private DateTime _lastRefreshedTime;
        /// <summary>
        /// The open manual task
        /// </summary>
        private Task _openManualTask;
        /// <summary>
        /// The mcs
        /// </summary>
        private readonly Lazy<List<MachineInfo>> _allMcs;
        /// <summary>
        /// The form
        /// </summary>
        private readonly OperationForecastForm _form;

        /// <summary>
        /// Updates the inner.
        /// </summary>
        /// <param name="timeStamp">The time stamp.</param>
        /// <param name="updateModel">if set to <c>true</c> [update model].</param>
        private void UpdateInner(DateTime timeStamp, bool updateModel)
        {
            Skin.Progress(ResStr(2), () =>
            {
                try
                {
                    // 接続無し
                    if (!Program.Viewer.Service.IsConnected)
                    {
                        return;
                    }
                    // 再取得要求がある場合,処理を終了
                    bool ReqRefresh()
                    {
                        // A newer Refresh replaces the timestamp, so a run started by older timers
                        // stops at the next check instead of overwriting newer data.
                        return _lastRefreshedTime != timeStamp;
                    }
                    if (ReqRefresh())
                        return;
                    // 設備一覧
                    List<string> mcIds = _selectedMcs.ToList(x => x.McId);
                    // 各設備の現在の状態を取得
                    List<McStateDetail> mcStateList = ServiceFunc.GetMcStateDetailList(mcIds);
                    if (ReqRefresh())
                        return;
                    // 処理モデル情報の取得
                    McProcessModelCollection modelCollection = (updateModel ? CreateModelCollection(mcIds) : _modelCollection);
                    if (ReqRefresh())
                        return;
                    // 操作要領書
                    List<OperationManualInfo> manualInfos = Program.Viewer.Service.GetOperationManualInfosByMcId(mcIds);
                    if (ReqRefresh())
                        return;
                    // The three results are assigned together, only after all fetches succeed, so
                    // the view never mixes old and new data.
                    _mcStateDetails = mcStateList;
                    _modelCollection = modelCollection;
                    _manualInfos = manualInfos;
                    if (ReqRefresh())
                        return;
                    // 取得していない設備の画像を取得
                    UpdateMcImages();
                    if (ReqRefresh())
                        return;
                    // スケジュールデータを取得
                    UpdateScheduleData();
                    // 作業スケジュールの作成
                    CalcWorkSchedule();
                    if (ReqRefresh())
                    {
                        return;
                    }
                    // 表示データの計算
                    UpdateVM();
                }
                catch (Exception ex)
                {
                    Program.SetErr(ex);
                }
            });
        }

        /// <summary>
        /// Updates the specified time stamp.
        /// </summary>
        /// <param name="timeStamp">The time stamp.</param>
        /// <param name="updateModel">if set to <c>true</c> [update model].</param>
        private void Update(DateTime timeStamp, bool updateModel)
        {
            if (updateModel)
            {
                // The hourly model update waits for the lock, so it is never skipped. The state
                // update uses TryLock and can be dropped while another update runs.
                Skin.Lock(LockObj, () =>
                {
                    UpdateInner(timeStamp, true);
                });
            }
            else
            {
                Skin.TryLock(LockObj, () =>
                {
                    // A dashboard form that is not visible updates without the progress display.
                    if (IsDashboardApp && IsBackground)
                    {
                        Skin.ProgressDisable(() =>
                        {
                            UpdateInner(timeStamp, false);
                        });
                    }
                    else
                    {
                        UpdateInner(timeStamp, false);
                    }
                });
            }
        }

        /// <summary>
        /// Called when [form visible changed].
        /// </summary>
        /// <param name="visible">if set to <c>true</c> [visible].</param>
        public void OnFormVisibleChanged(bool visible)
        {
            IsBackground = !visible;
        }

        /// <summary>
        /// calculates the work schedule.
        /// </summary>
        private void CalcWorkSchedule()
        {
            WorkSchedules = WorkScheduleSeq.CalcWorkSchedules(this, McIdSchedulePair);
        }

        /// <summary>
        /// Updates the schedule data.
        /// </summary>
        private void UpdateScheduleData()
        {
            Skin.Log(this.Method(), "UpdateScheduleData", log =>
            {
                SearchScheduleData();
                log.AddLog("SearchScheduleData");
                RefreshScheduleProcessData();
                log.AddLog("RefreshScheduleProcessData");
                CalcSchedule(ScheduleDbData);
                log.AddLog("CalcSchedule");
                // Cleared only after the schedules have been recalculated, so the searches above
                // still see a pending refresh.
                RefreshRequest = false;
            });
        }

        /// <summary>
        /// Updates the mc images.
        /// </summary>
        private void UpdateMcImages()
        {
            List<string> mcIds = _selectedMcs.Where(x => _mcImages.ContainsKey(x.McId).Not()).ToList(x => x.McId);
            foreach ((string mcId, Bitmap image) in new McImage().GetImages(mcIds))
            {
                _mcImages[mcId] = image;
            }
        }

        /// <summary>
        /// Creates the mc state arguments.
        /// </summary>
        /// <returns></returns>
        private (Dictionary<string, MachineInfo> mcInfos, Dictionary<string, Bitmap> mcImages) CreateMcStateArgs()
        {
            Bitmap GetMcImage(MachineInfo mcInfo)
            {
                if (_mcImages.ValueOrDefault(mcInfo.McId) is Bitmap mcImage)
                {
                    return mcImage;
                }
                if (_defaultMcImages.ValueOrDefault(mcInfo.MajorType) is Bitmap defMcImage)
                {
                    return defMcImage;
                }
                // A default image per major type is created once and cached.
                defMcImage = mcInfo.MajorType.SmallImage();
                _defaultMcImages[mcInfo.MajorType] = defMcImage;
                return defMcImage;
            }

            Dictionary<string, MachineInfo> mcInfos = new Dictionary<string, MachineInfo>();
            Dictionary<string, Bitmap> mcImages = new Dictionary<string, Bitmap>();
            foreach (McStateDetail mcStateDetail in _mcStateDetails)
            {
                MachineInfo mcInfo = ToMachineInfo(mcStateDetail.McId);
                Bitmap mcImage = GetMcImage(mcInfo);
                mcInfos[mcStateDetail.McId] = mcInfo;
                mcImages[mcStateDetail.McId] = mcImage;
            }
            return (mcInfos, mcImages);
        }

        /// <summary>
        /// Updates the vm.
        /// </summary>
        private void UpdateVM()
        {
            (var mcInfos, var mcImages) = CreateMcStateArgs();

            List<McState> mcStates = McState.CreateMcStates(_mcStateDetails, mcInfos, _modelCollection, mcImages, _manualInfos);
            McStateList = McState.CalcForecastInfos(mcStates);
            DebugLog();

            // The view data is still computed when the form is minimized or absent; only the
            // drawing is skipped.
            if (_form == null || _form.IsMinimized == true)
            {
                return;
            }
            _form.Draw(false);
        }

        /// <summary>
        /// Converts the machine information.
        /// </summary>
        /// <param name="mcId">The mc identifier.</param>
        /// <returns></returns>
        private MachineInfo ToMachineInfo(string mcId)
        {
            return _allMcs.Value.FirstOrDefault(x => x.McId == mcId);
        }

        /// <summary>
        /// Opens the manual asynchronous.
        /// </summary>
        /// <param name="manualInfo">The manual information.</param>
        /// <returns></returns>
        internal Task OpenManualAsync(OperationManualInfo manualInfo)
        {
            // Only one manual opens at a time. Later requests return a completed task until the
            // running one clears the field.
            if (!manualInfo.IsValid || _openManualTask != null)
            {
                return Task.Delay(0);
            }
            Task task = Skin.Async(() =>
            {
                Skin.Progress(ResStr(1), (args) =>
                {
                    try
                    {
                        DirectoryInfo downloadDir = DownloadDir;
                        // Only the file-name part of the server name is kept, and the name is made
                        // unique, so earlier downloads are not overwritten.
                        FileInfo file = downloadDir.GetFile(Path.GetFileName(manualInfo.FileName)).ToUniqueName();
                        // Refuses to write unless the resolved path sits directly in the download
                        // folder.
                        if (!IsDirectChild(downloadDir, file))
                        {
                            throw new InvalidOperationException($"Invalid file name: {manualInfo.FileName}");
                        }
                        OperationManual operationManual = Program.Viewer.Service.GetOperationManual(manualInfo.Id);
                        file.WriteAllBytes(operationManual.Bytes);
                        Process.Start(file.FullName);
                    }
                    catch (Exception ex)
                    {
                        AddLog(ex.Message);
                    }
                    finally
                    {
                        // Cleared even on failure, so later requests can open a manual again.
                        _openManualTask = null;
                    }
                });
            });
            _openManualTask = task;
            task.ContinueWith(t =>
            {
                if (_openManualTask == t)
                {
                    _openManualTask = null;
                }
            });
            return task;
        }

        /// <summary>
        /// Determines whether the file lies directly in the directory.
        /// </summary>
        /// <param name="dir">The directory.</param>
        /// <param name="file">The file.</param>
        /// <returns></returns>
        private static bool IsDirectChild(DirectoryInfo dir, FileInfo file)
        {
            char[] separators = { Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar };
            string dirPath = Path.GetFullPath(dir.FullName).TrimEnd(separators);
            string parentPath = Path.GetDirectoryName(Path.GetFullPath(file.FullName))?.TrimEnd(separators);
            // Compares the full paths without trailing separators and ignores case, matching
            // Windows path rules.
            return parentPath != null && string.Equals(dirPath, parentPath, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Ress the string.
        /// </summary>
        /// <param name="no">The no.</param>
        /// <returns></returns>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("OperationForecastSeq", no);
        }

        /// <summary>
        /// Debugs the log.
        /// </summary>
        private void DebugLog()
        {
            AddLog(">McStates");
            McStateList.ForEach(x =>
            {
                string msg = $"Name={x.MachineInfo.Name}, State={x.McStateDetail.OperationType().Name()}," +
                  $"DetOperation{x.McStateDetail.DetOperationType().Name()}, TimeToNextStop={x.TimeToNextStop.TotalMinutes:0.00}, NextProcessingTime={x.NextProcessingTime.TotalMinutes:0.00}";
                string msg2 = $", Model={x.McProcessModel != null}, ExecOrder={x.CurrentModelInfo?.ExecOrder ?? 0}, TargetTime = {x.CurrentModelInfo?.GetTargetTime().ToString("F1") ?? "0"} ";

                string msg3 = $", M0StopCount={x.McStateDetail.M0StopCount}, ToolChangeCount={x.McStateDetail.ToolChangeCount},  ElapsedMinutesFromToolChange={x.McStateDetail.ElapsedMinutesFromToolChange:F1}, M0StopDate={x.McStateDetail.M0StopDate.ToYYYYMMDD_HHMMSS()}, PauseIsM0={x.McStateDetail.PauseIsM0}";
                AddLog(msg + msg2 + msg3);
            });

            AddLog(">McStates Details");
            McStateList.ForEach(x =>
            {
                x.DebugLog();
            });
        }

        /// <summary>
        /// Adds the log.
        /// </summary>
        /// <param name="msg">The MSG.</param>
        private void AddLog(string msg)
        {
            Program.AddLog(nameof(OperationForecastSeq), msg);
        }

        /// <summary>
        /// Called when [refreshing].
        /// </summary>
        protected virtual void OnRefreshing()
        {
            Refreshing(this, EventArgs.Empty);
        }

        List<MachineInfo> IScheduleCalcSeq.SelectedMcs => SelectedMcs;

        /// <summary>
        /// Refreshes the schedule process data.
        /// </summary>
        public void RefreshScheduleProcessData()
        {
            ScheduleDbData.UpdateData(RefreshRequest);
        }
        /// <summary>
        /// Gets the schedule search span.
        /// </summary>
        /// <value>
        /// The schedule search span.
        /// </value>
        private TimeSpan ScheduleSearchSpan => 1.Minute();

        /// <summary>
        /// Searches the schedule data.
        /// </summary>
        public void SearchScheduleData()
        {
            // Unless a refresh is requested, the server is queried at most once per minute.
            if(RefreshRequest.Not() && DateTime.Now - ScheduleSearchDate <= ScheduleSearchSpan)
            {
                return;
            }
            List<string> mcIds = _selectedMcs.Select(x => x.McId).ToList();
            SearchMachineryScheduleArgs args = new SearchMachineryScheduleArgs
            {
                SearchStart = DateTime.Now.Date.AddDays(-1).ToUniversalTime().ToUnspecifiedTime(),
                SearchEnd = DateTime.Now.Date.AddDays(2).ToUniversalTime().ToUnspecifiedTime(),
                McIds = mcIds
            };
            List<MachinerySchedule> schedules = Program.Viewer.Service.SearchMachinerySchedule(args);
            // Every selected machine gets an empty list, even with no schedules, so the indexer
            // below finds a list for each returned schedule.
            Schedules.Initialize(mcIds, x => new List<MachinerySchedule>());
            foreach (MachinerySchedule schedule in schedules)
            {//サーバー時間から端末時間に修正
                schedule.DateToLocalTime();
                Schedules[schedule.McId].Add(schedule);
            }
            ScheduleSearchDate = DateTime.Now;
        }

        /// <summary>
        /// Calculates the schedule.
        /// </summary>
        /// <param name="dbData">The database data.</param>
        private void CalcSchedule(ScheduleDbData dbData)
        {
            McIdSchedulePair.Clear();
            SetCalcDate();
            foreach ((string mcId, List<MachinerySchedule> schedules) in Schedules)
            {
                MachineInfo mcInfo = _allMcs.Value.FirstOrDefault(x => x.McId == mcId);
                McIdInfo key = new McIdInfo() { McId = mcId, SystemNo = 0, Name = mcInfo.Name };
                McIdSchedulePair[key] = new List<ScheduleInfo>();
                if (mcInfo.SameWorkProcessMc)
                {
                    continue;
                }
                bool befoIsToDay = false;
                ScheduleInfo befoInfo = null;
                foreach (MachinerySchedule schedule in schedules.OrderBy(x => x.StartDate))
                {
                    ScheduleInfo info = new ScheduleInfo
                    {
                        ProcessStart = schedule.StartDate,
                        ProcessEnd = schedule.EndDate,
                        ProcessName = schedule.ProcessName,
                        PartsNo = schedule.PartsNum,
                        ScheduleOperation = OperationType.Create
                    };
                    // An overlap with the previous schedule pushes this one to one minute after
                    // the previous end, keeping the planned duration. Example: previous end 09:30,
                    // planned 09:00 to 10:00 becomes 09:31 to 10:31.
                    if (befoInfo != null && befoInfo.ProcessEnd > info.ProcessStart)
                    {
                        info.ProcessStart = befoInfo.ProcessEnd.AddMinutes(1);
                        info.ProcessEnd = info.ProcessStart.AddMinutes((schedule.EndDate - schedule.StartDate).TotalMinutes);
                    }
                    bool isToDay = ScheduleIsToDay(info);
                    // The stop and run time adjustment starts only once at least two schedules are
                    // stored for the machine, so the first two always keep their planned or
                    // shifted times.
                    if (McIdSchedulePair[key].Count > 1)
                    {
                        // True when the previous and current schedules fall on the same side of
                        // the today window, both inside or both outside it. A schedule crossing
                        // into or out of the window keeps its times.
                        if (((befoIsToDay && isToDay.Not()) || (befoIsToDay.Not() && isToDay)).Not())
                        {
                            // AggプロセスStop時間計算
                            ScheduleInfo aggPauseInfo = McIdSchedulePair[key].Last();
                            AggregateProcessStop processStop = SearchProcessStop(aggPauseInfo, info, mcId);
                            if (processStop != null)
                            {
                                double time = (info.ProcessEnd - info.ProcessStart).TotalMinutes;
                                // Moves the start to the previous schedule's end plus the median
                                // stop time recorded for this part and process pair, and keeps the
                                // duration. Example: previous end 10:00, median 15 gives a start
                                // of 10:15.
                                info.ProcessStart = aggPauseInfo.ProcessEnd.AddMinutes(processStop.StopTimeMedian);
                                info.ProcessEnd = info.ProcessStart.AddMinutes(time);
                            }

                            // Dwhプロセス終了時間計算
                            double processTimeInfo = SearchProcessTime(info, mcId);
                            if (processTimeInfo > 0)
                            {
                                // A positive median of past run times replaces the duration. Zero
                                // means no history, and the current duration stays.
                                info.ProcessEnd = info.ProcessStart.AddMinutes(processTimeInfo);
                            }
                        }
                    }
                    McIdSchedulePair[key].Add(info);
                    befoIsToDay = isToDay;
                    befoInfo = info;
                }
                // Runs after the adjustments, which can still leave empty spans or overlaps.
                ValidateScheduleList(McIdSchedulePair[key]);
            }
            // Same-work-process machines skip the loop above with an empty list and get their
            // schedules from the database data here instead.
            foreach ((McIdInfo key, List<ScheduleInfo> schedules) in McIdSchedulePair)
            {
                if (_allMcs.Value.FirstOrDefault(x => x.McId == key.McId).SameWorkProcessMc.Not())
                {
                    continue;
                }
                schedules.AddRange(dbData.CalcSchedule(key.McId));
            }
            // Must run after all lists are built, since it replaces each list with the model-split
            // slots.
            ValidateForModel();
        }

        /// <summary>
        /// Validates for model.
        /// </summary>
        private void ValidateForModel()
        {
            foreach (McIdInfo mcId in McIdSchedulePair.Keys.ToList())
            {
                List<ScheduleInfo> schedules = McIdSchedulePair[mcId];
                List<ScheduleInfo> newSchedules = new List<ScheduleInfo>();
                foreach (ScheduleInfo schedule in schedules)
                {
                    List<ScheduleInfo> calcList = ValidateScheduleFromModel(mcId.McId, schedule);
                    newSchedules.AddRange(calcList);
                }
                McIdSchedulePair[mcId] = newSchedules;
            }
        }

        /// <summary>
        /// Validates the schedule from model.
        /// </summary>
        /// <param name="mcId">The mc identifier.</param>
        /// <param name="schedule">The schedule.</param>
        /// <returns></returns>
        private List<ScheduleInfo> ValidateScheduleFromModel(string mcId, ScheduleInfo schedule)
        {
            McProcessModel model = _modelCollection.GetModel(mcId, schedule.PartsNo, schedule.ProcessName);
            if (model == null)
            {
                // Without a model the schedule is kept whole, unsplit.
                schedule.IsProcessEnd = true;
                return new List<ScheduleInfo>() { schedule };
            }

            List<ScheduleInfo> newList = new List<ScheduleInfo>();
            List<McProcessModelInfo> infos = model.Items.OrderBy(x => x.ExecOrder).ToList();
            double items = infos.Sum(x => x.GetTargetTime());
            // Minutes per target-time unit, so each model step is scaled to fill the scheduled
            // span. Example: a 120-minute schedule over steps with target times 10, 20 and 30
            // gives 2, so the steps take 20, 40 and 60 minutes.
            double timeParam = schedule.ProcessEnd.Subtract(schedule.ProcessStart).TotalMinutes / items;
            bool befoIsPause = false;
            foreach (McProcessModelInfo info in infos)
            {
                if (newList.Count == 0)
                {
                    ScheduleInfo s = new ScheduleInfo
                    {
                        ProcessStart = schedule.ProcessStart,
                        ProcessEnd = schedule.ProcessStart.AddMinutes(info.GetTargetTime() * timeParam),
                        ScheduleOperation = info.IsPauseData ? OperationType.Pause : OperationType.Create,
                        PartsNo = schedule.PartsNo,
                        ProcessName = schedule.ProcessName
                    };
                    newList.Add(s);
                }
                else
                {
                    ScheduleInfo lastSchedule = newList.Last();
                    // A step of the same kind as the one before is merged into the last slot, so
                    // the result alternates between run and pause slots.
                    if (befoIsPause != info.IsPauseData)
                    {
                        ScheduleInfo info2 = new ScheduleInfo
                        {
                            ProcessStart = lastSchedule.ProcessEnd,
                            ProcessEnd = lastSchedule.ProcessEnd.AddMinutes(info.GetTargetTime() * timeParam),
                            ScheduleOperation = info.IsPauseData ? OperationType.Pause : OperationType.Create,
                            PartsNo = schedule.PartsNo,
                            ProcessName = schedule.ProcessName,
                            PauseComment = info.IsPauseData ? info.PauseFactor : ""
                        };
                        newList.Add(info2);
                    }
                    else
                    {
                        lastSchedule.ProcessEnd = lastSchedule.ProcessEnd.AddMinutes(info.GetTargetTime() * timeParam);
                    }
                }
                befoIsPause = info.IsPauseData;
            }
            // Only the last slot of a schedule is marked as the process end; a schedule with no
            // model keeps its single slot and is marked the same way.
            newList.Last().IsProcessEnd = true;
            return newList;
        }

        /// <summary>
        /// Schedules is to day.
        /// </summary>
        /// <param name="info">The information.</param>
        /// <returns></returns>
        private bool ScheduleIsToDay(ScheduleInfo info)
        {
            // Both ends are inclusive, and only the start time is tested.
            return info.ProcessStart >= CalcDateMin && info.ProcessStart <= CalcDateMax;
        }

        /// <summary>
        /// Set the calcuration date.
        /// </summary>
        private void SetCalcDate()
        {
            // The day window runs from 08:00 today to 07:59 tomorrow, so schedules that start
            // after midnight but before 08:00 still count as today.
            CalcDateMin = DateTime.Now.Date.AddHours(8);
            CalcDateMax = DateTime.Now.Date.AddDays(1).AddHours(7).AddMinutes(59);
        }

        /// <summary>
        /// Searches the process stop.
        /// </summary>
        /// <param name="befoInfo">The befo information.</param>
        /// <param name="curInfo">The current information.</param>
        /// <param name="mcId">The mc identifier.</param>
        /// <returns></returns>
        private AggregateProcessStop SearchProcessStop(ScheduleInfo befoInfo, ScheduleInfo curInfo, string mcId)
        {
            if (ScheduleDbData.AggProcessStops.TryGetValue(mcId, out List<AggregateProcessStop> value))
            {
                foreach (AggregateProcessStop aggProcessStop in value)
                {
                    if (aggProcessStop.PrevWorkPartsNo.EqualsPartsNum(befoInfo.PartsNo) &&
                        aggProcessStop.NextWorkPartsNo.EqualsPartsNum(curInfo.PartsNo) &&
                        aggProcessStop.PrevProcessName.EqualsIgnoreCase(befoInfo.ProcessName) &&
                        aggProcessStop.NextProcessName.EqualsIgnoreCase(curInfo.ProcessName)
                     )
                    {
                        return aggProcessStop;
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Searches the process time.
        /// </summary>
        /// <param name="curInfo">The current information.</param>
        /// <param name="mcId">The mc identifier.</param>
        /// <returns></returns>
        private double SearchProcessTime(ScheduleInfo curInfo, string mcId)
        {
            if (ScheduleDbData.ProcessEndData.ContainsKey(mcId).Not())
            {
                return 0.0;
            }
            var calTime = ScheduleDbData.ProcessEndData[mcId].Where(x => x.WorkPartsNo.EqualsPartsNum(curInfo.PartsNo) && x.ProcessName.EqualsIgnoreCase(curInfo.ProcessName)).Select(x => (x.EndDate - x.StartDate).TotalMinutes).ToList();
            return calTime.Median();
        }

        /// <summary>
        /// Validates the schedule list.
        /// </summary>
        /// <param name="list">The list.</param>
        private void ValidateScheduleList(List<ScheduleInfo> list)
        {
            // Iterates over a copy because entries are removed from the original list.
            List<ScheduleInfo> curList = list.ToList();
            ScheduleInfo befoInfo = null;
            for (int i = 0; i < curList.Count; i++)
            {
                ScheduleInfo curInfo = curList[i];
                // Drops schedules whose end does not come after their start.
                if (curInfo.ProcessStart >= curInfo.ProcessEnd)
                {
                    list.Remove(curInfo);
                    Program.AddLog(this.Method(), $"Remove Start={curInfo.ProcessStart} End={curInfo.ProcessEnd}");
                    continue;
                }
                if (befoInfo == null)
                {
                    befoInfo = curInfo;
                    continue;
                }
                // Drops a schedule that starts before the last kept one ends. The comparison is
                // always made against the last kept schedule, not the one just dropped.
                if (befoInfo.ProcessEnd > curInfo.ProcessStart)
                {
                    list.Remove(curInfo);
                    Program.AddLog(this.Method(), $"Remove BefoEnd={befoInfo.ProcessEnd} CurStart={curInfo.ProcessStart}");
                }
                else
                {
                    befoInfo = curInfo;
                }
            }
        }

        /// <summary>
        /// Creates the process model collection for the mc ids.
        /// </summary>
        /// <param name="mcIds">The mc ids.</param>
        /// <returns></returns>
        internal static McProcessModelCollection CreateModelCollection(List<string> mcIds)
        {
            return new McProcessModelCollection(ServiceFunc.GetMcProcessModelInfos(new SearchMcProcessModelInfoArgs()
            {
                McIds = mcIds
            }));
        }
    }
}
