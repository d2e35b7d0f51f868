/*
 * Drives the automatic production load forecast screen: it keeps the chosen machines, the last
 * searched schedule and the grid and graph data the form draws. Search asks for a schedule CSV,
 * then on a background task collects scheduled quantities, cycle times, produced quantities,
 * monthly process times and vendor codes through the server sequence into fresh grid and graph
 * sources, and swaps them into the shared fields under a lock. Graph navigation (drill down, drill
 * up, month and graph-type changes) builds a new graph state, rebuilds the series from it and
 * redraws the form. Settings are copied in at construction and written back to the plugin
 * configuration only in Close.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast.Entities;
using EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ProductionSchedules;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
  internal class AutoForecastSeq
  {
    /// <summary>
    /// Lazy, so the viewer's machine list is read on first use rather than at construction.
    /// </summary>
    private readonly Lazy<List<MachineInfo>> _allMcs;
    /// <summary>
    /// Working copy of the plugin's forecast settings; edits reach ViewerPlugin.Config only when
    /// Close copies them back.
    /// </summary>
    private readonly AutoForecastConfig _config = new AutoForecastConfig();
    private readonly AutoForecastForm _form;
    /// <summary>
    /// Built once from the construction month; Search replaces _thisMonth but not this list, so
    /// month navigation stays bounded by the months around the construction date.
    /// </summary>
    private readonly List<YearMonth> _monthList;
    private readonly AutoForecastServerSeq _serverSeq;
    /// <summary>
    /// Null until a Search commits, which leaves CurrentScheduleName empty and makes
    /// ShowLoadDistributeForm do nothing.
    /// </summary>
    private ProductionScheduleCsvInfo _scheduleCsvInfo;
    private ScheduleDataList _schedule = new ScheduleDataList();
    private YearMonth _thisMonth = new YearMonth(DateTime.Today);

    public AutoForecastSeq()
    {
      _config.CopyFrom(ViewerPlugin.Config.AutoForecast);
      _allMcs = Lazy.New(() => ViewerPluginBase.Program.Viewer.MachineInfos.ToList());
      _serverSeq = new AutoForecastServerSeq(this);
      // The grid starts PastMonthsSize months back and spans past plus plan months; with 3 past
      // and 6 plan months and June as this month, it covers March to November.
      GridSource = new AutoForecastGridSource(_thisMonth.AddMonths(-1 * AppValue.PastMonthsSize), AppValue.PastMonthsSize + AppValue.PlanMonthsSize);
      // Placeholder graph with no machines, replaced by the one Search builds.
      GraphSource = new AutoForecastGraphSource(_thisMonth, null);
      _monthList = GetMonthList();
      // Created after the sources and month list, so they are already set if the form reads them.
      _form = new AutoForecastForm(this) { Icon = Properties.Resources.h_navi_AutomaticProductionLoadForecast };
    }

    public AutoForecastGridSource GridSource { get; private set; }
    public AutoForecastGraphSource GraphSource { get; private set; }

    public AutoForecastGraphState GraphState { get; private set; } = new AutoForecastGraphState();

    public Dictionary<string, VenderCodeInfo> VenderCodeDic { get; private set; } = new Dictionary<string, VenderCodeInfo>();

    /// <summary>
    /// An auto-uploaded schedule always shows the fixed auto name; otherwise the schedule name is
    /// used, falling back to the CSV name when the name is blank.
    /// </summary>
    public string CurrentScheduleName
    {
      get
      {
        if (_scheduleCsvInfo == null)
          return "";
        var name = _scheduleCsvInfo.ScheduleName;
        var csvName = _scheduleCsvInfo.CsvName;
        if (_scheduleCsvInfo.IsAutoUploadData)
          return ProductionScheduleCsvInfo.AutoScheduleDisplayName;
        if (!name.IsNullOrWhiteSpace())
          return name;
        return csvName;
      }
    }

    /// <summary>
    /// Recomputed on each access by filtering all machines against the config ID list, so the order
    /// follows the viewer's list, not the selection order.
    /// </summary>
    public List<MachineInfo> SelectedMcInfos =>
      _allMcs.Value.Where(x => _config.SelectedMcIdList.Contains(x.McId)).ToList();

    public List<string> SelectedMcIdList => SelectedMcInfos.ToList(x => x.McId);

    /// <summary>
    /// Allowed only when the previous month is one of the months in _monthList.
    /// </summary>
    public bool CanGoBefoMonth()
    {
      var ym = GraphState.YearMonth.AddMonths(-1);
      return _monthList.Any(x => x.Equals(ym));
    }

    public bool CanGoNextMonth()
    {
      var ym = GraphState.YearMonth.AddMonths(1);
      return _monthList.Any(x => x.Equals(ym));
    }

    public void ClearSearchCondition()
    {
      // Resetting to default settings and then replacing the machine selection with every
      // own-company machine.
      _config.CopyFrom(new AutoForecastConfig());
      SetDefaultMcs();
    }

    public void Close()
    {
      ViewerPlugin.Config.AutoForecast.CopyFrom(_config);
    }

    public void EditCsvInfo(IWin32Window owner)
    {
      new ProductionScheduleCsvEditForm(true, false).ShowDialogAndDispose(owner);
    }

    /// <summary>
    /// Own-company machines are keyed by country, company and factory, others only by country and
    /// company; the sets drop duplicates and own-company entries come first.
    /// </summary>
    public List<string> GetSelectedFactoriesForDisplay()
    {
      var hs1 = new HashSet<string>();
      var hs2 = new HashSet<string>();
      foreach (var mcInfo in SelectedMcInfos)
      {
        if (mcInfo.IsMyCompany)
          hs1.Add(new[] { mcInfo.Country, mcInfo.Company, mcInfo.Factory }.JoinStr(","));
        else
          hs2.Add(new[] { mcInfo.Country, mcInfo.Company }.JoinStr(","));
      }
      var list = new List<string>(hs1);
      list.AddRange(hs2);
      return list;
    }

    public void McSelect(IWin32Window owner)
    {
      try
      {
        var list = new SelectMcByFactoryForm(_allMcs.Value.ToList(), false).Show(
          owner,
          SelectedMcInfos
        );
        // An empty result keeps the previous selection instead of clearing it.
        if (list.Count <= 0)
          return;
        _config.SelectedMcIdList = list.ToList(x => x.McId);
      }
      catch (Exception ex)
      {
        Program.SetErr(ex);
      }
    }

    /// <summary>
    /// Returns false only when no schedule is chosen; once the progress has run it returns true,
    /// even if the user cancelled it.
    /// </summary>
    public bool Search(IWin32Window owner)
    {
      var csvInfo = SelectCsvInfo(owner);
      if (csvInfo == null)
        return false; // キャンセル

      Skin.CancelableProgress(ResStr(1), args =>
      {
        // Today's month is read again, so a search run after a month boundary uses the new month
        // for its sources.
        var thisMonth = new YearMonth(DateTime.Today);
        var scheduled = new ScheduleDataList();
        var produced = new ScheduleDataList();
        // Results go into local objects so a failed or cancelled search leaves the displayed data
        // unchanged.
        AutoForecastGridSource gridSource = new AutoForecastGridSource(thisMonth.AddMonths(-1 * AppValue.PastMonthsSize),
          AppValue.PastMonthsSize + AppValue.PlanMonthsSize);
        AutoForecastGraphSource graphSource = new AutoForecastGraphSource(thisMonth, SelectedMcInfos);
        // Guards cancelled so the cancel flag and the final commit cannot interleave: either all
        // results are committed or none are.
        var sync = new object();
        var cancelled = false;

        var task = Skin.Async(() =>
        {
          args.Message = ResStr(4);
          scheduled = _serverSeq.SearchScheduledQuantities();
          // スケジュール計画取得不能の場合、誤操作防止のため処理を抜ける
          if (scheduled.Values.Any().Not())
            throw new Exception(ResStr(5));

          // Scheduled quantities are summed per part number over the default process list before
          // reaching the grid.
          var (valDic, nameDic) = scheduled.AggregateByPartsNum(McPrgInfo.DefaultProcessList);
          gridSource.AddValues(valDic, nameDic);

          args.Message = ResStr(6);
          var cycleTimeAnalysisInfos = _serverSeq.SearchCycleTime(scheduled);
          AddToGraphSource(graphSource, scheduled, cycleTimeAnalysisInfos);

          args.Message = ResStr(7);
          // Produced quantities are fetched only for part numbers that appear in the schedule.
          produced = _serverSeq.SearchProducedQuantities(scheduled.GetPartsNums());
          gridSource.AddValues(produced);
          AddToGraphSource(graphSource, produced);

          args.Message = ResStr(8);
          var processPeriodDicList = _serverSeq.GetMonthlyProcessTimes();
          AddToGraphSource(graphSource, processPeriodDicList);

          var venderCodeDic = _serverSeq.GetVenderCodeInfos();

          // Commit step: every shared field is replaced together while holding sync, unless
          // cancellation was already flagged.
          lock (sync)
          {
            if (cancelled)
              return;
            VenderCodeDic = venderCodeDic;

            _thisMonth = thisMonth;
            _scheduleCsvInfo = csvInfo;
            _schedule = scheduled;

            GridSource = gridSource;
            GraphSource = graphSource;
            // The graph state is reset and the series rebuilt so the graph matches the new data.
            GraphState = new AutoForecastGraphState();
            UpdateGraphSource();
          }
        });
        // Polls every 100 ms; on cancel it sets the flag and leaves without waiting, so the
        // background work runs on but its results are discarded at the commit check.
        while (true)
        {
          if (args.cancellationPending)
          {
            lock (sync)
              cancelled = true;
            MsgBox.Show(ResStr(9));
            break;
          }

          if (task.IsCompleted)
          {
            // Failures from the background work, including the empty-schedule case, are rethrown
            // inside the progress callback.
            if (task.Exception != null)
              throw task.Exception;
            break;
          }

          Thread.Sleep(100.MSec());
        }
      });
      return true;
    }

    public void Show()
    {
      ViewerPluginBase.Program.Viewer.AddChildForm(_form);
    }

    /// <summary>
    /// Offers drilling forward and, for an unassigned state, the not-distributed list; with a
    /// single option it runs at once without a dialog.
    /// </summary>
    public void ShowGraphActions(AutoForecastGraphState nextState)
    {
      var items = new List<KmSelectFormItem<Action>>();
      if (CanGoForward(nextState))
      {
        items.Add(new KmSelectFormItem<Action>(
          string.Format(ResStr(10), nextState.FilterType.Name()),
          () =>
          {
            GoForward(nextState);
          })
        );
      }

      if (CanShowNotDistributedForm(nextState))
      {
        items.Add(new KmSelectFormItem<Action>(ResStr(14), () =>
        {
          ShowNotDistributedForm(nextState);
        }));
      }

      if (items.Any().Not())
        return;

      var frm = new KmSelectForm<Action>();
      frm.SetItems(items);
      // Preselected so the single-option case, which skips the dialog, still has an action to
      // invoke.
      frm.SelectedValue = items.First().Value;

      if (items.Count > 1 && frm.ShowDialogAndDispose().IsNotOk())
        return;

      frm.SelectedValue();
    }

    public void ShowLoadDistributeForm(AutoForecastGraphState nextState)
    {
      if (_scheduleCsvInfo == null)
        return;

      // The span runs from the grid's first month to the month after its last; with June, 3 past
      // and 6 plan months it is March to December.
      var config = new LoadDistributeConfig
      {
        McIds = SelectedMcInfos.Where(x => x.IsMatch(nextState)).Select(x => x.McId).ToList(),
        SpanStart = _thisMonth.AddMonths(-1 * AppValue.PastMonthsSize).ToDateTime(),
        SpanEnd = _thisMonth.AddMonths(AppValue.PlanMonthsSize).ToDateTime(),
        ScheduleId = _scheduleCsvInfo.Id
      };

      new LoadDistributeSeq().ShowAndSearch(config);
    }

    public void ShowNotDistributedForm(AutoForecastGraphState nextState)
    {
      AutoForecastNotDistributedForm form = null;
      // The form is built inside the progress callback and shown afterwards, owned by the main
      // forecast form.
      Skin.Progress(ResStr(15), args =>
        {
          // Covers only the plan months from the current month, filled from the schedule kept by
          // the last Search.
          var gridSource = new AutoForecastGridSource(_thisMonth, AppValue.PlanMonthsSize);
          gridSource.AddNotDistributedValues(_schedule);
          form = new AutoForecastNotDistributedForm(this, gridSource);
        }
      );

      form.ShowDialogAndDispose(_form);
    }

    public void UploadCsv(IWin32Window owner)
    {
      _serverSeq.UploadCsv(owner);
    }

    public void WriteResultToExcels(Control owner, DataGridViewEx dgv)
    {
      const string excelType = "xlsx";
      // The default name combines the document path, the form title and the current date and time.
      var file = (Program.Viewer.DocPath + @"\" + _form.Text + "_" + DateTime.Now.ToYYMMDD(true) + "_" +
                           DateTime.Now.ToHHMMSS(true) + "." + excelType).ToFile();
      file = file.SelectWriteFileAndOpen(owner, excelType);
      // Null means the user cancelled the file choice.
      if (file == null)
        return;
      var expFile = new DataGridViewToExcel
      {
        CellBackColorSupport = true,
        CellForeColorSupport = true,
        CellLineSupport = true
      };

      Skin.Progress(ResStr(12), () => { expFile.Write(dgv, file); });

      Toast.Show(ResStr(13));
    }

    // ビュー状態の操作に関して

    internal bool GoForward(AutoForecastGraphState nextState)
    {
      // Applies the same checks as the action menu, so a caller cannot move into an equal,
      // completed or unassigned state.
      if (CanGoForward(nextState).Not())
        return false;

      return UpdateGraph(nextState);
    }

    internal bool UpdateGraph(AutoForecastGraphState viewState)
    {
      // The state is replaced before the series are rebuilt, since UpdateGraphSource reads
      // GraphState; this always returns true.
      GraphState = viewState;

      UpdateGraphSource();
      _form.Draw(true);
      return true;
    }

    internal void UpdateGraphSource()
    {
      GraphSource.CreateSeries(GraphState);
    }

    private void AddToGraphSource(
      AutoForecastGraphSource graphSource,
      ScheduleDataList scheduleDataList,
      List<CycleTimeAnalysisInfo> cycleTimeAnalysisInfos
    )
    {
      var cycleTimeData = new CycleTimeData(cycleTimeAnalysisInfos);
      // Walks each machine, then each key, then each month's quantity.
      foreach (var (mcId, dic) in scheduleDataList.Values)
      {
        foreach (var (key, scheduleDic) in dic)
        {
          foreach (var (ym, num) in scheduleDic)
          {
            var cycleTimeKey = new CycleTimeKey(mcId, key);
            var cycleTime = cycleTimeData.GetCycleTime(cycleTimeKey);
            // Load is cycle time times quantity; for example a cycle time of 30 and 4 pieces adds
            // quantity 4 and time 120.
            graphSource.Add(mcId, new YearMonth(ym), num, cycleTime * num);
          }
        }
      }
    }

    private void AddToGraphSource(
      AutoForecastGraphSource graphSource,
      ScheduleDataList produced
    )
    {
      foreach (var (mcId, dic) in produced.Values)
      {
        foreach (var (key, insps) in dic)
        {
          foreach (var (ym, num) in insps)
            graphSource.Add(mcId, new YearMonth(ym), num, 0);
        }
      }
    }

    private void AddToGraphSource(
      AutoForecastGraphSource graphSource,
      List<ProcessAggregateData> processedTimes
    )
    {
      foreach (var item in processedTimes)
        graphSource.Add(item.McId, item.YearMonth, 0, item.Time);
    }

    /// <summary>
    /// Moving forward is refused for the current state, for a completed state and for an unassigned
    /// state.
    /// </summary>
    private bool CanGoForward(AutoForecastGraphState nextState)
    {
      if (nextState.IsEqual(GraphState))
        return false; // 同じ状態なら行かない

      if (nextState.IsCompleted)
        return false; // 最下層なら進めない

      if (nextState.IsUnknown)
        return false; // 未割当なら進めない

      return true;
    }

    private bool CanShowNotDistributedForm(AutoForecastGraphState nextState)
    {
      return nextState.IsUnknown;
    }

    public List<YearMonth> GetMonthList()
    {
      var list = new List<YearMonth>();
      // With June, 3 past and 6 plan months this yields March through November.
      var firstYM = _thisMonth.AddMonths(-1 * AppValue.PastMonthsSize);
      var size = AppValue.PastMonthsSize + AppValue.PlanMonthsSize;
      for (var i = 0; i < size; i++)
        list.Add(firstYM.AddMonths(i));
      return list;
    }

    private static string ResStr(int no)
    {
      // Resource strings are looked up by this class name and a number.
      return ViewerPlugin.ResStr.Get(nameof(AutoForecastSeq), no);
    }

    private ProductionScheduleCsvInfo SelectCsvInfo(IWin32Window owner)
    {
      using (var frm = new ProductionScheduleCsvEditForm(false, false))
      {
        frm.ShowDialog(owner);
        // Read before the form is disposed; Search treats a null selection as cancel.
        return frm.SelectedItem;
      }
    }

    private void SetDefaultMcs()
    {
      _config.SelectedMcIdList = _allMcs.Value.Where(x => x.IsMyCompany).ToList(x => x.McId);
    }

    public void DrillUp()
    {
      var state = GraphState.ToDrillUpState();
      // Validated before the graph is updated, as ChangeGraphTypeWithYM also does.
      state.Validate();
      UpdateGraph(state);
    }

    public void ChangeGraphType(AutoForecastGraphType type)
    {
      ChangeGraphTypeWithYM(type, GraphState.YearMonth);
    }

    public void ChangeGraphTypeWithYM(AutoForecastGraphType type, YearMonth ym)
    {
      var state = GraphState.Clone();

      // 画面更新を行わない条件を先に整理
      if (state.GraphType.Equals(type) && state.YearMonth == ym)
        return;

      state.GraphType = type;
      state.YearMonth = ym;

      state.Validate();
      UpdateGraph(state);
    }

    public void DrillDown(Form form)
    {
      // Unassigned states are left out here; they are reached through ShowGraphActions instead.
      var states = GraphSource.CreateNextMcStates(GraphState).Where(x => x.IsUnknown.Not()).ToList();

      var frm = new KmSelectForm<AutoForecastGraphState>();
      frm.SetItems(states, x => x.DisplayStr);

      // Cancelling the choice leaves the graph as it is.
      if (frm.ShowDialogAndDispose(form).IsNotOk())
        return;

      var state = frm.SelectedValue;
      UpdateGraph(state);
    }
  }
}
