/*
 * Keeps the state behind a welding-robot abnormality andon dashboard and turns server detection
 * results into per-day warning data for graphs. RefreshMcs loads the machines of targetMajorType.
 * RefreshDetConfig then loads the expectation list and the enabled detection configs. SearchData
 * fetches each selected machine's records, and the Calc methods aggregate those records by trend
 * type and by day. ShowForm pairs one instance with an AndonForm and copies Config back to the
 * plugin configuration when the form closes. CanAutoUpdate decides when periodic re-searching may
 * run.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.ViewerPluginBase;
using EvlaTix.WelderAbnormalAndonPlugin.Forms;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.WelderAbnormalAndonPlugin.Dashboards {
  class AndonSeq {
    /// <summary>
    /// Only machines of this major type are kept in AllMcList by RefreshMcs.
    /// </summary>
    readonly MachineMajorType targetMajorType = MachineMajorType.溶接ロボット;
    public DashboardConfig Config { get; set; } = new DashboardConfig();

    public double DetConfigRefreshHourSpan = 1; //定期的に設定情報を更新する　時間間隔
    public double DataAutoUpdateHourSpan = 1; //定期的にデータを更新する　時間間隔

    //この機械情報リストから選択を行って機械リストを変更する
    List<MachineInfo> AllMcList { get; set; } = new List<MachineInfo>();
    /// <summary>
    /// Keyed by McId and replaced as a whole by SearchData; each list is sorted by ProcessEndDate
    /// ascending.
    /// </summary>
    Dictionary<string, List<WelderAbnormalDetData>> AbnormalDataList { get; set; } = new Dictionary<string, List<WelderAbnormalDetData>>();
    public Dictionary<CutResultTrendType, DashboardGraphData> DashboardGraphData { get; private set; } = new Dictionary<CutResultTrendType, DashboardGraphData>();
    //machineIdごと
    public Dictionary<string, DashboardGraphData> McListGraphData { get; private set; } = new Dictionary<string, DashboardGraphData>();
    public MachineInfo CurrentMcInfo { get; set; } = new MachineInfo();
    // AbnormalExpInfoを直接DBから取得しにいく都合上、AbnormalExpInfoを更新するまで　設定情報更新を行わない
    public List<WelderAbnormalDetExpInfo> AbnormalExpList { get; set; }
    /// <summary>
    /// Starts at DateTime.MinValue, so the first RefreshDetConfig call always passes the
    /// elapsed-time check.
    /// </summary>
    public DateTime DetConfigRefreshDate { get; set; }
    //device.McIdごと
    List<WelderAbnormalPreDetConfig> AllDetConfigs { get; set; }
    /// <summary>
    /// Read by CanAutoUpdate to measure the time since the last successful search.
    /// </summary>
    internal DateTime DataSearchDate { get; set; }

    /// <summary>
    /// Selected ids with no machine in AllMcList are dropped. The result follows CompareMachineInfo
    /// order, which ToNextMc uses for stepping.
    /// </summary>
    public List<MachineInfo> GetSelectedMcInfos() {
      var ids = Config.McIds;
      if (ids.IsNullOrEmpty()) return new List<MachineInfo>();

      var result = AllMcList.Where(x => ids.Contains(x.McId)).ToList();
      result.Sort(MachineInfo.CompareMachineInfo);
      return result;
    }

    /// <summary>
    /// Only the three listed trend types have a display name; any other value throws.
    /// </summary>
    public static string GetTrendValueName(CutResultTrendType type) {
      switch (type) {
        case CutResultTrendType.BasePowerTrqWave: return ResStr(1);
        case CutResultTrendType.BasePowerWaveShape: return ResStr(2);
        case CutResultTrendType.BasePowerAve: return ResStr(3);
        default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
      }
    }

    /// <summary>
    /// Does nothing while AllMcList is empty, so RefreshMcs must run first.
    /// </summary>
    public void RefreshDetConfig(bool forceRefreshDetConfig = false) {
      var ids =
          AllMcList.Select(x => x.McId).ToList();
      if (ids.IsNullOrEmpty()) return;
      // Skips reloading within DetConfigRefreshHourSpan hours unless forced; e.g. refreshed at
      // 10:00 and called at 10:40 gives 0.67 ≤ 1, so it returns.
      if ((DateTime.Now - DetConfigRefreshDate).TotalHours <= DetConfigRefreshHourSpan && forceRefreshDetConfig.Not()) return;
      RefreshExpList();
      var allMcPreConfigs = Program.Viewer.Service.GetWelderAbnormalPreDetConfigs(new GetWelderAbnormalPreDetConfigsArgs {
        McIds = ids
      });
      // Only configs with detection enabled are kept, so machines without one are not offered by
      // SelectMcs.
      AllDetConfigs = allMcPreConfigs.Where(x => x.AbnormalDetEnabled).ToList();
      DetConfigRefreshDate = DateTime.Now;
    }

    public void RefreshExpList() {
      AbnormalExpList = Program.Viewer.Service.GetWelderAbnormalDetExpInfoList();
    }

    public void RefreshMcs() {
      var allMcInfos = Program.Viewer.GetMachineInfosAndRefresh();
      AllMcList = allMcInfos.Where(x => x.MajorType.Equals(targetMajorType)).ToMachineInfos();
      // 消滅した機械を選択リストから省く
      if (Config.McIds.Any()) {
        // Keeps the selection order while removing ids whose machine no longer exists.
        Config.McIds = Config.McIds.Where(x => AllMcList.Any(y => y.McId.Equals(x))).ToList();
      }
    }

    /// <summary>
    /// True only while SearchData runs; the finally block clears it even when a search call throws.
    /// </summary>
    bool DoSearch { get; set; }
    public bool CanGraphDraw { get; private set; }
    public void SearchData() {
      DoSearch = true;
      try {
        // Results are built in a new dictionary and assigned only after every machine succeeds, so
        // a failure leaves the previous data in place.
        var smResult = new Dictionary<string, List<WelderAbnormalDetData>>();
        foreach (var mcId in Config.McIds) {
          var args = new SearchWelderAbnormalDetDataArgs {
            McId = mcId,
            StartDate = Config.StartDate,
            EndDate = Config.EndDate,
          };
          var smData = Program.Viewer.Service.SearchWelderAbnormalDetData(args);
          smData.Sort((x, y) => x.ProcessEndDate.CompareTo(y.ProcessEndDate));
          smResult[mcId] = smData;
        }
        AbnormalDataList = smResult;
        // Stays false until the first complete search, which blocks CanAutoUpdate before then.
        CanGraphDraw = true;

        DataSearchDate = DateTime.Now;
      } finally {
        DoSearch = false;
      }
    }

    public bool SelectMcs(System.Windows.Forms.Form owner) {
      try {
        // Offers only machines that have an enabled config and preselects the current selection;
        // AllDetConfigs must already be loaded.
        var selects = AllMcList.Where(x =>
            AllDetConfigs.Any(y => y.McId.Equals(x.McId))).ToList()
          .SelectItems(owner, GetSelectedMcInfos(), false);
        // An empty selection leaves Config.McIds unchanged.
        if (selects.Count <= 0) return false;
        Config.McIds = selects.Select(x => x.McId).ToList();
        return true;
      } catch (Exception e) {
        Program.SetErr(e);
        return false;
      }
    }

    /// <summary>
    /// 設定ファイルの変更を行う
    /// </summary>
    public bool ShowAndonConfigFrm(System.Windows.Forms.Form owner) {
      var mcs = GetSelectedMcInfos();
      if (mcs.Count <= 0) {
        Ralvero.Common.UI.MsgBox.Show(ResStr(4));
        return false;
      }


      // A forced reload makes the form start from the server's current settings.
      Skin.Progress(ResStr(5), () => {
        RefreshDetConfig(true);
      });

      var form = new AndonConfigForm();
      form.McInfoList = mcs;
      var srcConfig = AllDetConfigs.Where(x => mcs.Any(y => y.McId.Equals(x.McId))).ToList();
      // The form edits copies, so AllDetConfigs is untouched unless the dialog is accepted and
      // saved.
      form.ConfigList = srcConfig.Select(x => {
        var temp = new WelderAbnormalPreDetConfig();
        temp.CopyFrom(x);
        return temp;
      }).ToList();
      // If the dialog is not accepted, nothing is sent to the server.
      if (form.ShowDialogAndDispose(owner).IsNotOk()) return false;

      var editedConfigs = form.ConfigList;

      // Saves the edited configs and then reloads them, so AllDetConfigs reflects what was stored.
      Skin.Progress(ResStr(6), () => {
        Program.Viewer.Service.UpdateWelderAbnormalAndonConfigs(editedConfigs);
        RefreshDetConfig(true);
      });
      return true;
    }

    public static void ShowForm() {
      var seq = new AndonSeq();
      var form = new AndonForm();
      seq.Config.CopyFrom(ViewerPlugin.Config.DashboardConfig);
      form.Seq = seq;
      // Closing the form writes this instance's Config back to the plugin's dashboard
      // configuration.
      form.Closed += seq.FrmOnClosed;
      Program.Viewer.AddChildForm(form);
    }

    void FrmOnClosed(object sender, EventArgs e) {
      ViewerPlugin.Config.DashboardConfig.CopyFrom(Config);
    }

    /// <summary>
    /// Builds one warning per day for each selected machine, using a single trend type; requires
    /// SearchData to have run for the same McIds.
    /// </summary>
    public void CalcMcListGraphData(CutResultTrendType trendType) {
      var mcInfos = GetSelectedMcInfos();
      var d = new Dictionary<string, DashboardGraphData>();

      foreach (var mc in mcInfos) {
        var mcId = mc.McId;
        var g = new DashboardGraphData();
        g.McInfo = mc;
        var graphData = new Dictionary<DateTime, List<WelderAbnormalLvType>>();
        // Every date in Config.DateList gets an entry, so days without records still produce a
        // warning from an empty list.
        graphData.Initialize(Config.DateList, _ => new List<WelderAbnormalLvType>());
        // Each record's ProcessEndDate.Date must be a key of Config.DateList.
        foreach (var data in AbnormalDataList[mcId]) {
          // 日付ごとの値
          graphData[data.ProcessEndDate.Date].Add(data.AbnormalLv[trendType]);
        }
        // Each selected machine needs an enabled config, otherwise First throws.
        var detConfig = AllDetConfigs.First(x => x.McId.Equals(mcId));
        foreach (var (date, observedVal) in graphData) {
          var warning = WelderAbnormalWarningTypeMixin.CalcWarningType(trendType, detConfig, observedVal);
          g.WarningList.Add(date.ToDblForTChart(), warning);
        }
        d.Add(mcId, g);
      }
      McListGraphData = d;
    }

    /// <summary>
    /// Builds graph data for Config.CurrentMcId for every trend type in AbnormalLvTypes, with
    /// points split by warning level and by newest day.
    /// </summary>
    public void CalcDashboardGraphData() {
      var graphCoreDict = new Dictionary<CutResultTrendType, DashboardGraphData>();
      graphCoreDict.Initialize(WelderAbnormalDetData.AbnormalLvTypes, x => new DashboardGraphData {
        GraphValueType = Config.GraphValueTypes[x]
      });

      var mcDataList = AbnormalDataList[Config.CurrentMcId];
      // The newest day is the latest ProcessEndDate among the records, or Config.EndDate's date
      // when there are none.
      var lastDate = mcDataList.MaxOrDefault(x => x.ProcessEndDate, Config.EndDate).Date;

      var graphData = new Dictionary<CutResultTrendType, Dictionary<DateTime, List<WelderAbnormalLvType>>>();
      graphData.Initialize(WelderAbnormalDetData.AbnormalLvTypes, e => {
        var d = new Dictionary<DateTime, List<WelderAbnormalLvType>>();
        d.Initialize(Config.DateList, _ => new List<WelderAbnormalLvType>());
        return d;
      });

      // 値計算
      foreach (var data in mcDataList) {
        // Records from that newest day go into NewestLvValues and all others into LvValues, so the
        // newest points can be drawn separately.
        var isNewest = lastDate == data.ProcessEndDate.Date;
        foreach (var trendType in WelderAbnormalDetData.AbnormalLvTypes) {
          var values = graphCoreDict[trendType];

          var warningType = data.AbnormalLv[trendType];
          // 対象の値
          var x = WelderAbnormalDetDataMixin.GetXValue(data, trendType, Config);
          var y = WelderAbnormalDetDataMixin.GetYValue(data, trendType, Config);

          // 最新値だった場合は、最新値のグラフに加える
          var g = isNewest ? values.NewestLvValues : values.LvValues;
          g[warningType].XValues.Add(x);
          g[warningType].YValues.Add(y);
          // データを元にして部品リストを作る
          g[warningType].ValueInfoList.Add(new GraphValueInfo(
            data.ProcessStartDate.DateTime, data.ProcessEndDate.DateTime, data.PartsName) {
            XValue = x, YValue = y, AbnormalLv = warningType
          });


          // WarningListに入れる値を計算する
          graphData[trendType][data.ProcessEndDate.Date].Add(warningType);
        }
      }

      // グラフ01 と 02のデータ登録
      var mcInfo =
          AllMcList.FirstOrDefault(x => x.McId.Equals(Config.CurrentMcId));

      // Falls back to a default config when the machine has no enabled one.
      var detConfig = AllDetConfigs.FirstOrDefault(x => x.McId.Equals(Config.CurrentMcId), new WelderAbnormalPreDetConfig());

      // Set to yesterday's date; NewestWarningType is taken from that day's entry and stays unset
      // when yesterday is not in Config.DateList.
      var defLvExpInfo = DateTime.Now.AddDays(-1).Date;
      var expInfo = AbnormalExpList.FirstOrDefault(x => x.Id.Equals(detConfig.AbnormalDetExpId), new WelderAbnormalDetExpInfo());
      var expCoeffs = detConfig.AbnormalCoeffDict();

      foreach (var (key, graphDataCore) in graphCoreDict) {
        var trendData = graphData[key];
        graphDataCore.DayList = trendData.Keys.ToList();
        graphDataCore.McInfo = mcInfo;

        // 異常差指標グラフの計算
        var expParam = expCoeffs[key];
        var lv1Coeff = expParam[WelderAbnormalLvType.Lv1];
        // Grid-line range for the abnormal-difference graph, derived from the Lv1 coefficient.
        var rangeP = GetAbnormalDifRange(key, expInfo, lv1Coeff);
        var min = rangeP.min;
        var max = rangeP.max;
        graphDataCore.AbnormalDifMin = min;
        graphDataCore.AbnormalDifMax = max;

        foreach (var (date, e) in trendData) {
          var warning = WelderAbnormalWarningTypeMixin.CalcWarningType(key, detConfig, e);
          graphDataCore.WarningList.Add(date.ToDblForTChart(), warning);

          // 最新の日付だったら、その日の最悪の値を入れる
          if (date == defLvExpInfo) {
            graphDataCore.NewestWarningType = warning;
          }
        }
      }



      CurrentMcInfo = mcInfo;
      DashboardGraphData = graphCoreDict;
    }

    /// <summary>
    /// 異常差指標のLV1の恒数を指標としてグリッドラインの表記位置を算出する
    /// </summary>
    public static (double min, double max) GetAbnormalDifRange(CutResultTrendType type, WelderAbnormalDetExpInfo expInfo, double lv1Coeff) {
      var mu = expInfo.ParamsMu()[type];
      var sigma = expInfo.ParamsSigma()[type];
      // The two wave trend types get a symmetric band mu ± lv1Coeff·sigma; e.g. mu 10, sigma 2 and
      // coefficient 3 give (4, 16).
      switch (type) {
        case CutResultTrendType.BasePowerTrqWave:
        case CutResultTrendType.BasePowerWaveShape:
          var min = mu - lv1Coeff * sigma;
          var max = mu + lv1Coeff * sigma;
          return (min, max);
      }

      // Other types have only an upper limit; the lower bound is double.MinValue.
      return (double.MinValue, mu + lv1Coeff * sigma);
    }

    /// <summary>
    /// Moves cyclically through GetSelectedMcInfos, returning false when there is no selection or
    /// the machine would not change.
    /// </summary>
    public bool ToNextMc(bool toNext) {
      var oldMc = Config.CurrentMcId;
      var mcs = GetSelectedMcInfos();
      if (mcs.Count <= 0) return false;
      // Gives -1 when the current id is not in the list, so next lands on index 0 and previous
      // wraps to the last index.
      var currentMcIndex = mcs.FindIndex(x => x.McId == Config.CurrentMcId);
      var nextIndex = toNext ? currentMcIndex + 1 : currentMcIndex - 1;
      if (nextIndex < 0) {
        // Going back from the first machine wraps to the last one.
        nextIndex = mcs.LastIndex();
      }
      if (mcs.ContainsIndex(nextIndex).Not()) {
        // Going past the end wraps to the first machine.
        nextIndex = 0;
      }
      var nextMcId = mcs[nextIndex].McId;
      // With a single selected machine this returns false.
      if (nextMcId == oldMc) return false;
      Config.CurrentMcId = nextMcId;
      return true;
    }

    /// <summary>
    /// Allows an update only when no search is running, one search has completed and more than
    /// DataAutoUpdateHourSpan hours have passed since it.
    /// </summary>
    public bool CanAutoUpdate() {
      if (DoSearch) {
        return false;
      }
      if (CanGraphDraw.Not()) {
        return false;
      }
      var currentDate = DateTime.Now;
      if ((currentDate - DataSearchDate).TotalHours <= DataAutoUpdateHourSpan) {
        return false;
      }

      return true;
    }

    /// <summary>
    /// Looks up localized text by this class name and number.
    /// </summary>
    static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get(nameof(AndonSeq), no);
    }
  }
}
