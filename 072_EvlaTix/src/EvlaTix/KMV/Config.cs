/*
 * Holds the viewer's saved settings and moves them between an INI file and a tree of child
 * configuration objects. The constructor creates every child. ReadInner and WriteInner pass the
 * INI to the steps built by the Flow property, in this order: General scalar values, property
 * entries, named child sections, the ConfigAndKeys table, the two tree-view filters and
 * OperationRate. Validate walks the same children, then checks sort columns for the search
 * conditions that Searchs lists by MessageType. Plugin settings go through ReadPlugin and
 * WritePlugin under a separate Plugin section, and Show opens the settings dialog bound to this
 * same instance.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Text;

using Ralvero.Common.Data;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMVL;
using EvlaTix.KMV.Configs;
using EvlaTix.KMV.LoadEqualizeFuncs;
using EvlaTix.KMV.HistoryDataSearches;
using Ralvero.Common.UI;
using CutPathGraphConfig = EvlaTix.KMLib.CutResults.CutPaths.CutPathGraphConfig;
using EvlaTix.KMLib.CutResults;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using ConfigBase = Ralvero.Common.Data.ConfigBase;
using EvlaTix.KMV.Welder3D;
using System.Drawing;
using EvlaTix.KMV.BackendWebLoadings;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;

namespace EvlaTix.KMV
{
    /// <summary>
    /// Root settings object: its children are exposed as properties so that the settings dialog and
    /// the viewer edit them in place, while their INI section and key names are fixed in Flow and
    /// ConfigAndKeys.
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class Config : SystemConfigBase, IViewerConfig
    {
        /// <summary>各種データファイル等を生成する</summary>
        public bool IsDebug { get; set; } = false;
        /// <summary>
        /// Stored in the General section under the key DetailLog, and false when the key is absent.
        /// </summary>
        public bool DetailLog { get; set; } = false;

        /// <summary>ウィンドウ識別用
        /// メニューフォームからの各画面起動時に識別用として付与してマルチウィンドウでの筐体切り替えに使用する</summary>
        public string ViewerId { get; set; }

        /// <summary>
        /// Created in the constructor and handled first, under the App section, in the second read
        /// and write steps. UserMailAddress and Validate dereference it without a null check, so it
        /// must stay non-null.
        /// </summary>
        public AppConfig App { get; set; }
        /// <summary>
        /// The explicit interface member returns the same instance as App, so changes made through
        /// either view are shared.
        /// </summary>
        IViewerAppConfig IViewerConfig.App => App;

        /// <summary>
        /// Returns the CutPathGraph instance under a second name, so both names refer to the one
        /// object created in the constructor.
        /// </summary>
        public CutPathGraphConfig CutPathGraphConfig => CutPathGraph;

        /// <summary>
        /// Read and written in its own LoadEqualize section, right after App.
        /// </summary>
        public LoadEqualizeConfig LoadEqualize { get; set; }

        /// <summary>
        /// Read and written in its own Cache section, after LoadEqualize.
        /// </summary>
        public CacheConfig Cache { get; set; }


        /// <summary>前回選択した筐体リストIDのリスト
        /// 0:生産グラフ,1:作業時間比率一覧 で共有</summary>
        public List<string> PrevMcList { get; set; }

        /// <summary>カットパスグラフ設定</summary>
        public CutPathGraphConfig CutPathGraph { get; }
        /// <summary>時間分析設定</summary>
        public TimeStudyConfig TimeStudy { get; set; }
        /// <summary>切削条件検索条件</summary>
        public SearchConfig Search { get; set; }
        /// <summary>切削条件一覧表示項目</summary>
        public CuttingConditionColumnConfig CuttingConditionColumn { get; set; }
        /// <summary>各集計項目の検索条件</summary>
        public AggregateSearchCondition AggregateSearch { get; }
        /// <summary>コントローラ、NCアラーム検索条件</summary>
        public AlarmSearchCondition AlarmSearch { get; }
        /// <summary>NC切削条件検索条件</summary>
        public CuttingConditionSearchCondition CuttingConditionSearch { get; }
        /// <summary>NC切削条件検索条件＞最新条件取得用</summary>
        public CuttingConditionSearchCondition LatestCuttingConditionSearch { get; }
        /// <summary>溶接条件検索条件</summary>
        public WeldingConditionSearchCondition WeldingConditionSearch { get; }
        /// <summary>溶接条件検索条件＞最新条件取得用</summary>
        public WeldingConditionSearchCondition LatestWeldingConditionSearch { get; }
        /// <summary>切削チップ交換</summary>
        public CuttingChipsChangeSearchCondition CuttingChipsChangeSearch { get; }
        /// <summary>電源ON、OFF検索条件</summary>
        public MeasStartEndSearchCondition McPowerOnOffSearch { get; }
        /// <summary>測定開始終了のみ検索条件</summary>
        public MeasStartEndSearchCondition MeasStartEndSearch { get; }
        /// <summary>プロセス終了検索条件</summary>
        public ProcessEndSearchCondition ProcessEndSearch { get; }
        /// <summary>プロセス中断・再開</summary>
        public ProcessPauseSearchCondition ProcessPauseSearch { get; }
        /// <summary>生産量</summary>
        public ProductionVolumeSearchCondition ProductionVolumeSearch { get; } = new ProductionVolumeSearchCondition();
        /// <summary>プロセス開始</summary>
        public ProcessStartSearchCondition ProcessStartSearch { get; } = new ProcessStartSearchCondition();
        /// <summary>プロセス中断</summary>
        public ProcessStopSearchCondition ProcessStopSearch { get; } = new ProcessStopSearchCondition();
        /// <summary>AIアラーム</summary>
        public AiAlarmSearchCondition AiAlarmSearch { get; } = new AiAlarmSearchCondition();


        /// <summary>
        /// Stored through ConfigAndKeys in the ColumnVisibilityConfig section under the key Column.
        /// </summary>
        public ColumnVisibilityConfig ColumnVisibilityConfig { get; set; }

        /// <summary>
        /// Read and written in the General section as one list value; a missing key yields an empty
        /// list.
        /// </summary>
        public List<string> McListClmVisibleList { get; set; } = new List<string>();

        /// <summary>[CutResult]切削加工機器グラフ,[Load]負荷強度条件データ読み込み/[FFT]周波数変換データ読み込み 設定</summary>
        public CutResultGraphLoadConfig CutResultGraphLoadConfig { get; set; }
        /// <summary>
        /// Shares the CutResultGraph section with CutResultGraphLoadConfig and HighSamplingGraph;
        /// the keys Load, FFT and HighSampling keep the three apart.
        /// </summary>
        public CutResultGraphFftConfig CutResultGraphFftConfig { get; set; }
        /// <summary>[HighSampling]負荷波形グラフ 設定</summary>
        public HighSamplingGraphConfig HighSamplingGraph { get; set; } = new HighSamplingGraphConfig();

        /// <summary>負荷等化結果データ読み込み 設定</summary>
        public LoadResultConfig LoadResultConfig { get; set; }


        /// <summary>選択可能筐体リスト選択フィルター</summary>
        public CheckedTreeViewFilterConfig McSelectFilter { get; set; } = new CheckedTreeViewFilterConfig();

        /// <summary>画像</summary>
        public PhotoSearchCondition PhotoSearch { get; } = new PhotoSearchCondition();
        /// <summary>画像判定</summary>
        public ImageJudgeSearchCondition ImageJudgeSearch { get; } = new ImageJudgeSearchCondition();

        /// <summary>稼働時間比率レポートメニュー検索条件</summary>
        public RunningTimeRateReportSearchConfig RunningTimeRateReportSearchConfig { get; set; }

        /// <summary>工具リストメニュー検索条件</summary>
        public ToolingListSearchCondition ToolingListSearch { get; } = new ToolingListSearchCondition();
        /// <summary>切削条件(匿名旋盤用)メニュー検索条件</summary>
        public AnonymousCuttingConditionSearchCondition AnonymousCuttingConditionSearch { get; } = new AnonymousCuttingConditionSearchCondition();

        /// <summary>
        /// Get-only, so it is created in the constructor. It has its own Welder3DConfig section,
        /// which is read and written after RunningTimeRateReportSearchConfig rather than through
        /// ConfigAndKeys.
        /// </summary>
        public Welder3DConfig Welder3DConfig { get; }

        /// <summary>HOB加工観測データメニュー検索条件</summary>
        public HobSearchCondition HobSearch { get; } = new HobSearchCondition();

        /// <summary>工程記録メニュー検索条件</summary>
        public ProcessRecordSearchCondition ProcessRecordSearch { get; } = new ProcessRecordSearchCondition();

        /// <summary>機体状態推移メニュー検索条件</summary>
        public McIndicatorDataSearchCondition McIndicatorDataSearch { get; } = new McIndicatorDataSearchCondition();

        /// <summary>
        /// Stored through a property-expression entry in Flow, with an empty string as its default.
        /// </summary>
        public string ServerStatusUrl { get; set; } = "";

        /// <summary>システム稼働状況ページFatestフラグ設定</summary>
        public bool DeveloperDebug { get; set; }

        /// <summary>
        /// Reads straight through to App and keeps no value of its own, so it reflects whatever App
        /// currently holds.
        /// </summary>
        public string UserMailAddress => App.UserMailAddress;

        public bool FatestUpdateCheckEnabled { get; set; }
        /// <summary>
        /// Read from General with a default of true, so a file without this key counts as a first
        /// boot.
        /// </summary>
        public bool IsFirstBoot { get; set; }
        /// <summary>
        /// Stored through a property-expression entry in Flow, with false as its default.
        /// </summary>
        public bool CanShowFirstMessage { get; set; } = false;

        /// <summary>最後に確認したBBS記事投稿日</summary>
        public DateTimeOffset LastBbsPostDate { get; set; }

        /// <summary>
        /// Get-only and created by its initializer. Its AppValues section is one of the two names
        /// returned by MandatorySections.
        /// </summary>
        public AppValuesConfig AppValues { get; } = new();
        /// <summary>利用規約に同意した日時</summary>
        public DateTimeOffset TermsAgreementDate { get; set; } = new DateTimeOffset();

        /// <summary>筐体詳細設定でデフォルト値設定を無効化するかどうか</summary>
        public bool DisableMcDefaultFilter { get; set; } = false;

        /// <summary>測定波形データ取得処理に関する設定をまとめたもの</summary>
        public BackendWebLoadingConfig BackendWebLoading { get; } = new();

        /// <summary>
        /// Stored through ConfigAndKeys in the FavoriteAppConfig section with an empty key.
        /// </summary>
        public FavoriteAppConfig FavoriteApp { get; set; } = new();

        /// <summary>エッジ選択</summary>
        public CheckedTreeViewFilterConfig EdgeDeviceSelectFilter { get; set; } = new();

        /// <summary>稼働率レポート機能設定</summary>
        public OperationRateConfig OperationRate { get; set; } = new();

        /// <summary>メニューの固定化に使用する</summary>
        public List<string> PinnedMenuIds { get; set; } = new();

        /// <summary>消耗品交換履歴検索設定</summary>
        public ConsumableChangeSearchCondition ConsumableChangeSearch { get; } = new ConsumableChangeSearchCondition();

        /// <summary>履歴メニューのグラフ軸レンジの自動算出・固定表示状態の記憶</summary>
        public GraphScaleConfigs HistoryGraphScales { get; } = new();

        /// <summary>グラフ種別ごとの外部提供データ（統計値）のバンド表示制御</summary>
        public TimeChartBandConfig TimeChartBand { get; } = new();

        /// <summary>クレーン設備点検設定</summary>
        public CraneInspectionSearchCondition CraneInspectionSearch { get; } = new();

        /// <summary>カラーピッカーで追加された色のリスト</summary>
        public List<Color> CustomColors { get; set; } = new();

        /// <summary>
        /// Builds the complete child tree before anything is read, so the read, write and validate
        /// steps never meet a null child.
        /// </summary>
        public Config() : base()
        {
            // The get-only children in this block can be assigned only here or in an initializer.
            // All of them are in place before Clear runs at the end.
            this.App = new();
            this.LoadEqualize = new();
            this.Cache = new();
            this.PrevMcList = new();
            this.CutPathGraph = new();
            this.TimeStudy = new();
            this.Search = new();
            this.CuttingConditionColumn = new();
            this.AggregateSearch = new();
            this.AlarmSearch = new();
            this.CuttingConditionSearch = new();
            this.LatestCuttingConditionSearch = new();
            this.WeldingConditionSearch = new();
            this.LatestWeldingConditionSearch = new();
            // Both objects have the same type and are told apart by the MessageType passed in,
            // which matches their entries in Searchs.
            this.McPowerOnOffSearch = new(MessageType.McPowerOnOff);
            this.MeasStartEndSearch = new(MessageType.MeasStartEnd);
            this.ProcessEndSearch = new();
            this.ProcessPauseSearch = new();
            this.ColumnVisibilityConfig = new();
            this.CutResultGraphLoadConfig = new();
            this.CutResultGraphFftConfig = new();
            this.LoadResultConfig = new();
            this.RunningTimeRateReportSearchConfig = new();
            this.Welder3DConfig = new Welder3DConfig();

            this.CuttingChipsChangeSearch = new CuttingChipsChangeSearchCondition();

            Clear();
        }

        /// <summary>
        /// INI objects made through this override, including those in ReadPlugin and WritePlugin,
        /// are IniOnMemory instances over the given path using UTF-8 encoding.
        /// </summary>
        protected override IniBase CreateIni(string path) => new IniOnMemory(path) { Encoding = System.Text.Encoding.UTF8 };


        /// <summary>
        /// Builds a new IniFlow bound to this instance on every get, so each ReadInner or
        /// WriteInner call runs the step list registered below, in registration order.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var ret = new IniFlow<Config>(this);
                ret.AddRead(() =>
                {
                    var ini = ret.Ini;
                    // The first read step handles the scalar values of the General section. Unlike
                    // the later child-section step, it returns no success flag.
                    ini.Section = "General";

                    IsDebug = ini.GetValue<bool>("Debug", false);
                    DetailLog = ini.GetValue<bool>("DetailLog", false);

                    // A missing ViewerId gets a newly generated GUID string. The write step stores
                    // it back under the same key, so once saved, later reads return the same ID.
                    ViewerId = ini.GetValue("ViewerId", Guid.NewGuid().ToString());

                    // McCount bounds the per-index loop. With McCount 2 it reads ListId under
                    // subkeys Mc0 and Mc1, and a missing ListId becomes an empty string. The list
                    // is cleared first, so a repeated read replaces the entries instead of
                    // appending to them.
                    int mcCount = ini.GetValue<int>("McCount", 0);
                    PrevMcList.Clear();
                    for (int i = 0; i < mcCount; i++)
                    {
                        ini.SubKey = "Mc{0}".FormatStr(i);
                        PrevMcList.Add(ini.GetValue("ListId", ""));
                    }
                    // SubKey is reset so that the keys read after the loop are looked up without
                    // the last Mc subkey.
                    ini.SubKey = "";

                    DeveloperDebug = ini.GetValue("DeveloperDebug", false);

                    IsFirstBoot = ini.GetValue<bool>("IsFirstBoot", true);
                    // A missing LastBbsPostDate defaults to the current time minus 30.Day(),
                    // computed at the moment of reading.
                    LastBbsPostDate = ini.GetValue<DateTimeOffset>("LastBbsPostDate", (DateTimeOffset.Now - 30.Day()));

                    McListClmVisibleList = ini.GetValue<List<string>>("McListClmVisibleList", new List<string>());
                });
                ret.AddWrite(() =>
                {
                    var ini = ret.Ini;
                    // The write step mirrors the read step key for key, so a key added to one
                    // needs the same key in the other.
                    ini.Section = "General";

                    ini.SetValue("DetailLog", DetailLog);
                    ini.SetValue("Debug", IsDebug);

                    ini.SetValue("ViewerId", ViewerId);

                    // McCount is written from the current list length, which gives the read loop
                    // its bound; for a list of three, subkeys Mc0 to Mc2 are written.
                    ini.SetValue("McCount", PrevMcList.Count);
                    for (int i = 0; i < PrevMcList.Count; i++)
                    {
                        ini.SubKey = "Mc{0}".FormatStr(i);
                        ini.SetValue("ListId", PrevMcList[i]);
                    }
                    // Reset for the same reason as in the read step: the keys that follow must not
                    // land under the last Mc subkey.
                    ini.SubKey = "";

                    ini.SetValue("DeveloperDebug", DeveloperDebug);

                    ini.SetValue("IsFirstBoot", IsFirstBoot);
                    ini.SetValue("LastBbsPostDate", LastBbsPostDate);

                    ini.SetValue("McListClmVisibleList", McListClmVisibleList);

                });
                // Each Add entry pairs a property, named by expression, with its default value.
                // These entries cover the simple values that need no custom read or write code.
                ret.Add(x => x.TermsAgreementDate, new DateTimeOffset());

                ret.Add(x => x.ServerStatusUrl, "");
                ret.Add(x => x.CanShowFirstMessage, false);

                ret.Add(x => x.DisableMcDefaultFilter, false);

                ret.Add(x => x.PinnedMenuIds, new List<string>());

                ret.Add(x => x.CustomColors, new List<Color>());

                // The second read step loads the child objects section by section. It returns
                // false at the first child that fails, which leaves every later child in this step
                // unread.
                ret.AddRead(() =>
                {
                    var ini = ret.Ini;
                    ini.Section = "App";

                    if (!App.Read(ini)) { return false; }

                    ini.Section = "LoadEqualize";
                    if (!LoadEqualize.Read(ini)) { return false; }

                    ini.Section = "Cache";
                    if (!Cache.Read(ini)) return false;

                    ini.Section = "AppValues";
                    if (!AppValues.Read(ini)) { return false; }

                    ini.Section = "CutPathGraph";
                    if (!CutPathGraph.Read(ini)) { return false; }

                    // Each ConfigAndKeys entry is read with ReadChild under its own section and
                    // key, in list order.
                    foreach ((var section, var key, var config) in ConfigAndKeys)
                    {
                        ini.Section = section;
                        if (!config.ReadChild(ini, key)) { return false; }
                    }

                    ini.Section = "RunningTimeRateReportSearchConfig";
                    if (!RunningTimeRateReportSearchConfig.Read(ini)) { return false; }

                    ini.Section = "Welder3DConfig";
                    if(!Welder3DConfig.Read(ini)) { return false; }

                    return true;
                });
                // Write counterpart of the step above, with the same order and the same
                // stop-on-first-failure rule. ret.All is passed to every child's Write, so all
                // children receive the same all flag.
                ret.AddWrite(() =>
                {
                    var ini = ret.Ini;
                    var all = ret.All;

                    ini.Section = "App";
                    if (!App.Write(ini, all)) { return false; }

                    ini.Section = "LoadEqualize";
                    if (!LoadEqualize.Write(ini, all)) { return false; }

                    ini.Section = "Cache";
                    if (!Cache.Write(ini, all)) return false;

                    ini.Section = "AppValues";
                    if (!AppValues.Write(ini, all)) { return false; }

                    ini.Section = "CutPathGraph";
                    if (!CutPathGraph.Write(ini, all)) { return false; }

                    foreach ((var section, var key, var config) in ConfigAndKeys)
                    {
                        ini.Section = section;
                        if (!config.WriteChild(ini, all, key)) { return false; }
                    }

                    ini.Section = "RunningTimeRateReportSearchConfig";
                    if (!RunningTimeRateReportSearchConfig.Write(ini, all)) { return false; }

                    ini.Section = "Welder3DConfig";
                    if (!Welder3DConfig.Write(ini, all)) { return false; }

                    return true;
                });
                // McSelectFilter is registered with AddConfig under its own section.
                // EdgeDeviceSelectFilter below uses AddChildConfig with an empty key. Each filter
                // is followed by an action that sets its Use to true.
                ret.AddSection("McSelectFilter");
                ret.AddConfig(McSelectFilter);
                ret.AddAction(() =>
                {
                    McSelectFilter.Use = true; //この変数自体の要否は不明だがこれを定義しないと、ものによって読み込みの先頭を飛ばすことがあったため、やむなくダミーを配置
                });
                ret.AddSection("EdgeDeviceSelectFilter");
                ret.AddChildConfig(EdgeDeviceSelectFilter, "");
                ret.AddAction(() =>
                {
                    EdgeDeviceSelectFilter.Use = true; //この変数自体の要否は不明だがこれを定義しないと、ものによって読み込みの先頭を飛ばすことがあったため、やむなくダミーを配置
                });
                // OperationRate is registered last, in its own section.
                ret.AddSection("OperationRate");
                ret.AddConfig(OperationRate);

                return ret;
            }
        }
        /// <summary>
        /// Names the General and AppValues sections for the base class's handling of mandatory
        /// sections.
        /// </summary>
        protected override string[] MandatorySections => new string[] { "General", "AppValues" };
        protected override bool ReadInner(IniBase ini)
        {
            // JoinIni receives the app-data and executable paths before the flow runs, so whatever
            // it adds to ini is visible to every read step. WriteInner makes no such call.
            AnyClass.JoinIni(ini, Program.AppDataPath, Program.ExePath);

            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            // Writes through a newly built flow and passes the all flag on to Flow.Write.
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Table of section name, key and child config that the read step, the write step and
        /// Validate all use. It is rebuilt from the current property values on each access. A
        /// section may repeat, as CuttingCondition and CutResultGraph do, with the key telling the
        /// entries apart. The key strings, Serch included, are the names the children read and
        /// write under, so editing one changes where that value is looked up.
        /// </summary>
        private List<(string, string, ConfigBase)> ConfigAndKeys => new List<(string, string, ConfigBase)>()
        {
            ("CutPathGraph", "TimeStudy", TimeStudy ),
            ("CuttingCondition", "Serch", Search ),
            ("CuttingCondition", "Column", CuttingConditionColumn ),
            ("AggregateSearchConfig", "Search", AggregateSearch ),
            ("AlarmSearchConfig", "Search", AlarmSearch ),
            ("HistoryCuttingConditionSearchConfig", "Search", CuttingConditionSearch ),
            ("LatestCuttingConditionSearchConfig", "Search", LatestCuttingConditionSearch ),
            ("WeldingConditionSearch", "Search", WeldingConditionSearch ),
            ("LatestWeldingConditionSearch", "Search", LatestWeldingConditionSearch ),
            ("CuttingChipsChangeSearchConfig", "Search", CuttingChipsChangeSearch ),
            ("McPowerOnOffSearchConfig", "Search", McPowerOnOffSearch ),
            ("MeasStartEndSearchConfig", "Search", MeasStartEndSearch ),
            ("ProcessEndSearchConfig", "Search", ProcessEndSearch ),
            ("ProcessPauseSearchConfig", "Search", ProcessPauseSearch ),
            ("ColumnVisibilityConfig", "Column", ColumnVisibilityConfig ),
            ("CutResultGraph", "Load", CutResultGraphLoadConfig ),
            ("CutResultGraph", "FFT", CutResultGraphFftConfig ),
            ("CutResultGraph", "HighSampling", HighSamplingGraph ),
            ("LoadResultConfig", "", LoadResultConfig ),
            ("ProductionVolumeSearch", "Search", ProductionVolumeSearch ),
            ("ProcessStopSearch", "Search", ProcessStopSearch ),
            ("AiAlarmSearch", "Search", AiAlarmSearch ),
            ("ProcessStartSearch", "Search", ProcessStartSearch ),
            ("BackendWebLoading", "", BackendWebLoading),
            ("FavoriteAppConfig", "", FavoriteApp ),
            ("ToolingListSearch", "Search", ToolingListSearch),
            ("AnonymousCuttingConditionSearch", "Search", AnonymousCuttingConditionSearch),
            ("PhotoSearch", "Search", PhotoSearch),
            ("ImageJudgeSearch", "Search", ImageJudgeSearch),
            ("HobSearch", "Search", HobSearch),
            ("ProcessRecordSearch", "Search", ProcessRecordSearch),
            ("McIndicatorDataSearch", "Search", McIndicatorDataSearch),
            ("ConsumableChangeSearch", "Search", ConsumableChangeSearch),
            ("History", "GraphScales", HistoryGraphScales),
            ("TimeChart", "Band", TimeChartBand),
            ("CraneInspectionSearch", "Search", CraneInspectionSearch),
        };
        /// <summary>
        /// Opens the file at DefaultFilePath and reads each plugin's settings under the Plugin
        /// section, using the plugin's dictionary key as the child key. It returns false at the
        /// first failing plugin, and the using declaration disposes the INI when the method exits.
        /// </summary>
        public bool ReadPlugin()
        {
            using var ini = CreateIni(DefaultFilePath);
            ini.Section = "Plugin";
            foreach (var pair in Program.PluginMng.Configs)
            {
                if (!pair.Value.ReadChild(ini, pair.Key))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Mirror of ReadPlugin that always passes true as the all flag. On the first failing
        /// plugin it returns false, and the plugins after it are not written.
        /// </summary>
        public bool WritePlugin()
        {
            using var ini = CreateIni(DefaultFilePath);
            ini.Section = "Plugin";
            foreach (var pair in Program.PluginMng.Configs)
            {
                if (!pair.Value.WriteChild(ini, true, pair.Key))
                {
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// The target fix-up runs before App.WebApi.ValidateTarget and App.Validate, so both see
        /// the adjusted LastTarget. The rest of the children follow, and the sort-column checks
        /// come last.
        /// </summary>
        public override void Validate()
        {
            //開発者デバッグモードで動作してたらTargetは必ずRelease
            if (WebApiConfig.TargetIsOutOnly(DeveloperDebug))
            {
                App.LastTarget = ServerTarget.Release;
            }
            App.WebApi.ValidateTarget(DeveloperDebug);
            App.Validate();
            LoadEqualize.Validate();
            Cache.Validate();
            AppValues.Validate();
            CutPathGraph.Validate();
            foreach (var (_, _, config) in ConfigAndKeys)
            {
                config.Validate();
            }
            RunningTimeRateReportSearchConfig.Validate();
            McSelectFilter.Validate();
            EdgeDeviceSelectFilter.Validate();
            // Only conditions that implement ISortableCondition get a sort-column check, against
            // the column type derived from their MessageType; all other conditions are skipped.
            foreach ((var type, var config) in Searchs)
            {
                if (config is not ISortableCondition c)
                {
                    continue;
                }
                CommonColumns.ValidateSortColumn(c, type.ColumnsType());
            } 
        }
        /// <summary>
        /// Maps each MessageType to its search condition and is rebuilt on every access. The
        /// collection initializer throws if a MessageType appears twice, and children such as
        /// TimeStudy or Search are not in the map.
        /// </summary>
        public Dictionary<MessageType, ConfigBase> Searchs => new()
        {
            { MessageType.CuttingCondition, CuttingConditionSearch },
            { MessageType.CuttingConditionLatest, LatestCuttingConditionSearch },
            { MessageType.WeldingCondition, WeldingConditionSearch},
            { MessageType.WeldingConditionLatest, LatestWeldingConditionSearch },
            { MessageType.CuttingChipsChange, CuttingChipsChangeSearch },
            { MessageType.Aggregate, AggregateSearch },
            { MessageType.Alarm, AlarmSearch },
            { MessageType.McPowerOnOff, McPowerOnOffSearch },
            { MessageType.MeasStartEnd, MeasStartEndSearch },
            { MessageType.ProcessEnd, ProcessEndSearch },
            { MessageType.ProcessPause, ProcessPauseSearch },
            { MessageType.ProductionVolume, ProductionVolumeSearch },
            { MessageType.ProcessStop, ProcessStopSearch },
            { MessageType.AiAlarm, AiAlarmSearch },
            { MessageType.ProcessStart, ProcessStartSearch },
            { MessageType.ToolingList, ToolingListSearch },
            { MessageType.AnonymousCuttingCondition, AnonymousCuttingConditionSearch },
            { MessageType.Photo, PhotoSearch },
            { MessageType.Hob, HobSearch },
            { MessageType.ProcessRecord, ProcessRecordSearch },
            { MessageType.McIndicatorData, McIndicatorDataSearch },
            { MessageType.ConsumableChange, ConsumableChangeSearch },
            { MessageType.CraneInspection, CraneInspectionSearch },
            { MessageType.ImageJudge, ImageJudgeSearch },
        };

        /// <summary>
        /// Opens ConfigForm bound to this instance and returns true only when the dialog closes
        /// with OK. In that case it shows resource message 1 before redrawing the menu.
        /// </summary>
        public bool Show()
        {
            bool configIsUpdated = false;

            Skin.ExceptionMsg(() =>
            {
                var dlg = new Forms.ConfigForm
                {
                    Config = this
                };
                if (dlg.ShowDialogAndDispose() == System.Windows.Forms.DialogResult.OK)
                {
                    MsgBox.Show(ResStr(1));

                    configIsUpdated = true;
                    // The null-conditional call skips the redraw when no MenuForm is open as an
                    // MDI child.
                    Program.MainForm.GetMdiChild<Forms.MenuForm>()?.Draw();
                }
            });
            return configIsUpdated;
        }

        /// <summary>
        /// Calls App.ValidateAll only; no other child is validated here.
        /// </summary>
        public void ValidateAll()
        {
            this.App.ValidateAll();
        }


        /// <summary>
        /// Looks up string number no in the Config table of the program's resource strings.
        /// </summary>
        static string ResStr(int no) => Program.ResStr.Get("Config", no);
    }

}
