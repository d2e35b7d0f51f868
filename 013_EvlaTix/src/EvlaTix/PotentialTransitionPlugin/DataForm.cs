/*
 * Shows a stacked area chart of results held by a TransitionSeq and edits that sequence's
 * condition settings through the side panel. Control changes go to the editor, whose CtlToConfig
 * and ConfigToCtl events run the steps built in Flow to copy values between the controls and
 * Seq.Config. On Load the form sets up the editor, shows its enabled states without a chart, and
 * then starts Seq.RefreshAsync. Draw updates the enabled states and, on request, rebuilds the
 * chart and the drill-down path text from Seq.Result. Hovering a series shows a value label, and a
 * left click on a series passes that series' result item to Seq.DoDrillDown.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV.Controls;
using EvlaTix.KMVL;
using EvlaTix.ViewerPluginBase;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.PotentialTransitionPlugin {
  internal partial class DataForm : MdiChildFormBase {
    /// <summary>
    /// The constructor never reads this, but Load, Draw, Flow and every handler do, so it must be
    /// assigned before the form loads.
    /// </summary>
    internal TransitionSeq Seq { get; set; }
    public DataForm() {
      InitializeComponent();
      // In the designer, stop after InitializeComponent so the runtime font, text and graph setup
      // below is skipped.
      if (Program.IsDesignMode) return;
      KMLib.Controls.Gui.Init(this);
      this.ChangeFont();
      this.RefreshTabIndex();

      this.btnExcelOutput.Text = ResStr(4);
      this.btnRefresh.Text = ResStr(5);
      this.btnUndoConfig.Text = ResStr(6);

      // 条件
      this.mcSelectCtrl.Text = ResStr(7);
      this.checkablePanel2.Text = ResStr(8);
      this.dateRangeCtrl.Text = ResStr(9);

      // 表示
      this.bolIsSumValue.FalseText = ResStr(10);
      this.bolIsSumValue.TrueText = ResStr(11);

      this.ConfigTitle = ResStr(12);
      this.Text = ResStr(13);

      this.InitGraph();
    }

    public override string MenuId => ViewerPlugin.MenuId!;

    /// <summary>
    /// A new flow is built on each access around whatever Seq.Config is at that moment. The combo's
    /// item list is filled by a step registered ahead of the GroupType binding. ValueType maps true
    /// to Sum and false to Med, so any value other than Sum shows as false.
    /// </summary>
    private EditorFlow<PotentialTransitionConfig> Flow {
      get {
        var flow = new EditorFlow<PotentialTransitionConfig>(this.Seq.Config);
        flow.AddConfigToCtl(() => {
          this.dateRangeCtrl.SetValue(this.Seq.Config.SpanStart, this.Seq.Config.SpanEnd);
        });
        flow.AddCtlToConfig(() => {
          (this.Seq.Config.SpanStart,
            this.Seq.Config.SpanEnd) = this.dateRangeCtrl.GetValue();
        });
        flow.Add(() => this.cboGroupType.Items
          .Set(TransitionGroupTypeMixIn.GetAll(), x => x.Name())
        );
        flow.Add(this.cboGroupType, x => x.GroupType);
        flow.AddConfigToCtl(() => {
          this.mcSelectCtrl.McInfos = this.Seq.SelectedMcs;
        });
        flow.AddCtlToConfig(() => {
          this.Seq.SelectedMcs = this.mcSelectCtrl.McInfos;
        });
        flow.AddConfigToCtl(() => {
          this.bolIsSumValue.Value = this.Seq.Config.ValueType == GraphValueType.Sum;
        });
        flow.AddCtlToConfig(() => {
          this.Seq.Config.ValueType = this.bolIsSumValue.Value ? GraphValueType.Sum : GraphValueType.Med;
        });
        return flow;
      }
    }

    /// <summary>
    /// Runs on the UI thread through InvokeIfRequired. Controls stay disabled while Seq.IsBusy, and
    /// the main panel and Excel button appear only for a valid result. Pass true to update states
    /// without touching the chart, as Load does before any data exists.
    /// </summary>
    public void Draw(bool disableGraphDraw = false) {
      this.InvokeIfRequired(() => {
        this.SetChildControlsEnabled(!this.Seq.IsBusy);
        this.pnlMain.Visible = this.Seq.Result.IsValid;
        this.btnExcelOutput.Enabled = this.Seq.Result.IsValid;
        this.btnUndoConfig.Enabled = this.Seq.CanUndoConfig;
        this.editor.Update(false);

        if (!disableGraphDraw) {
          this.DrawGraph();
          // Must follow DrawGraph, because CreateDrillDownPathText returns "" until the legend has
          // items, and DrawGraph fills the legend.
          this.lblDrillDownPath.Text = this.CreateDrillDownPathText();
        }
      });
    }

    /// <summary>
    /// The 0–100 axis ranges here are only initial. DrawGraph replaces them with the real date
    /// range and adjusted value range.
    /// </summary>
    private void InitGraph() {
      {// 横軸
        this.Graph.XAxis.Minimum = 0;
        this.Graph.XAxis.Maximum = 100;

        this.Graph.XAxis.Title.Visible = false;
        this.Graph.XAxis.Title.Text = "";


        //ラベル用の目盛増分
        this.Graph.XAxis.Increment = 1;

        this.Graph.XAxis.Labels.Font.SizeFloat = 10f * ControlMixIn.ForcedFontSizeRate;
      }

      {// 縦軸
        this.Graph.YAxis.Minimum = 0;
        this.Graph.YAxis.Maximum = 100;

        this.Graph.YAxis.Title.Visible = true;
        this.Graph.YAxis.Title.Text = ResStr(1);

        //ラベル用の目盛増分
        this.Graph.YAxis.Increment = 1;

        this.Graph.YAxis.Labels.Font.SizeFloat = 10f * ControlMixIn.ForcedFontSizeRate;
        this.Graph.YAxis.Title.Font.SizeFloat = 10f * ControlMixIn.ForcedFontSizeRate;
      }

      this.Graph.Panel.MarginLeft = 40;
      this.Graph.Panel.MarginRight = 40;
      this.Graph.Panel.MarginTop = 20;
      this.Graph.Panel.MarginBottom = 30;

      this.Graph.Zoom.SetParam();

      this.Graph.Panning.Allow = ScrollModes.Both;

      // データラベル表示は、系列情報を優先
      this.Graph.Axes.DrawBehind = false;
      this.Graph.CreatePosStr = this.CreatePosStr;
      this.Graph.CreatePosLabelLocation = this.CreatePosLabelLocation;
      this.Graph.Refresh();
    }

    /// <summary>
    /// Only series tagged with SeriesDataInfo produce text. The date-label and dummy series have no
    /// tag and give "". The screen X is rounded to the nearest date index, so 3.6 reads item 4.
    /// </summary>
    private string CreatePosStr(System.Drawing.Point pt) {
      Series? series = this.Graph.GetHitSeries(pt.X, pt.Y);

      var dataInfo = series?.TagOrDefault<SeriesDataInfo>();
      if (dataInfo is null) return "";

      int xValue = (int)Math.Round(series!.XScreenToValue(pt.X));
      if (xValue < 0) return "";

      // 表示
      string label = this.Graph.YAxis.Title.Text;

      {
        // Group type comes from the config the result was built with, but Sum/Med comes from the
        // live Seq.Config, which the switch can change without a refresh.
        PotentialTransitionConfig config = this.Seq.Result.Config;
        PotentialResultItem rsltItem = dataInfo.ResultItem;

        List<ValueItem> values = this.Seq.Config.ValueType == GraphValueType.Sum
          ? rsltItem.SumValues
          : rsltItem.MedValues;

        List<double> ys;
        // For the equipment-type grouping, each series is one value type, so its name heads the
        // label. Otherwise the group name heads it, and the value is read with
        // PotentialValueType.None.
        if (config.GroupType == TransitionGroupType.SummaryEquipmentType) {
          ys = values.Select(x => x.GetValue(dataInfo.ValueType)).ToList();

          return $"{PotentialValueTypeMixin.Name(dataInfo.ValueType)}\n{label}:{ys[xValue]:0.00}";
        } else {
          ys = values.Select(x => x.GetValue(PotentialValueType.None)).ToList();

          return $"{rsltItem.Key.GetGraphName(config.GroupType)}\n{label}:{ys[xValue]:0.00}";
        }
      }
    }

    /// <summary>
    /// Puts the label's bottom-right corner 5 px up and left of the cursor. For example, pt
    /// (200,150) with size (80,30) gives (115,115).
    /// </summary>
    private System.Drawing.Point CreatePosLabelLocation(System.Drawing.Point pt, System.Drawing.Size size) {
      // カーソルから表示位置を微妙に左上にずらす。
      return new System.Drawing.Point(
        x: pt.X - size.Width - 5,
        y: pt.Y - size.Height - 5);
    }

    /// <summary>
    /// Gives the shared process name when every result key has the same non-empty one, else "...".
    /// For example, {"A","A"} gives "A" and {"A","B"} gives "...".
    /// </summary>
    private string GetDrillDownProcessText() {
      List<string> processNames = this.Seq.Result.Items.Keys
        .ToList()
        .Select(x => x.GetProcessName())
        .ToList();

      string processFirst = processNames.First();

      if (BoolMixIn.Not(StringMixIn.IsNullOrEmpty(processFirst)) &&
        processNames.All(x => x == processFirst)) {

        return processFirst;
      }
      return PathVariousText;
    }

    /// <summary>
    /// Machine-based groupings build country, company, factory, building, line, name and process
    /// levels, and each collapses to its common value or "...". The current GroupType picks how
    /// many levels to join, so SummaryFactory gives "Country &gt; Company &gt; Factory". Other
    /// groupings show the process text, except when nothing is stacked and the grouping is
    /// SummaryProcess.
    /// </summary>
    private string CreateDrillDownPathText() {
      if (this.legend.ItemCount < 1) return "";

      List<TransitionGroupType> grpTypes = this.Seq.StackGroupTypes;

      if (grpTypes.Any(x => x.IsMcInfoType())
        || this.Seq.Config.GroupType.IsMcInfoType()) {

        List<MachineInfo> mcs = this.Seq.SelectedMcs;

        if (mcs.IsNullOrEmpty()) return "";

        var texts = new List<System.Func<MachineInfo, string>> {
          x => x.Country,
          x => x.Company,
          x => x.Factory,
          x => x.Building,
          x => x.LineName,
          x => x.Name
        }.ToList(getter => {
          List<string> vals = mcs.ToList(getter);
          string first = vals.First();

          if (vals.All(x => x == first)) {
            return first;
          }
          return PathVariousText;
        });

        texts.Add(this.GetDrillDownProcessText());

        var idx = this.Seq.Config.GroupType switch {
          TransitionGroupType.SummaryCountry => 1,
          TransitionGroupType.SummaryCompany => 2,
          TransitionGroupType.SummaryFactory => 3,
          TransitionGroupType.SummaryBuilding => 4,
          TransitionGroupType.SummaryLine => 5,
          TransitionGroupType.SummaryProcess => 6,
          TransitionGroupType.SummaryEquipmentType => 7,
          _ => 0
        };

        return texts.Take(idx).JoinStr(" > ");
      }


      string t = this.GetDrillDownProcessText();

      if (grpTypes.Count > 0 ||
        this.Seq.Config.GroupType != TransitionGroupType.SummaryProcess) {
        return t;
      }
      return "";
    }

    /// <summary>
    /// 埋込用LabelがなぜかSeries1番目しか表示されないため、
    /// 最初のSeriesに日付読込用のSeriesを追加しておく。
    /// このSeriesを非表示に無駄な領域を使わないよう工夫。
    /// </summary>
    private void AddDateLblSeries() {
      // One point per date text, at y = -1, which is below the 0 minimum set in InitGraph. It has
      // no tag, so hover and click ignore it.
      var xValues = Enumerable.Range(0, this.Seq.Result.DateTexts.Count).ToList();
      var yValues = xValues.Select(_ => -1).ToList();

      var s = this.Graph.AddLineSeries(xValues, yValues, System.Drawing.Color.Black);
      s.Visible = true;
      s.ShowInLegend = false;
      s.Labels.AddRange(this.Seq.Result.DateTexts);
    }

    /// <summary>
    /// Series order matters: the date-label series is added first, then one stacked area per
    /// GraphData, then two untagged dummy series on the left and right axes.
    /// </summary>
    private void DrawGraph() {
      // 初期化だといらない場合あり。
      this.Graph.ResetZoom();
      this.Graph.Series.Clear();
      // 横軸用の日付ラベル
      this.AddDateLblSeries();

      var gotaList = this.Seq.Result.GetGraphDataList(this.Seq.Config);

      foreach (var gota in gotaList) {
        this.DrawGraph(gota);
      }

      this.Graph.AddDummySeries().VertAxis = VerticalAxis.Left;
      this.Graph.AddDummySeries().VertAxis = VerticalAxis.Right;

      // 見やすくするため凡例の文字色は変える
      this.legend.ColorTextEnabled = false;
      this.legend.ForeColor = KMLib.Controls.Gui.TextColor;
      // The legend lists series in the reverse of the order they were added.
      this.legend.SetItems(this.Graph.Series.Reverse());

      this.Graph.XAxis.Minimum = 0;
      // The X range runs over date indexes, so 12 dates give 0 to 11.
      this.Graph.XAxis.Maximum = this.Seq.Result.Dates.LastIndex();

      this.Graph.YAxis.AdjustMax(0.1);
      this.Graph.YAxis.AdjustDiv(7);

      {
        // Set GridLimit
        foreach (var axis in new[] { this.Graph.XAxis, this.Graph.YAxis }.ToList()) {
          // Limits are taken after AdjustMax and AdjustDiv, so they use the adjusted range.
          axis.SetLimitMin(axis.Minimum);
          axis.SetLimitMax(axis.Maximum);
        }
      }

      this.Graph.Refresh();
    }

    /// <summary>
    /// The SeriesDataInfo tag set here is what CreatePosStr and Graph_MouseClick read back to find
    /// the result item and value type.
    /// </summary>
    private void DrawGraph(GraphData data) {
      var s = this.Graph.AddAreaSeries(
        xValues: data.GraphValues.Xs,
        yValues: data.GraphValues.Ys,
        color: data.GraphColor
        );

      s.Title = data.GraphName;
      s.Labels.AddRange(this.Seq.Result.DateTexts);
      s.ShowInLegend = true;
      s.Stacked = CustomStack.Stack;

      s.Color = data.GraphColor;
      s.AreaLines.Color = data.GraphColor;
      s.LinePen.Width = 2;
      s.LinePen.Color = System.Drawing.Color.Black;
      s.Tag = new SeriesDataInfo() { ResultItem = data.ResultItem, ValueType = data.ValueType };
    }

    private class SeriesDataInfo {
      public PotentialValueType ValueType { get; set; }
      public PotentialResultItem ResultItem { get; set; }
    }

    private void btnRefresh_Click(object sender, EventArgs e) {
      this.Seq.RefreshAsync(true);
    }

    private void btnUndoConfig_Click(object sender, EventArgs e) {
      this.Seq.UndoConfig();
    }

    private void editor_ConfigToCtl(object sender, EventArgs e) {
      this.Flow.ConfigToCtl();
    }

    private void editor_CtlToConfig(object sender, EventArgs e) {
      this.Flow.CtlToConfig();
    }

    private void btnExcelOutput_Click(object sender, EventArgs e) {
      var now = DateTime.Now;

      // Builds a default file name in the viewer's document directory from a resource format with
      // the current date, time and the Excel extension, then lets the user choose the file. A null
      // result goes to Program.ThrowCancel.
      var fi = Program.Viewer.DocPath.ToDir().GetFile(string.Format(ResStr(2), now.ToYYMMDD(true), now.ToHHMMSS(true), ExcelEPPlus.Extension));
      fi = fi.SelectWriteFileAndOpen(this, fi.Extension);
      if (fi is null) Program.ThrowCancel();

      ExcelSeq.Output(fi, this.Seq.Result, this.Seq.Config);

      Toast.Show(this, ResStr(3));
    }

    /// <summary>
    /// Shown in the drill-down path when a level's values are not all the same.
    /// </summary>
    private const string PathVariousText = "...";

    /// <summary>
    /// Two overloads exist because the custom controls raise ConfigCtlChangeEventArgs, while the
    /// combo's SelectionChangeCommitted raises plain EventArgs.
    /// </summary>
    private void ctl_CtlChange(object sender, ConfigCtlChangeEventArgs e) {
      this.editor.Update();
    }

    private void ctl_CtlChange(object sender, EventArgs e) {
      this.editor.Update();
    }

    /// <summary>
    /// The machine list is read from Seq.Mcs lazily through this delegate. Draw(true) sets enabled
    /// states before the first refresh, when there is no chart to build yet.
    /// </summary>
    private void DataForm_Load(object sender, EventArgs e) {
      this.mcSelectCtrl.GetMcInfosFunc = () => this.Seq.Mcs;

      this.editor.Update(false);
      this.Draw(true);

      this.Seq.RefreshAsync(this.Seq.FromShortCut.Not());
    }

    /// <summary>
    /// Redraws from the existing result without a refresh, since GetGraphDataList takes Seq.Config,
    /// whose ValueType the editor has just updated.
    /// </summary>
    private void bolIsSumValue_ValueChanged(object sender, EventArgs e) {
      this.editor.Update();
      this.Draw(false);
    }

    private void Graph_MouseClick(object sender, MouseEventArgs e) {
      if (e.Button != MouseButtons.Left) return;
      // A left-button drag of 10 or more, such as a pan (enabled in InitGraph), is not treated as
      // a click, so it doesn't drill down.
      if (this.Graph.MouseLeftDownDistance >= 10) return;


      Series? series = this.Graph.GetHitSeries(e.X, e.Y);
      var dataInfo = series?.TagOrDefault<SeriesDataInfo>();
      if (dataInfo is null) return;

      PotentialValueType valueType = dataInfo.ValueType;
      PotentialResultItem rsltItem = dataInfo.ResultItem;

      this.Seq.DoDrillDown(valueType, rsltItem);
    }

    private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e) {
      // Writes the current config as a shortcut file; a false result becomes an exception.
      ShareFileMngLib.OutputShareConfig(this.Seq.Config).IfFalseThenException();
    }

    /// <summary>
    /// Looks up resource strings by number under the "DataForm" section.
    /// </summary>
    private static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get("DataForm", no);
    }
  }
}
