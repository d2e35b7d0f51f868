/*
 * Shows one recorded machining run and lets the user act on it. A search panel, a graph and three
 * table views all share a single CutResultSeq, which holds the selected result, path and tool.
 * Searches, machine changes and view events refresh that shared state and then call Draw. Draw
 * rebuilds the graph highlights, which menu items are visible, the panel layout and the toolbar
 * buttons. Most menu items build a small config from the current result and hand it to a dialog, a
 * child form or the plugin manager. The FFT and high-sampling actions read extra data files on
 * demand and then draw or export it.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.CutResultForms;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.ProcessSupplements;
using EvlaTix.KMVL;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using EvlaTix.ViewerPluginBase.FuncArgses;
using SearchConfig = GalleVio.Ai.SearchConfig;
using LoadViews = GalleVio.LoadViews;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMV
{
  /// <summary>
  /// 工程データ画面
  /// </summary>
  public partial class CutResultForm : MdiChildFormBase
  {
    /// <summary> スプリッター移動イベントを抑止するかどうか </summary>
    private bool _blockSplitterMovedEvent;

    /// <summary> 共有検索条件 </summary>
    internal CutResultSearchConfig Config { get; set; } = new CutResultSearchConfig();

    /// <summary> ツール画面 </summary>
    private Forms.ToolsViewForm ToolsForm { get; set; }

    /// <summary> 現在表示している位置情報 </summary>
    private CutResultSeq Seq { get; } = new CutResultSeq();

    /// <summary> 現在表示しているフロー </summary>
    private EditorFlow<CutResultForm> Flow { get; }

    /// <summary> 集計タイプ </summary>
    private LoadViews.LoadAggregateType AggregateType => ctrlSearch.AggregateType;

    /// <summary> Excelチェックシートが存在するかどうか </summary>
    private bool ExcelCheckSheetExist { get; set; }

    /// <summary> 補足データが存在するかどうか </summary>
    private bool ProcessSupplementExist { get; set; }

    /// <summary> メニュー項目 </summary>
    private List<ToolStripItem> AddMenuItems { get; } = new List<ToolStripItem>();

    /// <summary>現在選択されているビュー</summary>
    private CutViewBase SelectedView {
      // Picks which table view feeds the highlights and the maximum value. CUTPGM gives prgView
      // and CUTERR gives errView. Any other aggregate type falls through to toolView.
      get {
        if (AggregateType == LoadViews.LoadAggregateType.CUTPGM) {
          return prgView;
        }
        else if (AggregateType == LoadViews.LoadAggregateType.CUTERR) {
          return errView;
        }
        else {
          return toolView;
        }
      }
    }

    /// <summary> コンストラクタ </summary>
    public CutResultForm() {
      // Designer controls must exist before anything below touches them. In design mode the
      // constructor returns right after this call, so Flow stays null there.
      InitializeComponent();

      if (Program.IsDesignMode) { return; }

      Gui.Init(this);

      // Keeps splitter moves caused by layout from being saved as the user's ratio. The flag is
      // cleared only in the deferred restore in CutResultForm_Load.
      _blockSplitterMovedEvent = true;

      this.ChangeFont();
      this.RefreshTabIndex();

      // Next issue: the on-screen keyboard (SoftKeyControl) is declared nowhere yet
      // if (Program.Config.App.EnableAutoDisplaySoftKey) { SoftKeyControl.SetKeyboardEvent(this); }

      this.Disposed += CutPrgView_Disposed;
      // Both subscriptions are undone in CutPrgView_Disposed.
      this.split.SplitterMoved += OnSplitterMoved;

      // Links the program view to the graph, so that graph changes can be passed on to it (see
      // NotifyChangeToAttachedControls in RefreshCutResult).
      prgView.AttachCutGraphControl(graph);

      // These resource strings replace the placeholder texts set by the designer. The numbers are
      // keys into this form's resource table.
      btnMenu.Text = ResStr(3);
      tsmOutputTimeStudy.Text = ResStr(7);
      tsmCompareTimeStudies.Text = ResStr(8);
      tsmOutputCutResult.Text = ResStr(9);
      tsmLoadEqualize.Text = ResStr(10);
      tsmShowTools.Text = ResStr(11);
      tsmWelder3D.Text = ResStr(67);
      this.Text = ResStr(12);
      tsmFftOut.Text = ResStr(15);
      ConfigTitle = ResStr(26);
      tsmExcelCheckSheet.Text = ResStr(30);
      tsmSameProcessSearch.Text = ResStr(31);
      tsmProcessOverlap.Text = ResStr(32);
      tsmNeckProcessSearch.Text = ResStr(33);
      tsmProcessSupplement.Text = ResStr(42);
      tsmChipFragPrg.Text = ResStr(44);
      btnFftData.Text = ResStr(45);
      tsmToolList.Text = ResStr(46);
      btnFftExcelOut.Text = ResStr(49);
      tsmProgramEvaluation.Text = ResStr(50);
      tsmCalcHobCondition.Text = ResStr(51);
      tsmAbnormalDetectionAiLearning.Text = ResStr(58);

      btnHighSampling.Text = ResStr(59);
      tsmShowHighSampleData.Text = ResStr(60);
      tsmHighSampleOutToExcel.Text = ResStr(61);
      tsmHighSamplingDataSetting.Text = ResStr(62);
      tsmChatterSuppressionPrg.Text = ResStr(63);
      tsmHighSampleOutToCsv.Text = ResStr(66);

      // Flow holds the bindings that editor_ConfigToCtl and editor_CtlToConfig replay. Each
      // binding shows exactly one table view for the aggregate type chosen in the search control.
      Flow = new EditorFlow<CutResultForm>(this);

      Flow.Add(() => prgView.Visible = AggregateType == LoadViews.LoadAggregateType.CUTPGM);
      Flow.Add(() => toolView.Visible = AggregateType == LoadViews.LoadAggregateType.CUTTOOL);
      Flow.Add(() => errView.Visible = AggregateType == LoadViews.LoadAggregateType.CUTERR);
    }

    /// <summary> コンストラクタ </summary>
    public CutResultForm(CutResult result, int pathIndex, int toolNo, ICancellationPending cancel) : this() {
      // When this constructor is used, Cancel lets a caller abort loading; otherwise Cancel is
      // null and FormLoadCancelCheck never closes the form.
      Cancel = cancel;

      // This runs after the parameterless constructor, so it replaces the empty Seq created by the
      // property initializer. It happens before Load, which is where RefreshCutResult first reads
      // it.
      Seq = new CutResultSeq(result, pathIndex, toolNo, false);
    }

    /// <summary> 表示項目メニュー項目 </summary>
    public override string MenuId { get { return GetMenuId(); } }

    /// <summary> 表示項目メニュー項目 </summary>
    public static string GetMenuId() { return "ProcessData"; }

    /// <summary> 検索パネルが表示されているかどうか </summary>
    public bool SearchEnabled { get; set; }

    /// <summary> 自動折りたたみを行ったかどうか </summary>
    public bool AutoCollapsed { get; set; }

    /// <summary> 取消 </summary>
    private ICancellationPending Cancel { get; }

    /// <summary> 未登録ツール一覧 </summary>
    public Dictionary<int, string> UnregisteredToolList { get; set; }

    /// <summary> 指定したツールNoの座標を選択する。 </summary>
    public void Select(int toolNo, int blockNo) {
      // Only the program view is told to select. The graph and the other views are not updated
      // here.
      prgView.Select(toolNo, blockNo);
    }

    /// <summary> メニュー項目を追加する </summary>
    private void AddCutResultMenuItem(MachineMajorType type) {
      // Plugin items come in ascending PriorityNo order and are added after the designer items in
      // that order.
      var menus = Program.PluginMng.GetCutResultMenuItems(type, Seq.Result)
        .OrderBy(x => x.PriorityNo)
        .ToList();

      // Items added by an earlier refresh are removed and disposed first, so each refresh leaves
      // only the current plugin items in the menu.
      foreach (var menu in AddMenuItems) {
        cntMenu.Items.Remove(menu);
        menu.Dispose();
      }
      AddMenuItems.Clear();
      foreach (var menu in menus) {
        var item = new ToolStripMenuItem(menu.Text, menu.Icon, (_, _) => {
          menu.Action();
        });
        cntMenu.Items.Add(item);
        AddMenuItems.Add(item);
      }
    }

    /// <summary> FFTデータ取得ボタンをクリックしたときの処理 </summary>
    private void btnFftData_Click(object sender, EventArgs e) {
      // With no result loaded there is nothing to read, so the click does nothing.
      if (Seq.Result.IsNull) { return; }

      try {
        // Runs inside a cancelable progress dialog. Any exception thrown by the read or the
        // drawing ends up in the catch below and is shown as an error box.
        Skin.CancelableProgress(ResStr(43), (c) => {
          var res = Seq.Result;
          //FFTデータ読み込み
          ReadCsvFftData(res);
          // If the user cancels after the read, nothing is drawn and the lists just read are not
          // cleared.
          if (c.CancellationPending) { return; }

          //CSVファイル
          var trendTypes = CutResultTrendTypeMixIn.FftCsvs;
          // Takes one list per FFT CSV trend type and drops the empty ones. Only types that
          // actually have data reach the graph.
          var csvFft = trendTypes.ToList(x => res.TargetPathResult.ListValueTrends[x].ToList()) //全部
            .Where(x => x.Any()) //中身あり
            .ToList();
          graph.DrawFftGraph(new CsvFftData(csvFft));
          //格納されているトレンド情報をクリアする
          trendTypes.ForEach(x => res.TargetPathResult.ListValueTrends.ValueOrDefault(x)?.Clear());
        });
      } catch (Exception ex) {
        Program.ShowErrMsgBox(ex);
      }
    }

    /// <summary> FFTデータ読み込み </summary>
    private static void ReadCsvFftData(ICutResult res) {
      // The reader is created for the result's begin date and disposed after the read. A false
      // return becomes an exception through Program.ThrowException.
      using (var reader = new CutResultFileReader(res.BeginDate)) {
        // The cast requires the runtime object to be a CutResult; any other ICutResult
        // implementation throws InvalidCastException.
        if ((reader.ReadCsvFftData((CutResult)res, res.Mc.McId)).Not()) {
          Program.ThrowException();
        }
      }
    }

    /// <summary> 高サンプリングデータを読み込む </summary>
    private static void ReadHighSamplingData(ICutResult res, HighSamplingMeasInfo measInfo) {
      // Same pattern as ReadCsvFftData, but it reads the high-sampling data for one chosen
      // measurement.
      using (var reader = new CutResultFileReader(res.BeginDate)) {
        if ((reader.ReadHighSamplingData((CutResult)res, measInfo)).Not()) {
          Program.ThrowException();
        }
      }
    }

    /// <summary> コンテキストメニューを表示する。 </summary>
    private void btnMenu_Click(object sender, EventArgs e) {
      // Shows the designer menu together with the plugin items added by AddCutResultMenuItem.
      new KmContextMenu(cntMenu).ShowLower(btnMenu);
    }
    /// <summary> 未登録ツールを表示した部分をクリックしたときの処理 </summary>
    private void ClickUnregisteredToolArea(object sender, EventArgs e) {
      // UnregisteredToolList is filled by ShowUnregisterdToolsInfo. If it is null or empty,
      // clicking the area does nothing.
      if (UnregisteredToolList.IsNullOrEmpty()) { return; }
      // Only the tool numbers are passed on, so the tool manager opens ready to add exactly these
      // tools.
      var toolNos = UnregisteredToolList.Select(x => x.Key).ToList();
      ShowToolMngFrmAndEdit(toolNos);
    }
    /// <summary>
    /// 工程情報を作成する
    /// </summary>
    private PipeProcessInfo CreateProcessInfo() {
      // Shared by the overlay, program evaluation and AI learning menu actions.
      return Seq.Result.GetProcessInfo();
    }

    /// <summary>
    /// 同一工程検索の条件を作成する
    /// </summary>
    private ProcessStartSearchCondition CreateProcessStartCondition() {
      // The search window covers the 30 days up to this run's begin date and is limited to this
      // run's machine.
      var condition = new ProcessStartSearchCondition();
      condition.FromDate = Seq.Result.BeginDate.AddDays(-30);
      condition.ToDate = Seq.Result.BeginDate;
      condition.McIdFilterEnabled = true;
      condition.SelectedMcIdList = new List<string> { Seq.Result.Mc.McId };
      condition.SortColumn = "StartDate";

      // Counts how many of process name, part name and part code are filled in. For example,
      // process name "A", part code "B" and an empty part name give 2, so filters are set on
      // process name and part code only.
      var processNameCnt = 0;
      var mainPg = Seq.Result.MainPgInfo;
      if (mainPg.ProcessName.IsNullOrEmpty().Not()) { processNameCnt++; }
      if (mainPg.PartName.IsNullOrEmpty().Not()) { processNameCnt++; }
      if (mainPg.PartCode.IsNullOrEmpty().Not()) { processNameCnt++; }
      if (processNameCnt >= 2) {
        if (mainPg.ProcessName.IsNullOrEmpty().Not()) {
          condition.ProcessNameFilterEnabled = true;
          condition.SelectedProcessNameList = new List<string> { mainPg.ProcessName };
        }
        if (mainPg.PartName.IsNullOrEmpty().Not()) {
          condition.WorkPartsNameFilterEnabled = true;
          condition.SelectedWorkPartsNameList = new List<string> { mainPg.PartName };
        }
        if (mainPg.PartCode.IsNullOrEmpty().Not()) {
          condition.WorkPartsNoFilterEnabled = true;
          condition.SelectedWorkPartsNoList = new List<string> { mainPg.PartCode };
        }
      }
      else {
        // With fewer than two identifying fields, the search falls back to matching the main
        // program name.
        condition.MainProgramFilterEnabled = true;
        condition.SelectedMainProgramList = new List<string> { Seq.Result.MainPrgName };
      }
      return condition;
    }

    /// <summary> 検索条件が変更されたときの処理 </summary>
    private void ctrlSearch_CtlChange(object sender, ConfigCtlChangeEventArgs e) {
      // Copies control values into the config only when the event asks for it, then redraws with
      // the new state.
      editor.Update(e.DoCtlToConfig);
      Draw();
    }

    /// <summary> 検索が実行されたときの処理 </summary>
    private void CtrlSearch_Search(object sender, CutResultSearchArgs e) {
      // The result is reloaded for the chosen start and machine, and the whole screen is rebuilt,
      // inside a progress dialog.
      Skin.Progress(ResStr(29), () => {
        Seq.RefreshCutResult(e.Start.StartDate, Config.SelectedMachine, Program.EditedConfig.LoadResultConfig);
        RefreshCutResult();
      });
      // A begin with no cut-result file leaves the screen empty and says why, as a history row's process data does
      if (Seq.Result.IsNull) {
        MsgBox.Show(Program.ResStr.Get(nameof(CutResultMixin), 1).FormatStr(Seq.LastErrMsg), ResStr(12), MsgBoxButtons.OK, MessageBoxIcon.Exclamation);
      }
    }

    /// <summary> グラフの表示値が変更されたときの処理 </summary>
    private void Cutgraph_ValueChange(object sender, EventArgs e) {
      // The program view must get the graph's visible trend and ranges before Draw, because Draw
      // reads highlights and the maximum from that view.
      prgView.SetTrendInfo(graph.FirstVisibleTrendInfo, graph.GraphItemsAndRanges);
      Draw();
    }

    /// <summary> 破棄されたときの処理 </summary>
    private void CutPrgView_Disposed(object sender, EventArgs e) {
      // In design mode these handlers were never attached, so there is nothing to detach.
      if (Program.IsDesignMode) { return; }

      this.Disposed -= CutPrgView_Disposed;
      this.split.SplitterMoved -= OnSplitterMoved;
    }

    /// <summary> 画面が閉じられたときの処理 </summary>
    private void CutResultForm_FormClosed(object sender, FormClosedEventArgs e) {
      // Detaches the graph handlers added in CutResultForm_Load and the click handlers on the
      // unregistered tools area.
      graph.DisplayValueTypeChange -= Cutgraph_ValueChange;
      graph.GraphZoomScrollChange -= Cutgraph_ValueChange;
      graph.ToolNoChange -= graph_ToolNoChange;
      UnsetClickUnregisteredToolArea();
    }

    /// <summary> 画面読み込み時の処理 </summary>
    private void CutResultForm_Load(object sender, EventArgs e) {
      // Nothing is initialized in the designer.
      if (Program.IsDesignMode) { return; }

      // Set again because layout while the form loads can move the splitter.
      _blockSplitterMovedEvent = true;

      // The search control gets the same Config and Seq this form uses, so its searches and
      // machine changes act on shared state.
      ctrlSearch.Init(Config, Seq);
      ctrlSearch.McRemove += SearchCtrl_McRemove;
      ctrlSearch.McSelect += SearchCtrl_McSelect;
      ctrlSearch.Search += CtrlSearch_Search;

      graph.DisplayValueTypeChange += Cutgraph_ValueChange;
      graph.GraphZoomScrollChange += Cutgraph_ValueChange;
      graph.ToolNoChange += graph_ToolNoChange;
      prgView.DrawChange += PrgView_DrawChange;

      // The tool view gets its tool infos before RefreshCutResult initializes it from Seq.
      toolView.ToolInfos = Seq.ToolInfos.Value;

      // Click handlers are attached before the first refresh, so the area is already clickable
      // when it appears.
      SetClickUnregisteredToolArea();

      // If loading was cancelled, a Close has already been queued, so the splitter ratio is not
      // restored.
      if (RefreshCutResult()) { return; }

      // The ratio is applied later through BeginInvoke on the UI thread, after the current load
      // work is done.
      AsyncWork.StartNow(() => {
        BeginInvoke(new System.Action(() => {
          // A missing, invalid or non-positive stored ratio becomes 0.5. For example, a ratio of
          // 0.4 and a client height of 861 put the splitter at about 344 pixels.
          var ratio = Program.EditedConfig.AppValues.Get(this, "SplitterRatio", 0.5);
          if (ratio.IsValue().Not() || ratio <= 0) { ratio = 0.5; }
          split.SplitterDistance = (ClientSize.Height * ratio).Round(0).ToInt();
          // From here on, moves made by the user are saved by OnSplitterMoved.
          _blockSplitterMovedEvent = false;
        }));
      });
    }

    /// <summary> 描画する </summary>
    private void Draw() {
      // Runs even with no result, so the main panel, menu button and shortcut control are hidden
      // or disabled in that case.
      InfoDrawSwitch();

      if (Seq.Result.IsNull) { return; }

      // The graph's highlight list is replaced, not merged, with the selected view's highlights
      // and colors.
      graph.HighLights.Clear();
      graph.HighLights.AddRange(SelectedView.HighLights);
      graph.HighLightsColors.Clear();
      graph.HighLightsColors.AddRange(SelectedView.HighLightsColors);
      graph.DrawHighLight();

      var isMc = Seq.Result?.MachineMajorType.IsMc() ?? false;
      tsmOutputTimeStudy.Visible = isMc;
      tsmCompareTimeStudies.Visible = isMc;
      // This item shows for a machine that has acceleration data, or for any result that has
      // acceleration FFT data, whatever its machine type.
      tsmFftOut.Visible = (isMc && Seq.PathResult.AccDataExists.Any(x => x)) || Seq.PathResult.AccFftDataExists.Any(x => x);
      tsmLoadEqualize.Visible = isMc;
      tsmShowTools.Visible = isMc;
      tsmWelder3D.Visible = Seq.Result.MachineMajorType.IsWelderGroup();
      tsmExcelCheckSheet.Visible = ExcelCheckSheetExist;
      tsmProcessOverlap.Visible = Seq.Result.MachineMajorType.CutResultOverlaySupport() && Program.PluginMng.CutResultOverlaySupport;
      // Neck process search needs both a process name and a part code, since its config uses the
      // part code.
      tsmNeckProcessSearch.Visible = isMc && Seq.Result.MainPgInfo.ProcessName.IsNullOrEmpty().Not() && Seq.Result.MainPgInfo.PartCode.IsNullOrEmpty().Not();
      tsmProcessSupplement.Visible = ProcessSupplementExist;
      tsmChipFragPrg.Visible = Program.PluginMng.ChipFragmentMenuEnabled() & isMc;
      tsmToolList.Visible = isMc;
      tsmProgramEvaluation.Visible = Seq.Result?.MachineMajorType.ProgramEvaluationSupport() ?? false;
      tsmCalcHobCondition.Visible = Seq.Result?.Mc.IsHobConditionMc() ?? false;
      tsmAbnormalDetectionAiLearning.Visible = Program.PluginMng.AbnormalDetectionAiSupport;
      tsmChatterSuppressionPrg.Visible = Program.PluginMng.ChatterSuppressionMenuEnabled && (Seq.Result?.Mc?.NcIsFanuc ?? false);

      RefreshMax();

      ctrlSearch.Draw();

      // When the program view is showing but has no inner content, the lower pane is collapsed.
      // Only a collapse made here, marked by AutoCollapsed, is undone later, so the pane reopens
      // when content returns.
      if (prgView.Visible && prgView.InnerVisible.Not()) {
        split.Panel2Collapsed = true;
        AutoCollapsed = true;
      }
      else if (AutoCollapsed) {
        split.Panel2Collapsed = false;
        AutoCollapsed = false;
      }

      // These run after InfoDrawSwitch, which can only hide btnHighSampling. Here it is shown
      // again when the result has at least one high-sampling measurement.
      btnFftExcelOut.Visible = Seq.Result.FftCsvEnabled;
      btnFftData.Visible = Seq.Result.FftCsvEnabled;
      btnHighSampling.Visible = Seq.Result.HighSamplingMeasInfos.MeasInfos.Count > 0;
    }

    /// <summary> 設定値をコントロールへ反映する </summary>
    private void editor_ConfigToCtl(object sender, EventArgs e) {
      // Flow applies the view visibility bindings first; then the search control loads its own
      // values.
      Flow.ConfigToCtl();
      ctrlSearch.ConfigToCtl();
    }

    /// <summary> コントロールの値を設定値へ反映する </summary>
    private void editor_CtlToConfig(object sender, EventArgs e) {
      Flow.CtlToConfig();
      ctrlSearch.CtlToConfig();
    }

    /// <summary> 入力値を検証する </summary>
    private void editor_Validate(object sender, EventArgs e) {
      // Both the shared sequence and the search control are validated at the same step of the edit
      // flow.
      Seq.Validate();
      ctrlSearch.Validate();
    }

    /// <summary> エラービューのハイライトが変更されたときの処理 </summary>
    private void errView_HighLightChange(object sender, EventArgs e) {
      Draw();
    }

    /// <summary> 読み込みが取り消されたかどうかを確認し、取り消された場合は画面を閉じる </summary>
    private bool FormLoadCancelCheck() {
      // A form built without a cancellation source can never be cancelled this way.
      if (Cancel == null) { return false; }
      if (Cancel.CancellationPending.Not()) { return false; }

      // Close is queued on the message loop instead of being called while initialization is still
      // running. The caller receives true so it stops initializing.
      BeginInvoke(new System.Action(Close));
      return true;
    }

    /// <summary> グラフをクリックしたときの処理 </summary>
    private void graph_GraphClick(object sender, DateTimeEventArg e) {
      // All three views get the clicked time, including the two that are hidden.
      prgView.Select(e.Date);
      toolView.Select(e.Date);
      errView.Select(e.Date);
    }

    /// <summary> ツールNoが変更されたときの処理 </summary>
    private void graph_ToolNoChange(object sender, EventArgs e) {
      // The program view is redrawn for the new tool number before the form refreshes highlights
      // and the maximum.
      prgView.Draw();
      Draw();
    }

    /// <summary> 情報表示を切り替える </summary>
    private void InfoDrawSwitch() {
      var resultExists = Seq.Result.IsNull.Not();
      // The unregistered tools panel is only ever hidden here; ShowUnregisterdToolsInfo is what
      // shows it.
      if (pnlUnregisterdToolsInfo.Visible && resultExists.Not()) {
        pnlUnregisterdToolsInfo.Visible = false;
      }
      ctrlSearch.InfoDrawSwitch(SearchEnabled);
      pnlMain.Visible = resultExists;
      // `&=` can only turn the button off here. Draw sets it again after this call when a result
      // exists.
      btnHighSampling.Visible &= resultExists;
      btnMenu.Enabled = resultExists;
      outputShortcutFileCtrl1.Enabled = resultExists;
    }

    /// <summary> スプリッターが移動したときの処理 </summary>
    private void OnSplitterMoved(object sender, SplitterEventArgs e) {
      // Moves made while the flag is set, during construction and before the deferred restore, are
      // not saved.
      if (_blockSplitterMovedEvent) { return; }
      SaveSplitterRatio();
    }

    /// <summary> ショートカットファイルを出力する </summary>
    private void outputShortcutFileCtrl1_OutputShortcut(object sender, EventArgs e) {
      // The graph's display items are not shared yet: CutResultGraphDisplayItem is no child config
      var config = new DataShareFuncs.ShareConfigs.CutResultFormShareConfig {
        TargetType = KMLib.ShareConfigs.TargetFormType.CutResult,
        BeginDate = Seq.Result.BeginDate,
        McIds = Seq.GetMcIds(),
        ToolNo = Seq.ToolNo,
      };
      // A false return from the share output is reported with a generic error box.
      if (KMLib.ShareConfigs.ShareFileMngLib.OutputShareConfig(config).Not()) {
        Program.ShowErrMsgBox();
      }
    }

    /// <summary> プログラムビューの描画が変更されたときの処理 </summary>
    private void PrgView_DrawChange(object sender, EventArgs e) {
      // Any change the program view reports triggers a full redraw of highlights, menus and
      // layout.
      Draw();
    }

    /// <summary> プログラムビューのハイライトが変更されたときの処理 </summary>
    private void prgView_HighLightChange(object sender, EventArgs e) {
      Draw();
    }

    /// <summary> 工程データを表示しなおす。取り消された場合はtrueを返す。 </summary>
    private bool RefreshCutResult() {
      // The title gets the machine name when one is known. The branch below overwrites it if there
      // is no result.
      var mcName = Seq.Result?.Mc?.Name;
      if (mcName.IsNullOrEmpty().Not()) {
        this.Text = "{0} {1}".FormatStr(ResStr(12), mcName);
      }

      // With no result, the title shows the no-data text and the editor is updated without copying
      // controls to the config. Draw then hides the main panel. The method returns false because
      // nothing was cancelled.
      if (Seq.Result.IsNull) {
        this.Text = ResStr(28);
        editor.Update(false);
        Draw();
        return false;
      }

      // Display trends are built in the account's length unit before any view reads them.
      Seq.Result.CreateDisplayTrends(Program.Service.AccountLengthUnit);
      ShowUnregisterdToolsInfo();
      // The cancel check is repeated after each expensive step, so a cancel takes effect at the
      // next step.
      if (FormLoadCancelCheck()) { return true; }

      graph.Init(Seq);
      graph.GraphLengthUnit = Program.Service.AccountLengthUnit;
      if (FormLoadCancelCheck()) { return true; }

      prgView.Init(Seq);
      if (FormLoadCancelCheck()) { return true; }

      toolView.Init(Seq);
      if (FormLoadCancelCheck()) { return true; }

      errView.Init(Seq);
      if (FormLoadCancelCheck()) { return true; }

      // Looks up whether quality data exists for this machine and begin date. The answer decides
      // whether Draw shows the Excel check sheet item.
      var key = new QualityDataKey(Seq.Result.Mc.McId, Seq.Result.BeginDate);
      var exists = WebServiceMixin.SearchQualityDataExists(Program.Service, new List<QualityDataKey> { key });
      ExcelCheckSheetExist = exists[key];

      // Supplement data is looked up only for machine types that support it. Otherwise the `&&`
      // skips the lookup.
      ProcessSupplementExist = (Seq.Result?.MachineMajorType.ProcessSupplementSupport() ?? false)
        && ProcessSupplement.GetExist(Seq.Result.Mc.McId, Seq.Result.BeginDate);

      // Attached controls, such as the program view linked in the constructor, are told about the
      // new graph state before it is drawn.
      graph.NotifyChangeToAttachedControls();
      graph.Draw(false);
      editor.Update(false);

      // Plugin menu items depend on the machine's major type and the current result. They are
      // rebuilt on each successful refresh.
      AddCutResultMenuItem(Seq.Result?.Mc.MajorType ?? default(MachineMajorType));

      Draw();
      return false;
    }

    /// <summary> 最大値を更新する </summary>
    private void RefreshMax() {
      // The maximum comes from whichever view SelectedView returns for the current aggregate type,
      // measured over the graph's first visible trend.
      graph.MaxValue = SelectedView.GetMaxValue(graph.FirstVisibleTrendInfo);
      graph.DrawMax();
    }

    /// <summary> リソース文字列を取得する </summary>
    private static string ResStr(int no) {
      // Strings come from a table keyed by this class name and a number.
      return Program.ResStr.Get(nameof(CutResultForm), no);
    }

    /// <summary> スプリッターの比率を保存する </summary>
    private void SaveSplitterRatio() {
      // The ratio is the splitter distance over the client height. For example, 303 / 861 ≈ 0.352.
      var ratio = split.SplitterDistance.ToDbl() / ClientSize.Height.ToDbl();
      // The ratio is saved only if it is valid, positive, and at least 0.01 away from the stored
      // value, so tiny drags do not write the config again.
      if (ratio.IsValue() && ratio > 0 && (ratio - Program.EditedConfig.AppValues.Get(this, "SplitterRatio", 0.5)).Abs() >= 0.01) {
        Program.EditedConfig.AppValues.Set(this, "SplitterRatio", ratio);
      }
    }

    /// <summary> 機械が削除されたときの処理 </summary>
    private void SearchCtrl_McRemove(object sender, McSelectArgs e) {
      // Seq changes first, then the editor updates the controls, then Draw reflects the new
      // selection.
      Seq.RemoveMc(this, e.Index);
      editor.Update();
      Draw();
    }

    /// <summary> 機械が選択されたときの処理 </summary>
    private void SearchCtrl_McSelect(object sender, McSelectArgs e) {
      Seq.SelectMc(this, e.Index);
      editor.Update();
      Draw();
    }

    /// <summary> 未登録ツール表示部のクリックイベントを設定する </summary>
    private void SetClickUnregisteredToolArea() {
      // The panel and its child controls, as returned by CreateControlList, all share one handler,
      // so a click anywhere in the area works. UnsetClickUnregisteredToolArea detaches the same
      // set.
      pnlUnregisterdToolsInfo.Click += ClickUnregisteredToolArea;
      foreach (var ctl in pnlUnregisterdToolsInfo.CreateControlList<Control>(true)) {
        ctl.Click += ClickUnregisteredToolArea;
      }
    }

    /// <summary> 工具管理画面を表示して編集する </summary>
    private void ShowToolMngFrmAndEdit(List<int> addNos) {
      Skin.Log(this.Method(nameof(ShowToolMngFrmAndEdit)), "", () => {
      // The tool manager opens for the first machine in Seq.Mcs. With no machines it does nothing.
      var mc = Seq.Mcs.FirstOrDefault();
      if (mc == null) { return; }
      ToolsEditForm.ShowToolMngFrmAndEdit(mc.Result.Mc, mc.Result.TargetPathNo, Program.AddChildForm, Program.Config.App.EnableAutoDisplaySoftKey, addNos, null);
      });
    }

    /// <summary> 未登録ツール情報を表示する </summary>
    private void ShowUnregisterdToolsInfo() {
      var unregistered = new Dictionary<int, string>();
      var tools = Seq.Result.Tools;
      // Without a tool list on the result, the panel is hidden and the method returns before
      // UnregisteredToolList is assigned, so that property keeps its earlier value.
      if (tools == null) {
        pnlUnregisterdToolsInfo.Visible = false;
        return;
      }

      foreach (var span in Seq.PathResult.ToolSpans.Join().SortByNo()) {
        // Null spans, tool number 0, tools registered for the current path, and numbers already
        // collected are all skipped. Each unregistered tool number appears once.
        if (span != null && span.ToolNo != 0 && !tools.GetPathTools(Seq.PathIndex).Contains(span.ToolNo) && !unregistered.ContainsKey(span.ToolNo)) {
          unregistered.Add(span.ToolNo, span.ToolNoStr);
        }
      }
      // For machine types without tool support, nothing is reported as unregistered.
      if (Seq.Result.MachineMajorType.ToolSupport().Not()) {
        unregistered.Clear();
      }

      pnlUnregisterdToolsInfo.Visible = unregistered.Count != 0;
      if (pnlUnregisterdToolsInfo.Visible) {
        // The label lists the tool number strings sorted and joined with commas. The tooltip
        // repeats the full text because the label may be cut off with an ellipsis.
        var toolNoStrs = unregistered.Values.ToList();
        toolNoStrs.Sort();
        lblUnregisterdToolsInfo.Text = ResStr(2).FormatStr(toolNoStrs.JoinStr(","));
        toolTip.SetToolTip(lblUnregisterdToolsInfo, lblUnregisterdToolsInfo.Text);
      }
      UnregisteredToolList = unregistered;
    }

    /// <summary> ツールビューのハイライトが変更されたときの処理 </summary>
    private void toolView_HighLightChange(object sender, EventArgs e) {
      Draw();
    }

    /// <summary> 切屑分断プログラム作成 </summary>
    private void tsmChipFragPrg_Click(object sender, EventArgs e) {
      // This check runs first, before the condition is built and handed to the plugin.
      Seq.Result.CheckPrgNonShare();
      var condition = new ChipFragmentCondition();
      condition.McInfo = Seq.Result.Mc;
      condition.ProcessBeginDate = Seq.Result.BeginDate;
      Program.PluginMng.ShowChipFragmentFormWithConfig(condition);
    }

    /// <summary> 設計書比較 </summary>
    private void tsmCompareTimeStudies_Click(object sender, EventArgs e) {
      // Modal dialog for the current result and path, disposed when it closes.
      using (var frm = new TimeStudyComparisonForm(Seq.Result, Seq.PathIndex)) {
      frm.ShowDialog(this);
      }
    }

    /// <summary> Excelチェックシート出力 </summary>
    private void tsmExcelCheckSheet_Click(object sender, EventArgs e) {
      // Downloads the sheet for this machine and begin date. Draw shows this item only when
      // RefreshCutResult found quality data.
      WebServiceMixin.DownloadQualityExcel(this, Seq.Result.Mc.McId, Seq.Result.BeginDate);
    }

    /// <summary> FFTデータExcel出力 </summary>
    private void tsmFftOut_Click(object sender, EventArgs e) {
      // The same export form as the measurement export, opened with true and path index 0 instead
      // of false and the current path.
      using (var frm = new OutputCutResultForm(Seq.Result, true, 0)) {
        frm.ShowDialog(this);
      }
    }

    /// <summary> 切削抵抗一定化NCプログラム出力 </summary>
    private void tsmLoadEqualize_Click(object sender, EventArgs e) {
      // The program check comes first. A path with no cutting force trend gets a message and no
      // form.
      Seq.Result.CheckPrgNonShare();
      if (Seq.PathResult.Trends[CutResultTrendType.CuttingForce].Count == 0) {
        MsgBox.Show(ResStr(1));
        return;
      }

      var frm = new LoadEqualizeForm(Seq.PathIndex);
      frm.Result = Seq.Result;
      frm.MachineName = Seq.Result.Mc.McStr(",");
      // The flag is set on the global config before it is copied, so the new form starts with it
      // on.
      Program.Config.LoadEqualize.Conditions.ModalFBackEnabled = true;
      frm.Config.CopyFrom(Program.Config.LoadEqualize);
      // Feed rate is treated as a minimum only when the machine's focus type matches the MC type
      // string. Modal feed is always off for this form.
      frm.Config.Conditions.FeedRateIsMin = Seq.Result.Mc.FocusType == MtTypeMixin.MtTypeToStr(MtType.MC);
      frm.Config.Conditions.FeedRateIsModal = false;
      frm.DisplayGraphItems.Clear();
      // The graph's display items are cloned, so edits in the new form do not change this graph.
      foreach (var item in graph.DisplayGraphItems) {
        frm.DisplayGraphItems.Add(item.Clone());
      }
      // When the form closes, its final config is copied back to both the running config and the
      // edited config.
      frm.FormClosed += (_, _) => {
        Program.Config.LoadEqualize.CopyFrom(frm.Config);
        Program.EditedConfig.LoadEqualize.CopyFrom(frm.Config);
      };
      Program.AddChildForm(frm);

    }

    /// <summary> ネック工程検索 </summary>
    private void tsmNeckProcessSearch_Click(object sender, EventArgs e) {
      var config = new NeckProcessSearchConfig();
      config.McSearchEnabled = false;
      config.TargetMc = new List<MachineInfo>();
      config.TargetMc.Add(Seq.Result.Mc);
      var mainPg = Seq.Result.MainPgInfo;
      config.TargetPartsNo = mainPg.PartCode;
      // The search covers the 30 days before this run. The preselected begin time is 30 minutes
      // after it.
      config.BeginDate = Seq.Result.BeginDate.AddDays(-30);
      config.EndDate = Seq.Result.BeginDate;
      config.SelectedBeginDate = Seq.Result.BeginDate.AddHours(0.5);
      config.Show(false);
    }

    /// <summary> 測定データExcel出力 </summary>
    private void tsmOutputCutResult_Click(object sender, EventArgs e) {
      using (var frm = new OutputCutResultForm(Seq.Result, false, Seq.PathIndex)) {
        frm.ShowDialog(this);
      }
    }

    /// <summary> 工程設計書出力 </summary>
    private void tsmOutputTimeStudy_Click(object sender, EventArgs e) {
      // Next issue: the time study (AirCutForceInputForm) is declared nowhere yet
      // new AirCutForceInputForm(Seq.Result, Seq.PathIndex).ShowDialogAndDispose(this);
      //
    }

    /// <summary> 工程データ重ね合わせ </summary>
    private void tsmProcessOverlap_Click(object sender, EventArgs e) {
      var config = new CutResultOverlayConfig();
      config.TargetMc = Seq.Result.Mc;
      config.TargetProcess = CreateProcessInfo();
      // Uses the same 30-day window and 30-minute offset as the neck process search.
      config.BeginDate = Seq.Result.BeginDate.AddDays(-30);
      config.EndDate = Seq.Result.BeginDate;
      config.SelectedBeginDate = Seq.Result.BeginDate.AddHours(0.5);
      Program.PluginMng.ShowCutResultOverlayForm(config, true);
    }

    /// <summary> 補足データ </summary>
    private void tsmProcessSupplement_Click(object sender, EventArgs e) {
      // Draw shows this item only when RefreshCutResult found supplement data.
      ProcessSupplement.Download(Seq.Result.Mc.McId, Seq.Result.Mc.MajorType, Seq.Result.BeginDate, Seq.Result.Mc.Name);

    }

    /// <summary> 同一工程検索 </summary>
    private void tsmSameProcessSearch_Click(object sender, EventArgs e) {
      HistoryDataSearchForm.Show(CreateProcessStartCondition());
    }

    /// <summary> 溶接経路を3D再生する（溶接機の結果） </summary>
    private void tsmWelder3D_Click(object sender, EventArgs e) {
      // The 3D viewer receives this form's Seq itself, not a copy built here.
      Program.AddChildForm(new Welder3D.Welder3DView(Seq));
    }

    /// <summary> 使用した登録工具一覧表示 </summary>
    private void tsmShowTools_Click(object sender, EventArgs e) {
      // Only one tools window exists per form. A second click brings the existing one forward.
      if (ToolsForm != null) {
        ToolsForm.Focus();
        ToolsForm.RestoreMinimizedWindow();
        return;
      }

      ToolsForm = new Forms.ToolsViewForm();
      ToolsForm.PathNo = Seq.PathIndex;
      // The result's tools are copied into a new Tools object before being handed to the window.
      ToolsForm.DisplayTools = new Tools();
      ToolsForm.DisplayTools.CopyFrom(Seq.Result.Tools);
      ToolsForm.McInfo = Seq.Result.Mc;
      // Clearing the reference on close lets the next click create a new window.
      ToolsForm.FormClosed += (_, _) => {
        ToolsForm = null;
      };
      ToolsForm.ToolInfos = Seq.ToolInfos.Value;
      ToolsForm.Initialize();
      ToolsForm.Show();
    }

    /// <summary> 工具リスト編集 </summary>
    private void tsmToolList_Click(object sender, EventArgs e) {
      // An empty list opens the tool manager without any tools pre-added.
      ShowToolMngFrmAndEdit(new List<int>());
    }

    /// <summary> 未登録ツール表示部のクリックイベントを解除する </summary>
    private void UnsetClickUnregisteredToolArea() {
      pnlUnregisterdToolsInfo.Click -= ClickUnregisteredToolArea;
      // Detaches from the same control set that SetClickUnregisteredToolArea attached to.
      foreach (var ctl in pnlUnregisterdToolsInfo.CreateControlList<Control>(true)) {
        ctl.Click -= ClickUnregisteredToolArea;
      }
    }

    /// <summary> FFTデータをEXCEL出力する </summary>
    private void btnFftExcelOut_Click(object sender, EventArgs e) {
      var res = Seq.Result;
      // The default file name is built from a resource pattern with the machine name and the run's
      // begin time, placed in the document folder.
      var defaultFile = Path.Combine(Program.DocPath, string.Format(ResStr(47), res.Mc.Name, res.BeginDate.ToYYYYMMDD_HHMM(true))).ToFile();
      var outFilePath = defaultFile.SelectWriteFileAndOpen(this, ".xlsx");
      // A cancelled file dialog ends the method before any data is read.
      if (outFilePath == null) { return; }

      // Follows the same read, filter and clear steps as btnFftData_Click, but writes the data to
      // the chosen workbook instead of drawing it. There is no catch here.
      Skin.CancelableProgress(ResStr(48), (c) => {
        //FFTデータ読み込み
        ReadCsvFftData(res);
        if (c.CancellationPending) { return; }

        var trendTypes = CutResultTrendTypeMixIn.FftCsvs;
        var csvFft = trendTypes.ToList(x => res.TargetPathResult.ListValueTrends[x].ToList())
          .Where(x => x.Any())
          .ToList();
        CsvFftExcel.Out(outFilePath.FullName, res, new CsvFftData(csvFft));
        //格納されているトレンド情報をクリアする
        trendTypes.ForEach(x => res.TargetPathResult.ListValueTrends.ValueOrDefault(x)?.Clear());
      });
    }

    /// <summary> プログラム評価 </summary>
    private void tsmProgramEvaluation_Click(object sender, EventArgs e) {
      // Passes the machine, the process info and the begin date.
      Program.PluginMng.ShowProgramEvaluation(Seq.Result.Mc, CreateProcessInfo(), Seq.Result.BeginDate);
    }

    /// <summary> ホブ盤加工条件算出 </summary>
    private void tsmCalcHobCondition_Click(object sender, EventArgs e) {
      // Only the machine and the process begin date are passed to the hob condition calculation.
      var config = new CalcHobConditionOpenConfig();
      config.McInfo = Seq.Result.Mc;
      config.ProcessBeginDate = Seq.Result.BeginDate;
      Program.PluginMng.ShowCalcHobCondition(config);
    }

    /// <summary> 高サンプリングデータメニューを表示する </summary>
    private void btnHighSampling_Click(object sender, EventArgs e) {
      // Opens the high-sampling menu below its button, the same way btnMenu_Click shows the main
      // menu.
      var menu = new KmContextMenu(cntHighSample);
      menu.ShowLower(btnHighSampling);
    }

    /// <summary> 高サンプリングデータ表示 </summary>
    private void tsmShowHighSampleData_Click(object sender, EventArgs e) {
      // A cancelled selection leaves the graph unchanged.
      var (cancel, selectInfo) = SelectHighSamplingMeasInfo();
      if (cancel) { return; }

      // The chosen measurement is read into the result, then the graph draws it, inside one
      // progress dialog.
      Skin.Progress(ResStr(52), () => {
        ReadHighSamplingData(Seq.Result, selectInfo);
        graph.DrawHighSamplingGraph();
      });
    }

    /// <summary> 高サンプリング測定情報を選択する </summary>
    private (bool cancel, HighSamplingMeasInfo info) SelectHighSamplingMeasInfo(string msg = "") {
      // An optional msg replaces the default prompt. This method does not use the default for that
      // override.
      var form = new KmSelectForm<HighSamplingMeasInfo>();
      form.Message = ResStr(53);
      if (msg.IsNullOrEmpty().Not()) {
        form.Message = msg;
      }

      var infos = Seq.Result.HighSamplingMeasInfos.MeasInfos.ToList();
      // Measurements are listed by start date, earliest first.
      infos.Sort(x => x.MeasStartDate);
      form.SetItems(infos, x => {
        var setting = Seq.Result.HighSamplingMeasInfos.GetSetting(x);
        // A measurement with no matching setting gets an empty label. Otherwise the label shows
        // the setting name, the start time and, if set, the tool number.
        if (setting == null) { return ""; }
        var text = ResStr(54).FormatStr(setting.SettingName, x.MeasStartDate.ToYYYYMMDD_HHMMSS(false));
        if (x.ToolNo.IsNotEmpty()) {
          text = text + "  " + ResStr(65).FormatStr(x.ToolNo);
        }
        return text;
      });

      // The dialog is at least half the width and 60% of the height of the working area of the
      // screen under the cursor. For example, a 1920×1040 area gives at least 960×624.
      var area = Screen.FromPoint(Cursor.Position).WorkingArea;
      form.Width = Math.Max(form.Width, (area.Width * 0.5).ToInt());
      form.Height = Math.Max(form.Height, (area.Height * 0.6).ToInt());

      // A dialog not closed with OK gives cancel = true and a new, empty measurement info.
      if (form.ShowDialogAndDispose().IsNotOk()) {
        return (true, new HighSamplingMeasInfo());
      }
      return (false, form.SelectedValue);
    }

    /// <summary> 高サンプリングデータEXCEL出力 </summary>
    private void tsmHighSampleOutToExcel_Click(object sender, EventArgs e) {
      // The Excel and CSV items differ only in the output writer passed in.
      HighSamplingOutToFile(new HighSpeedSamplingResultExcel());
    }

    /// <summary> 高サンプリングデータCSV出力 </summary>
    private void tsmHighSampleOutToCsv_Click(object sender, EventArgs e) {
      HighSamplingOutToFile(new HighSpeedSamplingResultCsv());
    }

    /// <summary> 高サンプリングデータをファイルに出力する </summary>
    private void HighSamplingOutToFile(HighSpeedSamplingResultFile outputFile) {
      // Export works only on trends the result already holds. This method reads no data itself;
      // with none held, it throws with a resource message.
      if (Seq.Result.TargetPathResult.HighSamplingResult.TrendCount <= 0) {
        Program.ThrowException(ResStr(55));
      }

      // The default file name combines the document folder, the current time and the writer's
      // extension.
      var file = ResStr(56).FormatStr(Program.DocPath, DateTime.Now.ToYYYYMMDD_HHMM(true), outputFile.Ext).ToFile();
      file = file.SelectWriteFileAndOpen(this, outputFile.Ext).IfNullThenCancel();

      // Writing and the closing toast both run inside the progress dialog.
      Skin.Progress(ResStr(57), () => {
        outputFile.Output(Seq.Result, file);
        Toast.Show(ResStr(64));
      });
    }

    /// <summary> 高サンプリング測定設定 </summary>
    private void tsmHighSamplingDataSetting_Click(object sender, EventArgs e) {
      var config = new OpenHighSamplingMeasConfig();
      config.ProcessBeginDate = Seq.Result.BeginDate;
      config.McId = Seq.Result.Mc.McId;
      // The process key is built from the main program info plus the main program name.
      var processKey = new PipeProcessInfoKey {
        PartsNum = Seq.Result.MainPgInfo.PartCode,
        ProcessName = Seq.Result.MainPgInfo.ProcessName,
        PartsName = Seq.Result.MainPgInfo.PartName,
        PrgName = Seq.Result.MainPrgName,
        Material = Seq.Result.MainPgInfo.Material,
      };
      config.ProcessKey = processKey;
      Program.PluginMng.ShowHighSamplingConfigForm(config);
    }

    /// <summary> 異常検知AI作成 </summary>
    private void tsmAbnormalDetectionAiLearning_Click(object sender, EventArgs e) {
      // Only the machine ID and the process info go to the AI learning form.
      var config = new SearchConfig {
        McId = Seq.Result.Mc.McId,
        ProcessInfo = Seq.Result.GetProcessInfo(),
      };
      Program.PluginMng.ShowAbnormalDetectionAiLearningForm(config);
    }

    /// <summary> びびり抑制プログラム </summary>
    private void tsmChatterSuppressionPrg_Click(object sender, EventArgs e) {
      // Same program check as the other program-generating actions. The spans the user selected in
      // the program view go to the plugin.
      Seq.Result.CheckPrgNonShare();
      var config = new ChatterSuppressionOpenConfig {
        McId = Seq.Result.Mc.McId,
        ProcessBeginDate = Seq.Result.BeginDate,
        TargetSpans = prgView.GetSelectedSpans1(),
      };
      Program.PluginMng.ShowChatterSuppressionForm(config);
    }
  }
}
